using EPDM.Interop.epdm;
using myPDMStandard2013.Talsaro.ePDMCore.Library;

namespace myPDMShared
{
    /// <summary>One vault file to publish: the file on disk that goes, its name on the server, and why it can't go.</summary>
    public class PublishFile
    {
        public PublishFile(ePDMFile file)
        {
            PDMFile = file;
        }

        public ePDMFile PDMFile { get; }
        public string LocalFilePath { get; set; }
        public string CustomFileNameEvaluated { get; set; }
        public IEdmFile5 FindFileBySourceFileIedmFile { get; set; }
        public bool HasError { get; set; }
        public string ErrorMsg { get; set; }
    }
}
