/*
 * Numeric file-type codes; SWFileData assigns the same numbers from file extensions.
 */
namespace PDMOutsourcing
{
    public enum eFileType
    {
        Other = -1,
        SLDPRT = 1,
        SLDASM = 2,
        SLDDRW = 3,
    }
}
