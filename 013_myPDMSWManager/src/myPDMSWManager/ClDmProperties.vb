' Reads, writes, deletes and checks custom properties and summary fields of SolidWorks files
' through the Document Manager API, at both document and configuration level. Each property method
' first asks the document or configuration for its property names, then decides from that list
' whether to call the API at all, and which API call to use. A matching name leads to a read, set
' or delete. A missing name yields an empty string or False, except in the setters, which add the
' property instead. Every method catches its own exceptions, writes them to the shared error log
' and returns a neutral value, so callers never see a throw. A further helper locates a
' properties.txt file through a registry setting.
#Region "Imports"
Imports System
Imports Microsoft.VisualBasic
Imports myPDMStandard2013
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.swcommands
Imports SolidWorks.Interop.swpublished
Imports SolidWorks.Interop.swdocumentmgr
#End Region

Namespace myPDMSWManager
''' <summary>
''' Holds a Document Manager application handle and a configuration helper, both set once in the
''' constructor. The helper is needed when a property check targets a named configuration rather
''' than the whole document.
''' </summary>
Public Class ClDmProperties
    Inherits SWdocumentMgrShared


    ''' <summary>
    ''' Used only by IsCustomPropertyExist2, to turn a configuration name into a configuration
    ''' object.
    ''' </summary>
    Private mcConfiguration As ClDmConfiguration
    Private pswDataManager As SolidWorks.Interop.swdocumentmgr.SwDMApplication
#Region "Class Handling"
    ''' <summary>
    ''' Only object references are stored here, so the caller and this instance share the same
    ''' Document Manager and configuration helper objects.
    ''' </summary>
    Public Sub New(ByRef swDataManager As SolidWorks.Interop.swdocumentmgr.SwDMApplication, ByRef oConfiguration As ClDmConfiguration)
        pswDataManager = swDataManager
        mcConfiguration = oConfiguration
    End Sub

#End Region


#Region "Property Arbeit"


    ''' <summary>
    ''' Exact-match read of a document-level property. Names differ by case count as different, so
    ''' "Material" does not find "MATERIAL". Because PropertyType is taken ByVal, any type the API
    ''' writes back stays local and the caller only gets the text.
    ''' </summary>
    Function GetCustomProperty(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As String, Optional ByVal PropertyType As SwDmCustomInfoType = SwDmCustomInfoType.swDmCustomInfoText) As String
        Try

            ' The name list decides whether the property exists; the value is requested from the
            ' API only when a name matches.
            Dim astCustomPropertyNames() As String = swDocument.GetCustomPropertyNames
            Dim blContainsProperty As Boolean = False

            ' A document with no custom properties gives Nothing here, which is treated the same
            ' as a missing property.
            If astCustomPropertyNames Is Nothing Then
                Return ""
            End If

            ' Linear scan that stops at the first exact, case-sensitive match.
            For Each stCustomPropertyName As String In astCustomPropertyNames
                If stCustomPropertyName = PropertyName Then
                    blContainsProperty = True
                    Exit For
                End If
            Next

            If blContainsProperty Then
                Return swDocument.GetCustomProperty(PropertyName, PropertyType)
            Else
                Return ""
            End If
        Catch ex As Exception
            ' Errors are logged and turned into an empty string, so callers cannot tell a failure
            ' from an empty or missing value.
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Case-insensitive variant of GetCustomProperty. Asking for "material" when the file stores
    ''' "Material" finds the stored spelling and reads the value under that exact name.
    ''' </summary>
    Function GetCustomProperty2(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As String, Optional ByVal PropertyType As SwDmCustomInfoType = SwDmCustomInfoType.swDmCustomInfoText) As String
        Try

            Dim astCustomPropertyNames() As String = swDocument.GetCustomPropertyNames
            Dim stRealName As String = ""

            If astCustomPropertyNames Is Nothing Then
                Return ""
            End If

            For Each stCustomPropertyName As String In astCustomPropertyNames
                ' ToLower on both sides makes the comparison ignore case. If several stored names
                ' differ only in case, the first one in the list wins.
                If stCustomPropertyName.ToLower = PropertyName.ToLower Then
                    stRealName = stCustomPropertyName
                    Exit For
                End If
            Next

            ' stRealName stays empty unless the loop found a match, so it doubles as the found
            ' flag.
            If Not stRealName = "" Then
                Return swDocument.GetCustomProperty(stRealName, PropertyType)
            Else
                Return ""
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Deletes a configuration-level property only if its exact name is listed. False therefore
    ''' covers both a missing name and a failed delete or exception, and callers cannot tell these
    ''' apart.
    ''' </summary>
    Function DeleteConfigurationCustomProperty(ByRef swConfiguration As SolidWorks.Interop.swdocumentmgr.SwDMConfiguration7, ByVal PropertyName As String) As Boolean
        Try
            Dim astCustomPropertyNames() As String = swConfiguration.GetCustomPropertyNames
            Dim blContainsProperty As Boolean = False

            If Not astCustomPropertyNames Is Nothing Then
                For Each stCustomPropertyName As String In astCustomPropertyNames
                    If stCustomPropertyName = PropertyName Then
                        blContainsProperty = True
                        Exit For
                    End If
                Next
            End If


            ' The Boolean result of DeleteCustomProperty is passed straight through.
            If blContainsProperty Then
                Return swConfiguration.DeleteCustomProperty(PropertyName)
            Else
                Return False
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Configuration-level counterpart of GetCustomProperty, using the same exact-name check and
    ''' empty-string fallbacks. It is also used by SetConfigurationCustomProperty to verify a write.
    ''' </summary>
    Function GetConfigurationCustomProperty(ByRef swConfiguration As SolidWorks.Interop.swdocumentmgr.SwDMConfiguration7, ByVal PropertyName As String, Optional ByVal PropertyType As SwDmCustomInfoType = SwDmCustomInfoType.swDmCustomInfoText) As String
        Try

            ' A Nothing configuration returns early instead of reaching the Catch, so it is not
            ' logged.
            If swConfiguration Is Nothing Then Return ""
            Dim astCustomPropertyNames() As String = swConfiguration.GetCustomPropertyNames
            Dim blContainsProperty As Boolean = False

            If astCustomPropertyNames Is Nothing Then
                Return ""
            End If

            For Each stCustomPropertyName As String In astCustomPropertyNames
                If stCustomPropertyName = PropertyName Then
                    blContainsProperty = True
                    Exit For
                End If
            Next

            If blContainsProperty Then
                Return swConfiguration.GetCustomProperty(PropertyName, PropertyType)
            Else
                Return ""
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Upsert on a configuration. An existing exact name is overwritten, and a missing one is added
    ''' with the given type. Only the overwrite path is verified by reading the value back.
    ''' </summary>
    Function SetConfigurationCustomProperty(ByRef swConfiguration As SolidWorks.Interop.swdocumentmgr.SwDMConfiguration7, ByVal PropertyName As String, ByVal PropertyType As SwDmCustomInfoType, ByVal PropertyValue As String) As Boolean
        Try
            Dim astCustomPropertyNames() As String = swConfiguration.GetCustomPropertyNames

            Dim blContainsProperty As Boolean = False

            If Not astCustomPropertyNames Is Nothing Then
                For Each stCustomPropertyName As String In astCustomPropertyNames
                    If stCustomPropertyName = PropertyName Then
                        blContainsProperty = True
                        Exit For
                    End If
                Next
            End If


            ' SetCustomProperty takes no type, so on this path PropertyType is used only for the
            ' read-back.
            If blContainsProperty Then
                swConfiguration.SetCustomProperty(PropertyName, PropertyValue)
                ' Success means the read-back text equals PropertyValue exactly. Any difference,
                ' or the empty string GetConfigurationCustomProperty returns after its own error,
                ' yields False.
                If GetConfigurationCustomProperty(swConfiguration, PropertyName, PropertyType) = PropertyValue Then
                    Return True
                Else
                    Return False
                End If
            Else
                ' The new property gets PropertyType, and the API's Boolean result is returned
                ' unchanged.
                Return swConfiguration.AddCustomProperty(PropertyName, PropertyType, PropertyValue)
            End If

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Upsert like SetConfigurationCustomProperty, with an optional case-insensitive lookup and no
    ''' read-back check. With blCaseSensitiv False, asking for "weight" when "Weight" exists updates
    ''' "Weight" instead of adding a second property.
    ''' </summary>
    Function SetConfigurationCustomProperty2(ByRef swConfiguration As SolidWorks.Interop.swdocumentmgr.SwDMConfiguration7, ByVal PropertyName As String, ByVal PropertyType As SwDmCustomInfoType, ByVal PropertyValue As String, Optional ByVal blCaseSensitiv As Boolean = True) As Boolean
        Try
            Dim astCustomPropertyNames() As String = swConfiguration.GetCustomPropertyNames

            Dim blContainsProperty As Boolean = False

            If Not astCustomPropertyNames Is Nothing Then
                For Each stCustomPropertyName As String In astCustomPropertyNames

                    If blCaseSensitiv Then
                        If stCustomPropertyName = PropertyName Then
                            blContainsProperty = True
                            Exit For
                        End If
                    Else
                        If stCustomPropertyName.ToLower = PropertyName.ToLower Then
                            blContainsProperty = True
                            ' The stored spelling replaces the requested name, so the following
                            ' SetCustomProperty call targets the existing entry.
                            PropertyName = stCustomPropertyName
                            Exit For
                        End If
                    End If

                Next
            End If


            If blContainsProperty Then
                swConfiguration.SetCustomProperty(PropertyName, PropertyValue)

                ' True is returned without checking the write, unlike
                ' SetConfigurationCustomProperty.
                Return True
            Else
                ' Reached when no name matched under the chosen comparison, so the property is
                ' created with the caller's spelling.
                Return swConfiguration.AddCustomProperty(PropertyName, PropertyType, PropertyValue)
            End If

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads through GetCustomPropertyValues rather than GetCustomProperty. stPropertyLink is
    ''' ByRef, so the caller receives whatever the API writes into it alongside the returned value.
    ''' </summary>
    Function GetCustomPropertyValue(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As String, Optional ByVal PropertyType As SwDmCustomInfoType = SwDmCustomInfoType.swDmCustomInfoText, Optional ByRef stPropertyLink As String = "") As String
        Try

            Dim astCustomPropertyNames() As String = swDocument.GetCustomPropertyNames
            Dim blContainsProperty As Boolean = False

            If astCustomPropertyNames Is Nothing Then
                Return ""
            End If

            For Each stCustomPropertyName As String In astCustomPropertyNames
                If stCustomPropertyName = PropertyName Then
                    blContainsProperty = True
                    Exit For
                End If
            Next

            If blContainsProperty Then
                ' The value is requested only for an exact-name match. When the name is missing,
                ' stPropertyLink keeps the caller's original content.
                Return swDocument.GetCustomPropertyValues(PropertyName, PropertyType, stPropertyLink)
            Else
                Return ""
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Combines GetCustomPropertyValue with the optional case-insensitive lookup from the other "2"
    ''' methods. The default of True makes it behave like GetCustomPropertyValue.
    ''' </summary>
    Function GetCustomPropertyValue2(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As String, Optional ByVal PropertyType As SwDmCustomInfoType = SwDmCustomInfoType.swDmCustomInfoText, Optional ByRef stPropertyLink As String = "", Optional ByVal blCaseSensitiv As Boolean = True) As String
        Try

            Dim astCustomPropertyNames() As String = swDocument.GetCustomPropertyNames
            Dim blContainsProperty As Boolean = False

            If astCustomPropertyNames Is Nothing Then
                Return ""
            End If

            ' The case choice is made once, outside the loop, so each branch runs a single
            ' comparison style over the whole list.
            If blCaseSensitiv Then
                For Each stCustomPropertyName As String In astCustomPropertyNames
                    If stCustomPropertyName = PropertyName Then
                        blContainsProperty = True
                        Exit For
                    End If
                Next
            Else
                For Each stCustomPropertyName As String In astCustomPropertyNames
                    If stCustomPropertyName.ToLower = PropertyName.ToLower Then
                        blContainsProperty = True
                        ' Rewriting PropertyName to the stored spelling lets the API call below
                        ' use the exact name the file holds.
                        PropertyName = stCustomPropertyName
                        Exit For
                    End If
                Next
            End If


            If blContainsProperty Then
                Return swDocument.GetCustomPropertyValues(PropertyName, PropertyType, stPropertyLink)
            Else
                Return ""
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Configuration-level counterpart of GetCustomPropertyValue, with the same exact-name check
    ''' and ByRef link output. Unlike GetConfigurationCustomProperty, it has no early return for a
    ''' Nothing configuration, so that case ends in the Catch and is logged.
    ''' </summary>
    Function GetConfigurationCustomPropertyValue(ByRef swConfiguration As SolidWorks.Interop.swdocumentmgr.SwDMConfiguration7, ByVal PropertyName As String, Optional ByVal PropertyType As SwDmCustomInfoType = SwDmCustomInfoType.swDmCustomInfoText, Optional ByRef stPropertyLink As String = "") As String
        Try
            Dim astCustomPropertyNames() As String = swConfiguration.GetCustomPropertyNames
            Dim blContainsProperty As Boolean = False

            If astCustomPropertyNames Is Nothing Then
                Return ""
            End If

            For Each stCustomPropertyName As String In astCustomPropertyNames
                If stCustomPropertyName = PropertyName Then
                    blContainsProperty = True
                    Exit For
                End If
            Next

            If blContainsProperty Then
                Return swConfiguration.GetCustomPropertyValues(PropertyName, PropertyType, stPropertyLink)
            Else
                Return ""
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Configuration-level counterpart of GetCustomPropertyValue2. With blCaseSensitiv False, the
    ''' first stored name equal ignoring case is used for the read.
    ''' </summary>
    Function GetConfigurationCustomPropertyValue2(ByRef swConfiguration As SolidWorks.Interop.swdocumentmgr.SwDMConfiguration7, ByVal PropertyName As String, Optional ByVal PropertyType As SwDmCustomInfoType = SwDmCustomInfoType.swDmCustomInfoText, Optional ByRef stPropertyLink As String = "", Optional ByVal blCaseSensitiv As Boolean = True) As String
        Try
            Dim astCustomPropertyNames() As String = swConfiguration.GetCustomPropertyNames
            Dim blContainsProperty As Boolean = False

            If astCustomPropertyNames Is Nothing Then
                Return ""
            End If
            If blCaseSensitiv Then
                For Each stCustomPropertyName As String In astCustomPropertyNames
                    If stCustomPropertyName = PropertyName Then
                        blContainsProperty = True
                        Exit For
                    End If
                Next
            Else
                For Each stCustomPropertyName As String In astCustomPropertyNames
                    If stCustomPropertyName.ToLower = PropertyName.ToLower Then
                        blContainsProperty = True
                        PropertyName = stCustomPropertyName
                        Exit For
                    End If
                Next
            End If


            If blContainsProperty Then
                Return swConfiguration.GetCustomPropertyValues(PropertyName, PropertyType, stPropertyLink)
            Else
                Return ""
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Document-level upsert with exact-name matching. An existing property is overwritten and
    ''' reported as True without a read-back. A missing one is added with PropertyType and returns
    ''' the API's result.
    ''' </summary>
    Function SetCustomProperty(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As String, ByVal PropertyType As SwDmCustomInfoType, ByVal PropertyValue As String) As Boolean
        Try
            Dim astCustomPropertyNames() As String = swDocument.GetCustomPropertyNames

            Dim blContainsProperty As Boolean = False

            If Not astCustomPropertyNames Is Nothing Then
                For Each stCustomPropertyName As String In astCustomPropertyNames
                    If stCustomPropertyName = PropertyName Then
                        blContainsProperty = True
                        Exit For
                    End If
                Next
            End If


            If blContainsProperty Then
                ' PropertyType is ignored on this path, so an existing property keeps its current
                ' type.
                swDocument.SetCustomProperty(PropertyName, PropertyValue)
                Return True
            Else
                ' Also reached when the document has no custom properties at all, since the name
                ' list was Nothing and the flag stayed False.
                Return swDocument.AddCustomProperty(PropertyName, PropertyType, PropertyValue)
            End If

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' blCaseSensitiv changes how existence is decided, which in turn chooses between
    ''' SetCustomProperty and AddCustomProperty. A match writes to the stored name.
    ''' </summary>
    Function SetCustomProperty2(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As String, ByVal PropertyType As SwDmCustomInfoType, ByVal PropertyValue As String, Optional ByVal blCaseSensitiv As Boolean = True) As Boolean
        Try
            Dim astCustomPropertyNames() As String = swDocument.GetCustomPropertyNames

            Dim blContainsProperty As Boolean = False

            If Not astCustomPropertyNames Is Nothing Then
                For Each stCustomPropertyName As String In astCustomPropertyNames
                    If blCaseSensitiv Then
                        If stCustomPropertyName = PropertyName Then
                            blContainsProperty = True
                            Exit For
                        End If
                    Else
                        If stCustomPropertyName.ToLower = PropertyName.ToLower Then
                            blContainsProperty = True
                            ' After this reassignment, the Set call below writes under the stored
                            ' spelling, not the requested one.
                            PropertyName = stCustomPropertyName
                            Exit For
                        End If
                    End If
                Next
            End If


            If blContainsProperty Then
                swDocument.SetCustomProperty(PropertyName, PropertyValue)
                Return True
            Else
                Return swDocument.AddCustomProperty(PropertyName, PropertyType, PropertyValue)
            End If

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Document-level delete, mirroring DeleteConfigurationCustomProperty. The API is called only
    ''' for an exact, case-sensitive match, and False covers a missing name, a failed delete and an
    ''' exception alike.
    ''' </summary>
    Function DeleteCustomProperty(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As String) As Boolean
        Try
            Dim astCustomPropertyNames() As String = swDocument.GetCustomPropertyNames
            Dim blContainsProperty As Boolean = False

            If Not astCustomPropertyNames Is Nothing Then

                For Each stCustomPropertyName As String In astCustomPropertyNames
                    If stCustomPropertyName = PropertyName Then
                        blContainsProperty = True
                        Exit For
                    End If
                Next
            End If


            If blContainsProperty Then
                Return swDocument.DeleteCustomProperty(PropertyName)
            Else
                Return False
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Exact, case-sensitive existence test on the document's own property list. It does not look
    ''' inside configurations.
    ''' </summary>
    Function IsCustomPropertyExist(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As String) As Boolean
        Try

            Dim astCustomPropertyNames() As String = swDocument.GetCustomPropertyNames
            Dim blContainsProperty As Boolean = False

            If Not astCustomPropertyNames Is Nothing Then

                For Each stCustomPropertyName As String In astCustomPropertyNames
                    If stCustomPropertyName = PropertyName Then
                        blContainsProperty = True
                        Exit For
                    End If
                Next
            End If


            ' Returns the flag found by the scan; a Nothing name list leaves it False.
            If blContainsProperty Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Existence test whose scope is set by ConfigurationName: an empty name checks the document
    ''' level, any other name checks that configuration. Matching is exact and case-sensitive.
    ''' </summary>
    Function IsCustomPropertyExist2(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As String, ByVal ConfigurationName As String) As Boolean
        Try
            Dim astDocumentCustomPropertyNames() As String

            ' An empty configuration name selects the document-level list.
            If ConfigurationName = "" Then
                astDocumentCustomPropertyNames = swDocument.GetCustomPropertyNames
            Else
                ' The name is resolved through the configuration helper. If the lookup throws or
                ' yields Nothing, the member call fails and the Catch returns False.
                astDocumentCustomPropertyNames = mcConfiguration.GetConfigurationByName(swDocument, ConfigurationName).GetCustomPropertyNames
            End If



            Dim blContainsProperty As Boolean = False

            ' Nothing means no properties at this level, so the method reports False.
            If Not astDocumentCustomPropertyNames Is Nothing Then

                For Each stCustomPropertyName As String In astDocumentCustomPropertyNames
                    If stCustomPropertyName = PropertyName Then
                        blContainsProperty = True
                        Exit For
                    End If
                Next
            End If


            Return blContainsProperty

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

#End Region

#Region "WindowsProperty"


    ''' <summary>
    ''' Names the summary fields that the two methods below handle. The methods select by member,
    ''' not by numeric value.
    ''' </summary>
    Enum swDMSummInfoField_e
        swSumInfoTitle = 0
        swSumInfoSubject = 1
        swSumInfoAuthor = 2
        swSumInfoKeywords = 3
        swSumInfoComment = 4
        swSumInfoSavedBy = 5
        swSumInfoCreateDate = 6
        swSumInfoSaveDate = 7
        swSumInfoCreateDate2 = 8
        swSumInfoSaveDate2 = 9
    End Enum

    ''' <summary>
    ''' Writes one of the five text summary fields: title, subject, author, keywords or comments. A
    ''' failed assignment is caught and logged, and the method then falls through to the final
    ''' Return False.
    ''' </summary>
    Function SetWindowsProperty(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As swDMSummInfoField_e, ByVal PropertyValue As String) As Boolean
        Try


            ' Each writable member maps to one document property.
            Select Case PropertyName
                Case swDMSummInfoField_e.swSumInfoTitle
                    swDocument.Title = PropertyValue
                Case swDMSummInfoField_e.swSumInfoSubject
                    swDocument.Subject = PropertyValue
                Case swDMSummInfoField_e.swSumInfoAuthor
                    swDocument.Author = PropertyValue
                Case swDMSummInfoField_e.swSumInfoKeywords
                    swDocument.Keywords = PropertyValue
                Case swDMSummInfoField_e.swSumInfoComment
                    swDocument.Comments = PropertyValue

                Case swDMSummInfoField_e.swSumInfoSavedBy

                Case swDMSummInfoField_e.swSumInfoCreateDate

                Case swDMSummInfoField_e.swSumInfoSaveDate

                Case swDMSummInfoField_e.swSumInfoCreateDate2

                Case swDMSummInfoField_e.swSumInfoSaveDate2

            End Select

            Return True
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Reads a summary field as text. Both create-date members read CreationDate, and both
    ''' save-date members read LastSavedDate, so each pair returns the same value.
    ''' </summary>
    Function GetWindowsProperty(ByRef swDocument As SolidWorks.Interop.swdocumentmgr.SwDMDocument13, ByVal PropertyName As swDMSummInfoField_e) As String
        Try

            Select Case PropertyName
                Case swDMSummInfoField_e.swSumInfoTitle
                    Return swDocument.Title
                Case swDMSummInfoField_e.swSumInfoSubject
                    Return swDocument.Subject
                Case swDMSummInfoField_e.swSumInfoAuthor
                    Return swDocument.Author
                Case swDMSummInfoField_e.swSumInfoKeywords
                    Return swDocument.Keywords
                Case swDMSummInfoField_e.swSumInfoComment
                    Return swDocument.Comments
                Case swDMSummInfoField_e.swSumInfoSavedBy
                    Return swDocument.LastSavedBy
                Case swDMSummInfoField_e.swSumInfoCreateDate
                    ' The dates are returned through the String result type, so the caller gets
                    ' text and not a date value.
                    Return swDocument.CreationDate
                Case swDMSummInfoField_e.swSumInfoSaveDate
                    Return swDocument.LastSavedDate
                Case swDMSummInfoField_e.swSumInfoCreateDate2
                    Return swDocument.CreationDate
                Case swDMSummInfoField_e.swSumInfoSaveDate2
                    Return swDocument.LastSavedDate
            End Select

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)

        End Try
        ' Reached after a logged exception, or when PropertyName matches no case, for example an
        ' integer cast to the enum that is outside its members.
        Return ""
    End Function

#End Region

#Region "Property Path/Name"

    ''' <summary>
    ''' Builds the path of properties.txt inside the folder named by the "Custom Property Folders"
    ''' registry value. It returns the path only if that file exists, otherwise an empty string.
    ''' </summary>
    Function GetPropertiesPathName() As String
        Try
            ' For a stored folder of D:\Data, the result is D:\Data\properties.txt. If the value
            ' is missing, the default "" leaves the bare file name, which File.Exists checks
            ' against the current directory. If the key is missing, GetValue yields Nothing,
            ' Path.Combine throws and the Catch logs it.
            Dim stPath As String = IO.Path.Combine(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SolidWorks\SolidWorks 2014\ExtReferences", "Custom Property Folders", ""), "properties.txt")
            ' Returning only existing paths lets callers treat any non-empty result as a readable
            ' file location.
            If IO.File.Exists(stPath) Then
                Return stPath
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)

        End Try
        ' Shared fallback for a file that does not exist and for a logged exception.
        Return ""
    End Function


#End Region


End Class
End Namespace
