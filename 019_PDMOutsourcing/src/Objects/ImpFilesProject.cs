/*
 * Pairs an externalised project with the files brought back for import and the import folder, and
 * counts those files by type.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace PDMOutsourcing.Objects
{
    [Serializable]
    public sealed class ImpFilesProject
    {
        /// <summary>
        /// All data of selected file.
        /// </summary>
        public ExtFilesProject ExternalizedProject { get; set; } = null;

        /// <summary>
        /// List of all file that is imported.
        /// </summary>
        public List<ImpFileData> ImpFileDatas { get; set; } = new List<ImpFileData>();

        public string ImportPath { get; set; }

        #region "Properties"

        /// <summary>
        /// Counts read the numeric FileType; files with any other extension carry -1 and land in
        /// NbrOtherFiles.
        /// </summary>
        public int NbrAsmFiles => ImpFileDatas.Count(files => files.FileType == (int)eFileType.SLDASM);

        public int NbrPrtFiles => ImpFileDatas.Count(files => files.FileType == (int)eFileType.SLDPRT);

        public int NbrDrwFiles => ImpFileDatas.Count(files => files.FileType == (int)eFileType.SLDDRW);

        public int NbrOtherFiles => ImpFileDatas.Count(files => files.FileType == (int)eFileType.Other);

        #endregion "Properties"
    }
}
