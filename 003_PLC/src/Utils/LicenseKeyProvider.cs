/*
 * Sets the diagram library's license once per process, tracked by a static flag. It then sets
 * LockLicense, and later calls do nothing.
 */
using Nevron;

namespace PLC.Utils
{
    public static class LicenseKeyProvider
    {
        private static bool isLicenseConfigured = false;
        public static void InitializeLicenseSettings() {
            if (!isLicenseConfigured) {
                string licensePassword = "YOUR-NEVRON-LICENSE-KEY";          
                //Β LICENSING: This is a NET API licensing API call 
                NLicense oLicense = new NLicense(licensePassword);
                NLicenseManager.Instance.SetLicense(oLicense);
                NLicenseManager.Instance.LockLicense = true;
                isLicenseConfigured = true;
            }
        }
    }
}
