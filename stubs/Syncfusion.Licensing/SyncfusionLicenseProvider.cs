// Stand-in for the component vendor's licence registration (Syncfusion.Licensing). It is not a
// licence check of this project: the call is accepted and nothing is registered or checked.
namespace Syncfusion.Licensing
{
    public static class SyncfusionLicenseProvider
    {
        public static void RegisterLicense(string licenseKey) { }
    }
}
