/*
 * Declares the application modes and the two export layouts, flat or zip.
 */
namespace PDMOutsourcing
{
    public enum eAppMode
    {
        Import,
        Export,
    }

    public enum eFileExportType
    {
        Flat,
        Zip
    }
}
