// Stand-in for the control unit (the governor the program talks to). No hardware exists here, so this
// small console program plays the unit: it listens on 127.0.0.1 UDP 2828 for requests and on UDP 2829
// for the node scan, holds a parameter table loaded from a .par file of its own device type, and answers
// every request of 004's Kommunikation module with values taken from that table and the writes it got.
//
// Start: mono device.exe [file.par] [ip]   (default: the first *.par beside device.exe, 127.0.0.1)
//
// The .par file (CRLF text, the program reads the same file through its ParFilePath setting):
//   name   HHHHSSSS.par (HW type in 4 hex digits, software number in 4 hex digits, or 8 when the
//          software number is extended: customer*10000 + variant*100 + change index; else
//          customer*1000 + variant*100 + change index)
//   [Unit]            key=value lines: Hardware, ParameterVersion, UserSoftware, Additional,
//                     ParamNameLength, RTC (Long|String), Capabilities (names of GovernorStruct flags,
//                     comma separated), ErrorParameters (numbers of the current-error parameters),
//                     SampleSpeed, SampleVoltage (numbers of engine speed and supply voltage for 'd';
//                     default 1 and 3), ResetTakes (a:b,...: after a reset 'R' measurement a shows the
//                     value of parameter b, as the active engine configuration follows the configured one),
//                     ErrorRatings (numbers of the error memory's rating parameters, comma separated, 0 = empty slot)
//   [ParameterList]   Number;Name;Unit;Level;List;IntMin;IntMax;ParMin;ParMax;Decimals;Value
//                     (Value is the internal value the unit starts with; list 1 = measurements, read only)
//   [ErrorMemory]     Number;Value  (stored errors the unit starts with)
//   [PLCInfo]         the unit's PLC description (Params.GetPLCCommonInfo); the unit takes from it the
//                     numbers of plcCodeRunning and enabledPlcCode: plcCodeRunning shows 1 while code
//                     sent with 'L' is held and enabledPlcCode is not 0
//   [InOutList], [PEModules], [ErrorMask]  the unit's in/out channel table, PE module types and error
//                     mask texts, read by the program only (Params.GetInOutList, ReadPEModules, ReadParFile)
//   [RTCNumbers]      the numbers of the unit's clock parameters (wYear, wMonth, wDate, wWeekDay, wHour,
//                     wMinute, wSecond): they show the clock 'T' answers, writing one sets the clock;
//                     [MVCNumbers], [MVCurrentNumbers], [TheseusNumbers] are read by the program only
//                     (Params.GetParNumbers)
//   [VCPNumbers]      the capture parameters: writing lCaptureRunning not 0 takes a capture, the 64 samples from
//                     lVoltageCapture and lCurrentCapture on get the unit file's waveform with the swing of the
//                     measurements (below), and lCaptureRunning goes back to 0
//   [Curve], [Map], [Configuration], [Problem], [FunctDescription]  read by the program only (ReadParFile)
//   A section ends at an empty line.
//
// Protocol (bytes; words and longs low byte first):
//   request  op [payload]; the module's own commands are framed: op, lenLo, lenHi, payload, chkLo, chkHi
//            with len = payload + 2 and chk = sum of the length and payload bytes (mod 65536).
//   reply    a response word (0 done, 1 bad checksum, 2 job not in this unit, 3 parameter ignored,
//            9 reset carried out), or a data block: count word N (= data + 2), data, checksum word
//            over count and data.
//   'v' version: HW type, hardware, customer, variant, change index, parameter version, user software,
//       additional (words), capability flags (long, bit order of GovernorStruct), name length, highest
//       parameter number (words).        'k' parameter definition checksum (word: byte sum of the .par).
//   'x' PC leaves.  'p' nr -> value (long).  'n' count, nrs -> values.  's' nr, value -> R.
//   'm' set, count, nrs -> R.  'g' set -> values.  'c' set -> R.  'w' save -> R (the saved table is
//   what a reset 'R' brings back).  'e' error memory -> count, (nr, value) words.  'i' -> count, RTC flag,
//   rating slots, rating count (words), the rating parameter numbers ([Unit] ErrorRatings: slots, 0 = empty).
//   'E' erase error memory, 'C' clear current errors (error parameters to 0), 'a' nr, value acknowledge
//   (removes that stored error), 'b' rating parameter numbers -> R (the new ErrorRatings).  't' -> RTC
//   type.  'T' -> clock.
//   'r' address long, length word, mode -> bytes of the unit memory (the table's internal values as
//   longs in number order).  'L' offset, code words -> R.  'X' mode -> R (erase program).  'D' mode,
//   offset, bytes -> R (empty block ends).  'R' reset -> 9.  'N' serial number, date -> R.  'q' -> serial
//   date, serial number.  'G' page (1 = reference page) -> R: the unit keeps two value pages.
//   'u','I','j','o','l','h','H','y','z','S','B','M','K','W': the data is kept and acknowledged;
//   'Y' -> the bytes last sent with 'W'; 'f' -> 0 (no configuration error).
//   'K' without data -> the LMB ident number (long) last sent with 'K', before that [Unit] LMBIdent.
//   Older commands: 'Q' 0x7C -> baud index word, 'Q' n -> R; 'U' (framed) sub-command word 1 (2: DF),
//   hours, seconds (words) -> R: sets the engine hour meters 3871, 3872 (3873, 3874).
//   Measurements (list 1) swing 2 % around their table value (20 s period) in the samples of '[' and 'd'.
//   '[' data logger (framed; payload: subcommand, logger/record id, snapshot/comment id, data). One logger
//       (id 0), protocol 5, 4 records of up to 8 parameters, 4 conditions, 4 events, 4 comments of 40 chars.
//       40 id -> state (9 = logger, last slot; other ids 8), version.  41 -> system code (long), 42 -> a new one.
//       0 -> max records, parameters, conditions, events, custom events (bytes), RAM, flash, USB size (longs),
//       flags (bits 3-4: 1 = 250 ms minimum), protocol, max records with conditions (bytes), flash segment (long).
//       4 -> date of the last complete download (RTC format, 0 = none).  5 -> 32 bytes mask of allowed event
//       ids (1..8); 5 id -> R (0 = allowed).  10 0 -> R, clears the records.  10 id, period, config bits, duration,
//       before, after (words), snapshots (byte), snapshot size, record size, first active (longs) -> R, starts the
//       record; 11 id -> the same back (first active = start), empty = no record.  12/13 id parameter words,
//       14/15 id conditions (12 bytes each), 16/17 id events (6 bytes each): set -> R / read back.  3 id -> R,
//       restarts.  A record samples its parameters from its start at its period (config bits 3-4: ms, s, h, d)
//       into record size (0: RAM) / sample size samples; bit 0 ring keeps the newest, else it stops when full.
//       A snapshot record (bits 9-10 = 1) fills its snapshot buffers in order from its start, each over its
//       before + after seconds; the later buffers stay empty until then.
//       1/8/21 id snap -> one block per request of whole samples (of snapshot snap of a snapshot record, else
//       of the record): time (long, RTC), event (byte, 0), [ms word when the unit is ms], one word per
//       parameter, event value word (0); an empty block ends the download.
//       20 id -> flags byte (0), fill word (65535 = full), [events word (snapshots taken), protocol byte when
//       bits 9-10 = 1];  9 id -> fill % word, 2 id -> fill % byte, [cycles word, events byte].  7 id snap ->
//       the snapshot's start, state 4 (data) or 0 (empty).  6 -> R: 0 a record holds data, 1 none.
//       50 -> comment count byte, length word.
//       52 logger, comment, text -> R.  51 logger, comment -> date (long), record byte, byte sum word, text.
//       53 logger, record -> comment byte.  54 logger, record (0 = all), comment -> R.  43 -> empty block.
//   'd' sampling screens (not framed): 11 cylinder, resolution (255 = stop), start, 0 -> R.  12 -> 0, potential
//       bits 11 (words).  10 -> valve current of one injection: sample time word (20 us * (resolution + 1)),
//       200 current words (mA; supply voltage / 1.5 ohm, 2 ms on).  13 -> timer clock (long, 1 MHz), 60 times
//       (longs) of 12 degrees each, one four-stroke cycle (two revolutions), at the engine speed with a 1 % ripple.
//       Others -> empty block.
//   Node scan: 0x00 on port 2829 -> data block: HW type, customer (words), variant, change index,
//   connect state (bytes), serial date, serial number (words).
//
// CAN (for the canapi2.dll stand-in driver): UDP 127.0.0.1:2830 carries CAN frames, one frame per
// datagram of 14 bytes: identifier (long), message type (byte, 2 = 29-bit), data length (byte), 8 data
// bytes. The unit answers to the sender of the frame.
//   wDefComm 1: 29-bit identifiers prio<<27 | destType<<23 | destNo<<18 | srcType<<13 | srcNo<<8 | command.
//     The unit is CAN type CanType, node CanNode ([Unit], default 1/1); the PC is type 7. The command
//     field of each frame carries the opcode, the data bytes the rest of the request; replies go back the
//     same way (command = opcode). Node scan: command 0, no data, to node 0 (or the unit's node) ->
//     command 0 with 8 bytes: PC node connected (0 = free), 0, HW type, customer (big endian words),
//     variant, change index; then command 1: serial date, serial number (big endian words).
//   wDefComm 5: all request bytes (opcode first) on identifier WrapRx (default 48), replies on WrapTx
//     (default 32), with the message type of the request.
using System;
using System.Collections.Generic;
using System.IO;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace FenneVik.Device
{
    class ParamEntry
    {
        public int Number;
        public string Name;
        public int Level;
        public int List;
        public long IntMin, IntMax;
        public double ParMin, ParMax;
        public int Value;
        public int Start;               // the value of the unit file
    }

    class Unit
    {
        static readonly string[] FlagNames = {
            "bControlSupportsNumberExtension", "bBiAmping", "bExtendedSoftwareVersion", "bFiringOrderCommand",
            "bPLCParser", "bSAECommOnBoard", "bInjectTimingCommand", "bExtendedErrorMemory", "bEngineConfigCommand",
            "bBrokenWireDetectionOnBoard", "bMVCurrentMeasurement", "bErrorWordOrByte", "bErrorBitOrCount",
            "bCommOnBoard", "bRTCOnBoard", "bNorrolixCommInputs", "bNORROLIXCanDownloadPossible", "bMemoryCommand",
            "bHighSpeedMeasurement", "bGetManyParamsCommand", "bControlHasLongParamNumbers", "bBitCollectionAllPar",
            "bAllowWorkHoursChange", "bAllowDFWorkHoursChange" };

        public int HwType, Software, Customer, Variant, ChangeIndex;
        public bool Extended;
        public Dictionary<string, string> Info = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        public SortedDictionary<int, ParamEntry> Table = new SortedDictionary<int, ParamEntry>();
        Dictionary<int, int> saved = new Dictionary<int, int>();
        Dictionary<int, int> otherPage = new Dictionary<int, int>();
        bool refPage;
        public List<int[]> ErrorMemory = new List<int[]>();
        Dictionary<int, int[]> sets = new Dictionary<int, int[]>();
        Dictionary<char, byte[]> kept = new Dictionary<char, byte[]>();
        SortedDictionary<int, int> plcCode = new SortedDictionary<int, int>();
        MemoryStream program = new MemoryStream();
        public int Flags, SerialNumber, SerialDate, ParDefChecksum;
        public bool Connected;
        public int ConnectedPcNode;

        public Unit(string parFile)
        {
            string name = Path.GetFileNameWithoutExtension(parFile);
            HwType = Convert.ToInt32(name.Substring(0, 4), 16);
            Software = Convert.ToInt32(name.Substring(4), 16);
            Extended = name.Length > 8;
            int div = Extended ? 10000 : 1000;
            Customer = Software / div;
            Variant = (Software % div) / 100;
            ChangeIndex = Software % 100;

            byte[] bytes = File.ReadAllBytes(parFile);
            ParDefChecksum = bytes.Sum(b => (int)b) & 0xFFFF;
            string[] lines = Encoding.GetEncoding(1252).GetString(bytes).Replace("\r\n", "\n").Split('\n');
            string section = "";
            foreach (string raw in lines)
            {
                string line = raw.Trim();
                if (line.StartsWith("[")) { section = line; continue; }
                if (line == "") { section = ""; continue; }
                if (section == "[Unit]" || section == "[PLCInfo]" || section == "[RTCNumbers]" || section == "[VCPNumbers]")
                {
                    int i = line.IndexOf('=');
                    if (i > 0) Info[line.Substring(0, i).Trim()] = line.Substring(i + 1).Trim();
                }
                else if (section == "[ParameterList]")
                {
                    string[] f = line.Split(';');
                    if (f.Length < 11) continue;
                    var p = new ParamEntry
                    {
                        Number = int.Parse(f[0]), Name = f[1], Level = int.Parse(f[3]), List = int.Parse(f[4]),
                        IntMin = long.Parse(f[5]), IntMax = long.Parse(f[6]), Value = int.Parse(f[10]), Start = int.Parse(f[10]),
                        ParMin = double.Parse(f[7], CultureInfo.InvariantCulture), ParMax = double.Parse(f[8], CultureInfo.InvariantCulture)
                    };
                    Table[p.Number] = p;
                }
                else if (section == "[ErrorMemory]")
                {
                    string[] f = line.Split(';');
                    if (f.Length >= 2) ErrorMemory.Add(new[] { int.Parse(f[0]), int.Parse(f[1]) });
                }
            }
            foreach (string flag in Get("Capabilities", "").Split(',').Select(s => s.Trim()))
            {
                int bit = Array.IndexOf(FlagNames, flag);
                if (bit >= 0) Flags |= 1 << bit;
            }
            if (Extended) Flags |= 1 << 2;
            foreach (var p in Table.Values) saved[p.Number] = p.Value;
        }

        string Get(string key, string def) => Info.TryGetValue(key, out string v) ? v : def;
        /// <summary>The PLC runs the code it holds while it is enabled ([PLCInfo] plcCodeRunning, enabledPlcCode).</summary>
        void PlcRunning()
        {
            if (!Table.TryGetValue(GetInt("plcCodeRunning"), out var running)) return;
            bool enabled = !Table.TryGetValue(GetInt("enabledPlcCode"), out var en) || en.Value != 0;
            running.Value = plcCode.Count > 0 && enabled ? 1 : 0;
        }
        int GetInt(string key) => GetIntOf(Get(key, "0"));
        static int GetIntOf(string s) => int.TryParse(s.Trim(), out int v) ? v : 0;
        // The unit's clock runs from the PC clock with the offset its clock parameters were set to.
        static readonly string[] ClockKeys = { "wYear", "wMonth", "wDate", "wWeekDay", "wHour", "wMinute", "wSecond" };
        TimeSpan clockOffset;
        DateTime Clock => DateTime.UtcNow + clockOffset;
        /// <summary>The clock parameters ([RTCNumbers] wYear..wSecond) show the clock.</summary>
        void ClockToParams()
        {
            DateTime t = Clock;
            int[] v = { t.Year, t.Month, t.Day, (int)t.DayOfWeek, t.Hour, t.Minute, t.Second };
            for (int k = 0; k < ClockKeys.Length; k++)
                if (Table.TryGetValue(GetInt(ClockKeys[k]), out var e)) e.Value = v[k];
        }
        /// <summary>A written clock parameter sets the clock to the date and time the clock parameters hold.</summary>
        void ParamsToClock(int nr)
        {
            if (!ClockKeys.Any(k => GetInt(k) == nr)) return;
            int[] v = ClockKeys.Select(k => Table.TryGetValue(GetInt(k), out var e) ? e.Value : 0).ToArray();
            try { clockOffset = new DateTime(v[0], v[1], Math.Min(v[2], DateTime.DaysInMonth(v[0], v[1])), v[4], v[5], v[6]) - DateTime.UtcNow; }
            catch (ArgumentOutOfRangeException) { }
        }
        /// <summary>
        /// Writing [VCPNumbers] lCaptureRunning not 0 takes a capture: the 64 voltage and current samples get the
        /// waveform of the unit file, swinging around the middle of their range as the measurements do (2 %, 20 s).
        /// </summary>
        void Capture(int nr)
        {
            if (nr != GetInt("lCaptureRunning") || !Table.TryGetValue(nr, out var running) || running.Value == 0) return;
            double swing = 1 + 0.02 * Math.Sin(2 * Math.PI * DateTime.UtcNow.TimeOfDay.TotalSeconds / 20);
            foreach (string key in new[] { "lVoltageCapture", "lCurrentCapture" })
                for (int k = 0; k < 64; k++)
                    if (Table.TryGetValue(GetInt(key) + k, out var e))
                    {
                        double middle = (e.IntMin + e.IntMax) / 2.0;
                        e.Value = (int)Math.Max(e.IntMin, Math.Min(e.IntMax, Math.Round(middle + (e.Start - middle) * swing)));
                    }
            running.Value = 0;
        }
        bool LongNumbers => (Flags & (1 << 20)) != 0;
        public int NumberWidth => LongNumbers ? 4 : 2;

        // ---- byte helpers ----
        static void Word(List<byte> d, int v) { d.Add((byte)v); d.Add((byte)(v >> 8)); }
        static void Long(List<byte> d, int v) { Word(d, v & 0xFFFF); Word(d, (v >> 16) & 0xFFFF); }
        static byte[] Response(int code) => new[] { (byte)code, (byte)(code >> 8) };
        static byte[] Block(List<byte> data)
        {
            var r = new List<byte>();
            Word(r, data.Count + 2);
            r.AddRange(data);
            Word(r, r.Sum(b => (int)b) & 0xFFFF);
            return r.ToArray();
        }
        static int RdWord(byte[] p, ref int i) { int v = p[i] | p[i + 1] << 8; i += 2; return v; }
        static int RdLong(byte[] p, ref int i) { int v = RdWord(p, ref i) | RdWord(p, ref i) << 16; return v; }
        int RdNumber(byte[] p, ref int i) => LongNumbers ? RdLong(p, ref i) : RdWord(p, ref i);

        public byte[] ScanReply()
        {
            var d = new List<byte>();
            Word(d, HwType); Word(d, Customer); d.Add((byte)Variant); d.Add((byte)ChangeIndex);
            d.Add((byte)(Connected ? 1 : 0)); Word(d, SerialDate); Word(d, SerialNumber);
            return Block(d);
        }

        static readonly string Framed = "vkxpnsmgcweiECabtTrLXDRNqGuIjolhHyzSBMKWYfU";

        public static bool IsFramed(char op) => Framed.IndexOf(op) >= 0 || op == '[';

        public int CanType => Get("CanType", "") == "" ? 1 : GetInt("CanType");
        public int CanNode => Get("CanNode", "") == "" ? 1 : GetInt("CanNode");
        public int WrapRx => Get("WrapRx", "") == "" ? 48 : GetInt("WrapRx");
        public int WrapTx => Get("WrapTx", "") == "" ? 32 : GetInt("WrapTx");

        public byte[] Handle(byte[] req)
        {
            if (req.Length == 0) return null;
            char op = (char)req[0];
            if (op == 'Q')
                return req.Length > 1 && req[1] == 0x7C ? Response(7) : Response(0);
            if (op == 'd')
                lock (this) return Sample(req);
            if (!IsFramed(op) || req.Length < 5) return Response(2);
            int len = req[1] | req[2] << 8;
            if (req.Length < 3 + len) return Response(1);
            byte[] payload = req.Skip(3).Take(len - 2).ToArray();
            int chk = req[3 + len - 2] | req[3 + len - 1] << 8;
            if ((req.Skip(1).Take(len).Sum(b => (int)b) & 0xFFFF) != chk) return Response(1);
            lock (this) return op == '[' ? Logger(payload) : Execute(op, payload);
        }

        byte[] Execute(char op, byte[] p)
        {
            int i = 0;
            var d = new List<byte>();
            ClockToParams();
            switch (op)
            {
                case 'v':
                    Connected = true;
                    Word(d, HwType); Word(d, GetInt("Hardware")); Word(d, Customer); Word(d, Variant); Word(d, ChangeIndex);
                    Word(d, GetInt("ParameterVersion")); Word(d, GetInt("UserSoftware")); Word(d, GetInt("Additional"));
                    Long(d, Flags); Word(d, GetInt("ParamNameLength"));
                    Word(d, Table.Count > 0 ? Table.Keys.Max() : 0);
                    return Block(d);
                case 'k':
                    Word(d, ParDefChecksum);
                    return Block(d);
                case 'x':
                    Connected = false; ConnectedPcNode = 0; sets.Clear();
                    return Response(0);
                case 'p':
                    {
                        int nr = RdNumber(p, ref i);
                        if (!Table.TryGetValue(nr, out var e)) return Response(3);
                        Long(d, e.Value);
                        return Block(d);
                    }
                case 'n':
                    {
                        int count = RdWord(p, ref i);
                        for (int k = 0; k < count; k++)
                            Long(d, Table.TryGetValue(RdNumber(p, ref i), out var e) ? e.Value : 0);
                        return Block(d);
                    }
                case 's':
                    {
                        int nr = RdNumber(p, ref i); int value = RdLong(p, ref i);
                        if (!Table.TryGetValue(nr, out var e) || e.List == 1) return Response(3);
                        if (value < e.IntMin || value > e.IntMax) return Response(3);
                        e.Value = value;
                        PlcRunning();
                        ParamsToClock(nr);
                        Capture(nr);
                        return Response(0);
                    }
                case 'm':
                    {
                        int set = p[i++]; int count = RdWord(p, ref i);
                        var nrs = new int[count];
                        for (int k = 0; k < count; k++) nrs[k] = RdNumber(p, ref i);
                        if (nrs.Any(n => !Table.ContainsKey(n))) return Response(3);
                        sets[set] = nrs;
                        return Response(0);
                    }
                case 'g':
                    {
                        if (!sets.TryGetValue(p[0], out var nrs)) return Block(d);
                        foreach (int n in nrs) Long(d, Table[n].Value);
                        return Block(d);
                    }
                case 'c':
                    sets.Remove(p[0]);
                    return Response(0);
                case 'w':
                    foreach (var e in Table.Values) saved[e.Number] = e.Value;
                    return Response(0);
                case 'R':
                    foreach (var e in Table.Values) if (e.List != 1) e.Value = saved[e.Number];
                    foreach (string pair in Get("ResetTakes", "").Split(','))
                    {   // [Unit] ResetTakes=a:b: after the reset measurement a shows what parameter b holds
                        string[] ab = pair.Split(':');
                        if (ab.Length == 2 && Table.TryGetValue(GetIntOf(ab[0]), out var to) && Table.TryGetValue(GetIntOf(ab[1]), out var from)) to.Value = from.Value;
                    }
                    sets.Clear(); Connected = false;
                    return Response(9);
                case 'G':
                    {
                        bool wantRef = p.Length > 0 && p[0] == 1;
                        if (wantRef != refPage)
                        {
                            var current = Table.Values.Where(e => e.List != 1).ToDictionary(e => e.Number, e => e.Value);
                            foreach (var kv in otherPage) if (Table.ContainsKey(kv.Key)) Table[kv.Key].Value = kv.Value;
                            otherPage = current;
                            refPage = wantRef;
                        }
                        return Response(0);
                    }
                case 'e':
                    Word(d, ErrorMemory.Count);
                    foreach (var e in ErrorMemory) { Word(d, e[0]); Word(d, e[1]); }
                    return Block(d);
                case 'i':
                    {   // [Unit] ErrorRatings: the rating parameters' slots (0 = empty), replaced by what 'b' sends
                        int[] ratings = Get("ErrorRatings", "").Split(',').Where(s => s.Trim() != "").Select(GetIntOf).ToArray();
                        Word(d, ErrorMemory.Count); Word(d, (Flags & (1 << 14)) != 0 ? 1 : 0); Word(d, ratings.Length); Word(d, ratings.Count(n => n != 0));
                        foreach (int nr in ratings.Where(n => n != 0)) if (LongNumbers) Long(d, nr); else Word(d, nr);
                        return Block(d);
                    }
                case 'b':
                    {
                        var ratings = new List<int>();
                        while (i < p.Length) ratings.Add(RdNumber(p, ref i));
                        Info["ErrorRatings"] = string.Join(",", ratings);
                        return Response(0);
                    }
                case 'E':
                    ErrorMemory.Clear();
                    return Response(0);
                case 'C':
                    foreach (string s in Get("ErrorParameters", "").Split(','))
                        if (int.TryParse(s.Trim(), out int nr) && Table.ContainsKey(nr)) Table[nr].Value = 0;
                    return Response(0);
                case 'a':
                    {
                        int nr = RdNumber(p, ref i); int value = RdWord(p, ref i);
                        int removed = ErrorMemory.RemoveAll(e => e[0] == nr && e[1] == value);
                        return Response(removed > 0 ? 0 : 3);
                    }
                case 't':
                    Word(d, Get("RTC", "Long") == "String" ? 1 : 2);
                    return Block(d);
                case 'T':
                    {
                        DateTime now = Clock;
                        if (Get("RTC", "Long") == "String")
                        {
                            Word(d, now.Year); d.Add((byte)now.Month); d.Add((byte)now.Day); d.Add((byte)now.DayOfWeek);
                            d.Add((byte)now.Hour); d.Add((byte)now.Minute); d.Add((byte)now.Second);
                        }
                        else Long(d, (int)(now - new DateTime(1970, 1, 1)).TotalSeconds);
                        return Block(d);
                    }
                case 'r':
                    {
                        int address = RdLong(p, ref i); int length = RdWord(p, ref i);
                        var memory = new List<byte>();
                        foreach (var e in Table.Values) Long(memory, e.Value);
                        for (int k = 0; k < length; k++)
                            d.Add(address + k >= 0 && address + k < memory.Count ? memory[address + k] : (byte)0xFF);
                        return Block(d);
                    }
                case 'L':
                    {
                        int offset = RdLong(p, ref i);
                        for (int k = 0; i + 1 < p.Length; k++) plcCode[offset + k] = RdWord(p, ref i);
                        PlcRunning();
                        return Response(0);
                    }
                case 'X':
                    program.SetLength(0);
                    return Response(0);
                case 'D':
                    {
                        i = 1; int offset = RdLong(p, ref i);
                        if (offset != program.Length) return Response(3);
                        program.Write(p, i, p.Length - i);
                        return Response(0);
                    }
                case 'N':
                    SerialNumber = RdWord(p, ref i); SerialDate = RdWord(p, ref i);
                    return Response(0);
                case 'q':
                    Word(d, SerialDate); Word(d, SerialNumber);
                    return Block(d);
                case 'Y':
                    if (kept.TryGetValue('W', out var hw)) d.AddRange(hw);
                    return Block(d);
                case 'K':
                    if (p.Length > 0) goto default;
                    Long(d, kept.TryGetValue('K', out var ident) ? RdLong(ident, ref i) : GetInt("LMBIdent"));
                    return Block(d);
                case 'f':
                    Word(d, 0);
                    return Block(d);
                case 'U':
                    {   // engine operating time: sub-command 1 sets the hour meters 3871/3872, 2 the DF meters 3873/3874
                        int sub = p.Length >= 6 ? RdWord(p, ref i) : 0;
                        if (sub < 1 || sub > 2) return Response(3);
                        foreach (int nr in new[] { 3869 + 2 * sub, 3870 + 2 * sub })
                        {
                            int value = RdWord(p, ref i);
                            if (!Table.TryGetValue(nr, out var e) || value > e.IntMax) return Response(3);
                            e.Value = value;
                        }
                        return Response(0);
                    }
                default:
                    // the other jobs carry data the unit only keeps (display level, calibration, ...)
                    kept[op] = p;
                    return Response(0);
            }
        }

        // ---- measurements over time: list 1 values swing 2 % around the table value (20 s period) ----
        int ValueAt(int nr, DateTime t)
        {
            if (!Table.TryGetValue(nr, out var e)) return 0;
            if (e.List != 1) return e.Value;
            double v = e.Value * (1 + 0.02 * Math.Sin(2 * Math.PI * t.TimeOfDay.TotalSeconds / 20));
            return (int)Math.Max(e.IntMin, Math.Min(e.IntMax, Math.Round(v)));
        }
        double ShownAt(string key, int def, DateTime t)
        {
            int nr = Get(key, "") == "" ? def : GetInt(key);
            if (!Table.TryGetValue(nr, out var e)) return 0;
            int v = ValueAt(nr, t);
            return e.IntMax == e.IntMin ? v : e.ParMin + (v - e.IntMin) * (e.ParMax - e.ParMin) / (e.IntMax - e.IntMin);
        }
        int Rtc(DateTime t) => Get("RTC", "Long") == "String"
            ? (t.Year - 2000) << 26 | t.Month << 22 | t.Day << 17 | t.Hour << 12 | t.Minute << 6 | t.Second
            : (int)(t - new DateTime(1970, 1, 1)).TotalSeconds;
        static int W(byte[] b, int i) => b[i] | b[i + 1] << 8;

        // ---- sampling screens ('d') ----
        int sampleResolution;
        byte[] Sample(byte[] req)
        {
            var d = new List<byte>();
            DateTime now = DateTime.UtcNow;
            switch (req.Length > 1 ? req[1] : -1)
            {
                case 11:
                    if (req.Length > 3 && req[3] != 255) sampleResolution = Math.Min((int)req[3], 7);
                    return Response(0);
                case 12:
                    Word(d, 0); Word(d, 1 | 2 | 8);
                    break;
                case 10:
                    {   // one injection: the valve current rises with the supply voltage over R, L/R for 2 ms, then decays
                        int dt = 20 * (1 + sampleResolution);
                        double peak = ShownAt("SampleVoltage", 3, now) / 1.5;
                        Word(d, dt);
                        for (int k = 0; k < 200; k++)
                        {
                            double t = k * dt / 1000.0, on = peak * (1 - Math.Exp(-Math.Min(t, 2) / 0.4));
                            Word(d, (int)(1000 * (t < 2 ? on : on * Math.Exp(-(t - 2) / 0.1))));
                        }
                        break;
                    }
                case 13:
                    {   // times of 60 steps of a four-stroke cycle (720 degrees, 1 MHz timer) at the engine speed, with a small ripple
                        double rpm = ShownAt("SampleSpeed", 1, now);
                        if (rpm <= 0) break;
                        Long(d, 1000000);
                        for (int k = 0; k < 60; k++)
                            Long(d, (int)Math.Round(2e6 / (rpm * (1 + 0.01 * Math.Sin(2 * Math.PI * k * 3 / 60)))));
                        break;
                    }
            }
            return Block(d);
        }

        // ---- data logger ('[') ----
        const int LogVersion = 5, LogRecords = 4, LogParams = 8, LogConditions = 4, LogEvents = 4, LogComments = 4;
        const int LogRam = 65536;
        class LogRecord
        {
            public byte[] Info;                 // the block of subcommand 11 (id ... first active)
            public int[] Params = new int[0];
            public byte[] Conditions = new byte[0], Events = new byte[0];
            public DateTime Start, LastRead;
            public int Comment;
            public byte[] Pending; public int ReadPos;
            public int Bits => W(Info, 3);
            public bool Ms => ((Bits >> 3) & 3) == 0;
            public double PeriodMs => W(Info, 1) * new[] { 1.0, 1000, 3600000, 86400000 }[(Bits >> 3) & 3];
            public int SampleSize => 5 + 2 * Params.Length + (Ms ? 2 : 0) + 2;
            public int Capacity
            {
                get { int size = Info[16] | Info[17] << 8 | Info[18] << 16 | Info[19] << 24; return Math.Max(1, Math.Min(20000, (size > 0 ? size : LogRam) / SampleSize)); }
            }
            // samples since Start at the period; a ring keeps the newest, else the record stops when full
            public void Window(DateTime now, out long first, out long count)
            {
                first = count = 0;
                if (PeriodMs <= 0 || Params.Length == 0 || now < Start) return;
                long total = (long)((now - Start).TotalMilliseconds / PeriodMs) + 1;
                count = Math.Min(total, Capacity);
                if ((Bits & 1) != 0) first = total - count;
            }
            // a snapshot record (bits 9-10 = 1) takes its snapshots one after the other from its start, each of
            // time before + after (s); Taken counts the filled ones, Snapshot gives the samples of snapshot k
            long SnapSamples => Math.Max(1, (long)((W(Info, 7) + W(Info, 9)) * 1000 / PeriodMs));
            public long Taken(DateTime now) => PeriodMs <= 0 || now < Start ? 0 : Math.Min(Info[11], (long)((now - Start).TotalMilliseconds / PeriodMs + 1) / SnapSamples);
            public void Snapshot(int k, DateTime now, out long first, out long count)
            {
                first = (k - 1) * SnapSamples;
                count = k >= 1 && k <= Taken(now) && Params.Length > 0 ? SnapSamples : 0;
            }
        }
        readonly SortedDictionary<int, LogRecord> records = new SortedDictionary<int, LogRecord>();
        readonly Dictionary<int, byte[]> comments = new Dictionary<int, byte[]>();
        readonly Dictionary<int, DateTime> commentDates = new Dictionary<int, DateTime>();
        int systemCode = 1;
        DateTime lastLoad;

        byte[] Samples(LogRecord r, DateTime now, int snap)
        {
            var d = new List<byte>();
            long first, count;
            if (((r.Bits >> 9) & 3) == 1 && snap > 0) r.Snapshot(snap, now, out first, out count); else r.Window(now, out first, out count);
            for (long k = first; k < first + count; k++)
            {
                DateTime t = r.Start.AddMilliseconds(k * r.PeriodMs);
                Long(d, Rtc(t)); d.Add(0);
                if (r.Ms) Word(d, t.Millisecond);
                foreach (int nr in r.Params) Word(d, ValueAt(nr, t) & 0xFFFF);
                Word(d, 0);
            }
            return d.ToArray();
        }

        byte[] Logger(byte[] p)
        {
            var d = new List<byte>();
            int sub = p.Length > 0 ? p[0] : -1, id = p.Length > 1 ? p[1] : 0;
            records.TryGetValue(id, out LogRecord r);
            DateTime now = DateTime.UtcNow;
            byte[] rest = p.Skip(2).ToArray();
            switch (sub)
            {
                case 40: d.Add((byte)(id == 0 ? 9 : 8)); d.Add(LogVersion); break;
                case 41: Long(d, systemCode); break;
                case 42: Long(d, ++systemCode); break;
                case 50: d.Add(LogComments); Word(d, 40); break;
                case 0:
                    d.AddRange(new byte[] { LogRecords, LogParams, LogConditions, LogEvents, 0 });
                    Long(d, LogRam); Long(d, 1 << 20); Long(d, 0);
                    d.Add(1 << 3); d.Add(LogVersion); d.Add(LogRecords / 2); Long(d, 4096);
                    break;
                case 4: Long(d, lastLoad == default(DateTime) ? 0 : Rtc(lastLoad)); break;
                case 5:
                    if (p.Length > 1) return Response(id >= 1 && id <= 8 ? 0 : 3);
                    d.Add(0xFE); d.Add(0x01); d.AddRange(new byte[30]);
                    break;
                case 10:
                    if (p.Length <= 2) { records.Clear(); return Response(0); }
                    if (id < 1 || id > LogRecords || p.Length < 25) return Response(3);
                    if (r == null) records[id] = r = new LogRecord();
                    r.Info = p.Skip(1).Take(24).ToArray(); r.Start = now; r.Pending = null;
                    break;
                case 11:
                    if (r == null) break;
                    d.AddRange(r.Info.Take(20)); Long(d, Rtc(r.Start));
                    break;
                case 12:
                    if (r == null || rest.Length / 2 > LogParams) return Response(3);
                    r.Params = Enumerable.Range(0, rest.Length / 2).Select(k => W(rest, 2 * k)).ToArray();
                    r.Start = now; r.Pending = null;
                    break;
                case 13: if (r != null) foreach (int nr in r.Params) Word(d, nr); break;
                case 14:
                    if (r == null || rest.Length % 12 != 0 || rest.Length / 12 > LogConditions) return Response(3);
                    r.Conditions = rest;
                    break;
                case 15: if (r != null) d.AddRange(r.Conditions); break;
                case 16:
                    if (r == null || rest.Length % 6 != 0 || rest.Length / 6 > LogEvents) return Response(3);
                    r.Events = rest;
                    break;
                case 17: if (r != null) d.AddRange(r.Events); break;
                case 3:
                    if (r == null) return Response(3);
                    r.Start = now; r.Pending = null;
                    break;
                case 20: case 9: case 2:
                    {
                        if (r == null) break;
                        r.Window(now, out long first, out long count);
                        double fill = (double)count / r.Capacity;
                        bool snap = ((r.Bits >> 9) & 3) == 1;
                        if (sub == 20) { d.Add(0); Word(d, (int)(fill * 65535)); if (snap) { Word(d, (int)r.Taken(now)); d.Add(LogVersion); } }
                        else
                        {
                            if (sub == 9) Word(d, (int)(fill * 100)); else d.Add((byte)(fill * 100));
                            if (snap) { Word(d, 0); d.Add(0); }
                        }
                        break;
                    }
                case 7:
                    {
                        if (r == null) break;
                        r.Snapshot(p.Length > 2 ? p[2] : 0, now, out long first, out long count);
                        Long(d, Rtc(r.Start.AddMilliseconds(first * r.PeriodMs))); d.Add((byte)(count > 0 ? 4 : 0));
                        break;
                    }
                case 1: case 8: case 21:
                    {
                        if (r == null) break;
                        if (r.Pending == null || (now - r.LastRead).TotalSeconds > 10) { r.Pending = Samples(r, now, p.Length > 2 ? p[2] : 0); r.ReadPos = 0; }
                        r.LastRead = now;
                        int take = Math.Min(Math.Max(1, 1000 / r.SampleSize) * r.SampleSize, r.Pending.Length - r.ReadPos);
                        if (take == 0) { r.Pending = null; lastLoad = now; break; }
                        d.AddRange(r.Pending.Skip(r.ReadPos).Take(take)); r.ReadPos += take;
                        break;
                    }
                case 6:
                    return Response(records.Values.Any(x => { x.Window(now, out long f, out long c); return c > 0; }) ? 0 : 1);
                case 51:
                    {
                        int cid = rest.Length > 0 ? rest[0] : 0;
                        byte[] text = comments.TryGetValue(cid, out var t) ? t : new byte[0];
                        Long(d, commentDates.TryGetValue(cid, out var date) ? Rtc(date) : 0);
                        d.Add((byte)records.Where(x => x.Value.Comment == cid && cid > 0).Select(x => x.Key).FirstOrDefault());
                        Word(d, text.Sum(b => (int)b) & 0xFFFF); d.AddRange(text);
                        break;
                    }
                case 52:
                    {
                        int cid = rest.Length > 0 ? rest[0] : 0;
                        if (cid < 1 || cid > LogComments) return Response(3);
                        comments[cid] = rest.Skip(1).Take(40).ToArray(); commentDates[cid] = now;
                        return Response(0);
                    }
                case 53: d.Add((byte)(rest.Length > 0 && records.TryGetValue(rest[0], out var cr) ? cr.Comment : 0)); break;
                case 54:
                    if (rest.Length < 2) return Response(3);
                    foreach (var kv in records) if (rest[0] == 0 || kv.Key == rest[0]) kv.Value.Comment = rest[1];
                    break;
                case 43: break;   // information of older loggers: this one has none
                default: return Response(2);
            }
            return sub == 10 || sub == 12 || sub == 14 || sub == 16 || sub == 3 || sub == 54 ? Response(0) : Block(d);
        }
    }

    // Reassembles CAN requests from the frames and sends the replies as frames.
    class CanPort
    {
        readonly Unit unit;
        readonly UdpClient socket;
        readonly Dictionary<int, List<byte>> pending = new Dictionary<int, List<byte>>();

        public CanPort(Unit unit, UdpClient socket) { this.unit = unit; this.socket = socket; }

        static byte[] Frame(int id, byte type, byte[] data, int offset, int count)
        {
            var f = new byte[14];
            BitConverter.GetBytes(id).CopyTo(f, 0);
            f[4] = type; f[5] = (byte)count;
            Array.Copy(data, offset, f, 6, count);
            return f;
        }

        void Send(IPEndPoint to, int id, byte type, byte[] data, int offset, int count)
        {
            byte[] f = Frame(id, type, data, offset, count);
            socket.Send(f, f.Length, to);
        }

        static bool Complete(List<byte> b)
        {
            if (b.Count == 0) return false;
            if (!Unit.IsFramed((char)b[0])) return true;
            return b.Count >= 3 && b.Count >= 3 + (b[1] | b[2] << 8);
        }

        public void Receive(byte[] f, IPEndPoint from)
        {
            if (f.Length < 14) return;
            int id = BitConverter.ToInt32(f, 0);
            byte type = f[4];
            int dlc = Math.Min((int)f[5], 8);
            byte[] data = f.Skip(6).Take(dlc).ToArray();
            if (id == unit.WrapRx)
            {
                Stream(-1, data, from, reply => { for (int o = 0; o < reply.Length || o == 0; o += 8) Send(from, unit.WrapTx, type, reply, o, Math.Min(8, reply.Length - o)); });
                return;
            }
            if (type != 2) return;
            int cmd = id & 255, srcNo = (id >> 8) & 31, srcType = (id >> 13) & 15, destNo = (id >> 18) & 31, destType = (id >> 23) & 15;
            if (destType != unit.CanType || (destNo != unit.CanNode && destNo != 0)) return;
            int replyBase = (7 << 23) | (srcNo << 18) | (unit.CanType << 13) | (unit.CanNode << 8);
            if (cmd == 0 && dlc == 0)
            {
                byte[] d0 = { (byte)unit.ConnectedPcNode, 0, (byte)(unit.HwType >> 8), (byte)unit.HwType,
                              (byte)(unit.Customer >> 8), (byte)unit.Customer, (byte)unit.Variant, (byte)unit.ChangeIndex };
                Send(from, replyBase, 2, d0, 0, 8);
                byte[] d1 = { (byte)(unit.SerialDate >> 8), (byte)unit.SerialDate, (byte)(unit.SerialNumber >> 8), (byte)unit.SerialNumber };
                Send(from, replyBase | 1, 2, d1, 0, 4);
                return;
            }
            if (destNo != unit.CanNode) return;
            int key = srcType * 32 + srcNo;
            if (!pending.TryGetValue(key, out var buffer) || buffer.Count == 0)
                pending[key] = new List<byte> { (byte)cmd };
            Stream(key, data, from, reply =>
            {
                if (cmd == 'v') unit.ConnectedPcNode = srcNo;
                if (cmd == 'x' || cmd == 'R') unit.ConnectedPcNode = 0;
                for (int o = 0; o < reply.Length || o == 0; o += 8) Send(from, replyBase | cmd, 2, reply, o, Math.Min(8, reply.Length - o));
            });
        }

        void Stream(int key, byte[] data, IPEndPoint from, Action<byte[]> sendReply)
        {
            if (!pending.TryGetValue(key, out var buffer)) pending[key] = buffer = new List<byte>();
            buffer.AddRange(data);
            if (!Complete(buffer)) return;
            byte[] reply = unit.Handle(buffer.ToArray());
            buffer.Clear();
            if (reply != null) sendReply(reply);
        }
    }

    static class Program
    {
        static int Main(string[] args)
        {
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            string parFile = args.Length > 0 ? args[0] : Directory.GetFiles(dir, "*.par").OrderBy(f => f).FirstOrDefault();
            string ip = args.Length > 1 ? args[1] : "127.0.0.1";
            if (parFile == null || !File.Exists(parFile))
            {
                Console.Error.WriteLine("device: no .par file");
                return 1;
            }
            var unit = new Unit(parFile);
            var address = IPAddress.Parse(ip);
            var main = new UdpClient(new IPEndPoint(address, 2828));
            var scan = new UdpClient(new IPEndPoint(address, 2829));
            var scanThread = new Thread(() => Serve(scan, unit, true)) { IsBackground = true };
            scanThread.Start();
            var can = new UdpClient(new IPEndPoint(address, 2830));
            var canPort = new CanPort(unit, can);
            var canThread = new Thread(() =>
            {
                while (true)
                {
                    var from = new IPEndPoint(IPAddress.Any, 0);
                    try { byte[] f = can.Receive(ref from); canPort.Receive(f, from); }
                    catch (SocketException) { }
                }
            }) { IsBackground = true };
            canThread.Start();
            Console.WriteLine($"device: {Path.GetFileName(parFile)} HW type {unit.HwType}, {unit.Table.Count} parameters, listening on {ip}:2828/2829, CAN frames on 2830");
            Console.Out.Flush();
            Serve(main, unit, false);
            return 0;
        }

        static void Serve(UdpClient socket, Unit unit, bool isScan)
        {
            while (true)
            {
                var from = new IPEndPoint(IPAddress.Any, 0);
                byte[] req;
                try { req = socket.Receive(ref from); }
                catch (SocketException) { continue; }
                byte[] reply = isScan ? (req.Length > 0 && req[0] == 0 ? unit.ScanReply() : null) : unit.Handle(req);
                if (reply != null) socket.Send(reply, reply.Length, from);
            }
        }
    }
}
