' Wraps a vault file that is a SolidWorks document, adding its document kind, the files that
' reference it, the files it references, and a designation read from its data card. Each reference
' lookup walks the file's reference tree, rooted at the ID of the folder the wrapper was built
' with. Each file found is wrapped in a new ePDMSWDoc using the folder the reference reports. The
' two list properties build their list on first read and keep it, so the same instance does not
' see later changes in the vault.
Imports System.IO
Imports EPDM.Interop.epdm
Namespace Talsaro.ePDMCore.Library
    Public Class ePDMSWDoc
        Inherits ePDMFile

        Public Sub New(ePDMVault As IEdmVault11, File As IEdmFile6, ParentFolder As IEdmFolder5)
            MyBase.New(ePDMVault, File, ParentFolder)
        End Sub

        Public Enum SolidWorksDocumentType
            unknow = -1
            Assembly = 0
            Part = 1
            Drawing = 2
        End Enum

        ''' <summary>
        ''' Nothing until the matching property is first read; after that it holds the cached list.
        ''' </summary>
        Private _ParentExternalRef As List(Of ePDMSWDoc)
        Private _ChildrenExternalRef As List(Of ePDMSWDoc)
        ''' <summary>
        ''' Matches on the extension text, testing ASM first. For example, "Base.SLDPRT" gives
        ''' ".SLDPRT", which contains "PRT", so the result is Part. Unknow is returned when no
        ''' extension matches or reading the name throws.
        ''' </summary>
        Public ReadOnly Property DocumentType As SolidWorksDocumentType
            Get
                Try
                    If Path.GetExtension(File.Name).ToUpper.Contains("ASM") Then Return SolidWorksDocumentType.Assembly
                    If Path.GetExtension(File.Name).ToUpper.Contains("PRT") Then Return SolidWorksDocumentType.Part
                    If Path.GetExtension(File.Name).ToUpper.Contains("DRW") Then Return SolidWorksDocumentType.Drawing
                    Return SolidWorksDocumentType.unknow
                Catch ex As Exception
                    Return SolidWorksDocumentType.unknow
                End Try
            End Get
        End Property


        Public ReadOnly Property ParentExternalReferences As List(Of ePDMSWDoc)
            Get
                If _ParentExternalRef Is Nothing Then
                    _ParentExternalRef = GetParentExternalRef()
                End If
                Return _ParentExternalRef
            End Get

        End Property
        Public ReadOnly Property ChildExternalReferences As List(Of ePDMSWDoc)
            Get
                If _ChildrenExternalRef Is Nothing Then
                    _ChildrenExternalRef = GetChildExternalRef()
                End If
                Return _ChildrenExternalRef
            End Get
        End Property
        ''' <summary>
        ''' Returns the raw parent files instead of wrappers, with no name filter. The File and
        ''' ParentFolder arguments shadow the inherited members here, so the tree comes from the
        ''' arguments. Any exception ends the walk and returns what was gathered so far.
        ''' </summary>
        Private Function GetParentExternalRef(ByVal riedmVault As EPDM.Interop.epdm.IEdmVault11, ByVal File As EPDM.Interop.epdm.IEdmFile6, ByVal ParentFolder As EPDM.Interop.epdm.IEdmFolder5) As List(Of EPDM.Interop.epdm.IEdmFile6)
            Dim ParentExternalReferneces As New List(Of EPDM.Interop.epdm.IEdmFile6)
            Try
                Dim Mngr As IEdmVariableMgr6 = Me.riedmVault
                Dim Reference As IEdmReference7 = File.GetReferenceTree(ParentFolder.ID)
                Dim Pos As IEdmPos5
                Pos = Reference.GetFirstParentPosition2(0, False, 1)
                While Not Pos.IsNull
                    Dim RefInfo As IEdmReference7 = Reference.GetNextParent(Pos)
                    ParentExternalReferneces.Add(RefInfo.File)
                End While
            Catch ex As Exception
            End Try
            Return ParentExternalReferneces
        End Function
        Private Function GetChildExternalRef(ByVal riedmVault As EPDM.Interop.epdm.IEdmVault11, ByVal File As EPDM.Interop.epdm.IEdmFile6, ByVal ParentFolder As EPDM.Interop.epdm.IEdmFolder5) As List(Of EPDM.Interop.epdm.IEdmFile6)
            Dim ChildExternalReferneces As New List(Of EPDM.Interop.epdm.IEdmFile6)
            ' Unlike the parent lookup above, this reads the tree from the instance's own File and
            ' ParentFolder through Me, so the arguments are not used, and no exception is caught.
            Dim Reference As IEdmReference7 = Me.File.GetReferenceTree(Me.ParentFolder.ID)
            Dim Pos As IEdmPos5
            With Reference
                Pos = .GetFirstChildPosition("NomProjet", False, True, 0)
                While Not Pos.IsNull
                    Dim RefInfo As IEdmReference7 = Reference.GetNextChild(Pos)
                    ChildExternalReferneces.Add(RefInfo.File)
                End While
            End With
            Return ChildExternalReferneces
        End Function
        ''' <summary>
        ''' Each GetNextParent call returns the next entry and advances Pos until it is null. Only
        ''' parents whose name ends in SLDDRW are kept, so the list holds the drawings of this
        ''' document. An exception is swallowed, and the partial list is returned and cached by
        ''' ParentExternalReferences, so a failed read is not retried.
        ''' </summary>
        Private Function GetParentExternalRef() As List(Of ePDMSWDoc)
            Dim ParentExternalReferneces As New List(Of ePDMSWDoc)
            Try
                Dim Mngr As IEdmVariableMgr6 = riedmVault
                Dim Reference As IEdmReference7 = File.GetReferenceTree(ParentFolder.ID)
                Dim Pos As IEdmPos5
                Pos = Reference.GetFirstParentPosition2(0, False, 1)
                While Not Pos.IsNull
                    Dim RefInfo As IEdmReference7 = Reference.GetNextParent(Pos)
                    If RefInfo.File.Name.ToUpper.EndsWith("SLDDRW") Then
                        Dim DrawingRef As ePDMSWDoc = New ePDMSWDoc(riedmVault, RefInfo.File, RefInfo.Folder)
                        ParentExternalReferneces.Add(DrawingRef)
                    End If
                End While
            Catch ex As Exception
            End Try
            Return ParentExternalReferneces
        End Function
        ''' <summary>
        ''' Exceptions are not caught here, so they reach the ChildExternalReferences getter before
        ''' its field is set, and the next read tries again. Every child found is wrapped, with no
        ''' name filter.
        ''' </summary>
        Private Function GetChildExternalRef() As List(Of ePDMSWDoc)
            Dim ChildExternalReferneces As New List(Of ePDMSWDoc)
            Dim Reference As IEdmReference7 = File.GetReferenceTree(ParentFolder.ID)
            Dim Pos As IEdmPos5
            With Reference
                Pos = .GetFirstChildPosition("NomenclatureTalsaro", False, True, 0)
                While Not Pos.IsNull
                    Dim RefInfo As IEdmReference7 = Reference.GetNextChild(Pos)
                    Dim FilePart As ePDMFile = New ePDMSWDoc(riedmVault, RefInfo.File, RefInfo.Folder)
                    ChildExternalReferneces.Add(FilePart)
                End While
            End With
            Return ChildExternalReferneces
        End Function
        Public ReadOnly Property Designation As String
            Get
                ' Stays empty when the variable is missing or when any call in the Try throws.
                Dim SWDocDesignation As String = ""
                Try
                    Dim VariableEnum As IEdmEnumeratorVariable8 = File.GetEnumeratorVariable("")
                    ' The value for the "@" configuration name is written back into
                    ' SWDocDesignation by reference. The enumerator is then closed with False, so
                    ' no update of the file is requested.
                    VariableEnum.GetVar("DESIGNATION1_ADONIX", "@", SWDocDesignation)
                    VariableEnum.CloseFile(False)
                Catch ex As Exception

                End Try
                Return SWDocDesignation
            End Get
        End Property
    End Class
End Namespace
