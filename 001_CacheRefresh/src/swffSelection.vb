''' <summary>
''' Dialog that shows the vault's folder tree and fills it in one level at a time as nodes are
''' opened. Load reads edmVault, so the form needs the constructor that takes the vault. Load builds
''' a root node for the vault's root folder, adds that folder's direct subfolders and expands it.
''' AddNodesEPDM takes the folder object from a node's Tag, walks its subfolder positions until the
''' position is null, and adds one child node per subfolder, again with the folder object in Tag.
''' Before a node expands, each of its children that has no nodes yet is filled, so the tree stays
''' one level ahead of what is visible. A folder with no subfolders is queried again on every expand
''' of its parent, because its count stays zero. OK and Cancel close the dialog with the matching
''' DialogResult.
''' </summary>
Public Class swffSelection

    Private edmVault As EPDM.Interop.epdm.IEdmVault5

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swffNettoyer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim oRootTreeNode As TreeNode
        oRootTreeNode = New TreeNode With {
            .Text = edmVault.RootFolder.Name,
            .Tag = edmVault.RootFolder
        }
        swftvSelection.Nodes.Add(oRootTreeNode)  ' add root node to the treeview
        oRootTreeNode.ImageIndex = 2
        oRootTreeNode.SelectedImageIndex = 2

        AddNodesEPDM(oRootTreeNode)  ' fill subfolders in first level
        oRootTreeNode.Expand()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub AddNodesEPDM(ByVal oNodeParent As TreeNode)
        Dim oFolder As EPDM.Interop.epdm.IEdmFolder5
        oFolder = oNodeParent.Tag

        Dim oPos As EPDM.Interop.epdm.IEdmPos5
        Dim oSubFolder As EPDM.Interop.epdm.IEdmFolder5
        Dim oSubTreeNode As TreeNode

        oPos = oFolder.GetFirstSubFolderPosition

        While Not oPos.IsNull
            oSubFolder = oFolder.GetNextSubFolder(oPos)
            oSubTreeNode = New TreeNode With {
                .Text = oSubFolder.Name,
                .Tag = oSubFolder
            }    ' because we need full objects for further processing
            oNodeParent.Nodes.Add(oSubTreeNode)
            swftvSelection.ImageIndex = 0
            swftvSelection.SelectedImageIndex = 0
        End While
    End Sub

    Private Sub swftvNettoyer_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles swftvSelection.BeforeExpand
        Me.Cursor = Cursors.WaitCursor

        For Each oTreeNode As TreeNode In e.Node.Nodes
            If oTreeNode.Nodes.Count = 0 Then
                ' not yet populated
                AddNodesEPDM(oTreeNode)
            End If
        Next

        Me.Cursor = Cursors.Default
    End Sub

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Public Sub New(_Vault As EPDM.Interop.epdm.IEdmVault5)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        edmVault = _Vault
    End Sub
End Class
