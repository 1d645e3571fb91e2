using myPDMSWManager;
using myPDMStandard2013;

namespace DragToPDM
{
    /// <summary>
    /// What the windows, rules and options page share: the language and log settings read from
    /// the vault's options, the library's facade (created at first use, with its translations and
    /// log file) and the CAD document manager that reads CAD properties.
    /// </summary>
    public static class _SharedDragToPDM
    {
        public const string RD_PASSWORD = "<RD_PASSWORD>";
        public const string PRODUCT_NAME = "DragToPDM";

        public static int Language { get; set; }

        public static string PathLog { get; set; }

        public static int DayLog { get; set; }

        private static myPDMStandard2013.Standard _standard;

        public static myPDMStandard2013.Standard Standard
        {
            get
            {
                if (_standard == null)
                {
                    _standard = new myPDMStandard2013.Standard(RD_PASSWORD, Language);
                    _standard.mcmyCAD.LoadXml("DragToPDM.NLSDragToPDM.xml");
                    _standard.oLogFile = _standard.CreateLogFile(PRODUCT_NAME, PathLog, DayLog);
                }
                return _standard;
            }
            set { _standard = value; }
        }

        /// <summary>The translations, as the rule lists name them.</summary>
        public static clmyCAD mcmyCAD => Standard.mcmyCAD;

        private static SWDocumentManager _swDocmgr;

        public static SWDocumentManager swDocmgr
        {
            get
            {
                if (_swDocmgr == null) _swDocmgr = new SWDocumentManager(RD_PASSWORD);
                return _swDocmgr;
            }
            set { _swDocmgr = value; }
        }
    }
}
