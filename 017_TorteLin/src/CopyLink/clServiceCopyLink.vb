Imports myPDMStandard2013
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Imports System.Collections.Generic
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports System.IO.Compression
Imports System
Imports System.Web

Namespace CopyLink
''' <summary>
''' All state is set in the constructor and only read afterwards, so the list and options must be
''' ready before AddLinkstoClipboard is called.
''' </summary>
Friend Class clServiceCopyLink

    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Entries to turn into links; an entry whose FileID is 0 is read as a folder through its
    ''' ParentFolderID.
    ''' </summary>
    Private lstCopyLinkFile As List(Of CopyLinkFile)
    ''' <summary>
    ''' Its Configuration flags decide which of the six link kinds are emitted for each file.
    ''' </summary>
    Private rcmConfigManagement As myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    Private oVault As EPDM.Interop.epdm.IEdmVault10
    ''' <summary>
    ''' Localized captions used as the link text in the HTML and as the label before each URL in the
    ''' plain text; the Explore caption also labels folder entries.
    ''' </summary>
    Private stExplore, stHistory, stProperties, stGet, stShow, stOpen As String

    Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard, _oVault As EPDM.Interop.epdm.IEdmVault10, _lstCopyLinkFile As List(Of CopyLinkFile), _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData))
        myPDMStandard = _myPDMStandard
        lstCopyLinkFile = _lstCopyLinkFile
        rcmConfigManagement = _rcmConfigManagement
        oVault = _oVault

        ' Captions are fetched once here, so every later call of AddLinkstoClipboard reuses the
        ' same texts.
        stExplore = myPDMStandard.mcmyCAD.Traduction2("frmTaskOptions.CopyLink_swfllExplore.Text")
        stHistory = myPDMStandard.mcmyCAD.Traduction2("frmTaskOptions.CopyLink_swfllHistory.Text")
        stProperties = myPDMStandard.mcmyCAD.Traduction2("frmTaskOptions.CopyLink_swfllProperties.Text")
        stGet = myPDMStandard.mcmyCAD.Traduction2("frmTaskOptions.CopyLink_swfllGet.Text")
        stShow = myPDMStandard.mcmyCAD.Traduction2("frmTaskOptions.CopyLink_swfllDisplay.Text")
        stOpen = myPDMStandard.mcmyCAD.Traduction2("frmTaskOptions.CopyLink_swfllOpen.Text")
    End Sub

    ''' <summary>
    ''' Returns True once the clipboard is set, and False after logging any error that escapes the
    ''' per-entry handler; an empty list still puts an empty table and empty text on the clipboard.
    ''' </summary>
    Public Function AddLinkstoClipboard() As Boolean
        Try
            Dim strHTML As String = ""
            Dim strText As String = ""
            Dim oData As New System.Windows.DataObject()
            Dim stName As String
            ' Caption used when a folder has no file from which to build an Explore link.
            Dim stNotFound As String = myPDMStandard.mcmyCAD.Traduction2("CopyLink.msg001")

            ' The opening and closing table tags wrap all entry rows, each of which comes from the
            ' CopyLink_AllLink template.
            strHTML = "<table>"
            For Each MyCopyLinkFile As CopyLinkFile In lstCopyLinkFile
                    Dim str As String = ""
                    ' The inner Try lets an entry that throws drop out without stopping the
                    ' others; text appended for that entry before the exception stays in strText.
                    Try
                        Dim stOneFile As String
                        ' A nonzero FileID means a file, and all its links point at the file's
                        ' current version. Up to six links are built in the fixed order Open,
                        ' Show, Get, Properties, History, Explore, each only when its option flag
                        ' is True.
                        If MyCopyLinkFile.FileID <> 0 Then
                            Dim oFile As EPDM.Interop.epdm.IEdmFile5 = oVault.GetObject(EdmObjectType.EdmObject_File, MyCopyLinkFile.FileID)
                            ' Only the HTML copy of the name is encoded; the plain text receives
                            ' the raw name.
                            stName = System.Web.HttpUtility.HtmlEncode(oFile.Name)
                            strText = strText + oFile.Name
                            If rcmConfigManagement.Configuration.CopyLink_blName = True Then
                                ' Each link fills CopyLink_Link by replacing |Link| with the URL
                                ' and |NameLink| with the caption, while the text form gets a
                                ' tab-indented "caption: URL" line.
                                Dim stTemp As String = My.Resources.CopyLink_Link
                                Dim stNew As String = AddLinkToText(oVault.Name, MyCopyLinkFile.FileID, oFile.CurrentVersion, MyCopyLinkFile.ParentFolderID, enumTypeLink.Open)
                                stTemp = stTemp.Replace("|Link|", stNew)
                                stTemp = stTemp.Replace("|NameLink|", stOpen)
                                str = str + stTemp
                                strText = strText + vbCrLf + vbTab + stOpen + ": " + stNew
                            End If
                            If rcmConfigManagement.Configuration.CopyLink_blDisplay = True Then
                                Dim stTemp As String = My.Resources.CopyLink_Link
                                Dim stNew As String = AddLinkToText(oVault.Name, MyCopyLinkFile.FileID, oFile.CurrentVersion, MyCopyLinkFile.ParentFolderID, enumTypeLink.Show)
                                stTemp = stTemp.Replace("|Link|", stNew)
                                stTemp = stTemp.Replace("|NameLink|", stShow)
                                str = str + stTemp
                                strText = strText + vbCrLf + vbTab + stShow + ": " + stNew
                            End If
                            If rcmConfigManagement.Configuration.CopyLink_blGet = True Then
                                Dim stTemp As String = My.Resources.CopyLink_Link
                                Dim stNew As String = AddLinkToText(oVault.Name, MyCopyLinkFile.FileID, oFile.CurrentVersion, MyCopyLinkFile.ParentFolderID, enumTypeLink.GetFile)
                                stTemp = stTemp.Replace("|Link|", stNew)
                                stTemp = stTemp.Replace("|NameLink|", stGet)
                                str = str + stTemp
                                strText = strText + vbCrLf + vbTab + stGet + ": " + stNew
                            End If
                            If rcmConfigManagement.Configuration.CopyLink_blProperties = True Then
                                Dim stTemp As String = My.Resources.CopyLink_Link
                                Dim stNew As String = AddLinkToText(oVault.Name, MyCopyLinkFile.FileID, oFile.CurrentVersion, MyCopyLinkFile.ParentFolderID, enumTypeLink.Properties)
                                stTemp = stTemp.Replace("|Link|", stNew)
                                stTemp = stTemp.Replace("|NameLink|", stProperties)
                                str = str + stTemp
                                strText = strText + vbCrLf + vbTab + stProperties + ": " + stNew
                            End If
                            If rcmConfigManagement.Configuration.CopyLink_blHistory = True Then
                                Dim stTemp As String = My.Resources.CopyLink_Link
                                Dim stNew As String = AddLinkToText(oVault.Name, MyCopyLinkFile.FileID, oFile.CurrentVersion, MyCopyLinkFile.ParentFolderID, enumTypeLink.History)
                                stTemp = stTemp.Replace("|Link|", stNew)
                                stTemp = stTemp.Replace("|NameLink|", stHistory)
                                str = str + stTemp
                                strText = strText + vbCrLf + vbTab + stHistory + ": " + stNew
                            End If
                            If rcmConfigManagement.Configuration.CopyLink_blFolder = True Then
                                Dim stTemp As String = My.Resources.CopyLink_Link
                                Dim stNew As String = AddLinkToText(oVault.Name, MyCopyLinkFile.FileID, oFile.CurrentVersion, MyCopyLinkFile.ParentFolderID, enumTypeLink.Explore)
                                stTemp = stTemp.Replace("|Link|", stNew)
                                stTemp = stTemp.Replace("|NameLink|", stExplore)
                                str = str + stTemp
                                strText = strText + vbCrLf + vbTab + stExplore + ": " + stNew
                            End If
                        Else
                            ' FileID 0 makes the entry a folder, so the folder's name is used and
                            ' a single Explore link is produced.
                            Dim oFolder As IEdmFolder5 = oVault.GetObject(EdmObjectType.EdmObject_Folder, MyCopyLinkFile.ParentFolderID)
                            stName = System.Web.HttpUtility.HtmlEncode(oFolder.Name)
                            strText = strText + oFolder.Name

                            ' An Explore URL needs a document ID, so the folder's first file
                            ' supplies it, together with the folder's own ID as the project ID.
                            Dim pos As IEdmPos5 = oFolder.GetFirstFilePosition
                            If Not pos.IsNull = True Then
                                Dim oFile As IEdmFile5 = oFolder.GetNextFile(pos)
                                oFolder.GetFirstFilePosition()
                                Dim stTemp As String = My.Resources.CopyLink_Link
                                Dim stNew As String = AddLinkToText(oVault.Name, oFile.ID, oFile.CurrentVersion, oFolder.ID, enumTypeLink.Explore)
                                stTemp = stTemp.Replace("|Link|", stNew)
                                stTemp = stTemp.Replace("|NameLink|", stExplore)
                                str = str + stTemp
                                strText = strText + vbCrLf + vbTab + stExplore + ": " + stNew
                            Else
                                ' An empty folder yields a row whose link is empty and whose
                                ' caption is the not-found message.
                                Dim stTemp As String = My.Resources.CopyLink_Link
                                stTemp = stTemp.Replace("|Link|", "")
                                stTemp = stTemp.Replace("|NameLink|", stNotFound)
                                str = str + stTemp
                                strText = strText + vbCrLf + vbTab + stExplore + ": " + stNotFound
                            End If
                        End If
                        ' Each entry row replaces |Name| with the encoded file or folder name and
                        ' |AllLink| with the concatenated link snippets.
                        stOneFile = My.Resources.CopyLink_AllLink
                        stOneFile = stOneFile.Replace("|Name|", stName)
                        stOneFile = stOneFile.Replace("|AllLink|", str)
                        strHTML = strHTML + vbCrLf + stOneFile
                        strText = strText + vbCrLf
                    Catch ex As Exception

                    End Try
                Next
            strHTML = strHTML + vbCrLf + "</table>"

            ' The HTML goes through PutHTMLClipboard because the clipboard HTML format needs the
            ' offset header; the plain text needs none.
            oData.SetData(System.Windows.DataFormats.Html, PutHTMLClipboard(strHTML), True)
            oData.SetData(System.Windows.DataFormats.Text, strText, True)
            ' Passing True asks the clipboard to keep the data after the application exits.
            System.Windows.Clipboard.SetDataObject(oData, True)

            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("error in WorkCopyLink")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    Private Function AddLinkToText(ByVal stVaultName As String, ByVal intFile As Integer, ByVal intFileVersion As Integer, ByVal intFolder As Integer, ByVal intype As enumTypeLink) As String
        Dim stNew As String
        Select Case intype
            Case enumTypeLink.Explore
                stNew = "explore"
            Case enumTypeLink.GetFile
                stNew = "get"
            Case enumTypeLink.History
                stNew = "history"
            Case enumTypeLink.Open
                stNew = "open"
            Case enumTypeLink.Properties
                stNew = "properties"
            Case enumTypeLink.Show
                stNew = "view"
            Case Else
                Return ""
        End Select
        Return "conisio://" + stVaultName + "/" + stNew + "?projectid=" + CStr(intFolder) + "&documentid=" + CStr(intFile) + "&objecttype=1&version=" + CStr(intFileVersion)
    End Function

    ''' <summary>
    ''' Wraps a fragment in the clipboard HTML format. The result is a header of four ten-digit
    ''' offsets, then the context tags, with the fragment between StartFragment and EndFragment
    ''' comment markers.
    ''' </summary>
    Public Function PutHTMLClipboard(
        ByVal sHtmlFragment As String,
        Optional ByVal sContextStart As String = "<HTML><BODY>",
        Optional ByVal sContextEnd As String = "</BODY></HTML>") _
   As String

        ' Adaptation de la FAQ n°9.1

        Dim sFragStart As String
        Dim sFragEnd As String
        Dim sHeader As String
        Dim sBig As String

        ' With vbNewLine as two characters, this header is 105 ASCII characters, so StartHTML
        ' becomes 0000000105 and its character count equals its byte count.
        sHeader = "Version:1.0" & vbNewLine & _
            "StartHTML:aaaaaaaaaa" & vbNewLine & _
            "EndHTML:bbbbbbbbbb" & vbNewLine & _
            "StartFragment:cccccccccc" & vbNewLine & _
            "EndFragment:dddddddddd" & vbNewLine

        sFragStart = "<!--StartFragment -->"
        sFragEnd = "<!--EndFragment -->"

        ' The markers are joined into the context strings so that StartFragment lands just after
        ' "<!--StartFragment -->" and EndFragment just before "<!--EndFragment -->".
        sContextStart = sContextStart & sFragStart
        sContextEnd = sFragEnd & sContextEnd

        sBig = sHeader & sContextStart & _
            sHtmlFragment & sContextEnd

        ' Mise à jour des index dans l'en-tête
        sBig = Replace(sBig, "aaaaaaaaaa", _
            Format$(Len(sHeader), "0000000000"))
        ' The UTF-8 byte count of sBig is taken while the other placeholders are still in place;
        ' this is correct only because each replacement has the same length.
        sBig = Replace(sBig, "bbbbbbbbbb", _
            Format$(System.Text.Encoding.UTF8.GetByteCount(sBig), "0000000000"))
        ' With the default context, StartFragment is 105 plus 12 for "<HTML><BODY>" plus 21 for
        ' the marker, giving 0000000138.
        sBig = Replace(sBig, "cccccccccc", _
            Format$(System.Text.Encoding.UTF8.GetByteCount(sHeader & sContextStart), "0000000000"))
        ' EndFragment counts the fragment in UTF-8 bytes, so a non-ASCII name moves it by more
        ' than its character count.
        sBig = Replace(sBig, "dddddddddd", _
            Format$(System.Text.Encoding.UTF8.GetByteCount(sHeader & sContextStart & _
            sHtmlFragment), "0000000000"))

        Return sBig

    End Function

    ''' <summary>
    ''' One clipboard entry; a FileID of 0 sends AddLinkstoClipboard into its folder branch.
    ''' </summary>
    Friend Class CopyLinkFile
        Public Property FileID As Integer
        Public Property ParentFolderID As Integer
    End Class

    ''' <summary>
    ''' Link kinds handled by AddLinkToText; the numeric values never reach the URLs and serve only
    ''' the Select Case there.
    ''' </summary>
    Private Enum enumTypeLink
        Explore = 0
        History = 1
        Properties = 2
        GetFile = 3
        Show = 4
        Open = 5
    End Enum

End Class
End Namespace
