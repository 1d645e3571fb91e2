using myPDMStandard2013.Talsaro.ePDMCore.Library;

namespace Publish
{
    public partial class PublishAction
    {
        /// <summary>The vault dictionary of the 3D-viewer publications: file ID to "playerid:pubcode:datakitid".</summary>
        private DictionaryManagement m3dvDataDictionary;
    }
}
