/*
 * Builds a display name from text looked up by resource name in the assembly resources.
 */
using PRIDARIX.CyriVik.Localisation.Properties;
using System.ComponentModel;

namespace PRIDARIX.CyriVik.Localisation
{
    public class LocalizedDisplayNameAttribute : DisplayNameAttribute
    {
        /// <summary>
        /// The lookup uses the current UI culture at the moment the attribute is constructed.
        /// </summary>
        private static string Localize(string resourceName)
        {
            return Resources.ResourceManager.GetString(resourceName);
        }
        public LocalizedDisplayNameAttribute(string resourceName) : base(Localize(resourceName))
        {

        }
    }
}
