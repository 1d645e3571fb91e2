' Builds a MyReport without running its constructor and sets, by reflection, the fields the tests
' need. GetUninitializedObject gives an object whose fields all hold default values, so everything
' used later has to be set here. The translation XML is loaded from the library's embedded
' resource, the language is fixed to "en" and the XML path comes from the folder and tool name.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports myPDMStandard2013.myPDMReport

Namespace Part016

    ''' <summary>The run report as its constructor leaves it once its password check has let it through.</summary>
    Friend Module Report016

        Function Create(ByVal folder As String, Optional ByVal toolName As String = "Tests") As MyReport
            Dim r = CType(FormatterServices.GetUninitializedObject(GetType(MyReport)), MyReport)
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
            ' GetField on a derived type doesn't return a base type's private fields, so each
            ' field is looked up on the type that declares it. A misspelt name makes GetField
            ' return Nothing and the SetValue call fail.
            Dim setField = Sub(t As Type, name As String, value As Object) t.GetField(name, flags).SetValue(r, value)
            Dim nls As New Xml.XmlDocument
            Using s = GetType(MyReport).Assembly.GetManifestResourceStream("myPDMStandard2013.NLSTraductionReport.xml")
                nls.Load(s)
            End Using
            setField(GetType(MyReportShared), "xmlNLSDoc", nls)
            setField(GetType(MyReportShared), "stLangue", "en")
            ' With the default tool name this is folder\Tests.xml, the file the report test reads
            ' after SaveXML.
            setField(GetType(MyReportShared), "stPathXmlFile", Path.Combine(folder, toolName & ".xml"))
            setField(GetType(MyReport), "stFontName", "Lucida console")
            setField(GetType(MyReport), "blAddProcessSW", True)
            setField(GetType(MyReport), "stNameReportTools", toolName)
            setField(GetType(MyReport), "stPathSharedMyCAD", "Images\")
            setField(GetType(MyReport), "blCopyImage", True)
            ' Without this the list would be Nothing, since no constructor or field initializer
            ' ran.
            r.clGroups = New List(Of MyReportGroup)
            Return r
        End Function

    End Module

End Namespace
