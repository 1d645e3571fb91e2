/*
 * Supplies the Office document properties a rule can test and the file extensions treated as
 * Office files. Each property table maps a label produced by Traduction2 to the fixed English
 * property name, in display order. O_Properties returns the nine main entries, or in developer
 * mode those followed by the twenty-five extra ones, built fresh on every call.
 */
using static DragToPDM._SharedDragToPDM;
using DragToPDM.Helper;
using System.Collections.Generic;
using System.Collections.Specialized;

namespace DragToPDM.Models
{
    public static class OfficeProperties
    {
        #region Private Methods

        /// <summary>
        /// Keys come from Traduction2, so if two labels came back equal the initializer's Add would
        /// throw ArgumentException.
        /// </summary>
        private static OrderedDictionary O_Main_Properties()
        {
            return new OrderedDictionary
            {
                { mcmyCAD.Traduction2("Category"), "Category" },
                { mcmyCAD.Traduction2("Comments"), "Comments" },
                { mcmyCAD.Traduction2("Company"), "Company" },
                { mcmyCAD.Traduction2("Contentstatus"), "Content status" },
                { mcmyCAD.Traduction2("Hyperlinkbase"), "Hyperlink base" },
                { mcmyCAD.Traduction2("Keywords"), "Keywords" },
                { mcmyCAD.Traduction2("Manager"), "Manager" },
                { mcmyCAD.Traduction2("Subject"), "Subject" },
                { mcmyCAD.Traduction2("Title"), "Title" },
            };
        }

        /// <summary>
        /// Only reached in developer mode, where these are appended after the main entries.
        /// </summary>
        private static OrderedDictionary O_Sub_Properties()
        {
            return new OrderedDictionary
            {
                { mcmyCAD.Traduction2("Applicationname"), "Application name" },
                { mcmyCAD.Traduction2("Author"), "Author" },
                { mcmyCAD.Traduction2("Contenttype"), "Content type" },
                { mcmyCAD.Traduction2("Creationdate"), "Creation date" },
                { mcmyCAD.Traduction2("Documentversion"), "Document version" },
                { mcmyCAD.Traduction2("Format"), "Format" },
                { mcmyCAD.Traduction2("Language"), "Language" },
                { mcmyCAD.Traduction2("Lastauthor"), "Last author" },
                { mcmyCAD.Traduction2("Lastprintdate"), "Last print date" },
                { mcmyCAD.Traduction2("Lastsavetime"), "Last save time" },
                { mcmyCAD.Traduction2("Numberofbytes"), "Number of bytes" },
                { mcmyCAD.Traduction2("Numberofcharacters"), "Number of characters" },
                { mcmyCAD.Traduction2("Numberofcharacters(withspaces)"), "Number of characters (with spaces)" },
                { mcmyCAD.Traduction2("NumberofhiddenSlides"), "Number of hidden Slides" },
                { mcmyCAD.Traduction2("Numberoflines"), "Number of lines" },
                { mcmyCAD.Traduction2("Numberofmultimediaclips"), "Number of multimedia clips" },
                { mcmyCAD.Traduction2("Numberofnotes"), "Number of notes" },
                { mcmyCAD.Traduction2("Numberofpages"), "Number of pages" },
                { mcmyCAD.Traduction2("Numberofparagraphs"), "Number of paragraphs" },
                { mcmyCAD.Traduction2("Numberofslides"), "Number of slides" },
                { mcmyCAD.Traduction2("Numberofwords"), "Number of words" },
                { mcmyCAD.Traduction2("Revisionnumber"), "Revision number" },
                { mcmyCAD.Traduction2("Security"), "Security" },
                { mcmyCAD.Traduction2("Template"), "Template" },
                { mcmyCAD.Traduction2("Totaleditingtime"), "Total editing time" }
            };
        }

        #endregion Private Methods

        #region Public Properties

        /// <summary>
        /// Merge mutates the fresh main dictionary it is given, so no shared table is changed; for
        /// example developer mode yields 9 + 25 = 34 entries, main ones first.
        /// </summary>
        public static OrderedDictionary O_Properties(bool useDevelopermode = false)
        {
            return (useDevelopermode) ? O_Main_Properties().Merge(O_Sub_Properties()) : O_Main_Properties();
        }

        /// <summary>
        /// Word and Excel extensions together, 8 plus 7 = 15, lower-case with a leading dot;
        /// List.Contains compares case-sensitively, so an upper-case extension such as .DOCX is not
        /// matched as is.
        /// </summary>
        public static List<string> O_Extensions
        {
            get
            {
                return new List<string>
                {
                    ".doc", ".dot", ".wbk", ".docx", ".docm", ".dotx", ".dotm", ".docb",        // Word
                    ".xls", ".xlt", ".xlm", ".xlsx", ".xlsm", ".xltx", ".xltm"                  // Excel
                };
            }
        }

        /// <summary>
        /// Repeats the Word part of O_Extensions as a separate literal, so an edit here must be
        /// mirrored there.
        /// </summary>
        public static List<string> O_Word_Extensions
        {
            get
            {
                return new List<string> { ".doc", ".dot", ".wbk", ".docx", ".docm", ".dotx", ".dotm", ".docb" };
            }
        }

        /// <summary>
        /// Repeats the Excel part of O_Extensions; like the other getters it builds a new list on
        /// each access, so changes by a caller are not kept.
        /// </summary>
        public static List<string> O_Excel_Extensions
        {
            get
            {
                return new List<string> { ".xls", ".xlt", ".xlm", ".xlsx", ".xlsm", ".xltx", ".xltm" };
            }
        }

        #endregion Public Properties
    }
}
