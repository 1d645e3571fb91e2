using EPDM.Interop.epdm;
using System.IO;

namespace DragToPDM.Helper
{
    public static class PdmFileHelper
    {
        #region Public Methods

        /// <summary>
        /// Scans the file list of the parent folder and compares names exactly, so case must match;
        /// a missing parent folder yields false.
        /// </summary>
        public static bool Exists(IEdmVault15 vault, string filepath)
        {
            // Get current folder
            var editFolder = vault.GetFolderFromPath(Path.GetDirectoryName(filepath));
            if (editFolder == null)
            {
                return false;
            }

            // Get first file position
            var filepos = editFolder.GetFirstFilePosition();

            // Loop through folder files
            while (!filepos.IsNull)
            {
                // Returns the next file position, and fill folder file structure
                var folderfile = editFolder.GetNextFile(filepos);

                // Return true if filename matches asked file
                if (folderfile.Name == Path.GetFileName(filepath))
                {
                    // Returns at the first name match; folder files are walked one position at a
                    // time until the position is null.
                    return true;
                }
            }

            return false;
        }

        #endregion Public Methods
    }
}
