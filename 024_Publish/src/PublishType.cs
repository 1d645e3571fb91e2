/*
 * Enumerates two publish kinds, with SharePoint fixed at 0 and my3DViewer at 1.
 */
namespace Publish
{
    public enum PublishType
    {
        SharePoint = 0,
        my3DViewer = 1
    }
}
