// Stand-in for the document server's client object model: the members the Publish action adds to
// those of Client.cs (see there).
namespace Microsoft.SharePoint.Client
{
    public partial class Folder
    {
        public ResourcePath ServerRelativePath => ResourcePath.FromDecodedUrl(ServerRelativeUrl);
    }
}
