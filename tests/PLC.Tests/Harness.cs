/*
 * Stands in for a host application so the editor can run inside tests. It supplies concrete PLC
 * limits, parameters, a database in memory, and an editor subclass whose file dialogs and device
 * send are replaced by fields the tests set. Host sets the global hooks a host sets, records
 * warning texts instead of showing them, and gives drop, connect and dialog-answer helpers.
 * Because Global and Host state is static, the assembly runs its tests one at a time.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Nevron.Diagram;
using Nevron.Diagram.WinForm;
using Nevron.Diagram.WinForm.Commands;
using PLC;
using PLC.Models;
using PLC.Utils;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace PLC.Tests
{
    /// <summary>The unit's PLC limits and code as the host describes them (a concrete CommonInfo).</summary>
    internal class TestPlcInfo : Global.CommonInfo
    {
        public TestPlcInfo()
        {
            // These limits are the header fields of the code string; CodeStringTests writes them
            // out as hex 0014, 0008, 0002, 0004, 0000, 00FF and 0020.
            iVersion = 1;
            MaxConfig.iNoOfParameters = 20;
            MaxConfig.iNoOfVariables = 8;
            MaxConfig.iNoOfBinary = 2;
            MaxConfig.iNoOfTimers = 4;
            MaxConfig.iNoOfGovernors = 0;
            MaxConfig.iCodeSize = 255;
            MaxConfig.iStackSize = 32;
            // ParamListInit is called after commonParamsNumber is set.
            commonParamsNumber = new[] { 500, 501, 600, 700 };
            ParamListInit();
        }
        public override float[] PrepareConfForPPFile() => new float[0];
        public override void LoadConfFromPPFile(float[] conf) { }
        public override Global.CommonInfo CreateInstance() => new TestPlcInfo();
        public override double GetTimeFactor() => 1;
        /// <summary>
        /// Accepts any string, so loading never fails on a checksum.
        /// </summary>
        public override bool VerifyChecksum(string plcCodeString) => true;
        /// <summary>
        /// MemberwiseClone is shallow, so a clone shares the arrays and config objects of the
        /// original.
        /// </summary>
        public override object Clone() => MemberwiseClone();
    }

    internal class TestParameter : IPlcParameter
    {
        public int lNumber { get; set; }
        public string sName { get; set; }
        public string sUnit { get; set; } = "";
        public bool bHexValue { get; set; }
        public bool bText { get; set; }
        public bool bBit { get; set; }
        public bool bWordOrByte { get; set; }
        public double fNk { get; set; }
        public string sFormat { get; set; } = "0";
        public double fParMin { get; set; }
        public double fParMax { get; set; } = 65535;
        public int lUnValue { get; set; }
        public double fValue { get; set; }
        public double fIntMin { get; set; }
        public double fIntMax { get; set; } = 65535;
        public bool IsConstValueBeDivided => false;
        public short wLevel { get; set; }
        public short wListNumber { get; set; }
    }

    /// <summary>Keeps the file-to-layout records in memory.</summary>
    internal class TestDb : Global.IDBExtension
    {
        /// <summary>
        /// Each record saved via SaveInfoToDB, in order; the tests count it and the lookup below
        /// searches it.
        /// </summary>
        public readonly List<Dictionary<Global.Fields, object>> Saved = new List<Dictionary<Global.Fields, object>>();
        public Dictionary<Global.Fields, Type> FieldsType { get; } = new Dictionary<Global.Fields, Type>();
        public Dictionary<Global.Fields, (string value, string fieldName)> FieldsName { get; } = new Dictionary<Global.Fields, (string value, string fieldName)>();
        public bool CheckTableExists() => true;
        public void CreateDBTablePlcInfo() { }
        public void SaveInfoToDB(Dictionary<Global.Fields, object> values) => Saved.Add(values);
        /// <summary>
        /// Returns the file name of the latest record whose PlcData equals the text, or null if
        /// none does; the software and hardware arguments are not used.
        /// </summary>
        public string SearchFileNameInDb(string searchedText, string sw, string hw) =>
            Saved.LastOrDefault(r => (string)r[Global.Fields.PlcData] == searchedText)?[Global.Fields.FileName] as string;
    }

    /// <summary>The editor window as a host derives it (like 004's frmPLC_Editor), with file choices given by the test.</summary>
    internal class TestEditor : MainPlcEditor
    {
        /// <summary>
        /// Stand in for the save and open dialogs: ChoosePlcFileName and GetPlcFileInfo return
        /// them.
        /// </summary>
        internal string FileToSave;
        internal string FileToOpen;

        public TestEditor(Global.LoadingMode mode, Global.IDBExtension db, Global.CommonInfo editorInfo, Global.CommonInfo deviceInfo)
            : base(mode, db)
        {
            EditorPLCInfo = editorInfo;
            DevicePLCInfo = deviceInfo;
        }

        /// <summary>
        /// Holds the string a send would put on the wire, captured in place of a device transfer.
        /// </summary>
        internal string SentCode;
        internal bool InDisplayMode => isTestInDisplayMode;

        public override bool CheckCommonParams() => true;
        protected override bool SendPlcCodeToDecive()
        {
            SentCode = EditorPLCInfo.PrepareDataForSaveInFile();
            return true;
        }
        /// <summary>
        /// With no arguments it reports the unit's own software and hardware; otherwise it builds
        /// the same labels from the values passed in.
        /// </summary>
        public override string[] GetSystemInfo(string hardWareTyp = "", string softWare = "") =>
            hardWareTyp == "" && softWare == "" ? new[] { "SW 1234", "HW 7" } : new[] { "SW " + softWare, "HW " + hardWareTyp };
        protected override string ChoosePlcFileName() => FileToSave;
        protected override string GetPlcFileInfo(out LoadedFileInfo plcInfo)
        {
            // With no file chosen, the loaded info is null and the name returned is null.
            plcInfo = FileToOpen == null ? null : ExtractPlcCodeFromFile(FileToOpen);
            return FileToOpen;
        }

        internal int[] Compile() => GetPlcCodeFromDiagram();
        internal string RecentFile(int index) => colRecentFiles[index];
        /// <summary>
        /// Reads a private instance field of MainPlcEditor by name; an unknown name makes GetField
        /// return null, so GetValue throws.
        /// </summary>
        internal T Field<T>(string name) => (T)typeof(MainPlcEditor).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(this);
        internal object Call(string name, params object[] args) =>
            typeof(MainPlcEditor).GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(this, args);
        internal NDrawingView View => Field<NDrawingView>("drwgView");
        internal NDiagramCommandBarsManager Commands => Field<NDiagramCommandBarsManager>("dgmCommBarsManager");
        /// <summary>
        /// Runs a toolbar command by id as a click would, including one that opens a modal dialog
        /// and blocks until it closes.
        /// </summary>
        internal void Run(int commandId) => Commands.Commander.Commands.GetCommandFromId(commandId).Execute();
    }

    internal static class Host
    {
        /// <summary>
        /// The result every warning dialog returns; shared by all tests and left as it is by
        /// SetHooks.
        /// </summary>
        internal static int MessageAnswer = (int)DialogResult.No;
        internal static readonly List<string> Messages = new List<string>();

        /// <summary>Sets the hooks the host sets before it opens the editor (frmMain.MenuInit.vb).</summary>
        internal static void SetHooks()
        {
            // Maps each text id to "T" plus the id, so tests compare message ids instead of
            // translated text.
            Global.sLanguage = i => "T" + i;
            Global.SetFormFont = (out Form f, string s) => { f = null; };
            Global.GlobalKeyHandler = null;
            // Normalising leaves values unchanged, and unnormalising only truncates to int.
            Global.NormValue = (n, v) => v;
            Global.UnnormValue = (n, v) => (int)v;
            Global.VersionsFromSystem = () => new[] { "7", "1234" };
            Global.IsbExtendedSoftwareVersion = () => false;
            Global.IsOnlineMode = () => false;
            Global.IsPlcParserSupported = () => true;
            Global.ValueInParamFormat = (n, v, b) => v.ToString();
            // A new table on every call, so values a test sets on fValue do not reach the next
            // opened editor.
            Global.PlcParameters = new SortedDictionary<int, IPlcParameter>();
            foreach (var n in new[] { -2, -1, 100, 101, 102, 500, 501 })
                Global.PlcParameters[n] = new TestParameter { lNumber = n, sName = "P" + n };
            // Parameters 600 to 607 (eight of them, named V) and 700 to 731 (32, named B).
            for (int n = 600; n < 608; n++) Global.PlcParameters[n] = new TestParameter { lNumber = n, sName = "V" + n };
            for (int n = 700; n < 732; n++) Global.PlcParameters[n] = new TestParameter { lNumber = n, sName = "B" + n };
            // Records the first text of each warning and returns MessageAnswer without showing a
            // dialog.
            MessageService.WarningMessageDisplay = (t1, code, t2, h) => { Messages.Add(t1); return MessageAnswer; };
            LicenseKeyProvider.InitializeLicenseSettings();
        }

        /// <summary>Opens the editor as frmMain does and lets its Load run.</summary>
        internal static TestEditor Open(Global.LoadingMode mode, Global.CommonInfo editorInfo = null, TestDb db = null, Action<TestEditor> beforeShow = null)
        {
            SetHooks();
            // The device info is always a fresh TestPlcInfo; the editor info and the database come
            // from the caller when given.
            var editor = new TestEditor(mode, db ?? new TestDb(), editorInfo ?? new TestPlcInfo(), new TestPlcInfo());
            // Runs before Show, so changes made here are in place when the form's Load runs.
            beforeShow?.Invoke(editor);
            editor.Show();
            // Pumps the pending window messages, so Load has finished before the editor is
            // returned.
            Application.DoEvents();
            return editor;
        }

        /// <summary>Places a block from the library group of its type, as a drop from the library does.</summary>
        internal static PlcCompositeShape Place(TestEditor editor, OperatorType type, float x, float y)
        {
            var browser = editor.Field<NLibraryBrowser>("libBrowser");
            // Searches every library band and master for the first one whose first 2D shape has
            // the wanted operation.
            foreach (NLibraryGroup group in browser.Bands)
                foreach (NMaster master in group.Document.Children(Nevron.Diagram.Filters.NFilters.TypeNMaster))
                    if (((PlcCompositeShape)master.Children(Nevron.Diagram.Filters.NFilters.Shape2D)[0]).Operation == type)
                    {
                        editor.View.DropMaster(master, new System.Drawing.PointF(x, y));
                        // Relies on the drop leaving the new shape selected.
                        return (PlcCompositeShape)editor.View.Selection.FirstNode;
                    }
            throw new InvalidOperationException("no library block " + type);
        }

        /// <summary>Answers the next block properties dialog: picks the first entry of the list that matches, then OK.</summary>
        internal static void AnswerProperties(string comboName, Func<string, bool> match)
        {
            EventHandler answer = null;
            answer = (s, e) =>
            {
                var dialog = Application.OpenForms.OfType<PLC.Forms.FrmContextMenuItem>().FirstOrDefault();
                // Idle can fire before the modal dialog exists, so the handler waits until the
                // dialog is open.
                if (dialog == null) return;
                Application.Idle -= answer;
                var combo = dialog.Controls.Find(comboName, true).OfType<ComboBox>().First();
                // With no matching entry FindIndex gives -1, and that clears the selection before
                // OK is pressed.
                combo.SelectedIndex = combo.Items.Cast<object>().ToList().FindIndex(i => match(i.ToString()));
                dialog.Controls.Find("cmdOk", true).OfType<Button>().First().PerformClick();
            };
            Application.Idle += answer;
        }

        internal static NPort Port(NShape shape, string name) =>
            shape.Ports.Children(Nevron.Diagram.Filters.NFilters.TypeNPort).OfType<NPort>().First(p => p.Name == name);

        /// <summary>Draws a connector from one port to another, as the view does; false when the editor refuses it.</summary>
        internal static bool Connect(TestEditor editor, NPort from, NPort to)
        {
            var connector = new NStep3Connector(false);
            // The connector joins the layer before its plugs connect, so the editor's connect
            // checks see it as part of the document.
            editor.View.Document.ActiveLayer.AddChild(connector);
            // The end plug is only tried if the start plug connected; on any refusal the connector
            // is removed, so a failed attempt leaves nothing on the canvas.
            bool ok = connector.StartPlug.Connect(from) && connector.EndPlug.Connect(to);
            if (!ok) editor.View.Document.ActiveLayer.RemoveChild(connector);
            return ok;
        }
    }
}
