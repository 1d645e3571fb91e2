' Stand-in for the CAD program (a host program that can't be had here): the application object
' the project's code drives. It opens, activates, saves, rebuilds and closes CAD documents kept as
' small XML text files (see CadDocumentFile.vb), keeps user preferences in memory, and lists
' document references. Only the members the project's code calls.
Imports System.Runtime.InteropServices
Imports SolidWorks.Interop.swconst

Namespace SolidWorks.Interop.sldworks

    <ProgId("SldWorks.Application")>
    <ComVisible(True)>
    Public Class SldWorks

        Friend ReadOnly Documents As New List(Of ModelDoc2)
        Private ReadOnly toggles As New PreferenceValues(Of Integer, Boolean)()
        Private ReadOnly integers As New PreferenceValues(Of Integer, Integer)()
        Private ReadOnly doubles As New PreferenceValues(Of Integer, Double)()
        Private ReadOnly strings As New PreferenceValues(Of Integer, String)("")
        Private active As ModelDoc2

        Public Property Visible As Boolean
        Public Property UserControl As Boolean
        Public Property UserControlBackground As Boolean
        Public Property CommandInProgress As Boolean
        Public Property EnableBackgroundProcessing As Boolean
        Public Property FrameHeight As Integer
        Public Property FrameWidth As Integer
        Public Property TaskPaneIsPinned As Boolean

        Public ReadOnly Property ActiveDoc As Object
            Get
                Return active
            End Get
        End Property

        ''' <summary>Major.minor.service number of this stand-in.</summary>
        Public Function RevisionNumber() As String
            Return "23.0.0"
        End Function

        Public Function GetExecutablePath() As String
            Return AppDomain.CurrentDomain.BaseDirectory
        End Function

        Public Function GetCurrentLanguage() As String
            Return "english"
        End Function

        ''' <summary>The open documents, or Nothing when none is open.</summary>
        Public Function GetDocuments() As Object
            If Documents.Count = 0 Then Return Nothing
            Return Documents.ToArray()
        End Function

        Friend Function Find(name As String) As ModelDoc2
            If String.IsNullOrEmpty(name) Then Return Nothing
            Return Documents.FirstOrDefault(Function(d) String.Equals(d.GetPathName(), name, StringComparison.OrdinalIgnoreCase) OrElse
                                                        String.Equals(d.GetTitle(), name, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>Opens the document (or returns it when already open) and makes it active.
        ''' Errors: swFileNotFoundError when the file is missing, swInvalidFileTypeError when its
        ''' extension is not a CAD document.</summary>
        Public Function OpenDoc6(FileName As String, Type As Integer, Options As Integer, Configuration As String,
                                 ByRef Errors As Integer, ByRef Warnings As Integer) As ModelDoc2
            Errors = 0 : Warnings = 0
            Dim open = Find(FileName)
            If open IsNot Nothing Then
                Warnings = swFileLoadWarning_e.swFileLoadWarning_AlreadyOpen
                active = open
                Return open
            End If
            If Not IO.File.Exists(FileName) Then Errors = swFileLoadError_e.swFileNotFoundError : Return Nothing
            If CadDocumentFile.TypeOfName(FileName) = 0 Then Errors = swFileLoadError_e.swInvalidFileTypeError : Return Nothing
            Dim file = CadDocumentFile.Load(FileName)
            Dim doc = ModelDoc2.Create(Me, file)
            If (Options And swOpenDocOptions_e.swOpenDocOptions_ReadOnly) <> 0 OrElse
               CadDocumentFile.IsReadOnlyOnDisk(FileName) Then
                doc.ReadOnlyState = True
                Warnings = Warnings Or swFileLoadWarning_e.swFileLoadWarning_ReadOnly
            End If
            If Not String.IsNullOrEmpty(Configuration) Then doc.ShowConfiguration2(Configuration)
            Documents.Add(doc)
            active = doc
            Return doc
        End Function

        Public Function GetOpenDocSpec(FileName As String) As DocumentSpecification
            Return New DocumentSpecification With {.FileName = FileName, .DocumentType = CadDocumentFile.TypeOfName(FileName)}
        End Function

        Public Function OpenDoc7(Specification As DocumentSpecification) As ModelDoc2
            Dim options = If(Specification.ReadOnly, swOpenDocOptions_e.swOpenDocOptions_ReadOnly, 0) Or
                          If(Specification.Silent, swOpenDocOptions_e.swOpenDocOptions_Silent, 0)
            Dim errors, warnings As Integer
            Dim doc = OpenDoc6(Specification.FileName, Specification.DocumentType, options, Specification.ConfigurationName, errors, warnings)
            Specification.Error = errors
            Specification.Warning = warnings
            Return doc
        End Function

        Public Function ActivateDoc(Name As String) As Object
            Dim doc = Find(Name)
            If doc IsNot Nothing Then active = doc
            Return doc
        End Function

        Public Sub CloseDoc(Name As String)
            Dim doc = Find(Name)
            If doc Is Nothing Then Return
            Documents.Remove(doc)
            If active Is doc Then active = Documents.LastOrDefault()
        End Sub

        Public Sub QuitDoc(Name As String)
            CloseDoc(Name)
        End Sub

        Public Sub ExitApp()
            Documents.Clear()
            active = Nothing
        End Sub

        ''' <summary>Background work finishes with each call here.</summary>
        Public Function IsBackgroundProcessingCompleted(FileName As String) As Boolean
            Return True
        End Function

        ''' <summary>Pairs of file name and full path of the references of FileName (with
        ''' Traverse, of theirs too); Nothing when the file can't be read.</summary>
        Public Function GetDocumentDependencies2(Document As String, Traverseflag As Boolean, Searchflag As Boolean, AddReadOnlyInfo As Boolean) As Object
            ' Searchflag and AddReadOnlyInfo are ignored here, so the result is always name and
            ' path pairs, whereas SolidWorks adds read-only information for each reference when
            ' AddReadOnlyInfo is set.
            Dim file = CadDocumentFile.Load(Document)
            If file Is Nothing Then Return Nothing
            Dim result As New List(Of String)
            For Each r In file.AllReferences(Traverseflag)
                result.Add(CadDocumentFile.FileNameOf(r))
                result.Add(r)
            Next
            Return result.ToArray()
        End Function

        ''' <summary>Points the references of ReferencingDocument from ReferencedDocument to
        ''' NewReference and saves it.</summary>
        Public Function ReplaceReferencedDocument(ReferencingDocument As String, ReferencedDocument As String, NewReference As String) As Boolean
            Dim file = CadDocumentFile.Load(ReferencingDocument)
            If file Is Nothing OrElse Not file.ReplaceReference(ReferencedDocument, NewReference) Then Return False
            file.Save()
            Return True
        End Function

        Public Function UnloadAddIn(PathName As String) As Integer
            Return 0
        End Function

        Public Function GetMathUtility() As MathUtility
            Return New MathUtility()
        End Function

        Public Function GetUserPreferenceToggle(UserPreferenceValue As Integer) As Boolean
            Return toggles.Get(UserPreferenceValue)
        End Function

        Public Function SetUserPreferenceToggle(UserPreferenceValue As Integer, OnFlag As Boolean) As Boolean
            Return toggles.Set(UserPreferenceValue, OnFlag)
        End Function

        Public Function GetUserPreferenceIntegerValue(UserPreferenceValue As Integer) As Integer
            Return integers.Get(UserPreferenceValue)
        End Function

        Public Function SetUserPreferenceIntegerValue(UserPreferenceValue As Integer, Value As Integer) As Boolean
            Return integers.Set(UserPreferenceValue, Value)
        End Function

        Public Function GetUserPreferenceDoubleValue(UserPreferenceValue As Integer) As Double
            Return doubles.Get(UserPreferenceValue)
        End Function

        Public Function SetUserPreferenceDoubleValue(UserPreferenceValue As Integer, Value As Double) As Boolean
            Return doubles.Set(UserPreferenceValue, Value)
        End Function

        Private ReadOnly stringLists As New PreferenceValues(Of Integer, String)("")

        Public Function GetUserPreferenceStringListValue(UserPreferenceValue As Integer) As Object
            Return stringLists.Get(UserPreferenceValue)
        End Function

        Public Function SetUserPreferenceStringListValue(UserPreferenceValue As Integer, Value As Object) As Boolean
            Return stringLists.Set(UserPreferenceValue, CStr(Value))
        End Function

        Public Function GetUserPreferenceStringValue(UserPreferenceValue As Integer) As String
            Return strings.Get(UserPreferenceValue)
        End Function

        Public Function SetUserPreferenceStringValue(UserPreferenceValue As Integer, Value As String) As Boolean
            Return strings.Set(UserPreferenceValue, Value)
        End Function

    End Class

    ''' <summary>User preferences of one kind, kept in memory by their key; one never set reads as
    ''' the kind's default, or as the value given for that.</summary>
    Friend Class PreferenceValues(Of TKey, T)
        Private ReadOnly values As New Dictionary(Of TKey, T)
        Private ReadOnly unset As T

        Friend Sub New()
        End Sub

        Friend Sub New(unset As T)
            Me.unset = unset
        End Sub

        Friend Function [Get](key As TKey) As T
            Dim v As T
            If Not values.TryGetValue(key, v) Then v = unset
            Return v
        End Function

        Friend Function [Set](key As TKey, value As T) As Boolean
            values(key) = value
            Return True
        End Function
    End Class

    ''' <summary>The options OpenDoc7 opens a document with, and its outcome.</summary>
    Public Class DocumentSpecification
        Public Property FileName As String
        Public Property DocumentType As Integer
        Public Property ConfigurationName As String
        Public Property DisplayState As String
        Public Property [ReadOnly] As Boolean
        Public Property Silent As Boolean
        Public Property ViewOnly As Boolean
        Public Property DetailingMode As Boolean
        Public Property LoadModel As Boolean
        Public Property LightWeight As Boolean
        Public Property UseLightWeightDefault As Boolean
        Public Property IgnoreHiddenComponents As Boolean
        Public Property Selective As Boolean
        Public Property AutoMissingConfig As Boolean
        Public Property InteractiveComponentSelection As Boolean
        Public Property ComponentList As Object
        Public Property [Error] As Integer
        Public Property Warning As Integer
    End Class

End Namespace
