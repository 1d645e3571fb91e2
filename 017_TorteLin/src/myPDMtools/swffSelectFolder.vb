Imports EPDM.Interop.epdm
Namespace myPDMtools
Friend Class swffSelectFolder

    Private edmVault As IEdmVault5

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Needs the vault constructor. The parameterless one leaves edmVault unset, and this handler
    ''' would then fail.
    ''' </summary>
    Private Sub swffSelectFolder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oNode As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode(Me.edmVault.RootFolder.Name)
        oNode.Tag = Me.edmVault.RootFolder
        Me.swftvSelection.Nodes.Add(oNode)
        oNode.ImageIndex = 1
        oNode.SelectedImageIndex = 1
        ' Only the first level is loaded here. Expand then raises BeforeExpand, which loads the
        ' next level so those folders show an expand sign.
        AddNodesEPDM(oNode)
        oNode.Expand()
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub AddNodesEPDM(ByVal oNodeParent As System.Windows.Forms.TreeNode)

        Dim oFolder As IEdmFolder5
        Dim oPos As IEdmPos5
        Dim newNode As System.Windows.Forms.TreeNode
        Dim SubFolder As IEdmFolder5

        oFolder = oNodeParent.Tag
        oPos = oFolder.GetFirstSubFolderPosition()
        ' On parcourt la liste des dossiers tant que l'on ne renvoie pas un dossier null
        While Not oPos.IsNull
            ' On récupère le dossier suivant de la liste.
            SubFolder = oFolder.GetNextSubFolder(oPos)
            ' Création d'un noeud pour chaque dossier trouvé et leur attribue le dossier en lui-même en champ Tag
            newNode = New System.Windows.Forms.TreeNode(SubFolder.Name)
            newNode.Tag = SubFolder

            oNodeParent.Nodes.Add(newNode)
            Me.swftvSelection.ImageIndex = 0
            Me.swftvSelection.SelectedImageIndex = 0
            'Récupération de la checkbox
            newNode.Checked = oNodeParent.Checked
        End While
    End Sub


    ''' <summary>
    ''' Setting Checked raises AfterCheck again. Ticking therefore cascades down every loaded
    ''' descendant, and unticking clears each ancestor up to the root. Siblings keep their state.
    ''' </summary>
    Private Sub swftvSelection_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles swftvSelection.AfterCheck
        Try
            If e.Node.Checked = True Then
                For Each oTnChild As TreeNode In e.Node.Nodes
                    ' Coche la case à cocher du noeud enfant
                    oTnChild.Checked = True
                Next
            Else
                If Not e.Node.Parent Is Nothing Then
                    e.Node.Parent.Checked = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads one level ahead of what becomes visible. A child with no nodes is queried again on
    ''' each expand, which adds nothing when that folder has no sub-folders.
    ''' </summary>
    Private Sub swftvSelection_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles swftvSelection.BeforeExpand
        Me.Cursor = Cursors.WaitCursor
        For Each ONodeChildren As TreeNode In e.Node.Nodes
            ' Si l'attribut Nodes ne contient aucun noeud (unObjet.Nodes.Count = 0), ajouter des noeuds pour les dossiers enfants
            If ONodeChildren.Nodes.Count = 0 Then
                AddNodesEPDM(ONodeChildren)
            End If
        Next
        Me.Cursor = Cursors.Default
    End Sub


    Public Sub New()

        ' Cet appel est requis par le concepteur.
        Me.InitializeComponent()

    End Sub

    Public Sub New(ByVal _Vault As IEdmVault5)

        ' Cet appel est requis par le concepteur.
        Me.InitializeComponent()

        edmVault = _Vault

    End Sub

    Private Sub swftvSelection_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles swftvSelection.AfterSelect

    End Sub
End Class
End Namespace
