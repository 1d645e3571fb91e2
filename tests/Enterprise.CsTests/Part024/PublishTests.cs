using System;
using System.IO;
using System.Linq;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Linq;
using CardActions;
using EPDM.Interop.epdm;
using Publish;
using Xunit;

namespace Enterprise.CsTests.Part024
{
    /// <summary>A card's file published to a folder of the document server, with its mapped columns.</summary>
    public class PublishTests : IDisposable
    {
        // A self-signed certificate (public part only) that names the application to the sign-in.
        private const string Certificate = "MIIDDTCCAfWgAwIBAgIUR5BvaEj12iUe6GoSd2k6Z+txrM0wDQYJKoZIhvcNAQELBQAwFjEUMBIGA1UEAwwLUHVibGlzaFRlc3QwHhcNMjYxMjE0MjEzMjU4WhcNMjYxMjE2MjEzMjU4WjAWMRQwEgYDVQQDDAtQdWJsaXNoVGVzdDCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBAKPCW7UkvegwMtSUL9UmV5dHFFADzjo2a2gHmjaEbMgLATvSuoSjAZfwGzmFfIbxniAVjjn72vAU0ztMxHoPsXfPxA2WrBxzR+RTt6vwrN9uqDoUMQ+Gi7FJXWEXVw5Rbxszz9PYVihX13q7CQUKKj0CgCN/p2zBqYB9JD3REPhgjFv3YmRUCUNPMsZGOx8oouIk5Y1QuG7folhSjyWgEXQshLjNxoVyrrV5qPfnhpoeogiOdjltrAOvmTIVS6NJWPS4vUq+bDKook5DdhAQaTHgVRv7A4pUXKFVm/uFtNp0GfLX4PZLF6ssUsYCEcJITP7uNZTJmBzWWZ1IdY1mG6ECAwEAAaNTMFEwHQYDVR0OBBYEFHWXXJBoaEZK0Cg20KzZqd13adKxMB8GA1UdIwQYMBaAFHWXXJBoaEZK0Cg20KzZqd13adKxMA8GA1UdEwEB/wQFMAMBAf8wDQYJKoZIhvcNAQELBQADggEBAGXodK5qC7vgbT7XVA+v2FeP8zSuiHUdMOuZ19SzufTyfPaZNE4/2Xieo9ePh0V0oF72aVymLGSeSt2F1X/YNEdqmM72Ag3jvCTfvqgeoGOLbq9gmeBriO66Uq7Kba0cC6KW4GJnzIjExtq+UlBDj9Y/Ic8IkyKpONpovd7qDwW/oTvgYh1z0a+XP+9zsKH8o2oRBHnEveK8v5Xan1kiR5BbWKQGuYal3da4xw+R8ZcatpcguSBaYXKP+zi3m2MVVIHlzS3JMV/O2YsaaHUNCUiEamNDr5hvtbG+4YPkMdL/mm8WR49z2lToJj90FX+Bpi+ixcL3QD6IFcdkmTEy0cE=";

        private readonly string root = Path.Combine(Path.GetTempPath(), "publish-" + Guid.NewGuid().ToString("N"));
        private readonly X509Certificate2 certificate = new X509Certificate2(Convert.FromBase64String(Certificate));

        public PublishTests()
        {
            Directory.CreateDirectory(Path.Combine(root, "vault"));
            Directory.CreateDirectory(Path.Combine(root, "sites", "docs", "Documents"));
            var store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            store.Open(OpenFlags.ReadWrite);
            store.Add(certificate);
            store.Close();
        }

        public void Dispose()
        {
            var store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            store.Open(OpenFlags.ReadWrite);
            store.Remove(certificate);
            store.Close();
            Directory.Delete(root, true);
        }

