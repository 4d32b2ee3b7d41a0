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
//                     comma separated), ErrorParameters (numbers of the current-error parameters)
//   [ParameterList]   Number;Name;Unit;Level;List;IntMin;IntMax;ParMin;ParMax;Decimals;Value
//                     (Value is the internal value the unit starts with; list 1 = measurements, read only)
//   [ErrorMemory]     Number;Value  (stored errors the unit starts with)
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
//   what a reset 'R' brings back).  'e' error memory -> count, (nr, value) words.  'i' -> count, RTC flag.
//   'E' erase error memory, 'C' clear current errors (error parameters to 0), 'a' nr, value acknowledge
//   (removes that stored error), 'b' environment bytes -> R.  't' -> RTC type.  'T' -> clock.
//   'r' address long, length word, mode -> bytes of the unit memory (the table's internal values as
//   longs in number order).  'L' offset, code words -> R.  'X' mode -> R (erase program).  'D' mode,
//   offset, bytes -> R (empty block ends).  'R' reset -> 9.  'N' serial number, date -> R.  'q' -> serial
//   date, serial number.  'G' page (1 = reference page) -> R: the unit keeps two value pages.
//   'u','I','j','o','l','h','H','y','z','S','B','M','K','W','b': the data is kept and acknowledged;
//   'Y' -> the bytes last sent with 'W'; 'f' -> 0 (no configuration error).
//   Older commands: 'Q' 0x7C -> baud index word, 'Q' n -> R; 'U' (framed) -> R; '[' and 'd' -> empty block.
//   Node scan: 0x00 on port 2829 -> data block: HW type, customer (words), variant, change index,
//   connect state (bytes), serial date, serial number (words).
//
// CAN (for the canapi2.dll stand-in driver): UDP 127.0.0.1:2830 carries CAN frames, one frame per
// datagram of 14 bytes: identifier (long), message type (byte, 2 = 29-bit), data length (byte), 8 data
// bytes. The unit answers to the sender of the frame.
//   wDefComm 1: 29-bit identifiers prio<<27 | destType<<23 | destNo<<18 | srcType<<13 | srcNo<<8 | command.
//     The unit is CAN type CanType, node CanNode ([Unit], default 1/1); the PC is type 7. The command
//     field of each frame carries the opcode, the data bytes the rest of the request; replies go back the
//     same way (command = opcode). Node scan: command 0, data 00 to node 0 (or the unit's node) ->
//     command 0 with 8 bytes: PC node connected (0 = free), 0, HW type, customer (big endian words),
//     variant, change index; then command 1: serial date, serial number (big endian words).
//   wDefComm 5: all request bytes (opcode first) on identifier WrapRx (default 48), replies on WrapTx
//     (default 32), with the message type of the request.
using System;
using System.Collections.Generic;
using System.IO;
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
        public int Value;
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
                if (section == "[Unit]")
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
                        IntMin = long.Parse(f[5]), IntMax = long.Parse(f[6]), Value = int.Parse(f[10])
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
        int GetInt(string key) => int.TryParse(Get(key, "0"), out int v) ? v : 0;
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
            if (op == '[' || op == 'd')
                return op == 'd' && req.Length > 1 && req[1] == 11 ? Response(0) : Block(new List<byte>());
            if (Framed.IndexOf(op) < 0 || req.Length < 5) return Response(2);
            int len = req[1] | req[2] << 8;
            if (req.Length < 3 + len) return Response(1);
            byte[] payload = req.Skip(3).Take(len - 2).ToArray();
            int chk = req[3 + len - 2] | req[3 + len - 1] << 8;
            if ((req.Skip(1).Take(len).Sum(b => (int)b) & 0xFFFF) != chk) return Response(1);
            lock (this) return Execute(op, payload);
        }

        byte[] Execute(char op, byte[] p)
        {
            int i = 0;
            var d = new List<byte>();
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
                    Word(d, ErrorMemory.Count); Word(d, (Flags & (1 << 14)) != 0 ? 1 : 0);
                    return Block(d);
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
                        DateTime now = DateTime.UtcNow;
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
                case 'f':
                    Word(d, 0);
                    return Block(d);
                case 'U':
                    return Response(0);
                default:
                    // the other jobs carry data the unit only keeps (display level, calibration, ...)
                    kept[op] = p;
                    return Response(0);
            }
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
            if (cmd == 0 && dlc == 1 && data[0] == 0)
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
