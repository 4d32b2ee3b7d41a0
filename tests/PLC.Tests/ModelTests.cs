/*
 * Checks the PLC model without the editor window: it parses and writes the code string format,
 * counts the resources the code uses and compares them with a unit's limits. It also builds small
 * function schemes directly to check how each block type evaluates in a test run, timers included
 * with real waiting. One editor test checks the code size figure that the info grid shows.
 * DebugModeTest.IsReadyToRunTest is static, so every test that turns it on turns it off in a
 * finally block.
 */
using System;
using System.Linq;
using System.Threading;
using PLC.Models;
using Xunit;

namespace PLC.Tests
{
    /// <summary>The code string format and the limits check of Global.CommonInfo.</summary>
    public class CodeStringTests
    {
        // Header (version 1; max 20 parameters, 8 variables, 2 binary words, 4 timers, 0 governors, 255 code bytes,
        // stack 32), code size 5, 1 parameter, the 20 parameter slots (slot 0 = parameter 100), then the code:
        // GetParameter slot 0, NOT, SetBinaryVar 3.
        const string Code = "0001" + "0014" + "0008" + "0002" + "0004" + "0000" + "00FF" + "0020" + "0005" + "0001"
            + "0064" + "0000000000000000000000000000000000000000000000000000000000000000000000000000"
            + "0100160D03";

        [Fact]
        public void LoadPlcCode_ParsesAndSerializesTheSameString()
        {
            Host.SetHooks();
            var info = new TestPlcInfo();
            Assert.True(info.LoadPlcCode(Code));
            // The code values are read as two hex digits each from 0100160D03.
            Assert.Equal(new[] { 1, 0, 22, 13, 3 }, info.oPLCCode);
            Assert.Equal(100, info.ParameterNumbers[0]);
            // Writing back gives the exact string, header and zero slots included.
            Assert.Equal(Code, info.PrepareDataForSaveInFile());
        }

        [Fact]
        public void AnalyzePLCCode_CountsUsedResourcesAndStack()
        {
            Host.SetHooks();
            var info = new TestPlcInfo();
            Assert.True(info.LoadPlcCode(Code));
            Assert.Equal(1, info.CurrConfig.iNoOfParameters);
            Assert.Equal(1, info.CurrConfig.iNoOfBinary);
            Assert.Equal(0, info.CurrConfig.iNoOfTimers);
            // A depth of 1 fits a postfix run in which no more than one value waits at a time.
            Assert.Equal(1, info.CurrConfig.iStackSize);
        }

        [Fact]
        public void LoadPlcCode_UnknownOpcode_IsRefused()
        {
            Host.SetHooks();
            // Keeps the header and slots and swaps the five code bytes for a sequence that the
            // loader refuses.
            Assert.False(new TestPlcInfo().LoadPlcCode(Code.Substring(0, Code.Length - 10) + "0163160D03"));
        }

        [Fact]
        public void CheckPLCCompatibility_CodeLargerThanDevice_IsResourceProblem()
        {
            Host.SetHooks();
            var code = new TestPlcInfo();
            Assert.True(code.LoadPlcCode(Code));
            var device = new TestPlcInfo();
            // The two infos have the same limits, so there is no incompatibility.
            Assert.Equal(Global.CauseInCompatibility.None, device.CheckPLCCompatibility(code));
            // A device code size of 4 is below the code's 5, so resources become the cause.
            device.MaxConfig.iCodeSize = 4;
            Assert.Equal(Global.CauseInCompatibility.Recource, device.CheckPLCCompatibility(code));
        }
    }

    /// <summary>The debug-mode evaluation of each block type (DebugModeTest and the Test* operators).</summary>
    [Collection("editor")]
    public class TestOperatorTests
    {
        /// <summary>Blocks: constant a on input 0, constant b on input 1 (the delay for timers), the block under test.</summary>
        static (Operator input0, Operator block) Run(OperatorType type, double in0, double in1)
        {
            Host.SetHooks();
            var scheme = new FunctionsScheme();
            // Fresh Guids on every call, because GetOperatorByGuid is static and searches
            // operators by id across schemes.
            Guid a = Guid.NewGuid(), b = Guid.NewGuid(), g = Guid.NewGuid();
            scheme.AddOperator(OperatorType.GetConstant, a, -1, in0, false);
            scheme.AddOperator(OperatorType.GetConstant, b, -1, in1, false);
            scheme.AddOperator(type, g, 0, 0, false);
            // Wires constant a into input 0; NOT has one input, so only the other types get b on
            // input 1.
            scheme.Connection0TestInfoUpdate(g, a);
            if (type != OperatorType.Not) scheme.Connection1TestInfoUpdate(g, b);
            // The flag is set before RunTest and cleared by the callers' finally blocks.
            DebugModeTest.IsReadyToRunTest = true;
            scheme.RunTest();
            // The input-0 operator is returned, so timer tests can change its value during the
            // run.
            return (FunctionsScheme.GetOperatorByGuid(a), FunctionsScheme.GetOperatorByGuid(g));
        }

        static double Evaluate(OperatorType type, double in0, double in1)
        {
            try
            {
                return Run(type, in0, in1).block.testOperator.Result;
            }
            finally
            {
                DebugModeTest.IsReadyToRunTest = false;
            }
        }

        [Theory]
        [InlineData(OperatorType.And, new[] { 0, 0, 0, 1 })]
        [InlineData(OperatorType.Or, new[] { 0, 1, 1, 1 })]
        [InlineData(OperatorType.Xor, new[] { 0, 1, 1, 0 })]
        public void LogicBlocks_FollowTheirTruthTables(OperatorType type, int[] expected)
        {
            // The inputs come in the order (0,0), (0,1), (1,0), (1,1), the order of each expected
            // row.
            var actual = new[] { Evaluate(type, 0, 0), Evaluate(type, 0, 1), Evaluate(type, 1, 0), Evaluate(type, 1, 1) };
            Assert.Equal(expected.Select(e => (double)e), actual);
        }