        [Fact]
        public void PublishesTheCardsFileToTheSiteFolder()
        {
            var vault = new EdmVault5();
            vault.Login("Admin", "", Path.Combine(root, "vault"));
            string source = Path.Combine(root, "Plan.pdf");
            File.WriteAllText(source, "%PDF-1.4 plan");
            IEdmFolder5 folder = vault.RootFolder;
            int fileId = folder.AddFile(0, source, "P200.pdf");

            string site = Path.Combine(root, "sites", "docs").Replace('\\', '/');
            var settings = new PublishConfigurationManagement<PublishConfigData>();
            settings.Configuration.PublishType = PublishType.SharePoint;
            settings.Configuration.AppId = "app";
            settings.Configuration.TenantId = "tenant";
            settings.Configuration.CertificateThumbprint = certificate.Thumbprint;
            settings.Configuration.SharePointURL = new Uri(site).AbsoluteUri;
            settings.Configuration.RootSPFolderPath = site + "/Documents";
            settings.Configuration.CfnSharePointCustomLocation = @"Released\|I#name|";
            settings.Configuration.MappingVariables = new[] { Tuple.Create("Part Number", "|I#name|") };
            string setting = "";
            settings.SaveConfigurationToConfigString(ref setting);

            var action = new CardAction { SerializedActionSetting = setting };
            var cmd = new EdmCmd { mpoVault = vault };
            var data = new[] { new EdmCmdData { mlObjectID1 = fileId, mlObjectID2 = folder.ID } };
            object extra = null;
            var runData = new RunData();
            bool done = new CardActionsCommandPublish().Run(action, Part019.OutsourcingTests.MakeStandard(), ref cmd, ref data, ref extra, ref runData);

            Assert.True(done, action.Error);
            Assert.Equal(ActionStatus.Complete, action.ActionStatus);
            string published = Path.Combine(site, "Documents", "Released", "P200.pdf");
            Assert.Equal("%PDF-1.4 plan", File.ReadAllText(published));
            var values = XDocument.Load(Path.Combine(site, "Documents", "Released", ".P200.pdf.fields.xml"));
            Assert.Equal("P200", values.Root.Elements("Value").Single(e => (string)e.Attribute("Field") == "PartNumber").Value);
        }

        [Fact]
        public void AMissingRootFolderFailsTheAction()
        {
            var vault = new EdmVault5();
            vault.Login("Admin", "", Path.Combine(root, "vault"));
            string source = Path.Combine(root, "Plan.pdf");
            File.WriteAllText(source, "%PDF-1.4 plan");
            IEdmFolder5 folder = vault.RootFolder;
            int fileId = folder.AddFile(0, source, "P200.pdf");

            string site = Path.Combine(root, "sites", "docs").Replace('\\', '/');
            var settings = new PublishConfigurationManagement<PublishConfigData>();
            settings.Configuration.AppId = "app";
            settings.Configuration.TenantId = "tenant";
            settings.Configuration.CertificateThumbprint = certificate.Thumbprint;
            settings.Configuration.SharePointURL = new Uri(site).AbsoluteUri;
            settings.Configuration.RootSPFolderPath = site + "/Archive";
            string setting = "";
            settings.SaveConfigurationToConfigString(ref setting);

            var action = new CardAction { SerializedActionSetting = setting };
            var cmd = new EdmCmd { mpoVault = vault };
            var data = new[] { new EdmCmdData { mlObjectID1 = fileId, mlObjectID2 = folder.ID } };
            object extra = null;
            var runData = new RunData();
            Assert.False(new CardActionsCommandPublish().Run(action, Part019.OutsourcingTests.MakeStandard(), ref cmd, ref data, ref extra, ref runData));
            Assert.Equal(ActionStatus.Failed, action.ActionStatus);
        }

        [Fact]
        public void WithoutTheCertificateNothingIsPublished()
        {
            var vault = new EdmVault5();
            vault.Login("Admin", "", Path.Combine(root, "vault"));
            string source = Path.Combine(root, "Plan.pdf");
            File.WriteAllText(source, "%PDF-1.4 plan");
            IEdmFolder5 folder = vault.RootFolder;
            int fileId = folder.AddFile(0, source, "P200.pdf");

            var settings = new PublishConfigurationManagement<PublishConfigData>();
            settings.Configuration.CertificateThumbprint = "00";
            settings.Configuration.SharePointURL = new Uri(Path.Combine(root, "sites", "docs")).AbsoluteUri;
            string setting = "";
            settings.SaveConfigurationToConfigString(ref setting);

            var action = new CardAction { SerializedActionSetting = setting };
            var cmd = new EdmCmd { mpoVault = vault };
            var data = new[] { new EdmCmdData { mlObjectID1 = fileId, mlObjectID2 = folder.ID } };
            object extra = null;
            var runData = new RunData();
            Assert.False(new CardActionsCommandPublish().Run(action, Part019.OutsourcingTests.MakeStandard(), ref cmd, ref data, ref extra, ref runData));
            Assert.Equal(ActionStatus.Failed, action.ActionStatus);
            Assert.Empty(Directory.GetFileSystemEntries(Path.Combine(root, "sites", "docs", "Documents")));
        }
    }
}
