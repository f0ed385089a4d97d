/*
 * Tests ViewModelBase through a small Model with one Name property. Model exposes
 * BeginInit/EndInit and reports "required" when Name is empty. The tests check the order of
 * changing/changed notices, value replacement by a PropertyChangingExtended handler, no notices
 * while in init, per-property errors, and ValidateAny raising ErrorsChanged. Most tests call End()
 * before setting values so the change counts; the init test calls Begin() explicitly.
 */
using System.Collections.Generic;
using System.Linq;
using Renlarex.Shared.Presentation.Infrastructure;
using Xunit;

namespace Renlarex.Shared.Presentation.Infrastructure.Tests
{
    public class ViewModelBaseTests
    {
        private class Model : ViewModelBase
        {
            private string _name;
            public string Name { get => _name; set => SetValue(ref _name, value); }
            public void Begin() => BeginInit();
            public void End() => EndInit();
            /// <summary>
            /// Returning null means the property has no error. Only Name is checked.
            /// </summary>
            protected override string Validate(string propertyName) =>
                propertyName == nameof(Name) && string.IsNullOrEmpty(_name) ? "required" : null;
        }

        [Fact]
        public void SetValue_RaisesChangingThenChanged_AndHandlerMayReplaceValue()
        {
            var m = new Model();
            // Ends init first; as the init test shows, inside init no changed notice is raised and
            // HasChanges stays false.
            m.End();
            var log = new List<string>();
            m.PropertyChanging += (s, e) => log.Add("changing " + e.PropertyName);
            // This handler swaps the incoming "x" for "y" before it is stored, so the setter
            // writes the replaced value.
            m.PropertyChangingExtended += (s, e) => { if (e.NewValue as string == "x") e.NewValue = "y"; };
            m.PropertyChanged += (s, e) => log.Add("changed " + e.PropertyName);

            m.Name = "x";

            Assert.Equal("y", m.Name);
            Assert.True(m.HasChanges);
            // The notices nest: Name's changing comes first and its changed last, with the
            // HasChanges pair raised inside them.
            Assert.Equal(new[] { "changing Name", "changing HasChanges", "changed HasChanges", "changed Name" }, log);

            log.Clear();
            // Assigning the value already stored ("y") must raise nothing at all.
            m.Name = "y";
            Assert.Empty(log);
        }

        [Fact]
        public void RemovedPlainChangingHandler_IsNotCalled()
        {
            var m = new Model();
            var calls = 0;
            System.ComponentModel.PropertyChangingEventHandler h = (s, e) => calls++;
            m.PropertyChanging += h;
            // Removing the plain handler must unhook it, so the later set calls it zero times.
            m.PropertyChanging -= h;
            m.Name = "a";
            Assert.Equal(0, calls);
        }

        [Fact]
        public void DuringInit_NoChangedNotice_AndNoHasChanges()
        {
            var m = new Model();
            m.Begin();
            var changed = 0;
            m.PropertyChanged += (s, e) => changed++;
            m.Name = "a";
            m.End();
            Assert.Equal("a", m.Name);
            Assert.Equal(0, changed);
            Assert.False(m.HasChanges);
        }

        [Fact]
        public void Validation_TracksErrorsPerProperty()
        {
            var m = new Model();
            m.End();
            m.Name = "a";
            // Setting Name to "" makes Validate return "required" and puts the model into the
            // error state.
            m.Name = "";
            Assert.True(m.HasErrors);
            Assert.Equal(new[] { "required" }, m.GetErrors(nameof(Model.Name)).Cast<string>());
            m.Name = "b";
            Assert.False(m.HasErrors);
            // Once the error clears, GetErrors gives null for the property, not an empty list.
            Assert.Null(m.GetErrors(nameof(Model.Name)));
        }

        [Fact]
        public void ValidateAny_ValidatesAndRaisesErrorsChanged()
        {
            var m = new Model();
            var raised = new List<string>();
            m.ErrorsChanged += (s, e) => raised.Add(e.PropertyName);

            // The call is expected to validate Name against an empty value and raise ErrorsChanged
            // exactly once, with "Name".
            m.ValidateAny(null, "", nameof(Model.Name));

            Assert.True(m.HasErrors);
            Assert.Equal(new[] { nameof(Model.Name) }, raised);
        }
    }
}
