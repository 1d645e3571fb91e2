// Stand-in for the CYTALIX licence-check library, which validates a licence string and reads
// its owner. The library and its keys are not to be had and are not rebuilt: it refuses every
// licence (0, the caller's Failure) and reads no owner.
namespace CYTALIX
{
    public static class Functions
    {
        public static int CheckLicense(string licence, ref int enterprise, ref string companyId, ref string resellerId,
            ref bool isDiffusion, string tool, string version, string editor)
        {
            return 0;
        }
    }
}
