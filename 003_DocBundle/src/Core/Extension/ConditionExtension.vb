' Extension methods on Condition that find its Section in the context and decide whether a vault
' file satisfies it. Match loads the file from the vault when none is passed, then applies its
' stages in order: an all-types shortcut, an optional extension filter on the lower-cased path,
' then an optional property comparison. The private overload splits the comma-separated extension
' list and tests each entry against the path until one matches.
Imports DocBundle.Data.Models

Namespace Core.Extension
    Public Module ConditionExtension
        <System.Runtime.CompilerServices.Extension>
        Public Function GetSection(condition As Condition, context As Data.Context) As Section
            ' Returns Nothing when no section carries the condition's SectionId.
            Return context.Data.Sections.FirstOrDefault(Function(s) s.Id = condition.SectionId)
        End Function

        <System.Runtime.CompilerServices.Extension>
        Public Function Match(condition As Condition, vault As EPDM.Interop.epdm.EdmVault5, fileId As Integer, edmFile As EPDM.Interop.epdm.IEdmFile5, parentFolderId As Integer, foundPath As String, ByRef refConfiguration As String, context As Data.Context) As Boolean
            Dim matchExtension As Boolean = True
            Dim configuration As String = ""
            Dim propertyValue1 As String
            Dim propertyValue2 As String
            Dim folder As EPDM.Interop.epdm.IEdmObject5

            Try
                ' A failed lookup is logged and reported as no match rather than thrown.
                edmFile = If(edmFile, CType(vault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, fileId), EPDM.Interop.epdm.IEdmFile5))
            Catch ex As Exception
                _Shared.Standard.mcmyCAD.myCAD_WriteInLog("No rights to get file -> " & foundPath & " (" & ex.Message & " )", False, Nothing)
                Return False
            End Try

            ' AllDocumentType skips every other filter, so any file that loaded matches.
            If condition.AllDocumentType Then
                Return matchExtension
            End If

            If condition.OnlyExtensions Then
                matchExtension = Match(condition, foundPath.ToLower)
            End If
            If Not matchExtension Then
                Return matchExtension
            End If

            If Not condition.WithProperties Then
                Return matchExtension
            End If

            Dim pdmVaultView As EPDM.Interop.epdm.IEdmEnumeratorVariable10 = edmFile.GetEnumeratorVariable("")
            configuration = ""
            ' The caller's configuration is used only with CheckInConfig set; otherwise GetValue
            ' receives an empty configuration.
            If condition.CheckInConfig AndAlso Not String.IsNullOrEmpty(refConfiguration) Then
                configuration = refConfiguration
            End If
            ' Runs after the configuration is chosen, so filling a Nothing refConfiguration with
            ' the first configuration only informs the caller; an empty string is kept as is.
            refConfiguration = If(refConfiguration, Tools.PDM.PdmMgr.Instance.GetFirstConfiguration(edmFile))
            folder = context.EdmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, parentFolderId)
            ' Both PropertyName and PropertyValue go through GetValue against the same file,
            ' folder and configuration, and the two results are compared.
            propertyValue1 = Tools.PDM.PdmMgr.Instance.GetValue(condition.PropertyName, CType(edmFile, EPDM.Interop.epdm.IEdmFile5), CType(folder, EPDM.Interop.epdm.IEdmFolder5), Nothing, configuration)
            propertyValue2 = Tools.PDM.PdmMgr.Instance.GetValue(condition.PropertyValue, CType(edmFile, EPDM.Interop.epdm.IEdmFile5), CType(folder, EPDM.Interop.epdm.IEdmFolder5), Nothing, configuration)
            If String.IsNullOrEmpty(propertyValue1) Then
                propertyValue1 = ""
            End If
            If String.IsNullOrEmpty(propertyValue2) Then
                propertyValue2 = ""
            End If

            ' Comparisons ignore case; e.g. CONTAINS with "Steel-A" and "steel" gives True. A rule
            ' not listed leaves the result True.
            Select Case condition.PropertyRule
                Case PropertyRule.EQUALS
                    matchExtension = propertyValue2.ToLower.Equals(propertyValue1.ToLower)
                Case PropertyRule.NOT_EQUALS
                    matchExtension = Not propertyValue2.ToLower.Equals(propertyValue1.ToLower)
                Case PropertyRule.CONTAINS
                    matchExtension = propertyValue1.ToLower.Contains(propertyValue2.ToLower)
                Case PropertyRule.NOT_CONTAINS
                    matchExtension = Not propertyValue1.ToLower.Contains(propertyValue2.ToLower)
            End Select

            Return matchExtension
        End Function

        Private Function Match(condition As Condition, path As String) As Boolean
            Dim sbPath As New System.Text.StringBuilder(path)
            path = Nothing
            ' For example " .sldprt, pdf* ,,x" yields ".sldprt", "pdf*", "" and "x"; empty entries
            ' never match.
            Dim arrExt As String() = condition.Extensions.Trim.Split(","c).Select(Function(e) e.Trim).ToArray
            Dim i As Integer = 0
            Dim outMatch As Boolean = False
            condition = Nothing

            ' Stops at the first matching entry; an empty list returns False.
            While Not outMatch AndAlso i < arrExt.Length
                If String.IsNullOrEmpty(arrExt(i)) Then
                    outMatch = False
                Else
                    Dim sbExt As New System.Text.StringBuilder(arrExt(i).ToLower)

                    ' A trailing asterisk means the rest may appear anywhere in the path, so
                    ' "draw*" matches "c:\drawings\a.pdf" and a lone "*" matches every path. This
                    ' branch relies on the caller having lower-cased the path.
                    If sbExt(sbExt.Length - 1) = "*"c Then
                        sbExt.Remove(sbExt.Length - 1, 1)
                        outMatch = sbPath.ToString.Contains(sbExt.ToString)
                    Else
                        outMatch = sbPath.ToString.ToLower.EndsWith(sbExt.ToString)
                    End If
                End If
                i += 1
            End While

            Return outMatch
        End Function
    End Module
End Namespace
