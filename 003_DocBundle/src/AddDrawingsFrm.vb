' Dialog for choosing a section and adding drawings to a document bundle, built as the view of an
' AddDrawingsPresenter that receives the form on load. User actions are passed on as events rather
' than handled here. Apply raises AddParentReferencesCmd, closes the form, then raises
' DocumentsAdded. The add-section button prompts for a name and raises AddSectionCmd followed by
' SectionAdded. Sections and SectionId connect a list of key/name pairs to ComboBox1, keeping the
' original list in the combo's Tag.
Imports DocBundle.View
Imports DocBundle.Core
Imports DocBundle.Forms
Imports DocBundle.Presenter

Public Class AddDrawingsFrm
    Implements IAddDrawingsView


    Private Sub AddDrawingsFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            'Traduction 
            _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            'Paramètres du formulaire
            _Shared.Standard.mcControl.GetFormState3(Me, False, "", "", "", "", False)
            ' Form state is restored just above and saved again whenever the form closes,
            ' including after Apply or Cancel.
            AddHandler FormClosed, Sub() _Shared.Standard.mcControl.SaveFormState2(Me, False, "", "", "", "")

            'Chargement 
            StartPosition = FormStartPosition.CenterParent
            ' Items added by the Sections setter are anonymous objects, so the combo is told to
            ' use their Text and Value members.
            WindowsFormTools.GetWindowsFormTools().SetMembers(ComboBox1, "Text", "Value")


            ' The presenter is given the form as its view, so it must be built after the form is
            ' initialised.
            Dim Presenter As New AddDrawingsPresenter(Me)

        Catch ex As Exception
            ' Any exception during load is logged with the task mode and vault instead of being
            ' thrown to the caller.
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub swfbApply_Click(sender As Object, e As EventArgs) Handles swfbApply.Click
        Try

            ' This command is raised while the form is still open, and DocumentsAdded only after
            ' Close.
            RaiseEvent AddParentReferencesCmd()

            Me.Close()

            RaiseEvent DocumentsAdded()

        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)

        End Try
    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)

        End Try
    End Sub

    Private Sub swfbAddSection_Click(sender As Object, e As EventArgs) Handles swfbAddSection.Click
        Try

            Dim SectionName As String = WindowsFormTools.GetWindowsFormTools.ShowPrompt(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg015", "", "", "", "", "", ""), "")

            ' An empty or cancelled prompt raises no events.
            If (Not String.IsNullOrEmpty(SectionName)) Then

                RaiseEvent AddSectionCmd(SectionName)

                RaiseEvent SectionAdded()

            End If

        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)

        End Try
    End Sub


    Private Sub AddDrawingsFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If (IsNothing(Owner)) Then
            Return
        End If
        ' The form is centred on its owner. For example, an owner at X=100 with width 800 and a
        ' form of width 400 gives X = 100 + 400 - 200 = 300. With no owner, the CenterParent start
        ' position is kept.
        Me.Location = New Drawing.Point(CInt(Owner.Location.X + Owner.Width / 2 - Me.Width / 2), CInt(Owner.Location.Y + Owner.Height / 2 - Me.Height / 2))
    End Sub


#Region "IAddDrawingsView implementation"
    Public Property EdmFileId As Integer Implements IAddDrawingsView.EdmFileId

    Public Property EdmFolderId As Integer Implements IAddDrawingsView.EdmFolderId

    Public Property EdmVault As EPDM.Interop.epdm.EdmVault5 Implements IAddDrawingsView.EdmVault

    Public Property IsTaskMode As Boolean Implements IAddDrawingsView.IsTaskMode


    Public Property Sections As List(Of KeyValuePair(Of Integer, String)) Implements IAddDrawingsView.Sections
        Get
            ' Returns the list last assigned in the setter, not the combo items.
            Return ComboBox1.Tag
        End Get
        Set(value As List(Of KeyValuePair(Of Integer, String)))

            ComboBox1.Items.Clear()
            ComboBox1.Tag = value

            If (Not value Is Nothing AndAlso value.Count > 0) Then

                For Each kvp In value
                    ' Each pair becomes an item whose Text is the section name and whose Value is
                    ' its integer key.
                    ComboBox1.Items.Add(New With {.Text = kvp.Value, .Value = kvp.Key})
                Next

            End If

        End Set
    End Property

    Public Property SectionId As Integer Implements IAddDrawingsView.SectionId
        Get
            ' The selected item's Value is read through late binding.
            Return ComboBox1.SelectedItem.Value
        End Get
        Set(value As Integer)

            Dim index As Integer = 0
            Dim found As Boolean = False
            Dim count As Integer = ComboBox1.Items.Count
            ' This is a linear search that stops at the first match. With keys 3 and 7, setting 7
            ' selects index 1. If no key matches, the current selection is left unchanged.
            While Not found AndAlso index < count
                If (CInt(ComboBox1.Items(index).Value) = value) Then
                    found = True
                    ComboBox1.SelectedItem = ComboBox1.Items(index)
                End If
                index += 1
            End While
        End Set
    End Property

    Public Event AddSectionCmd As Action(Of String) Implements IAddDrawingsView.AddSectionCmd
    Public Event SectionAdded As Action Implements IAddDrawingsView.SectionAdded


    Public Property EdmRefId As Integer Implements IAddDrawingsView.EdmRefId

    Public Property EdmRefParentId As Integer Implements IAddDrawingsView.EdmRefParentId
    Public Event AddParentReferencesCmd As Action Implements IAddDrawingsView.AddParentReferencesCmd

    Public Property AddedDocuments As List(Of Document) Implements IAddDrawingsView.AddedDocuments

    Public Property AddedSection As Section Implements IAddDrawingsView.AddedSection

    Public Event DocumentsAdded As Action Implements IAddDrawingsView.DocumentsAdded

    Public Property Context As Data.Context Implements IAddDrawingsView.Context

#End Region

End Class
