/*
 * Builds a property category from text looked up by resource name in the assembly resources.
 */
using PRIDARIX.CyriVik.Localisation.Properties;
using System.ComponentModel;

namespace PRIDARIX.CyriVik.Localisation
{
    public class LocalizedCategoryAttribute : CategoryAttribute
    {
        /// <summary>
        /// Must be static because the base constructor call runs before the instance exists.
        /// </summary>
        private static string Localize(string resourceName)
        {
            return Resources.ResourceManager.GetString(resourceName);
        }
        public LocalizedCategoryAttribute(string resourceName) : base(Localize(resourceName))
        {

        }
    }
}
