// Stand-in for Syncfusion.Licensing.SyncfusionLicenseProvider (Syncfusion's licence registration).
// It keeps the key it is given and grants nothing: no key is made, checked or passed here.
namespace Syncfusion.Licensing
{
    public static class SyncfusionLicenseProvider
    {
        private static string _registeredKey;

        /// <summary>Keeps the key the program registers at start-up.</summary>
        public static void RegisterLicense(string licenseKey)
        {
            _registeredKey = licenseKey;
        }

        internal static string RegisteredKey => _registeredKey;
    }
}
