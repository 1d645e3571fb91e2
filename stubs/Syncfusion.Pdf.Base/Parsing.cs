// Stand-in for the PDF library's loaded documents (Syncfusion.Pdf.Parsing): an existing PDF file
// read by PDFsharp (from its bytes, so that the file stays free), with its bookmarks and form fields.
using System.Collections;
using System.IO;
using System.Linq;
using PdfSharp.Pdf.IO;
using Syncfusion.Pdf.Interactive;

namespace Syncfusion.Pdf.Parsing
{
    public class PdfLoadedPageCollection : IEnumerable
    {
        private readonly PdfDocumentBase _doc;
        internal PdfLoadedPageCollection(PdfDocumentBase doc) { _doc = doc; }
        public int Count => _doc.PageList.Count;
        public PdfPageBase this[int index] => _doc.PageList[index];
        public IEnumerator GetEnumerator() => _doc.PageList.ToList().GetEnumerator();
        public void Remove(PdfPageBase page) => _doc.RemovePage(page);
        public void RemoveAt(int index) => _doc.RemovePage(_doc.PageList[index]);
    }

    public class PdfLoadedFormFieldCollection : IEnumerable
    {
        private readonly PdfLoadedDocument _doc;
        internal PdfLoadedFormFieldCollection(PdfLoadedDocument doc) { _doc = doc; }
        public int Count => (_doc.AcroForm?.Fields.Count ?? 0);
        public IEnumerator GetEnumerator()
        {
            var fields = _doc.AcroForm?.Fields;
            return (fields == null ? Enumerable.Empty<object>() : Enumerable.Range(0, fields.Count).Select(i => (object)fields[i])).ToList().GetEnumerator();
        }
    }

    public class PdfLoadedForm
    {
        internal PdfLoadedForm(PdfLoadedDocument doc) { Fields = new PdfLoadedFormFieldCollection(doc); }
        public PdfLoadedFormFieldCollection Fields { get; }
    }

    public class PdfLoadedDocument : PdfDocumentBase
    {
        private readonly string _path;

        public PdfLoadedDocument(string path) : this(path, false) { }

        public PdfLoadedDocument(string path, bool openReadOnly)
        {
            _path = path;
            Load(File.ReadAllBytes(path));
        }

        public PdfLoadedDocument(byte[] data) { Load(data); }

        private void Load(byte[] data)
        {
            Inner = PdfReader.Open(new MemoryStream(data), PdfDocumentOpenMode.Modify);
            for (int i = 0; i < Inner.PageCount; i++) PageList.Add(new PdfPage(this, Inner.Pages[i], null));
            Bookmarks.ReadFrom(Inner.Outlines, this);
            Pages = new PdfLoadedPageCollection(this);
        }

        public PdfLoadedPageCollection Pages { get; private set; }

        /// <summary>The document's form, or Nothing when it has none.</summary>
        public PdfLoadedForm Form => AcroForm == null ? null : new PdfLoadedForm(this);

        /// <summary>The form dictionary, or null when the catalog has none (PDFsharp throws on a missing one).</summary>
        internal PdfSharp.Pdf.AcroForms.PdfAcroForm AcroForm => Inner.Internals.Catalog.Elements.ContainsKey("/AcroForm") ? Inner.AcroForm : null;

        public void Save() => Save(_path);
    }
}
