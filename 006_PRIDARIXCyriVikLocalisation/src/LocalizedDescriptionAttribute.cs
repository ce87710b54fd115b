/*
 * Builds a description whose text is read from the assembly resources under the given resource
 * name.
 */
using PRIDARIX.CyriVik.Localisation.Properties;
using System.ComponentModel;

namespace PRIDARIX.CyriVik.Localisation
{
    public class LocalizedDescriptionAttribute : DescriptionAttribute
    {
        /// <summary>
        /// An unknown resource name yields null, which is passed unchanged to the base.
        /// </summary>
        private static string Localize(string resourceName)
        {
            return Resources.ResourceManager.GetString(resourceName);
        }
        public LocalizedDescriptionAttribute(string resourceName) : base(Localize(resourceName))
        {

        }
    }
}
