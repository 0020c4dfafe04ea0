/*
 * Tests three helper types. ValidityObject recomputes IsValid and sError from data-annotation
 * attributes on both properties and the class, and raises PropertyChanged when OnValueChanged is
 * called. HTDict stores values under a pair of keys and groups them by the first key. Actionsider
 * runs an action runner's callback, but when the runner is a Form it first checks that form's
 * AllowAction.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using DORMERIX.Dicts;
using DORMERIX.Objects;
using DORMERIX.Utilities;
using Xunit;

namespace CSTests.DORMERIX
{
    public class ValidityObjectTests
    {
        /// <summary>
        /// This is a class-level rule, so the value passed in is the whole object. The cast means
        /// it only fits types that are Period.
        /// </summary>
        class EndAfterStart : ValidationAttribute
        {
            protected override ValidationResult IsValid(object value, ValidationContext validationContext)
            {
                var p = (Period)value;
                // The defaults (Start 0, End 1) pass this rule. That way the first test's failures
                // come only from the property attributes.
                return p.End > p.Start ? ValidationResult.Success : new ValidationResult("End must follow Start");
            }
        }

        [EndAfterStart]
        class Period : ValidityObject
        {
            string _name;
            [Required(ErrorMessage = "Name is required")]
            public string Name { get { return _name; } set { _name = value; OnValueChanged("Name"); } }
            [Range(1, 10, ErrorMessage = "Count must be 1 to 10")]
            public int Count { get; set; } = 1;
            public int Start { get; set; }
            public int End { get; set; } = 1;
        }

        [Fact]
        public void IsValid_and_sError_follow_the_validation_attributes()
        {
            // Name is left null and Count is out of range, so two rules fail at once and sError
            // carries both messages.
            var p = new Period { Count = 11 };
            Assert.False(p.IsValid);
            Assert.Contains("Name is required", p.sError);
            Assert.Contains("Count must be 1 to 10", p.sError);

            p.Name = "x";
            p.Count = 3;
            Assert.True(p.IsValid);
            Assert.Equal("", p.sError);

            // End 0 equals Start 0, and the rule needs strictly greater, so the class-level check
            // now fails.
            p.End = 0;
            // The same answer comes through the GPI.IIsValid interface as through the class
            // property.
            Assert.False(((GPI.IIsValid)p).IsValid);
            // Equal rather than Contains shows that, with every property rule met, only the
            // class-level message remains.
            Assert.Equal("End must follow Start", p.sError);
        }

        [Fact]
        public void OnValueChanged_tells_bindings_which_property_changed()
        {
            var p = new Period();
            var names = new List<string>();
            ((INotifyPropertyChanged)p).PropertyChanged += (s, e) => names.Add(e.PropertyName);
            p.Name = "a";
            // One assignment yields exactly one notification, carrying the name passed to
            // OnValueChanged.
            Assert.Equal(new[] { "Name" }, names);
        }
    }

    public class HTDictTests
    {
        [Fact]
        public void Values_are_found_by_both_keys_and_grouped_by_the_first()
        {
            // The first type argument is the outer key, the second is the inner key, and the third
            // is the value.
            var d = new HTDict<string, int, string>();
            d.Add("sms", 7, "first");
            d.Add("sms", 3, "second");
            d.Add("dect", 7, "other");

            string v;
            // "sms" holds two values, and this returns the one added first, under inner key 7.
            Assert.True(d.TryGetFirstValue("sms", out v));
            Assert.Equal("first", v);
            Assert.True(d.TryGetValue("sms", 3, out v));
            Assert.Equal("second", v);
            // "dect" only has inner key 7, so the pair ("dect", 3) misses even though "dect"
            // exists.
            Assert.False(d.TryGetValue("dect", 3, out v));
            Assert.False(d.TryGetFirstValue("pager", out v));
            // On a miss the out value is left as the default, which is null for string.
            Assert.Null(v);

            Dictionary<int, string> group;
            Assert.True(d.TryGetDict("sms", out group));
            // The group is the inner dictionary for one outer key, and its keys come back in
            // insertion order (7, then 3).
            Assert.Equal(new[] { 7, 3 }, group.Keys);
            Assert.True(d.ContainsKeyA("dect"));
            Assert.True(d.ContainsKey("dect", 7));
            Assert.False(d.ContainsKey("dect", 3));

            d.Clear();
            // Clear removes whole groups, not just their values.
            Assert.False(d.ContainsKeyA("sms"));
        }
    }

    public class ActionsiderTests
    {
        /// <summary>
        /// This runner is not a Form, so nothing consults its AllowAction.
        /// </summary>
        class Runner : GPI.Utilities.IActionRunner
        {
            public List<object> Ran = new List<object>();
            public Action<object> Myaction { get { return RunSub; } }
            public void RunSub(object obj) { Ran.Add(obj); }
            public bool AllowAction { get; set; }
        }

        /// <summary>
        /// This runner is a Form, so Actionsider gates the callback on AllowAction.
        /// </summary>
        class FormRunner : System.Windows.Forms.Form, GPI.Utilities.IActionRunner
        {
            public List<object> Ran = new List<object>();
            public Action<object> Myaction { get { return RunSub; } }
            public void RunSub(object obj) { Ran.Add(obj); }
            public bool AllowAction { get; set; }
        }

        [Fact]
        public void ActionSub_runs_the_callback_unless_a_form_disallows_it()
        {
            var r = new Runner();
            // AllowAction is false by default, yet the callback still runs, because this runner is
            // not a form.
            new Actionsider(r).ActionSub(1);
            Assert.Equal(new object[] { 1 }, r.Ran);

            using (var f = new FormRunner { AllowAction = false })
            {
                var a = new Actionsider(f);
                // The form disallows the action, so this call is dropped rather than queued; only
                // 3 appears later.
                a.ActionSub(2);
                Assert.Empty(f.Ran);
                f.AllowAction = true;
                a.ActionSub(3);
                Assert.Equal(new object[] { 3 }, f.Ran);
                // Frm returns the same form instance that was passed to the constructor.
                Assert.Same(f, a.Frm);
            }
        }
    }
}
