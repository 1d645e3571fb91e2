Imports System.IO
Imports myPDMStandard2013
Imports Xunit

Namespace Part016

    Public Class SqlScriptTests

        ''' <summary>The scripts clPDM.CreateSQL_ViewAndFunction reads by name, with the placeholders it replaces.</summary>
        <Fact>
        Public Sub TheDatabaseScriptsAreShippedUnderTheNamesTheCodeReads()
            Dim scripts = {"Create_Ax_DocumentsProjects", "Create_AX_GetSpecialValue", "Create_AX_GetVarValue", "AddExtendedPropertyVersion_Ax_GetVarValue",
                           "GetExtendedPropertyVersion_Ax_GetVarValue", "UpdateFunction_Ax_GetVarValue", "UpdateExtendedPropertyVersion_Ax_GetVarValue",
                           "Create_Ax_LastVariableVersion", "Create_Ax_VariableValue"}
            For Each name In scripts
                Using stream = GetType(clPDM).Assembly.GetManifestResourceStream("myPDMStandard2013." & name & ".sql")
                    Assert.NotNull(stream)
                    Dim text = New StreamReader(stream).ReadToEnd()
                    If name.Contains("ExtendedProperty") Then
                        Assert.Contains("VAULT_NAME", text)
                        ' The code takes every "GO" out of these: only the batch separator may hold one.
                        Assert.Equal(2, text.Length - text.Replace("GO", "").Length)
                    End If
                    If name.StartsWith("Add") OrElse name.StartsWith("UpdateExt") Then Assert.Contains("VersionValue", text)
                End Using
            Next
        End Sub

        ''' <summary>
        ''' A query names a special column by its translated text, read from the file the add-in
        ''' loads and hands to its reports: each text picks its own column.
        ''' </summary>
        <Fact>
        Public Sub EachSpecialColumnNamedInTheAddInsTranslationsPicksItsOwnValue()
            Dim s = Part018.Nls017.Std()
            For i = 0 To 6
                Dim name = s.mcmyCAD.Traduction2("PDMSearch.msg0" & (30 + i))
                Assert.StartsWith(",dbo.AX_GetspecialValue(" & (3 + i) & " ,", Service.GetspecialValue(name, s, True))
            Next
        End Sub

    End Class

End Namespace
