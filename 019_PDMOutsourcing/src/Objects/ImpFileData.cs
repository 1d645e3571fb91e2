/*
 * Describes one file of an import, built either from a file on disk or as a placeholder for a file
 * externalised earlier. The placeholder constructor passes null to the base, which clears name,
 * type and hash, then copies name and type from the externalised entry, links it and marks it not
 * to import.
 */
using System;
using System.IO;
using System.Linq;

namespace PDMOutsourcing.Objects
{
    [Serializable]
    public sealed class ImpFileData : SWFileData
    {
        /// <summary>
        /// Constructor from LocalPath
        /// </summary>
        /// <param name="fileInfo"></param>
        public ImpFileData(FileInfo fileInfo) : base(fileInfo)
        {
        }

        /// <summary>
        /// Constructor from External Externalsed File
        /// </summary>
        /// <param name="extFileData"></param>
        public ImpFileData(ExtFileData extFileData) : base(null)
        {
            // Must follow base(null), which left FileName empty and FileType at -1.
            FileName = extFileData.FileName;
            FileType = extFileData.FileType;
            LinkedExternalizedFile = extFileData;
            IsAnExternalizedFile = true;
            ToImport = false;
        }

        /// <summary>
        /// FileName with path
        /// </summary>
        public string FilePath
        {
            get
            {
                return filePath;
            }
            set
            {
                filePath = value;
            }
        }

        private string filePath = "";

        public bool IsModified { get; set; } = false;

        public bool IsAnExternalizedFile { get; set; } = false;

        public bool HasLinkedExternalizedFileFound { get; set; } = false;

        public string RefParentName { get; set; }

        public bool ToImport { get; set; }

        public bool NewFile { get; set; } = false;

        public ExtFileData LinkedExternalizedFile { get; set; } = null;

        public bool ImportFail { get; set; } = false;

        public string ErrMessage { get; set; }
    }
}
