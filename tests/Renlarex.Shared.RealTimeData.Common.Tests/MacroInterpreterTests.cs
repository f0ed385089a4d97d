/*
 * Tests the macro interpreter. Run builds a Macros list and executes it with no context. Every
 * host callback is recorded as "Type Field=Value", and Run returns the calls together with the
 * cancel flag. Further tests cover MOD precedence inside "&", carrying temporary variables between
 * handlers through XML, typing of a named context-menu parameter, and the error for an unmatched
 * EndIf.
 */
using System.Collections.Generic;
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;
using Xunit;
using Cmd = Renlarex.Shared.RealTimeData.Common.Enumerations.MacroCommand;

namespace Renlarex.Shared.RealTimeData.Common.Tests
{
    public class MacroInterpreterTests
    {
        private static List<string> Run(out bool cancel, params Macro[] lines)
        {
            var calls = new List<string>();
            var macros = new Macros();
            foreach (var line in lines)
                macros.Add(line);

            // Field writes reach the host only through this callback, so the recorded list is
            // everything the macro set.
            MacroHandler.ExecuteMacros(null, macros,
                args => calls.Add(args.Type + " " + args.SetFieldValueParams.FieldName + "=" + args.SetFieldValueParams.Value),
                "test", false, false, out cancel);
            return calls;
        }

        [Fact]
        public void Macro_SetsFieldsThroughHostCallback_AndCancelStopsIt()
        {
            // Trace: _n becomes 6, and 6 > 5 is true, so only the first branch runs and Total gets
            // "6" & "x" = "6x". Cancel then stops execution, so [Other] is never set. The field
            // name reaches the host without brackets.
            var calls = Run(out var cancel,
                new Macro(Cmd.SetVariable, "_n", "2*3"),
                new Macro(Cmd.If, "[_n] > 5"),
                new Macro(Cmd.SetFieldValue, "[Total]", "[_n] & \"x\""),
                new Macro(Cmd.Else),
                new Macro(Cmd.SetFieldValue, "[Total]", "\"no\""),
                new Macro(Cmd.EndIf),
                new Macro(Cmd.Cancel),
                new Macro(Cmd.SetFieldValue, "[Other]", "1"));

            Assert.True(cancel);
            Assert.Equal(new[] { "SetFieldValue Total=6x" }, calls);
        }

        /// <summary>
        /// 7 MOD 5 gives 2, which "&amp;" appends to "1", so the host receives 12.
        /// </summary>
        [Fact]
        public void FieldValue_ConcatenatesTheRemainderOfMod()
        {
            // MOD binds tighter than &, as * / \ do; reducing the & first fails on a string operand.
            Assert.Equal(new[] { "SetFieldValue Nr=12" }, Run(out _, new Macro(Cmd.SetFieldValue, "[Nr]", "\"1\" & 7 MOD 5")));
        }

        [Fact]
        public void TempVars_ComeBackIntoAHandlerThatHasNoneYet()
        {
            // The host hands the variables to business code and reads them back into the handler, which may have had none before.
            var sent = new MacroHandler(null, false, false);
            // Only the sending handler has a variable. The XML string is the only thing passed to
            // the second, fresh handler.
            sent.LocalVars["_kunde"] = "D100";
            var handler = new MacroHandler(null, false, false);

            handler.SetTempVarsFromXMLString(sent.GetTempVarsAsXMLString());

            Assert.Equal("D100", Assert.Single(handler.LocalVars).Value);
        }

        [Fact]
        public void ContextMenuParameter_WithAWholeNumber_IsTypedInteger()
        {
            // The value is given as the text "2". The NamedParameters view must still type it as
            // Integer.
            var args = new CallContextMenuParameters { Parameters = new NamedParameters() };
            args.Parameters.Add(new NamedParameter { Name = "Kopien", Value = "2" });

            Assert.Equal(Enumerations.DataTypeSimple.Integer, Assert.Single(args.NamedParameters).DataType);
        }

        [Fact]
        public void EndIfWithoutIf_FailsAsMacroException()
        {
            // An EndIf with no open If must fail with the interpreter's own MacroException.
            Assert.Throws<MacroException>(() => Run(out _, new Macro(Cmd.EndIf)));
        }
    }
}
