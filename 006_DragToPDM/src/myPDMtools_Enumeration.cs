namespace DragToPDM
{
    /// <summary>
    /// The tools' numbers under which the options page reads and saves the vault's options: the
    /// version the drop zone reads them with.
    /// </summary>
    public static class myPDMtools_Enumeration
    {
        public enum myTools
        {
            DragToPDM = 2025
        }
    }
}
