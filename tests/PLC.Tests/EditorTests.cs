/*
 * Drives the editor window through whole jobs the way a host would use it: it opens the form
 * through Host, drops blocks from the library, wires them with connectors and runs toolbar
 * commands by their ids. Each test then checks the canvas, the scheme's operators, the compiled
 * code, the recorded message texts, the saved file, or the debug and display modes. Host and
 * Global hold static state that outlives a test, so tests that change it put it back in finally
 * blocks. Every Host.Open calls SetHooks again, which resets the hooks and parameter values for
 * the next test.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Nevron.Diagram;
using Nevron.Diagram.Filters;
using PLC.Models;
using Xunit;

namespace PLC.Tests
{
    /// <summary>The editor's jobs, run in the window the way a host opens it.</summary>
    [Collection("editor")]
    public class EditorTests
    {
        /// <summary>Parameter 100 on slot 0 -> NOT -> binary variable 3.</summary>
        static (PlcCompositeShape input, PlcCompositeShape not, PlcCompositeShape output) BuildNotDiagram(TestEditor editor)
        {
            // The x positions 20, 150 and 300 only spread the blocks apart; each Place returns the
            // shape the drop left selected.
            var input = Host.Place(editor, OperatorType.GetParameter, 20, 20);
            var not = Host.Place(editor, OperatorType.Not, 150, 20);
            var output = Host.Place(editor, OperatorType.SetBinaryVar, 300, 20);
            Assert.True(Host.Connect(editor, Host.Port(input, "Output"), Host.Port(not, "Input0")));
            Assert.True(Host.Connect(editor, Host.Port(not, "Output"), Host.Port(output, "Input0")));
            // Slot 0 of the editor's parameter table now holds parameter number 100, and the input
            // block points at that slot. Compiling therefore gives {1, 0, 22, 13, 3}: GetParameter
            // with slot 0, NOT, then SetBinaryVar with index 3.
            editor.EditorPLCInfo.ParameterNumbers[0] = 100;
            // The slot index is set on the scheme operator and on the shape alike, so the compiled
            // code and the shape agree on it.
            FunctionsScheme.GetOperatorByGuid(input.UniqueId).ParamIndex = 0;
            input.ParamIndex = 0;
            FunctionsScheme.GetOperatorByGuid(output.UniqueId).ParamIndex = 3;
            output.ParamIndex = 3;
            return (input, not, output);
        }

        [Fact]
        public void NewDrawing_OnModifiedDiagram_AsksAndStartsEmpty()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                var d = BuildNotDiagram(editor);
                Host.Messages.Clear();
                // The editor asks before it drops the modified diagram; with No as the answer, the
                // test expects nothing to be saved and the canvas to be emptied.
                Host.MessageAnswer = (int)DialogResult.No;
                editor.Run(0);
                // Messages holds the text id prefixed with "T", because SetHooks maps every
                // language lookup that way; exactly one question was asked.
                Assert.Equal(new[] { "T1953" }, Host.Messages);
                Assert.Equal(0, editor.View.Document.ActiveLayer.Children(NFilters.Shape2D).Count);
                // Reads the private functionScheme field by reflection to prove the scheme was
                // emptied along with the canvas.
                Assert.Empty(editor.Field<FunctionsScheme>("functionScheme").GetAllOperators());
                // Slot 0 was set to 100 by BuildNotDiagram, so 0 here shows that the parameter
                // table was reset too.
                Assert.Equal(0, editor.EditorPLCInfo.ParameterNumbers[0]);
            }
        }

        [Fact]
        public void Decompile_CodeFromSystem_BuildsTheSameDiagram()
        {
            var info = new TestPlcInfo();
            // The code of the NOT diagram: SetBinaryVar 13 with index 3, NOT 22, GetParameter 1 with
            // used-slot 0, read in postfix order.
            info.oPLCCode = new[] { 1, 0, 22, 13, 3 };
            // The code size field goes into the header that PrepareDataForSaveInFile writes, so it
            // has to match the five code values.
            info.CurrConfig.iCodeSize = 5;
            info.ParameterNumbers[0] = 100;
            // Sends the code through the saved string format, so the info is loaded the way a file
            // or device string would load it.
            Assert.True(info.LoadPlcCode(info.PrepareDataForSaveInFile()));

            // In SystemDiagram mode the editor rebuilds the diagram from this info's code while it
            // loads.
            using (var editor = Host.Open(Global.LoadingMode.SystemDiagram, info))
            {
                var blocks = editor.View.Document.ActiveLayer.Children(NFilters.Shape2D).OfType<PlcCompositeShape>().ToList();
                // The actual types are sorted by enum value, so the expected array has to list
                // them in that same order.
                Assert.Equal(new[] { OperatorType.Not, OperatorType.GetParameter, OperatorType.SetBinaryVar },
                    blocks.Select(b => b.Operation).OrderBy(o => o).ToArray());
                // Compiling the rebuilt diagram gives back the very code it was built from.
                Assert.Equal(new[] { 1, 0, 22, 13, 3 }, editor.Compile());
            }
        }

        [Fact]
        public void Decompile_ConstantComparedWithAnUndefinedParameter_LoadsTheDiagram()
        {
            var info = new TestPlcInfo();
            // P999 > 5 -> binary variable 3, with 999 on slot 0 a number the unit does not define.
            info.oPLCCode = new[] { 1, 0, 2, 5, 0, 33, 13, 3 };
            info.CurrConfig.iCodeSize = 8;
            // 999 is not a key in the Global.PlcParameters table that SetHooks fills, so the
            // loader has to cope with a parameter it cannot look up.
            info.ParameterNumbers[0] = 999;
            Assert.True(info.LoadPlcCode(info.PrepareDataForSaveInFile()));

            using (var editor = Host.Open(Global.LoadingMode.SystemDiagram, info))
            {
                var blocks = editor.View.Document.ActiveLayer.Children(NFilters.Shape2D).OfType<PlcCompositeShape>().ToList();
                // The four blocks are the parameter read, the constant, the comparison and the
                // output.
                Assert.Equal(4, blocks.Count);
                Assert.Equal(5, FunctionsScheme.GetOperatorByGuid(blocks.Single(b => b.Operation == OperatorType.GetConstant).UniqueId).ConstValue);
                // A finished load leaves the rebuilt diagram unmodified.
                Assert.False(editor.View.Document.IsModified);
            }
        }

        [Fact]
        public void Connect_InputBlockStraightToOutputBlock_IsRefused()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                var input = Host.Place(editor, OperatorType.GetParameter, 20, 20);
                var output = Host.Place(editor, OperatorType.SetBinaryVar, 150, 20);
                // This block is placed only for the last step, which shows that the same input
                // port is still accepted when it goes to a logic block.
                var not = Host.Place(editor, OperatorType.Not, 300, 20);
                Host.Messages.Clear();
                Assert.False(Host.Connect(editor, Host.Port(input, "Output"), Host.Port(output, "Input0")));
                // Null plugs show that the refused connector is gone: Host.Connect removes it from
                // the layer when a plug fails.
                Assert.Null(Host.Port(output, "Input0").Plugs);
                Assert.Equal(new[] { "T2298" }, Host.Messages);
                Assert.True(Host.Connect(editor, Host.Port(input, "Output"), Host.Port(not, "Input0")));
            }
        }

        [Fact]
        public void Connect_OutputToOutput_IsRefusedByThePortsRule()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                var input = Host.Place(editor, OperatorType.GetParameter, 20, 20);
                var not = Host.Place(editor, OperatorType.Not, 150, 20);
                Host.Messages.Clear();
                // Both ends are output ports; the refusal is reported with its own message id,
                // unlike the input-to-output case.
                Assert.False(Host.Connect(editor, Host.Port(input, "Output"), Host.Port(not, "Output")));
                Assert.Equal(new[] { "T2301" }, Host.Messages);
            }
        }

        [Fact]
        public void Properties_ChosenParameter_FillsASlotAndMarksTheDiagramModified()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                var input = Host.Place(editor, OperatorType.GetParameter, 20, 20);
                // The flag is cleared after the drop, so the final assertion can only pass because
                // the dialog's OK marked the diagram.
                editor.View.Document.IsModified = false;
                EventHandler answer = null;
                // The dialog is modal and blocks the call below, so the answer runs from
                // Application.Idle, which fires inside the dialog's message loop. It unhooks
                // itself once the dialog is found, so it answers only this one.
                answer = (s, e) =>
                {
                    var dialog = Application.OpenForms.OfType<PLC.Forms.FrmContextMenuItem>().FirstOrDefault();
                    if (dialog == null) return;
                    Application.Idle -= answer;
                    var combo = dialog.Controls.Find("cboParameter", true).OfType<ComboBox>().First();
                    // Picks the first list entry whose text begins with "101 ", that is, the entry
                    // for parameter 101.
                    combo.SelectedIndex = combo.Items.Cast<object>().ToList().FindIndex(i => i.ToString().StartsWith("101 "));
                    dialog.Controls.Find("cmdOk", true).OfType<Button>().First().PerformClick();
                };
                Application.Idle += answer;
                // Calls the private ContextMenuForm by reflection with the block's id followed by
                // two empty Guids.
                editor.Call("ContextMenuForm", 0, new[] { input.UniqueId, Guid.Empty, Guid.Empty });
                // The shape's ParamIndex gives the slot that the dialog filled.
                Assert.Equal(101, editor.EditorPLCInfo.ParameterNumbers[input.ParamIndex]);
                Assert.True(editor.View.Document.IsModified);
            }
        }

        [Fact]
        public void Properties_ParameterForATimersInputBlock_IsSet()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                var input = Host.Place(editor, OperatorType.GetParameter, 20, 20);
                // An unset parameter block wired to the delay input becomes the delay constant.
                var delay = Host.Place(editor, OperatorType.GetParameter, 20, 120);
                var timer = Host.Place(editor, OperatorType.TimerOnDelay, 150, 20);
                var output = Host.Place(editor, OperatorType.SetBinaryVar, 300, 20);
                Assert.True(Host.Connect(editor, Host.Port(input, "Output"), Host.Port(timer, "Input0")));
                Assert.True(Host.Connect(editor, Host.Port(delay, "Output"), Host.Port(timer, "Input1")));
                Assert.True(Host.Connect(editor, Host.Port(timer, "Output"), Host.Port(output, "Input0")));
                // Wiring the unset parameter block to Input1 has already turned it into a constant
                // block.
                Assert.Equal(OperatorType.GetConstant, delay.Operation);
                editor.View.Selection.SingleSelect(input);
                // The answer is queued before the command runs, because the command does not
                // return until the dialog closes.
                Host.AnswerProperties("cboParameter", i => i.StartsWith("101 "));
                editor.Run(172);
                // The slot is read from the scheme operator, because the scheme's index is the one
                // the dialog sets.
                Assert.Equal(101, editor.EditorPLCInfo.ParameterNumbers[FunctionsScheme.GetOperatorByGuid(input.UniqueId).ParamIndex]);
            }
        }

        [Fact]
        public void ErrorList_UnconnectedBlock_IsReportedAndSelectable()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                var not = Host.Place(editor, OperatorType.Not, 150, 20);
                // GetSchemaErrors is private and returns every issue found; the filter below keeps
                // only a true error for the lone NOT, not a warning.
                var errors = (System.Collections.Generic.List<IssuesItem>)editor.Call("GetSchemaErrors");
                var error = errors.First(e => e.OperatorId == not.UniqueId && PLC.Models.Extensions.IsError(e.Warning_ErrorsType));
                // Clearing the selection first means the following assertion can only pass if
                // SelectElementOnView selected the block.
                editor.View.Selection.DeselectAll();
                editor.Call("SelectElementOnView", error.OperatorId);
                Assert.Same(not, editor.View.Selection.FirstNode);
            }
        }

        [Fact]
        public void SaveAndOpen_PlcFile_RestoresDiagramAndRecentFiles()
        {
            // A fresh Guid in the name keeps runs from sharing a file; the finally block deletes
            // it even when an assertion fails.
            string file = Path.Combine(Path.GetTempPath(), "plc_test_" + Guid.NewGuid().ToString("N") + ".plc");
            // The same TestDb goes to both editor instances, so the second one sees the record the
            // first one saved.
            var db = new TestDb();
            try
            {
                using (var editor = Host.Open(Global.LoadingMode.NewDiagram, null, db))
                {
                    BuildNotDiagram(editor);
                    // The save command takes this name through the ChoosePlcFileName override
                    // instead of a file dialog.
                    editor.FileToSave = file;
                    editor.Run(2);
                    Assert.True(File.Exists(file));
                    Assert.Equal(file, editor.DefaultFileName);
                    Assert.False(editor.View.Document.IsModified);
                }
                // Exactly one record reached SaveInfoToDB.
                Assert.Single(db.Saved);

                using (var editor = Host.Open(Global.LoadingMode.NewDiagram, null, db))
                {
                    // The open command reads this path through the GetPlcFileInfo override.
                    editor.FileToOpen = file;
                    editor.Run(1);
                    Assert.Equal(3, editor.View.Document.ActiveLayer.Children(NFilters.Shape2D).OfType<PlcCompositeShape>().Count());
                    Assert.Equal(new[] { 1, 0, 22, 13, 3 }, editor.Compile());
                    Assert.Equal(file, editor.DefaultFileName);
                    // The opened file is now first in the recent-files list.
                    Assert.Equal(file, editor.RecentFile(0));
                }
            }
            finally
            {
                File.Delete(file);
            }
        }

        [Fact]
        public void DebugMode_EvaluatesLogicFromParameterValues()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                var d = BuildNotDiagram(editor);
                // The NOT reads parameter 100, so a value of 0 should give 1 at the NOT's output.
                Global.PlcParameters[100].fValue = 0;
                // Running the same command a second time stops the test run, as the assertion
                // after the finally block shows.
                editor.Run(174);
                try
                {
                    Assert.True(DebugModeTest.IsExecuted);
                    Assert.Equal(1, FunctionsScheme.GetOperatorByGuid(d.not.UniqueId).testOperator.Result);
                }
                finally
                {
                    // DebugModeTest.IsExecuted is static, so the run is stopped here even if an
                    // assertion fails; otherwise later tests would start with it still on.
                    editor.Run(174);
                }
                Assert.False(DebugModeTest.IsExecuted);
            }
        }

        [Fact]
        public void DebugMode_WireDrawnFromASecondInputToAnOutput_FeedsThatInput()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                var first = Host.Place(editor, OperatorType.GetParameter, 20, 20);
                var second = Host.Place(editor, OperatorType.GetParameter, 20, 120);
                var and = Host.Place(editor, OperatorType.And, 150, 20);
                var output = Host.Place(editor, OperatorType.SetBinaryVar, 300, 20);
                editor.EditorPLCInfo.ParameterNumbers[0] = 100;
                editor.EditorPLCInfo.ParameterNumbers[1] = 101;
                // The chained assignment gives the scheme operator and the shape the same slot in
                // one statement.
                FunctionsScheme.GetOperatorByGuid(first.UniqueId).ParamIndex = first.ParamIndex = 0;
                FunctionsScheme.GetOperatorByGuid(second.UniqueId).ParamIndex = second.ParamIndex = 1;
                FunctionsScheme.GetOperatorByGuid(output.UniqueId).ParamIndex = output.ParamIndex = 3;
                Assert.True(Host.Connect(editor, Host.Port(first, "Output"), Host.Port(and, "Input0")));
                // Drawn from the AND's second input, ending on the parameter block's output.
                Assert.True(Host.Connect(editor, Host.Port(and, "Input1"), Host.Port(second, "Output")));
                Assert.True(Host.Connect(editor, Host.Port(and, "Output"), Host.Port(output, "Input0")));
                // Both inputs are 1, the one case where AND yields 1 by the truth table in
                // TestOperatorTests.
                Global.PlcParameters[100].fValue = 1;
                Global.PlcParameters[101].fValue = 1;
                editor.Run(174);
                try
                {
                    Assert.Equal(1, FunctionsScheme.GetOperatorByGuid(and.UniqueId).testOperator.Result);
                }
                finally
                {
                    editor.Run(174);
                }
            }
        }

        [Fact]
        public void SendToDevice_Online_SendsTheCompiledCode()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                BuildNotDiagram(editor);
                var send = editor.Commands.Commander.Commands.GetCommandFromId(176);
                // SetHooks left IsOnlineMode returning false, and the command is disabled then;
                // its enabled state reads the hook whenever it is asked.
                Assert.False(send.Enabled);
                // The replaced hook stays in place until the next Host.Open runs SetHooks.
                Global.IsOnlineMode = () => true;
                Assert.True(send.Enabled);
                send.Execute();
                // The first 44 hex digits are the eight 4-digit header fields, then code size
                // 0005, one parameter (0001) and slot 0 holding 0064, that is 100.
                Assert.EndsWith("0005" + "0001" + "0064", editor.SentCode.Substring(0, 44));
                // The code ends with two hex digits per value: 01 00 16 0D 03 is 1, 0, 22, 13, 3.
                Assert.EndsWith("0100160D03", editor.SentCode);
            }
        }

        [Fact]
        public void DisplayMode_AfterSendWithCodeRunning_WatchesTheDiagramParameters()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                BuildNotDiagram(editor);
                Global.IsOnlineMode = () => true;
                editor.Run(176);
                // Parameter 501 is one of TestPlcInfo's common parameter numbers; this test sets
                // it to 1 before it asks for display mode.
                Global.PlcParameters[501].fValue = 1;
                editor.Run(175);
                Assert.True(editor.InDisplayMode);
                // The watch list holds the NOT diagram's input parameter 100 and also 703.
                Assert.Contains(100, editor.ParamNumberForDisplayTest);
                Assert.Contains(703, editor.ParamNumberForDisplayTest);
                // The same command leaves display mode again.
                editor.Run(175);
                Assert.False(editor.InDisplayMode);
            }
        }

        [Fact]
        public void Connect_DelayOutOfRangeRewiredAndConfirmedWithOk_IsConverted()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                var input = Host.Place(editor, OperatorType.GetParameter, 20, 20);
                // An unset parameter block wired to the delay input becomes the delay constant.
                var delay = Host.Place(editor, OperatorType.GetParameter, 20, 120);
                var timer = Host.Place(editor, OperatorType.TimerOnDelay, 150, 20);
                Assert.True(Host.Connect(editor, Host.Port(input, "Output"), Host.Port(timer, "Input0")));
                Assert.True(Host.Connect(editor, Host.Port(delay, "Output"), Host.Port(timer, "Input1")));
                // The constant gets a new value while it is still wired; the wire is then removed
                // and drawn again, so the connect check sees 200.
                FunctionsScheme.GetOperatorByGuid(delay.UniqueId).ConstValue = 200;
                // Removes the connector shape that hangs on the constant's output plug, which
                // frees the timer's Input1 for a new wire.
                editor.View.Document.ActiveLayer.RemoveChild(((NPlug)Host.Port(delay, "Output").Plugs[0]).Shape);
                Host.Messages.Clear();
                // SetHooks does not reset MessageAnswer or Messages, so the finally block puts the
                // No answer back for later tests.
                Host.MessageAnswer = (int)DialogResult.OK;
                try
                {
                    Assert.True(Host.Connect(editor, Host.Port(delay, "Output"), Host.Port(timer, "Input1")));
                }
                finally
                {
                    Host.MessageAnswer = (int)DialogResult.No;
                }
                Assert.Equal(new[] { "T2304" }, Host.Messages);
                // After the OK answer the constant is 0.
                Assert.Equal(0, FunctionsScheme.GetOperatorByGuid(delay.UniqueId).ConstValue);
            }
        }

        [Fact]
        public void Properties_BlockWhoseWireLostItsOtherBlock_OpensTheDialog()
        {
            using (var editor = Host.Open(Global.LoadingMode.NewDiagram))
            {
                var input = Host.Place(editor, OperatorType.GetParameter, 20, 20);
                var not = Host.Place(editor, OperatorType.Not, 150, 20);
                // Drawn from the NOT's input to the parameter block's output; deleting the NOT leaves the wire's start free.
                Assert.True(Host.Connect(editor, Host.Port(not, "Input0"), Host.Port(input, "Output")));
                editor.View.Selection.SingleSelect(not);
                // Deletes the selected NOT; the wire stays behind, connected only at the parameter
                // block's output.
                editor.Run(21);
                editor.View.Selection.SingleSelect(input);
                Host.AnswerProperties("cboParameter", i => i.StartsWith("101 "));
                editor.Run(172);
                Assert.Equal(101, editor.EditorPLCInfo.ParameterNumbers[FunctionsScheme.GetOperatorByGuid(input.UniqueId).ParamIndex]);
            }
        }
    }
}
