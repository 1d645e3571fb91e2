' Wraps a text box and a button into a picker for a classification code. The button opens the
' swffAllValues dialog, preloaded with the current category and text. An OK result writes the
' chosen name into both the box and mcIFCValue, and sets mcIFCName from the file picked in the
' dialog. ShowList does the same but locks the dialog's file list. On load the control disables
' itself when Service.IFCPath does not exist.
Imports System.ComponentModel

Namespace ControlIFC
Public Class RdTreeListIFC


    Private MouseX As Integer
    Private MouseY As Integer

    ''' <summary>
    ''' Backs mcIFCValue. The getter returns this field rather than the box text, so text typed into
    ''' the box is not read back here.
    ''' </summary>
    Private _mcIFCValue As String = String.Empty
    <Category("myCAD")>
    <Browsable(True)>
    <DisplayName("mcValue")>
    <Description("Valeur IFC")>
    Public Property mcIFCValue() As String
        Get
            Return _mcIFCValue
        End Get
        Set(ByVal Value As String)
            swftbValue.Text = Value
            _mcIFCValue = Value
        End Set
    End Property

    <Category("myCAD")>
    <Browsable(True)>
    <DisplayName("mcReadOnly")>
    <Description("Spécifie si le texte peut être modifié")>
    Public Property mcReadOnly() As Boolean
        Get
            Return swftbValue.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            swftbValue.ReadOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to IFC, which makes the dialog open the aec_classification file unless another
    ''' category is set.
    ''' </summary>
    Private _IFCCategory As Service.IFCCategories = Service.IFCCategories.IFC
    <Category("myCAD")>
    <Browsable(True)>
    <DisplayName("mcIFCName")>
    <Description("Nom de la catégorie IFC")>
    Public Property mcIFCName() As Service.IFCCategories
        Get
            Return _IFCCategory
        End Get
        Set(ByVal Value As Service.IFCCategories)
            _IFCCategory = Value
        End Set
    End Property


    ''' <summary>
    ''' Only the category and the box are reset; mcIFCValue still returns the previous value until
    ''' it is set again.
    ''' </summary>
    Public Sub Clear()
        _IFCCategory = Service.IFCCategories.IFC
        swftbValue.Text = String.Empty
    End Sub
    Public Sub ShowList()
        Dim swffValues As swffAllValues
        swffValues = New swffAllValues
        ' The category is set before the name, so the dialog gets a fixed file and does not guess
        ' it from the name's prefix.
        swffValues.IFCCategory = mcIFCName
        swffValues.SelectedName = swftbValue.Text
        ' Keeps the user inside the category set above; the click handler leaves the list enabled.
        swffValues.swfcbFiles.Enabled = False

        If swffValues.ShowDialog = DialogResult.OK Then
            swftbValue.Text = swffValues.SelectedName
            mcIFCValue = swffValues.SelectedName
            mcIFCName = swffValues.IFCCategory
            swffValues.Close()
        End If
        swffValues.Dispose()
    End Sub

    Private Sub RdTreeListIFC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A missing directory disables the whole control, and the message replaces any value in
        ' the box.
        If IO.Directory.Exists(Service.IFCPath) = False Then
            Me.Enabled = False
            swftbValue.Text = "IFC directory not Found"
        Else
            Me.Enabled = True
            swftbValue.Text = mcIFCValue
        End If
    End Sub

    Private Sub swfbOpenTree_Click(sender As Object, e As EventArgs) Handles swfbOpenTree.Click
        Try
            Dim swffValues As swffAllValues
            swffValues = New swffAllValues
            swffValues.IFCCategory = mcIFCName
            swffValues.SelectedName = swftbValue.Text
            ' With no parent form there is nothing to center on, so the dialog is asked to open at
            ' the cursor's screen position.
            If ParentForm Is Nothing Then
                Dim mouse As Point = Cursor.Position
                swffValues.ForceManualPosition = True
                swffValues.ManualX = mouse.X
                swffValues.ManualY = mouse.Y
            End If
            If swffValues.ShowDialog(ParentForm) = DialogResult.OK Then
                swftbValue.Text = swffValues.SelectedName
                mcIFCValue = swffValues.SelectedName
                mcIFCName = swffValues.IFCCategory
                swffValues.Close()
            End If
            swffValues.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RdTreeListIFC", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub swfbOpenTree_MouseDown(sender As Object, e As MouseEventArgs) Handles swfbOpenTree.MouseDown
        MouseX = e.X
        MouseY = e.Y
    End Sub
End Class
End Namespace
