' Implements the IMainView contract for the main form: its events carry user commands out to
' whatever subscribes, and its properties let that code push state into the form's controls.
' Several values live in controls rather than fields: the bundle context sits in TreeView1.Tag,
' the saved state is the inverse of ToolStripButton7.Enabled, numbering is
' ToolStripButton8.Checked, and the favorites list sits in the combo box Tag. Setters that touch
' controls marshal to the UI thread with Invoke when called from another thread, apart from
' Favorites, which must be set on the UI thread.
Imports System.Net.Mime.MediaTypeNames
Imports DocBundle.Core
Imports DocBundle.View
Imports EPDM.Interop.epdm
Imports Syncfusion.Licensing
Imports talriRoProgressBar
Imports DocBundle.Data



Namespace Forms
Partial Public Class MainFrm
    Inherits System.Windows.Forms.Form
    Implements IMainView

    Public Event AddSectionCmd As Action(Of String, Integer) Implements IMainView.AddSectionCmd

    ''' <summary>
    ''' The getter ignores its context argument and returns the first bundle of the Context stored
    ''' in TreeView1.Tag, so it fails if that Tag holds no Context or the Context has no bundles.
    ''' The setter rebuilds the tree first and then refreshes control enabling for the selected
    ''' node, so enabling reflects the rebuilt tree.
    ''' </summary>
    Public Property Bundle(context As Context) As Bundle Implements IMainView.Bundle
        Get
            Return CType(Me.TreeView1.Tag, Context).Data.Bundles(0)
        End Get
        Set(ByVal Value As Bundle)
            If Me.InvokeRequired Then
                Me.Invoke(
                    Sub()
                        PopulateTreeView(Value, context)
                        Me.EnableDisableControls(Me.TreeView1.SelectedNode)
                    End Sub)
            Else
                Me.PopulateTreeView(Value, context)
                Me.EnableDisableControls(Me.TreeView1.SelectedNode)
            End If
        End Set
    End Property

    Public Event NumberingChanged As Action(Of Boolean) Implements IMainView.NumberingChanged
    Public Event ExpandCmd As Action(Of Node, Boolean) Implements IMainView.ExpandCmd
    Public Event GenerateBundleCmd As IMainView.DOnGenerateBundleCmd Implements IMainView.GenerateBundleCmd
    Public Event MoveCmd As Action(Of List(Of Node), Node, Boolean) Implements IMainView.MoveCmd
    Public Event RemoveCmd As Action(Of List(Of Node), Boolean, Boolean, Boolean) Implements IMainView.RemoveCmd
    Public Event RenameCmd As Action(Of Node, String) Implements IMainView.RenameCmd
    Public Event SaveBundleCmd As Action Implements IMainView.SaveBundleCmd
    Public Event GenerateReport As Action(Of Boolean) Implements IMainView.GenerateReport

    ''' <summary>
    ''' Saved is true only when NoSave is off and the save button is disabled; an enabled save
    ''' button means unsaved changes. With NoSave set, the button is forced off whatever Value is,
    ''' yet Saved still reads False.
    ''' </summary>
    Public Property Saved As Boolean Implements IMainView.Saved
        Get
            Return Not Me.NoSave AndAlso Not Me.ToolStripButton7.Enabled
        End Get
        Set(ByVal Value As Boolean)
            If Me.NoSave Then
                Me.ToolStripButton7.Enabled = False
            ElseIf Me.InvokeRequired Then
                Me.Invoke(
                    Sub()
                        ' The button is written only when it disagrees with the requested state.
                        ' For example, setting True while it is enabled disables it, after which
                        ' Saved reads True.
                        If Me.ToolStripButton7.Enabled = Value Then
                            Me.ToolStripButton7.Enabled = Not Value
                        End If
                    End Sub)
            Else
                If Me.ToolStripButton7.Enabled = Value Then
                    Me.ToolStripButton7.Enabled = Not Value
                End If
            End If
        End Set
    End Property

    Public Event ShowSettingsFrmCmd As Action Implements IMainView.ShowSettingsFrmCmd

    ''' <summary>
    ''' EdmFolderId, EdmVault, EdmFileId and Id are plain backing fields with no thread marshalling,
    ''' since they touch no control.
    ''' </summary>
    Public Property EdmFolderId As Integer Implements IMainView.EdmFolderId
        Get
            Return _EdmFolderId
        End Get
        Set(ByVal Value As Integer)
            _EdmFolderId = Value
        End Set
    End Property

    Public Property EdmVault As EdmVault5 Implements IMainView.EdmVault
        Get
            Return _EdmVault
        End Get
        Set(ByVal Value As EdmVault5)
            _EdmVault = Value
        End Set
    End Property

    Public Property EdmFileId As Integer Implements IMainView.EdmFileId
        Get
            Return _EdmFileId
        End Get
        Set(ByVal Value As Integer)
            _EdmFileId = Value
        End Set
    End Property

    Public Property Id As Integer Implements IMainView.Id
        Get
            Return _Id
        End Get
        Set(ByVal Value As Integer)
            _Id = Value
        End Set
    End Property

    Public Event Displayed As Action(Of Boolean) Implements IMainView.Displayed
    Public Event AddParentReferencesCmd As Action(Of EdmStrLst5, Integer) Implements IMainView.AddParentReferencesCmd
    Public Event ApplyAdvancedAddSettingsCmd As Action(Of Integer) Implements IMainView.ApplyAdvancedAddSettingsCmd

    Public Property Numbering As Boolean Implements IMainView.Numbering
        Get
            ' The getter reads the toggle directly without Invoke; only the setter marshals.
            Return Me.ToolStripButton8.Checked
        End Get
        Set(ByVal Value As Boolean)
            If Me.InvokeRequired Then
                Me.Invoke(
                    Sub()
                        Me.ToolStripButton8.Checked = Value
                    End Sub)
            Else
                Me.ToolStripButton8.Checked = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the same list object last assigned, read back from the combo box Tag.
    ''' Assigning Nothing or an empty list clears the items, and the getter then returns that
    ''' Nothing or empty list.
    ''' </summary>
    Public Property Favorites As List(Of String) Implements IMainView.Favorites
        Get
            Return CType(Me.swftscbFavoritesStep.Tag,List(Of String))
        End Get
        Set(ByVal Value As List(Of String))
            Me.swftscbFavoritesStep.Items.Clear()
            Me.swftscbFavoritesStep.Tag = Value
            If Value IsNot Nothing AndAlso Value.Count > 0 Then
                For Each item As String In Value
                    Me.swftscbFavoritesStep.Items.Add(item)
                Next
            End If
        End Set
    End Property

    Public Event SaveFavoriteCmd As Action(Of String, Boolean, Boolean) Implements IMainView.SaveFavoriteCmd
    Public Property Favorite As String Implements IMainView.Favorite
        Get
            If Me.InvokeRequired Then
                ' Invoke returns Object, so CStr converts the selected item; with no selection the
                ' result is Nothing.
                Return CStr(Me.Invoke(
                    Function()
                        Return Me.swftscbFavoritesStep.SelectedItem
                    End Function))
            Else
                Return CStr(Me.swftscbFavoritesStep.SelectedItem)
            End If
        End Get
        Set(ByVal Value As String)
            If Me.InvokeRequired Then
                Me.Invoke(
                    Sub()
                        ' Re-enters this setter on the UI thread, where InvokeRequired is false
                        ' and the search below runs.
                        Me.Favorite = Value
                    End Sub)
            Else
                ' Nothing leaves the selection untouched. A value not among the items also changes
                ' neither the selection nor the load flags.
                If Value IsNot Nothing Then
                    Dim i As Integer = 0
                    Dim found As Boolean = False
                    Dim count As Integer = Me.swftscbFavoritesStep.Items.Count
                    While (Not found AndAlso i < count)
                        If Value.Equals(Me.swftscbFavoritesStep.Items(i)) Then
                            found = True

                            ' Unless a forced load was requested, _ExecuteLoadFavorite is cleared
                            ' before the selection changes, so code running on that change sees it
                            ' off. A pending force request is consumed once instead and leaves
                            ' _ExecuteLoadFavorite as it was.
                            If Not Me._ForceExecuteLoadFavorite Then
                                Me._ExecuteLoadFavorite = False
                            Else
                                Me._ForceExecuteLoadFavorite = False
                            End If

                            Me.swftscbFavoritesStep.SelectedItem = Me.swftscbFavoritesStep.Items(i)

                        End If
                        ' The index still advances after a match, but the loop stops because found
                        ' is set, so only the first equal item is selected.
                        i += 1
                    End While
                End If
            End If
        End Set
    End Property

    Public Event LoadFavoriteCmd As Action Implements IMainView.LoadFavoriteCmd
    Public Event ShowHelpCmd As Action Implements IMainView.ShowHelpCmd
    Public Event AddFavoriteCmd As Action Implements IMainView.AddFavoriteCmd
    Public Event OverWriteFavoriteCmd As Action(Of Boolean) Implements IMainView.OverWriteFavoriteCmd
    Public Event AddFilesCmd As Action(Of String(), Integer) Implements IMainView.AddFilesCmd
    Public Event CloseCmd As Action Implements IMainView.CloseCmd

    ''' <summary>
    ''' A plain backing field; setting it changes no control here.
    ''' </summary>
    Public Property IsTaskMode As Boolean Implements IMainView.IsTaskMode
        Get
            Return _IsTaskMode
        End Get
        Set(ByVal Value As Boolean)
            _IsTaskMode = Value
        End Set
    End Property

    Public Event DeleteFavorite As Action Implements IMainView.DeleteFavorite
    Public Event RenameCvdFile As Action Implements IMainView.RenameCvdFile
End Class
End Namespace
