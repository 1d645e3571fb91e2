/*
 * Vault folder lookups: Exists reports whether the vault resolves the directory part of the given
 * path, and CreateFolderPath returns an existing folder or creates the whole path from the vault
 * root.
 */
using EPDM.Interop.epdm;
using System.IO;

namespace DragToPDM.Helper
{
    public static class PdmFolderHelper
    {
        #region Public Methods

        public static bool Exists(IEdmVault15 vault, string folderpath)
        {
            // Return wheter folder exist or not
            if (vault.GetFolderFromPath(Path.GetDirectoryName(folderpath)) == null)
            {
                return false;
            }

            return true;
        }

        public static IEdmFolder5 CreateFolderPath(this IEdmFolder5 folder5, string folderpath)
        {
            // Path lookup here needs the folder's vault to expose IEdmVault15; otherwise null is
            // returned and nothing is created.
            if (folder5.Vault is IEdmVault15 vault)
            {
                // Get cotation folder
                var qfolder = vault.GetFolderFromPath(folderpath);

                // Create folder structure if not existed
                if (qfolder == null)
                {
                    return vault.RootFolder.CreateFolderPath(folderpath, 0);
                }
                else
                {
                    return qfolder;
                }
            }

            return null;
        }

        #endregion Public Methods
    }
}
