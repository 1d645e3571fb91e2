/*
 * Holds process-wide lazily created singletons for a vault add-in: the shared Standard helper with
 * its NLS resources and log file, the PDM vault, option stores, an options dictionary and a
 * SolidWorks document manager, each built on its first read. Later getters depend on earlier ones:
 * MyPDMtools_Options reads PDMVault, and DictionnaryOfOptions stays null until the vault exists.
 * Helpers for file hashing, property logging, Base64 binary serialization, deep copies and bitmap
 * resizing route failures through the Standard log.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography;
using EPDM.Interop.epdm;
using myPDMStandard2013;
using myPDMStandard2013.Talsaro.ePDMCore.Library;
using myPDMStandard2013.myPDMtools;
using myPDMSWManager;

namespace PDMOutsourcing
{
    static class Shared
    {
        public static int Language { get; internal set; }
        
        public static string PathLog { get; internal set; }
        
        public static int DayLog { get; internal set; }

        private static Standard _Standard;

        /// <summary>
        /// Built once on first read, so Language, PathLog and DayLog must be set before that;
        /// changing them afterwards has no effect unless the setter replaces the instance.
        /// </summary>
        public static Standard Standard
        {
            get
            {
                if (_Standard == null)
                {
                    _Standard = new Standard(RD_PASSWORD, Language);
                    //Load NLS XML
                    _Standard.mcmyCAD.LoadXml("PDMOutsourcing.Resources.NLSPDMOutsourcing.xml");
                    //Open log file
                    _Standard.oLogFile = _Standard.CreateLogFile(PRODUCT_NAME, PathLog, DayLog);
                }

                return _Standard;
            }
            set { _Standard = value; }
        }


        private static DictionaryManagement _DictionnaryOfOptions;
        private static Tools_SaveLoadOptions<OutsourcingOptionData> _Options;
        private static myPDMtools_SaveLoadOptions<TaskConfigData> _myPDMtoolsOption;

        public const string RD_PASSWORD = "<RD_PASSWORD>";
        public const string PRODUCT_NAME = "PDMOutsourcing";

        private static IEdmVault11 _PDMVault;

        /// <summary>
        /// Stored as IEdmVault11 but exposed as EdmVault5, casting on each read and write; first
        /// read creates an unconnected vault object.
        /// </summary>
        public static EdmVault5 PDMVault
        {
            get
            {
                if (_PDMVault == null) _PDMVault = (IEdmVault11) new EdmVault5();

                return (EdmVault5) _PDMVault;
            }
            set { _PDMVault = (IEdmVault11) value; }
        }

        public static Tools_SaveLoadOptions<OutsourcingOptionData> Options
        {
            get
            {
                if (_Options == null) _Options = new Tools_SaveLoadOptions<OutsourcingOptionData>();

                return _Options;
            }
        }

        public static myPDMtools_SaveLoadOptions<TaskConfigData> MyPDMtools_Options
        {
            get
            {
                // Reading this loads options through PDMVault, which creates the vault if it does
                // not exist yet.
                if (_myPDMtoolsOption == null)
                    _myPDMtoolsOption =
                        OptionsmPDMtools.LoadmyPDMtoolsOptions((IEdmVault5) PDMVault, Convert.ToInt32("2025"));

                return _myPDMtoolsOption;
            }
        }

        public static DictionaryManagement DictionnaryOfOptions
        {
            get
            {
                // Returns null while no vault has been created, for example if PDMVault was never
                // read; once built, the instance is kept even if the vault is later replaced.
                if (_DictionnaryOfOptions == null && _PDMVault != null)
                    _DictionnaryOfOptions = new DictionaryManagement(ref _PDMVault, "myPDMtools_Outsourcing", true);

                return _DictionnaryOfOptions;
            }
        }

        /// <summary>
        /// Streams the file through the runtime's default HashAlgorithm and returns the raw digest
        /// bytes; open or read errors are written to the Standard log and then rethrown.
        /// </summary>
        public static byte[] GetFileHash(string fileName)
        {
            try
            {
                var hash = HashAlgorithm.Create();
                using (var stream = new FileStream(fileName, FileMode.Open, FileAccess.Read))
                {
                    return hash.ComputeHash(stream);
                }
            }
            catch (Exception e)
            {
                Standard.mcmyCAD.myCAD_WriteErrInLog(e);
                // A bare throw keeps the original stack trace for the caller.
                throw;
            }
        }

        private static SWDocumentManager _swDocmgr;
        public static SWDocumentManager SwDocmgr
        {
            get
            {
                if (_swDocmgr == null)
                    _swDocmgr = new SWDocumentManager(RD_PASSWORD);

                return _swDocmgr;
            }
            set { _swDocmgr = value; }
        }

        #region LOG

        /// <summary>
        /// Joins every component-model property as "name : value" with " | " between them; for an
        /// object with A=1 and B="x" named "Obj" the result is "Obj : (A : 1 | B : x )", and with
        /// no properties it is "Obj : ( )".
        /// </summary>
        public static string LogObject(string ObjectName, object obj)
        {
            var str = ObjectName + " : (";
            var firstLine = true;
            foreach (PropertyDescriptor item in TypeDescriptor.GetProperties(obj))
            {
                var name = item.Name; //get item name
                var valueData = item.GetValue(obj); //get item data
                if (firstLine)
                {
                    str += string.Format("{0} : {1}", name, valueData);
                    firstLine = false;
                }
                else
                {
                    str += string.Format(" | {0} : {1}", name, valueData);
                }
            }

            str += " )";

            return str;
        }

        #endregion

        #region Object management

        /// <summary>
        /// Cette méthode sérialize un objet en string
        /// </summary>
        public static string SerializeObject(object o)
        {
            // Types without the serializable flag give null instead of an exception; a null
            // argument throws because GetType is called on it.
            if (!o.GetType().IsSerializable) return null;
            using (var ms = new MemoryStream())
            {
                var formatter = new BinaryFormatter();
                formatter.Serialize(ms, o);
                return Convert.ToBase64String(ms.ToArray());
            }
        }

        /// <summary>
        /// Cette méthode deserialze un string en objet
        /// </summary>
        /// <param name="str">String a deserializer</param>
        /// <returns>Objet deserializer</returns>
        public static object DeserializeObject(string str)
        {
            using (var ms = new MemoryStream(Convert.FromBase64String(str)))
            {
                // The custom binder lets the formatter map stored type names to current types
                // while reading, so strings written by SerializeObject must pass back through
                // here.
                var formatter = new BinaryFormatter { Binder = new Version1ToVersion2DeserializationBinder() };
                return formatter.Deserialize(ms);
            }
        }

        public static T CreateDeepCopy<T>(T obj)
        {
            using (var memoryStream = new MemoryStream())
            {
                var binaryFormatter = new BinaryFormatter();
                binaryFormatter.Serialize(memoryStream, obj);
                // Serialization leaves the stream at its end, so it is rewound before reading the
                // copy back; obj's whole graph must be serializable.
                memoryStream.Seek(0, SeekOrigin.Begin);
                return (T)binaryFormatter.Deserialize(memoryStream);
            }
        }

        /// <summary>
        /// Stretches the source to exactly width by height without keeping its aspect ratio; the
        /// caller owns both the new bitmap and the source, which is not disposed here.
        /// </summary>
        public static Bitmap ResizeBitmap(Bitmap bmp, int width, int height)
        {
            var result = new Bitmap(width, height);
            using (var g = Graphics.FromImage(result)) g.DrawImage(bmp, 0, 0, width, height);

            return result;
        }

        #endregion
    }
}