        [Fact]
        public void Not_InvertsItsInput()
        {
            Assert.Equal(new[] { 1.0, 0.0 }, new[] { Evaluate(OperatorType.Not, 0, 0), Evaluate(OperatorType.Not, 1, 0) });
        }

        [Theory]
        [InlineData(OperatorType.Lower_Than, new[] { 1, 0, 0 })]
        [InlineData(OperatorType.Lower_Equal, new[] { 1, 1, 0 })]
        [InlineData(OperatorType.Greater_Than, new[] { 0, 0, 1 })]
        [InlineData(OperatorType.Greater_Equal, new[] { 0, 1, 1 })]
        [InlineData(OperatorType.Equal, new[] { 0, 1, 0 })]
        [InlineData(OperatorType.Not_Equal, new[] { 1, 0, 1 })]
        public void Comparisons_CompareInput0WithInput1(OperatorType type, int[] expected)
        {
            // Input 0 runs 1, 2, 3 against 2: below, equal, above. For example, Lower_Than gives
            // {1, 0, 0}.
            var actual = new[] { Evaluate(type, 1, 2), Evaluate(type, 2, 2), Evaluate(type, 3, 2) };
            Assert.Equal(expected.Select(e => (double)e), actual);
        }

        [Fact]
        public void TimerOn_SwitchesOnAfterTheDelay()
        {
            try
            {
                // Right after start the timer is off; the 500 ms sleep is far longer than the 0.05
                // delay.
                var timer = Run(OperatorType.TimerOnDelay, 1, 0.05).block;
                Assert.Equal(0, timer.testOperator.Result);
                Thread.Sleep(500);
                Assert.Equal(1, timer.testOperator.Result);
            }
            finally
            {
                DebugModeTest.IsReadyToRunTest = false;
            }
        }

        [Fact]
        public void TimerOff_HoldsTheOutputForTheDelay()
        {
            try
            {
                var (input0, timer) = Run(OperatorType.TimerOffDelay, 1, 0.05);
                Assert.Equal(1, timer.testOperator.Result);
                input0.ConstValue = 0;
                // Calling the handler by hand passes the changed value on as a test run would.
                input0.testOperator.Operator_ResultChanged(null, input0.ShapeiD);
                // Right after the input drops, the output still holds 1.
                Assert.Equal(1, timer.testOperator.Result);
                Thread.Sleep(500);
                Assert.Equal(0, timer.testOperator.Result);
            }
            finally
            {
                DebugModeTest.IsReadyToRunTest = false;
            }
        }

        [Fact]
        public void TimerOn_InputDropsBeforeTheDelay_StaysOffUntilItRisesAgain()
        {
            try
            {
                var (input0, timer) = Run(OperatorType.TimerOnDelay, 1, 0.2);
                SetInput(input0, 0);
                Thread.Sleep(500);
                // The input dropped before the 0.2 delay ran out, so the output never switched on.
                Assert.Equal(0, timer.testOperator.Result);
                SetInput(input0, 1);
                Thread.Sleep(500);
                Assert.Equal(1, timer.testOperator.Result);
            }
            finally
            {
                DebugModeTest.IsReadyToRunTest = false;
            }
        }

        [Fact]
        public void TimerOff_InputReturnsBeforeTheDelay_StaysOnUntilItDropsAgain()
        {
            try
            {
                var (input0, timer) = Run(OperatorType.TimerOffDelay, 1, 0.2);
                SetInput(input0, 0);
                // The input returns before the delay ends, so the output never goes off.
                SetInput(input0, 1);
                Thread.Sleep(500);
                Assert.Equal(1, timer.testOperator.Result);
                SetInput(input0, 0);
                Thread.Sleep(500);
                Assert.Equal(0, timer.testOperator.Result);
            }
            finally
            {
                DebugModeTest.IsReadyToRunTest = false;
            }
        }

        /// <summary>Changes the constant on input 0 as a changed value reaches the block in a test run.</summary>
        static void SetInput(Operator input0, double value)
        {
            // Changes the value and then notifies the block, in that order, so the block reads the
            // new value.
            input0.ConstValue = value;
            input0.testOperator.Operator_ResultChanged(null, input0.ShapeiD);
        }
    }

    /// <summary>The diagram figures the editor shows beside the diagram.</summary>
    [Collection("editor")]
    public class DiagramInfoTests
    {
        [Fact]
        public void CodeSize_BlocksSharingABinaryIndex_EqualsTheCompiledCode()
        {
            // Binary variable 3 read, inverted and written back: GetBinaryVar 12 with index 3, NOT 22,
            // SetBinaryVar 13 with index 3.
            var info = new TestPlcInfo();
            // Two blocks share binary index 3: GetBinaryVar reads it and SetBinaryVar writes it.
            info.oPLCCode = new[] { 12, 3, 22, 13, 3 };
            info.CurrConfig.iCodeSize = 5;
            Assert.True(info.LoadPlcCode(info.PrepareDataForSaveInFile()));

            using (var editor = Host.Open(Global.LoadingMode.SystemDiagram, info))
            {
                // The shared index does not change the compiled code, which matches the five
                // values loaded.
                Assert.Equal(new[] { 12, 3, 22, 13, 3 }, editor.Compile());
                // The info grid's code size row, diagram column.
                Assert.Equal(5, editor.Field<C1.Win.C1FlexGrid.C1FlexGrid>("flxPLCInfo").GetData(7, 2));
            }
        }
    }
}
