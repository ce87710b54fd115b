/*
 * Checks that localised attributes on a property turn resource keys into resource text when read
 * through TypeDescriptor, and that formatted resource messages keep every argument passed into
 * them.
 */
using System;
using System.ComponentModel;
using System.Linq;
using PRIDARIX.CyriVik.Localisation;
using PRIDARIX.CyriVik.Localisation.Properties;
using Xunit;

namespace LocalisationTests
{
    public class LocalisationTests
    {
        /// <summary>
        /// Each attribute is given a resource key name, and the test reads what the component model
        /// reports for the property, not the attributes themselves.
        /// </summary>
        private class Described
        {
            [LocalizedDisplayName("DataGridColumn_Commission")]
            [LocalizedDescription("CheckOrder_ArticleNotSet")]
            [LocalizedCategory("Drucken_Auftragsdaten")]
            public string Commission { get; set; }
        }

        [Fact]
        public void LocalizedAttributesResolveTheirTextThroughTheResources()
        {
            PropertyDescriptor property = TypeDescriptor.GetProperties(typeof(Described))["Commission"];

            Assert.Equal(Resources.DataGridColumn_Commission, property.DisplayName);
            Assert.Equal(Resources.CheckOrder_ArticleNotSet, property.Description);
            Assert.Equal(Resources.Drucken_Auftragsdaten, property.Category);
            Assert.False(string.IsNullOrEmpty(property.DisplayName));
            // A resolved text equal to the key name itself fails here, even if the equality checks
            // above pass.
            Assert.NotEqual("DataGridColumn_Commission", property.DisplayName);
        }

        [Fact]
        public void FormattedMessagesCarryEveryArgumentTheCallersPass()
        {
            // As MainFormController reports an order that was sent but not saved.
            string sent = string.Format(Resources.SendOrder_SentButNotSaved, "Commission-7", "HBN-42");
            Assert.Contains("Commission-7", sent);
            Assert.Contains("HBN-42", sent);

            // As the database switch asks the user, with the list of what will happen.
            string indent = Environment.NewLine + "- ";
            // The list is joined with the indent, so every item after the first is preceded by a
            // new line and "- ", which is what the check on ForceRestart below depends on.
            string question = string.Format(Resources.DbSwitch_BaseQuestion, "Second DB", indent,
                string.Join(indent, new[] { Resources.DbSwitch_SaveOrder, Resources.DbSwitch_ForceRestart }), Environment.NewLine);
            Assert.Contains("Second DB", question);
            Assert.Contains("- " + Resources.DbSwitch_ForceRestart, question);
        }
    }
}
