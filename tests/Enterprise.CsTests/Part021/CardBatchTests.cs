using System.IO;
using System.Linq;
using System.Xml.Linq;
using EPDM.Interop.epdm;
using PDMPropertiesCard.Models;
using Xunit;

namespace Enterprise.CsTests.Part021
{
    public class CardBatchTests
    {
        /// <summary>A vault of the stand-in with a card for .sldprt and one for .txt files.</summary>
        private static IEdmVault15 NewVault(out string root)
        {
            root = Path.Combine(Path.GetTempPath(), "e021-" + System.Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(root);
            var vault = new EdmVault5();
            vault.LoginAuto(root, 0);
            var data = Path.Combine(vault.RootFolderPath, "vault.pdm.xml");
            var x = XDocument.Load(data);
            if (x.Root.Element("cards") == null) x.Root.Add(new XElement("cards"));
            x.Root.Element("cards").Add(new XElement("card", new XAttribute("id", 700), new XAttribute("name", "Text"), new XAttribute("extensions", "txt")),
                                        new XElement("card", new XAttribute("id", 900), new XAttribute("name", "Part"), new XAttribute("extensions", "sldprt")));
            x.Save(data);
            return (IEdmVault15)vault;
        }

        private static string Add(IEdmVault15 vault, string name)
        {
            var src = Path.Combine(Path.GetTempPath(), "e021-" + System.Guid.NewGuid().ToString("N") + "-" + name);
            File.WriteAllText(src, name);
            IEdmFolder5 root = vault.RootFolder;
            var file = (IEdmFile5)vault.GetObject(EdmObjectType.EdmObject_File, root.AddFile(0, src, name));
            file.UnlockFile(0, "added");
            return file.GetLocalPath(root.ID);
        }

        [Fact]
        public void TheSelectionIsTakenOneCardTypeAtATimeAndItemsWithoutACardAreSetApart()
        {
            var vault = NewVault(out _);
            var files = new PdmFiles();
            foreach (var p in new[] { Add(vault, "a.sldprt"), Add(vault, "notes.txt"), Add(vault, "b.sldprt"), Add(vault, "image.png") })
                files.Add(p, ref vault);

            Assert.Equal(new[] { "image.png" }, files.Failed.Select(f => Path.GetFileName(f.FileName)));
            Assert.Equal(new[] { "notes.txt" }, files.GetFirstGroup().Select(f => Path.GetFileName(f.FileName)));
            Assert.Equal("Text", files.GetActualCardName(ref vault));
            Assert.Equal("Part", files.GetNextCardName(ref vault));
            files.RemoveFirstGroup();
            Assert.Equal(new[] { "a.sldprt", "b.sldprt" }, files.GetFirststringGroup().Select(Path.GetFileName));
        }
    }
}
