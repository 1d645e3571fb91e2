/*
 * Sorts vault paths into groups by the data card each one resolves to, so a caller can take the
 * groups one at a time. Add looks up a path's card ID through PdmDataCard.GetCardID and keeps it,
 * or puts it in Failed when the ID is 0. The group methods treat the lowest card ID present as the
 * current group, and RemoveFirstGroup moves on to the next one. The card-name methods look up a
 * card for the current group and for the group after it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using EPDM.Interop.epdm;

namespace PDMPropertiesCard.Models
{
    public class PdmVariable
    {
        public int Id { get; set; }
        public string Variable { get; set; }
        public string Value { get; set; }
    }

    public class PdmFile
    {
        public string FileName { get; set; }
        public int CardID { get; set; }
    }

    public class PdmFiles:List<PdmFile>
    {
        /// <summary>
        /// Because this hides List.Add with new, this logic runs only on a PdmFiles reference. An
        /// empty path or a null vault returns without adding to either list.
        /// </summary>
        public new void Add(string filepath, ref IEdmVault15 vault)
        {         
            PdmFile file = new PdmFile();

            if (string.IsNullOrEmpty(filepath) || vault == null) return;
            if (System.IO.Directory.Exists(filepath))
            {
                IEdmFolder5 folder = vault.GetFolderFromPath(filepath);
                file.CardID = Controls.PdmDataCard.GetCardID(ref folder, ref vault);               
            }
            else
            {
                IEdmFile11 nFile = vault.GetFileFromPath(filepath, out IEdmFolder5 nFolder) as IEdmFile11;
                file.CardID = Controls.PdmDataCard.GetCardID(ref nFile, System.IO.Path.GetDirectoryName(filepath), ref vault);
            }
            file.FileName = filepath;
            // A card ID of 0 counts as not found, so the entry goes to Failed instead of the main
            // list.
            if (file.CardID == 0)
            {
                Failed.Add(file);
                return;
            }
            base.Add(file);
        }

        public List<PdmFile> GetFirstGroup()
        { 
            // This returns every file sharing the lowest CardID, so IDs 5, 3, 3 give the two files
            // with 3. The list must not be empty, because First throws on an empty sequence.
            return this.Where(x => x.CardID == this.OrderBy(y => y.CardID).First().CardID).ToList();
        }
        public void RemoveFirstGroup()
        {
            // The lowest ID is taken once before RemoveAll, so every element is compared against a
            // fixed value.
            int FirstCardID = this.OrderBy(y => y.CardID).First().CardID;
            this.RemoveAll(x => x.CardID == FirstCardID);
        }
        public List<string> GetFirststringGroup()
        {
            List<string> strings = new List<string>();
            foreach (PdmFile item in this.Where(x => x.CardID == this.OrderBy(y => y.CardID).First().CardID).ToList()) strings.Add(item.FileName);
            return strings;
        }
        public List<string> GetstringGroup()
        {
            List<string> strings = new List<string>();
            foreach (PdmFile item in this) strings.Add(item.FileName);
            return strings;
        }
        public string GetActualCardName(ref IEdmVault15 vault)
        {
            try
            {
                PdmFile file = this.OrderBy(y => y.CardID).First(x => x.CardID == this.OrderBy(y => y.CardID).First().CardID);
              IEdmCard5 card;
                // A folder path looks up card "." in its parent directory. A file looks up the
                // card named by its extension without the dot, in lower case, so "A.SLDPRT" gives
                // "sldprt".
                if (System.IO.Directory.Exists(file.FileName)) card = vault.GetFolderFromPath(System.IO.Path.GetDirectoryName(file.FileName)).GetCard(".");
                else card = vault.GetFolderFromPath(System.IO.Path.GetDirectoryName(file.FileName)).GetCard(System.IO.Path.GetExtension(file.FileName).Replace(".", "").ToLower());

                return card.Name;
            }
            catch (Exception)
            {
               
            }
            // Any exception during the lookup ends up here, returning an empty name.
            return string.Empty;
        }
        public string GetNextCardName(ref IEdmVault15 vault)
        { 
            try
            {
                // This picks the first file whose CardID is above the lowest. With a single group,
                // First throws, and the method returns an empty string.
                PdmFile file = this.OrderBy(y => y.CardID).First(x => x.CardID != this.OrderBy(y => y.CardID).First().CardID);
                IEdmCard5 card;
                if (System.IO.Directory.Exists(file.FileName)) card = vault.GetFolderFromPath(System.IO.Path.GetDirectoryName(file.FileName)).GetCard(".");
                else card = vault.GetFolderFromPath(System.IO.Path.GetDirectoryName(file.FileName)).GetCard(System.IO.Path.GetExtension(file.FileName).Replace(".","").ToLower());

                return card.Name;
            }
            catch
            {
               
            }
            return string.Empty;
        }

        /// <summary>
        /// list of files which not found card id
        /// </summary>
        public List<PdmFile> Failed = new List<PdmFile>();
    }
}
