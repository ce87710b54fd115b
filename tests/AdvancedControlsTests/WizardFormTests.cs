/*
 * Drives the WizardForm through real button clicks with a recording page type, checking which page
 * is shown, how the top label and the Next and Back buttons look, and the order of load, work,
 * unload and cancel calls. All pages of a test write to one log list, so the asserted log is the
 * full call order across pages. Two tests run the form modally and post their clicks with
 * BeginInvoke from Shown, so the clicks run inside the modal message loop. The other two call Show
 * and click synchronously, asserting after each click.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using PRIDARIX.CyriVik.AdvancedControls;
using Xunit;

namespace AdvancedControlsTests
{
    public class WizardFormTests
    {
        /// <summary>
        /// A page as the program's wizard pages are written: it overrides what it needs and
        /// keeps its data in the shared Context.
        /// </summary>
        private class Page : WizardControl
        {
            /// <summary>
            /// Shared by every page of a test, so entries from different pages interleave in the
            /// exact order the wizard called them.
            /// </summary>
            private readonly List<string> _log;
            /// <summary>
            /// Changing this field directly does not repaint the form; SetNextEnabled also raises
            /// the status event.
            /// </summary>
            public bool NextEnabled = true;
            public bool MayLeave = true;
            public bool Skip;
            public bool MayCancel = true;
            /// <summary>
            /// None leaves the form's DialogResult untouched when the page is left; any other value
            /// is written to the container form during unload, which the Abort test relies on.
            /// </summary>
            public DialogResult ResultOnLeave = DialogResult.None;

            public Page(string name, List<string> log)
            {
                Name = name;
                _log = log;
            }

            public override string StepDescription
            {
                get { return "Step " + Name; }
            }

            public override bool ButtonNextEnabled
            {
                get { return NextEnabled; }
            }

            public override void LoadControl(WizardForm parentForm)
            {
                base.LoadControl(parentForm);
                // Counts loads per page name in Context; in the first test p2 is loaded twice, on
                // the first forward step and again after going back, so its count ends at 2.
                Context[Name] = Context.ContainsKey(Name) ? (int)Context[Name] + 1 : 1;
                _log.Add("load " + Name);
            }

            public override bool UnloadControl()
            {
                _log.Add("unload " + Name);
                if (ResultOnLeave != DialogResult.None)
                    ContainerForm.DialogResult = ResultOnLeave;
                // Returning false keeps the wizard on this page; the skip test shows the unload is
                // still logged each time the page refuses.
                return MayLeave;
            }

            public override bool SkipStep(MoveDirection direction)
            {
                return Skip;
            }

            public override void DoWork()
            {
                _log.Add("work " + Name);
            }

            public override bool CancelWork()
            {
                _log.Add("cancel " + Name);
                return MayCancel;
            }

            public void SetNextEnabled(bool value)
            {
                NextEnabled = value;
                // Raising the status event is what makes the form read ButtonNextEnabled again,
                // but only while this page is the one shown.
                OnStatusChanged(EventArgs.Empty);
            }
        }

        private static T Find<T>(Form form, string name) where T : Control
        {
            // Searches nested controls too; Single throws if the name matches no control or
            // several, so a renamed or duplicated control fails the test loudly.
            return (T)form.Controls.Find(name, true).Single();
        }

        private static string Shown(WizardForm form)
        {
            var page = form.ControlsCollection[form.CurrentIndex];
            var next = Find<Button>(form, "btnNext");
            var back = Find<Button>(form, "btnBack");
            // Packs the page name, the top label text, the Next button text and the Enabled states
            // of Next and Back into one string, so a whole screen state is compared at once; for
            // example p1|Step p1|<Next text>|True|False on the first page, where Back is off.
            return string.Format("{0}|{1}|{2}|{3}|{4}", page.Name, Find<ColorLabel>(form, "lblTop").Text,
                                 next.Text, next.Enabled, back.Enabled);
        }

        [Fact]
        public void WizardStepsForwardAndBackRepaintsOnStatusAndFinishesWithOk()
        {
            var log = new List<string>();
            var p1 = new Page("p1", log);
            var p2 = new Page("p2", log);
            var p3 = new Page("p3", log);
            var seen = new List<string>();
            DialogResult result;

            using (var form = new WizardForm())
            {
                form.ControlsCollection.Add(p1);
                form.ControlsCollection.Add(p2);
                form.ControlsCollection.Add(p3);
                var next = Find<Button>(form, "btnNext");
                var back = Find<Button>(form, "btnBack");

                // The clicks are posted from Shown so they run inside ShowDialog's modal loop once
                // the form is on screen; ShowDialog below returns only when the form closes.
                form.Shown += (s, e) => form.BeginInvoke((Action)(() =>
                {
                    try
                    {
                        seen.Add(Shown(form));
                        next.PerformClick();
                        seen.Add(Shown(form));
                        p2.SetNextEnabled(false);
                        seen.Add(Shown(form));
                        // A page that is not shown does not repaint the buttons.
                        p1.SetNextEnabled(false);
                        // Set without raising the event, so the form keeps showing Next disabled
                        // for p2, as the fourth snapshot expects.
                        p2.NextEnabled = true;
                        seen.Add(Shown(form));
                        // Back shows p1 with Next disabled, because p1's flag was changed while it
                        // was hidden, and it logs nothing: p2 is not unloaded and p1 is not
                        // loaded.
                        back.PerformClick();
                        seen.Add(Shown(form));
                        p1.SetNextEnabled(true);
                        next.PerformClick();
                        p2.SetNextEnabled(true);
                        next.PerformClick();
                        seen.Add(Shown(form));
                        // Next on the last page, now labelled Finish, unloads p3 and ends the
                        // dialog with OK.
                        next.PerformClick();
                    }
                    finally
                    {
                        // If a step threw, the form is still open; closing it here lets ShowDialog
                        // return, so the assertions report the failure instead of the test
                        // hanging.
                        if (form.DialogResult == DialogResult.None)
                        {
                            form.QuietShutdown = true;
                            form.Close();
                        }
                    }
                }));

                result = form.ShowDialog();
            }

            string nextText = PRIDARIX.CyriVik.Localisation.Properties.Resources.Buttons_Next;
            string finishText = PRIDARIX.CyriVik.Localisation.Properties.Resources.Buttons_Finish;
            Assert.Equal(new[]
            {
                $"p1|Step p1|{nextText}|True|False",
                $"p2|Step p2|{nextText}|True|True",
                $"p2|Step p2|{nextText}|False|True",
                $"p2|Step p2|{nextText}|False|True",
                $"p1|Step p1|{nextText}|False|False",
                $"p3|Step p3|{finishText}|True|True",
            }, seen);
            // Going back loads nothing and does no work; each forward step unloads, loads, works.
            Assert.Equal(new[]
            {
                "load p1", "work p1", "unload p1", "load p2", "work p2",
                "unload p1", "load p2", "work p2", "unload p2", "load p3", "work p3", "unload p3",
            }, log);
            Assert.Equal(DialogResult.OK, result);
            Assert.Equal(2, (int)p2.Context["p2"]);
        }

        [Fact]
        public void ALastPageThatSetsTheResultAsItIsLeftEndsTheWizardWithIt()
        {
            var log = new List<string>();
            var p1 = new Page("p1", log);
            var p2 = new Page("p2", log) { ResultOnLeave = DialogResult.Abort };
            DialogResult result;

            using (var form = new WizardForm())
            {
                form.ControlsCollection.Add(p1);
                form.ControlsCollection.Add(p2);
                var next = Find<Button>(form, "btnNext");
                form.Shown += (s, e) => form.BeginInvoke((Action)(() =>
                {
                    // The first click moves to p2; the second, on the last page, unloads p2, which
                    // writes Abort to the form.
                    next.PerformClick();
                    next.PerformClick();
                    // The form is closed here only if the Finish step left it open.
                    if (form.Visible)
                    {
                        form.QuietShutdown = true;
                        form.Close();
                    }
                }));
                result = form.ShowDialog();
            }

            // As the import wizards' finish pages do: the result they set is the wizard's, no cancel.
            Assert.Equal(DialogResult.Abort, result);
            Assert.DoesNotContain("cancel p2", log);
        }

        [Fact]
        public void PageCanRefuseToBeLeftAndCanBeSkippedBothWays()
        {
            var log = new List<string>();
            var p1 = new Page("p1", log) { MayLeave = false };
            var p2 = new Page("p2", log) { Skip = true };
            var p3 = new Page("p3", log);

            using (var form = new WizardForm())
            {
                form.ControlsCollection.Add(p1);
                form.ControlsCollection.Add(p2);
                form.ControlsCollection.Add(p3);
                form.Show();
                var next = Find<Button>(form, "btnNext");
                var back = Find<Button>(form, "btnBack");

                next.PerformClick();
                // p1 refused in UnloadControl, so the index stays 0 and no other page is loaded.
                Assert.Equal(0, form.CurrentIndex);

                p1.MayLeave = true;
                next.PerformClick();
                // p2 asks to be skipped, so one Next goes from index 0 straight to 2.
                Assert.Equal(2, form.CurrentIndex);
                // The skipped page is loaded, but gets no work.
                Assert.Equal(new[] { "load p1", "work p1", "unload p1", "unload p1", "load p2", "load p3", "work p3" }, log);

                back.PerformClick();
                // p2 is skipped when going back as well, so Back from p3 lands on p1.
                Assert.Equal(0, form.CurrentIndex);
                // Moving back does not end the wizard, so no result is set.
                Assert.Equal(DialogResult.None, form.DialogResult);
                form.QuietShutdown = true;
                form.Close();
            }
        }

        [Fact]
        public void ClosingAsksThePageToCancelAndStaysOpenWhenItRefuses()
        {
            var log = new List<string>();
            var p1 = new Page("p1", log) { MayCancel = false };
            var p2 = new Page("p2", log);

            using (var form = new WizardForm())
            {
                form.ControlsCollection.Add(p1);
                form.ControlsCollection.Add(p2);
                form.Show();

                // Close asks the current page to cancel; p1 refuses, so the form stays visible and
                // is not marked as cancelling.
                form.Close();
                Assert.True(form.Visible);
                Assert.False(form.IsCanceling);

                p1.MayCancel = true;
                // Cancel asks p1 again, and now that it agrees the form is marked as cancelling
                // with the result Cancel.
                Find<Button>(form, "btnCancel").PerformClick();
                Assert.True(form.IsCanceling);
                Assert.Equal(DialogResult.Cancel, form.DialogResult);
                form.Close();
                Assert.False(form.Visible);
                // Only two cancel entries: the final Close after a granted cancel does not ask the
                // page again.
                Assert.Equal(new[] { "load p1", "work p1", "cancel p1", "cancel p1" }, log);
            }
        }
    }
}
