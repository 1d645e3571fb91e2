' Options dialog where the user picks where counters are stored (an XML file, a SQL Server
' database, a SQLite file or the web service) and where that choice is checked when OK is pressed.
' The radio-button handlers keep the four options exclusive, expand the matching panel and call
' resizeOptions to refit the form. OK_Button_Click checks the chosen store, creating an empty
' Counters XML file or rebuilding the EF_ServicesNew instance as needed, then prepares a log
' folder and closes with DialogResult.OK. Other buttons move counters between XML, SQL and the web
' service. The web option refreshes the stored token asynchronously and falls back to XML when
' that fails.
Imports System.Net.NetworkInformation
Imports System.Xml

Friend Class swffOptions
    ''' <summary>
    ''' Source of the message texts looked up by key and of the log and folder helpers. Every
    ''' handler uses it, so a constructor must set it before the form is shown.
    ''' </summary>
    Private lightLibrary As ClLightLibrary
    ''' <summary>
    ''' Counter manager passed in by the second constructor. The methods below fetch their counter
    ''' object through ClCounters.GetInstance instead.
    ''' </summary>
    Private _ClCounter As ClCounters

    ''' <summary>
    ''' Called before the dialog is shown. It runs the report-checkbox handler directly, with no
    ''' sender or event args, so the log-path controls match the checkbox's starting state, and it
    ''' hides the loading indicator that the web option turns on.
    ''' </summary>
    Public Sub LoadData()
        swfcbCreateReport_CheckedChanged(Nothing, Nothing)
        swfpbLoading.Visible = False

    End Sub

    ''' <summary>
    ''' Lets the user pick an existing counter file, opening the dialog in the folder of the path
    ''' currently typed.
    ''' </summary>
    Private Sub swfbBrowse_Click(sender As Object, e As EventArgs) Handles swfbBrowse.Click
        Try
            ' An empty or malformed path can make GetDirectoryName throw. The exception is
            ' swallowed so the dialog still opens, just without a starting folder.
            OpenFileDialog.InitialDirectory = IO.Path.GetDirectoryName(swftxtPathCounters.Text)
        Catch ex As Exception

        End Try

        ' Cleared so the dialog does not preselect the name from an earlier use.
        OpenFileDialog.FileName = ""
        OpenFileDialog.Filter = lightLibrary.Traduction("msg003", "", "", "", "", "")
        OpenFileDialog.FilterIndex = 1

        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            swftxtPathCounters.Text = OpenFileDialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Creates a new counter file holding only an empty Counters root element. The text box gets
    ''' the new path only after the save succeeds, so a failure leaves the previous path in place.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.CheckPathExists = True
        SaveFileDialog1.Filter = lightLibrary.Traduction("msg003", "", "", "", "", "")
        SaveFileDialog1.DefaultExt = "xml"

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim xmlDoc As XmlDocument

                Dim xNode As XmlNode
                'créer le répertoire si il n'existe pas déjà 
                lightLibrary.CreateFolder(IO.Path.GetDirectoryName(SaveFileDialog1.FileName))
                ' The same one-element document is written by OK_Button_Click when the typed file
                ' does not exist, so both paths produce a file that later loads with a Counters
                ' root.
                xmlDoc = New XmlDocument
                xNode = xmlDoc.CreateNode(XmlNodeType.Element, "Counters", "") 'creation du noeud

                xmlDoc.AppendChild(xNode)
                xmlDoc.Save(SaveFileDialog1.FileName)
                swftxtPathCounters.Text = SaveFileDialog1.FileName

            Catch ex As Exception
                ' Shows the msg005 text plus the exception's own message, so a directory or write
                ' error reaches the user instead of closing anything.
                MessageBox.Show(Me, lightLibrary.Traduction("msg005", "", "", "", "", "") + vbCrLf + ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks the selected storage before accepting the dialog. Each failed check shows a message
    ''' and uses Exit Sub, leaving DialogResult unset so the form stays open for correction. Only
    ''' the final lines, or the early web shortcut, close it with OK.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' XML storage. The file must end up existing, writable and loadable with a root element.
        If swfrbXML.Checked Then
            ' An empty path is refused before any file-system call, because GetDirectoryName and
            ' File.Exists cannot use it.
            If swftxtPathCounters.Text = "" Then
                MessageBox.Show(Me, lightLibrary.Traduction("msg004", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            'Check si le fichier existe ou non
            If Not IO.File.Exists(swftxtPathCounters.Text) Then
                ' A missing file is created on the spot, together with its folder, so the rest of
                ' the program can load it straight away.
                Try
                    ' When CreateFolder returns False, msg005 is shown and the dialog stays open.
                    If lightLibrary.CreateFolder(IO.Path.GetDirectoryName(swftxtPathCounters.Text)) Then
                        Dim xmlDoc As XmlDocument

                        Dim xNode As XmlNode
                        xmlDoc = New XmlDocument
                        xNode = xmlDoc.CreateNode(XmlNodeType.Element, "Counters", "")  'creation du noeud

                        xmlDoc.AppendChild(xNode)
                        xmlDoc.Save(swftxtPathCounters.Text)
                    Else
                        MessageBox.Show(Me, lightLibrary.Traduction("msg005", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub

                    End If

                Catch ex As Exception
                    MessageBox.Show(Me, lightLibrary.Traduction("msg005", "", "", "", "", "") + vbCrLf + ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try
            Else
                'si le fichier existe, il faut check sa validité
                Dim fileInfo As System.IO.FileInfo = New System.IO.FileInfo(swftxtPathCounters.Text)
                ' The read-only bit is tested with a mask because Attributes can carry several
                ' flags at once. ReadOnly combined with Archive still matches.
                If (fileInfo.Attributes And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                    MsgBox(lightLibrary.Traduction("msg028", "", "", "", "", ""), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                Dim xmlDoc As XmlDocument
                Dim xNode As XmlNode
                xmlDoc = New XmlDocument
                Try

                    ' Loading is what proves the file is valid XML. A parse error jumps to the
                    ' Catch below.
                    xmlDoc.Load(swftxtPathCounters.Text)
                    xNode = xmlDoc.DocumentElement
                    ' A document with no root element gets a Counters root and is saved back, so
                    ' later readers find it.
                    If xNode Is Nothing Then
                        xNode = xmlDoc.CreateNode(XmlNodeType.Element, "Counters", "") 'creation du noeud

                        xmlDoc.AppendChild(xNode)
                        xmlDoc.Save(swftxtPathCounters.Text)
                    End If

                Catch ex As Exception
                    ' The user chooses whether to rewrite the unreadable file with a new Counters
                    ' root (Yes) or keep the dialog open to pick another file (No).
                    If MessageBox.Show(Me, lightLibrary.Traduction("msg029", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        'le noeud doit être supprimés car il y a un problème de fichier , mais toutes les compteurs sont déjà chargés
                        xNode = xmlDoc.CreateNode(XmlNodeType.Element, "Counters", "") 'creation du noeud

                        xmlDoc.AppendChild(xNode)
                        xmlDoc.Save(swftxtPathCounters.Text)
                    Else
                        Exit Sub
                    End If

                End Try
            End If

        Else ' options SQL est choisies
            ' SQL storage. The server and credentials must connect, and a log path is needed when
            ' reports are on.
            If swfrbSQL.Checked Then
                If Not lightLibrary.TestConnexionSQLSimple(swftxtServerName.Text, swftxtUserSQL.Text, swftxtPassWordSQL.Text) Then
                    ' Restores the cursor before the message so the pointer does not stay busy
                    ' while the message box waits.
                    Cursor = Cursors.Default
                    MessageBox.Show(Me, lightLibrary.Traduction("msg095", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' The SQL log folder is derived from this path further down, so an empty value is
                ' refused here.
                If swfcbCreateReport.Checked Then
                    If swftbPathLogsSQL.Text = "" Then
                        MessageBox.Show(Me, lightLibrary.Traduction("msg048", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                End If


                ' The SQL service instance is removed first so that Instance receives the values
                ' now typed in the dialog. If the second attempt also returns Nothing, msg041 is
                ' shown and the dialog stays open.
                Try
                    ' Releases the current service instance so Instance builds a new one from the
                    ' server, database, user, password, log path and SQLite file now in the
                    ' dialog.
                    EF_ServicesNew.RemoveInstanceSQL()
                    Dim vrService As EF_ServicesNew = EF_ServicesNew.Instance(swftxtServerName.Text, swftxtDatabaseName.Text, swftxtUserSQL.Text, swftxtPassWordSQL.Text, swftbPathLogsSQL.Text, lightLibrary, ClCounters.enmFormatOptions.SQL, IO.Path.Combine(swftbPathSQLite.Text, swftbNameSQLite.Text & ".sqlite"))
                    If vrService Is Nothing Then
                        vrService = EF_ServicesNew.Instance(swftxtServerName.Text, swftxtDatabaseName.Text, swftxtUserSQL.Text, swftxtPassWordSQL.Text, swftbPathLogsSQL.Text, lightLibrary, ClCounters.enmFormatOptions.SQL, IO.Path.Combine(swftbPathSQLite.Text, swftbNameSQLite.Text & ".sqlite"))
                    End If

                    If vrService Is Nothing Then
                        MessageBox.Show(Me, lightLibrary.Traduction("msg041", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                Catch ex As Exception
                    MessageBox.Show(Me, lightLibrary.Traduction("msg041", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try


            ElseIf swfrbSQLite.Checked = False AndAlso swfrbWeb.Checked Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                Exit Sub 'on quitte directement, pas d'autres prérequis nécessaire

            End If

        End If
        'SI l'option créer des logs est cochée ALORS on vérifie si c'est le cas (selon la priorité Web, SQL, SQlite, XML)
        If swfcbCreateReport.Checked Then
            ' Select Case True takes the first checked option in the order SQLite, XML, SQL. With
            ' XML path C:\Data\counters.xml the result is C:\Data\SmartCounter-logs.
            Dim stPathLogs As String = ""
            Select Case True
                Case swfrbSQLite.Checked
                    ' VB strings have no escapes, so this turns each run of three backslashes into
                    ' two before the folder name is appended.
                    stPathLogs = IO.Path.Combine((swftbPathSQLite.Text.Replace("\\\", "\\")), "SmartCounter-logs")
                Case swfrbXML.Checked
                    stPathLogs = IO.Path.Combine(IO.Path.GetDirectoryName(swftxtPathCounters.Text), "SmartCounter-logs")

                Case swfrbSQL.Checked
                    ' The log path picked with swfbSelectPathLogs ends with a backslash, so
                    ' GetDirectoryName of C:\Logs\ gives C:\Logs and the folder becomes
                    ' C:\Logs\SmartCounter-logs-SQL.
                    stPathLogs = IO.Path.Combine(IO.Path.GetDirectoryName(swftbPathLogsSQL.Text), "SmartCounter-logs-SQL")

            End Select

            'on vérifié la création du dossier de logs selon la méthode de stockage

            If lightLibrary.CreateFolder(stPathLogs) Then
            Else
                ' A log folder that cannot be created does not block the dialog. Reporting is
                ' switched off and the dialog still closes with OK.
                MessageBox.Show(Me, lightLibrary.Traduction("msg026", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                swfcbCreateReport.Checked = False
            End If

        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    ''' <summary>
    ''' Returns True only when one ping gets a Success reply. A PingException is logged and yields
    ''' False. The Finally disposes the Ping object on every path, including the early Return.
    ''' </summary>
    Private Function PingHost(ByVal nameOrAddress As String) As Boolean
        Dim pinged As Boolean = False
        Dim pinger As Ping = Nothing

        Try
            pinger = New Ping()
            pinged = pinger.Send(nameOrAddress).Status = IPStatus.Success
        Catch pingException As PingException
            lightLibrary.WriteErrInLog(pingException, Err)
            Return False
        Finally
            If pinger IsNot Nothing Then
                pinger.Dispose()
            End If
        End Try

        Return pinged
    End Function
    ''' <summary>
    ''' Makes sure a SQLite database file exists at the folder and name typed in the dialog,
    ''' returning False after showing a message when it cannot.
    ''' </summary>
    Private Function CheckFileSQlite() As Boolean
        Try
            ' Both the folder and the base name are required. msg046 is used for this and for a
            ' folder that cannot be created.
            If String.IsNullOrEmpty(swftbPathSQLite.Text) OrElse String.IsNullOrEmpty(swftbNameSQLite.Text) Then
                MessageBox.Show(Me, lightLibrary.Traduction("msg046", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' The folder is created only when it is missing, so an existing folder never reaches
            ' CreateFolder.
            If Not IO.Directory.Exists(swftbPathSQLite.Text) AndAlso Not lightLibrary.CreateFolder(swftbPathSQLite.Text) Then
                MessageBox.Show(Me, lightLibrary.Traduction("msg046", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' The extension is always appended: folder C:\Db with name counters gives
            ' C:\Db\counters.sqlite.
            Dim StPath As String = IO.Path.Combine(swftbPathSQLite.Text, swftbNameSQLite.Text & ".sqlite")
            ' An existing file is left untouched. Only a missing one is seeded from the embedded
            ' SmartCounterDb resource through a BinaryWriter.
            If Not IO.File.Exists(StPath) Then
                Dim fs As IO.FileStream = New IO.FileStream(StPath, IO.FileMode.OpenOrCreate)
                Dim dbfile As IO.BinaryWriter

                dbfile = New IO.BinaryWriter(fs)

                dbfile.Write(My.Resources.Resources.SmartCounterDb)

                dbfile.Close()
                fs.Close()

            End If
            Return True

        Catch ex As Exception
            ' Any I/O failure, such as denied access to the folder, is reported with the raw
            ' exception text and the method returns False.
            MessageBox.Show(Me, ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Stand-alone constructor: the form builds its own library instead of sharing the caller's.
    ''' </summary>
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        lightLibrary = New ClLightLibrary
        ' The translation resource name is built from the namespace, giving
        ' "torneLix.RD.Tools.SmartCounter.NLSSmartCounter.xml". TraductionsForm comes after
        ' InitializeComponent so the controls it receives already exist.
        lightLibrary.LoadXml(Me.GetType().Namespace + ".NLSSmartCounter.xml")
        lightLibrary.TraductionsForm(Me, Me, Nothing)
    End Sub
    ''' <summary>
    ''' Constructor used with a library and counter manager from the caller, so message lookups
    ''' share the caller's loaded state.
    ''' </summary>
    Public Sub New(ByVal _lightLibrary As ClLightLibrary, ClCounter As ClCounters)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        lightLibrary = _lightLibrary
        Me._ClCounter = ClCounter
        lightLibrary.LoadXml(Me.GetType().Namespace + ".NLSSmartCounter.xml")
        lightLibrary.TraductionsForm(Me, Me, Nothing)
        ' The refresh-token button's tooltip is set here by key. The ToolTip component already
        ' exists because InitializeComponent ran first.
        swfttWebCounter.SetToolTip(swfbRefreshToken, lightLibrary.Traduction2("swffOptions.swfbRefreshToken.Tooltip", "", "", "", "", "", ""))

    End Sub
    ''' <summary>
    ''' Handles both the XML-to-SQL and XML-to-SQLite buttons. Both test the SQL server connection
    ''' first and both pass the SQL format to MigrateCounterToSQL.
    ''' </summary>
    Private Sub swfbXmlToSQL_Click(sender As Object, e As EventArgs) Handles swfbXmlToSQL.Click, swfbXMLtoSQLite.Click
        ' The wait cursor covers only the connection test. It is reset on both branches before any
        ' dialog or message appears.
        Cursor = Cursors.WaitCursor
        If Not lightLibrary.TestConnexionSQLSimple(swftxtServerName.Text, swftxtUserSQL.Text, swftxtPassWordSQL.Text) Then
            Cursor = Cursors.Default
            MessageBox.Show(Me, lightLibrary.Traduction("msg096", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else 'la connexion a été testée et elle est ok alors on rentre les données dans la base SQL

            Cursor = Cursors.Default
            MigrateCounterToSQL(ClCounters.enmFormatOptions.SQL)

        End If

    End Sub
    ''' <summary>
    ''' The counter instance from GetInstance is pointed at the chosen XML file while GetAllCounter
    ''' reads from it, and then back at its own format and file.
    ''' </summary>
    Private Sub MigrateCounterToSQL(FormatExport As ClCounters.enmFormatOptions)
        ' The file dialog starts on the folder and name of the current counter file, so the usual
        ' migration needs only one confirmation.
        OpenFileDialog.InitialDirectory = IO.Path.GetDirectoryName(swftxtPathCounters.Text)
        OpenFileDialog.FileName = IO.Path.GetFileName(swftxtPathCounters.Text)
        OpenFileDialog.Filter = lightLibrary.Traduction("msg003", "", "", "", "", "") ' fichier de compteurs|*.xml"
        OpenFileDialog.FilterIndex = 1

        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim FilePath = OpenFileDialog.FileName
            'on charge les compteurs du fichier
            Dim myCounter = ClCounters.GetInstance(Nothing, False)
            ' Both values are saved in one statement so they can be written back once the counters
            ' have been read.
            Dim enFormatStored = myCounter._enFormatSmartCounter, stPathStored = myCounter._PathXmlCounter
            myCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.XML
            myCounter._PathXmlCounter = FilePath
            'on libère
            EF_ServicesNew.RemoveInstanceSQL()
            'on vérifie que l'on peut créer l'instance 
            Dim vrService As EF_ServicesNew = EF_ServicesNew.Instance(swftxtServerName.Text, swftxtDatabaseName.Text, swftxtUserSQL.Text, swftxtPassWordSQL.Text, swftbPathLogsSQL.Text, lightLibrary, FormatExport, IO.Path.Combine(swftbPathSQLite.Text, swftbNameSQLite.Text & ".sqlite"))

            ' When the first call to Instance returns Nothing, it is called once more with the
            ' same arguments.
            If vrService Is Nothing Then
                vrService = EF_ServicesNew.Instance(swftxtServerName.Text, swftxtDatabaseName.Text, swftxtUserSQL.Text, swftxtPassWordSQL.Text, swftbPathLogsSQL.Text, lightLibrary, FormatExport, IO.Path.Combine(swftbPathSQLite.Text, swftbNameSQLite.Text & ".sqlite"))
            End If

            Dim newListCounter As New List(Of clTypeCounter)
            Try
                'on charge les compteurs
                newListCounter = myCounter.GetAllCounter
                ' The previous format and path are put back right after the read, so the shared
                ' counter object keeps pointing at its own storage.
                myCounter._enFormatSmartCounter = enFormatStored
                myCounter._PathXmlCounter = stPathStored
                If newListCounter IsNot Nothing Then
                    If newListCounter.Count > 0 Then
                        Dim vrError As Boolean = False
                        ' Counters are written one at a time. The loop stops at the first one
                        ' SaveCounterSQL reports as failed. Counters written before it are not
                        ' rolled back here.
                        For Each TypeCounter In newListCounter
                            If Not vrService.SaveCounterSQL(TypeCounter) Then
                                vrError = True
                                Exit For
                            End If

                        Next
                        If vrError Then
                            MessageBox.Show(Me, lightLibrary.Traduction("msg034", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Else
                            MessageBox.Show(Me, lightLibrary.Traduction("msg033", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        End If

                    Else
                        ' An empty list gets the msg036 message. A Nothing list shows nothing.
                        MessageBox.Show(Me, lightLibrary.Traduction("msg036", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    End If

                End If

            Catch ex As Exception
                ' Logs a fixed marker line and then the exception, and shows Err.Description,
                ' which holds the caught exception's message.
                lightLibrary.WriteInLog("Error in 'MigrateCounterToSQL'", False)
                lightLibrary.WriteErrInLog(ex, Err)
                MessageBox.Show(Me, Err.Description, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Writes every counter from the SQL service into a new XML file at FilePath, under a single
    ''' Counters root.
    ''' </summary>
    Private Sub MigrateCounterToXML(FilePath As String)

        Try

            Dim newListCounter As New List(Of clTypeCounter)
            ' RemoveInstanceSQL is not called first here, so Instance is asked for a service with
            ' the current dialog values while any existing one is still registered.
            Dim vrService As EF_ServicesNew = EF_ServicesNew.Instance(swftxtServerName.Text, swftxtDatabaseName.Text, swftxtUserSQL.Text, swftxtPassWordSQL.Text, swftbPathLogsSQL.Text, lightLibrary, ClCounters.enmFormatOptions.SQL, IO.Path.Combine(swftbPathSQLite.Text, swftbNameSQLite.Text & ".sqlite"))

            ' GetAllCounterSQL is called once for the count and again for the loop. An empty
            ' result shows msg036 and writes no file.
            If vrService.GetAllCounterSQL.Count > 0 Then
                Dim doc As XmlDocument = New XmlDocument()
                Dim root As XmlNode = Nothing
                Dim node As XmlNode
                Dim rootNode As XmlNode = doc.CreateElement("Counters")
                doc.AppendChild(rootNode)
                root = doc.DocumentElement

                'Précharge les compteurs
                'on charge tous les compteurs
                For Each myCounter In vrService.GetAllCounterSQL
                    ' Each counter builds its own element in this document. A counter that returns
                    ' Nothing is skipped instead of added as an empty node.
                    node = myCounter.SaveCounter(doc, False, True, False)
                    If node IsNot Nothing Then
                        root.AppendChild(node)
                    End If
                Next
                Dim IsError As Boolean = False
                ' A save failure is caught apart from the outer Try, so the user gets msg039
                ' instead of the generic logged error.
                Try
                    doc.Save(FilePath)
                Catch ex As Exception
                    IsError = True
                End Try
                If IsError Then
                    MessageBox.Show(Me, lightLibrary.Traduction("msg039", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show(Me, lightLibrary.Traduction("msg038", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Else
                MessageBox.Show(Me, lightLibrary.Traduction("msg036", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If

        Catch ex As Exception
            lightLibrary.WriteInLog("Error in 'MigrateCounterToXML'", False)
            lightLibrary.WriteErrInLog(ex, Err)

            MessageBox.Show(Me, Err.Description, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Sends the whole text of a chosen XML counter file to the web controller's ImportXML. Any
    ''' failure, from reading the file or from the import, is shown with the exception message.
    ''' </summary>
    Private Sub ImportXMLToWeb()
        OpenFileDialog.InitialDirectory = IO.Path.GetDirectoryName(swftxtPathCounters.Text)
        OpenFileDialog.FileName = IO.Path.GetFileName(swftxtPathCounters.Text)
        OpenFileDialog.Filter = lightLibrary.Traduction("msg003", "", "", "", "", "") ' fichier de compteurs|*.xml"
        OpenFileDialog.FilterIndex = 1

        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim FilePath = OpenFileDialog.FileName

            Try
                'on charge les compteurs du fichier SmartCounterOnline
                Dim myCounter = ClCounters.GetInstance(Nothing, False)
                myCounter.ControllerWeb.ImportXML(System.IO.File.ReadAllText(FilePath))
                MessageBox.Show(Me, lightLibrary.Traduction("SmartCounterWeb.ImportSuccessMessage", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Dim stMsgError = lightLibrary.Traduction("SmartCounterWeb.ImportErrorMessage", "", "", "", "", "") & " : " & ex.Message
                MessageBox.Show(Me, stMsgError, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Exports SQL counters to an XML file. The connection is tested before the save dialog so the
    ''' user does not pick a file for an export that cannot run.
    ''' </summary>
    Private Sub swfbSQLToXML_1(sender As Object, e As EventArgs) Handles swfbSQLToXML.Click
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.CheckPathExists = True
        SaveFileDialog1.Filter = lightLibrary.Traduction("msg042", "", "", "", "", "")
        SaveFileDialog1.DefaultExt = "xml"

        Cursor = Cursors.WaitCursor
        If Not lightLibrary.TestConnexionSQLSimple(swftxtServerName.Text, swftxtUserSQL.Text, swftxtPassWordSQL.Text) Then
            Cursor = Cursors.Default
            MessageBox.Show(Me, lightLibrary.Traduction("msg031", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else 'la connexion a été testée et elle est ok alors on exporte la base SQL

            Cursor = Cursors.Default
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                MigrateCounterToXML(SaveFileDialog1.FileName)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Selecting SQL expands only the SQL panel and unchecks the other three options, which keeps
    ''' the choice exclusive.
    ''' </summary>
    Private Sub swfrbSQL_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbSQL.CheckedChanged
        ' Runs even when this option is being unchecked by another handler. The web handler
        ' therefore sets upOption.Enabled back to False after its own unchecks.
        upOption.Enabled = True
        If swfrbSQL.Checked Then
            upXML.Expand = False
            upSQL.Expand = True
            upSmartCounterWeb.Expand = False
            upSQLite.Expand = False
            swfrbSQLite.Checked = False
            swfrbXML.Checked = False
            swfrbWeb.Checked = False
            Label3.Visible = True
            resizeOptions()

        End If
    End Sub

    ''' <summary>
    ''' Same pattern for XML, and it also re-enables the report checkbox. The web handler sets XML
    ''' as the fallback when the token refresh fails.
    ''' </summary>
    Private Sub swfrbXML_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbXML.CheckedChanged
        upOption.Enabled = True
        If swfrbXML.Checked Then
            upXML.Expand = True
            upSQL.Expand = False
            upSmartCounterWeb.Expand = False
            upSQLite.Expand = False
            swfrbSQL.Checked = False
            swfrbWeb.Checked = False
            swfrbSQLite.Checked = False
            swfcbCreateReport.Enabled = True
            Label3.Visible = False
            resizeOptions()

        End If

    End Sub


    ''' <summary>
    ''' Selecting web storage disables the options panel, shows a centred loading indicator, then
    ''' refreshes the web token in the background.
    ''' </summary>
    Private Sub swfrbWeb_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbWeb.CheckedChanged
        If swfrbWeb.Checked Then
            Label3.Visible = False
            OK_Button.Enabled = True
            upXML.Expand = False
            upSQL.Expand = False
            upSmartCounterWeb.Expand = True
            upSQLite.Expand = False
            swfrbSQL.Checked = False
            swfrbXML.Checked = False
            swfrbSQLite.Checked = False
            swfcbCreateReport.Enabled = True
            Label3.Visible = False
            ' Set after the three unchecks above, because unchecking SQL or XML runs their
            ' handlers, which enable upOption again.
            upOption.Enabled = False
            ' Centres the indicator on the form: a 600x400 form with a 100x100 indicator places it
            ' at 250,150.
            swfpbLoading.Location = New Point(CInt((Me.Width / 2) - (swfpbLoading.Width / 2)), CInt((Me.Height / 2) - (swfpbLoading.Height / 2)))
            swfpbLoading.Visible = True
            resizeOptions()

            ' The continuation runs on the UI thread through FromCurrentSynchronizationContext, so
            ' it may touch controls. RemoveTokenAndRefreshConnection catches its own exceptions,
            ' so Result yields False instead of throwing.
            RemoveTokenAndRefreshConnection().ContinueWith(CType(Sub(result As Task(Of Boolean))
                                                                     If result.Result Then
                                                                         swfbRefreshToken.Enabled = swfrbWeb.Checked 'on l'active alors que le refresh a été fait
                                                                         resizeOptions()
                                                                     Else
                                                                         ' On failure, checking XML runs its handler, which
                                                                         ' unchecks web and restores the XML layout.
                                                                         swfrbXML.Checked = True
                                                                     End If
                                                                     swfpbLoading.Visible = False
                                                                 End Sub, Action(Of Task(Of Boolean))), System.Threading.Tasks.TaskScheduler.FromCurrentSynchronizationContext())

        End If
    End Sub

    ''' <summary>
    ''' Refits the form to the panels' current heights. Example: XML 100, SQL 200, web 80 gives
    ''' 50+100+10+200+10+80 = 450; with an options panel of 120 the table is 585 and the form 675.
    ''' </summary>
    Private Sub resizeOptions()
        upXML.AllControlLocalize() 'transformation des control avec une ancre bottom ou right
        upSaveCounter.Height = 50 + upXML.Height + 10 + upSQL.Height + 10 + upSmartCounterWeb.Height
        tlpPanel.Height = upSaveCounter.Height + 15 + upOption.Height

        Me.Height = tlpPanel.Height + 90

    End Sub

    ''' <summary>
    ''' Rebuilds the panel layout from whichever option was checked before the form appeared. Select
    ''' Case True acts on the first checked one in the order SQL, SQLite, XML, web.
    ''' </summary>
    Private Sub swffOptions_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Label3.Visible = False
        upOption.Enabled = True
        Select Case True
            Case swfrbSQL.Checked
                Label3.Visible = True
                upSQL.Expand = True
                upSQLite.Expand = False
                upXML.Expand = False
                upSmartCounterWeb.Expand = False

            Case swfrbSQLite.Checked
                upSQL.Expand = False
                upSQLite.Expand = True
                upXML.Expand = False
                upSmartCounterWeb.Expand = False

            Case swfrbXML.Checked
                upSQL.Expand = False
                upSQLite.Expand = False
                upXML.Expand = True
                upSmartCounterWeb.Expand = False

            Case swfrbWeb.Checked
                upSQL.Expand = False
                upSQLite.Expand = False
                upXML.Expand = False
                upSmartCounterWeb.Expand = True
                upOption.Enabled = False

        End Select

        resizeOptions()
    End Sub

    ''' <summary>
    ''' The log path box and its browse button are usable only while reporting is on. LoadData calls
    ''' this directly to set the starting state.
    ''' </summary>
    Private Sub swfcbCreateReport_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbCreateReport.CheckedChanged
        If swfcbCreateReport.Checked Then
            swftbPathLogsSQL.Enabled = True
            swfbSelectPathLogs.Enabled = True
        Else
            swftbPathLogsSQL.Enabled = False
            swfbSelectPathLogs.Enabled = False
        End If
    End Sub

    Private Sub swfbSelectPathLogs_Click(sender As Object, e As EventArgs) Handles swfbSelectPathLogs.Click
        If swftbPathLogsSQL.Text <> "" Then
            FolderBrowserDialog1.SelectedPath = swftbPathLogsSQL.Text
        End If
        FolderBrowserDialog1.Description = lightLibrary.Traduction("msg049", "", "", "", "", "")
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            ' The trailing backslash matters: OK_Button_Click takes GetDirectoryName of this
            ' value, which then returns the chosen folder itself.
            swftbPathLogsSQL.Text = FolderBrowserDialog1.SelectedPath & "\"
        End If


    End Sub

    ''' <summary>
    ''' Attaches a tooltip to the SQL test button using key msg096 when the form loads. In both
    ''' branches OK_Button ends up enabled.
    ''' </summary>
    Private Sub swffOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Tooltip1 As New ToolTip()
        Tooltip1.SetToolTip(swftbTestConnexionSQL, lightLibrary.Traduction("msg096", "", "", "", "", ""))

        If swfrbSQL.Checked Then
            'on vérifie que l'on peut créer l'instance 
            Cursor = Cursors.WaitCursor
            Cursor = Cursors.Default
            Label3.Visible = False
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The warning number field is editable only while the warning checkbox is ticked.
    ''' </summary>
    Private Sub swfcbWarning_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbWarning.CheckedChanged
        If swfcbWarning.Checked Then
            swfnudWarning.Enabled = True
        Else
            swfnudWarning.Enabled = False
        End If
    End Sub

    Private Sub swfbXmlToWeb_Click(sender As Object, e As EventArgs) Handles swfbXmlToWeb.Click
        ImportXMLToWeb()
    End Sub

    Private Sub swfbWebToXml_Click(sender As Object, e As EventArgs) Handles swfbWebToXml.Click
        ExportWebToXML()

    End Sub

    ''' <summary>
    ''' Async Sub so the save dialog and the awaited web export do not block the form. After the
    ''' Await, code resumes on the UI thread, so writing the file and showing messages happen there.
    ''' </summary>
    Private Async Sub ExportWebToXML()
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.CheckPathExists = True
        SaveFileDialog1.Filter = lightLibrary.Traduction("msg042", "", "", "", "", "")
        SaveFileDialog1.DefaultExt = "xml"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The export text is written to disk only after the whole download has finished,
                ' so a failed export leaves no partial file.
                Dim stContent As String = Await ClCounters.GetInstance(Nothing, False).ControllerWeb.ExportWebToXML()
                IO.File.WriteAllText(Me.SaveFileDialog1.FileName, stContent)
                MessageBox.Show(Me, lightLibrary.Traduction("SmartCounterWeb.ExportSuccessMessage", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Dim stMsgError = lightLibrary.Traduction("SmartCounterWeb.ExportErrorMessage", "", "", "", "", "") & " : " & ex.Message
                MessageBox.Show(Me, stMsgError, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The Boolean result is discarded here: the refresh methods already show their own error
    ''' messages.
    ''' </summary>
    Private Async Sub swfbRefreshToken_Click(sender As Object, e As EventArgs) Handles swfbRefreshToken.Click
        Await RemoveTokenAndRefreshConnection()
    End Sub

    ''' <summary>
    ''' Clears the stored web token through the controller when one exists, or through the
    ''' controller's shared RemoveStoredToken otherwise. It then reconnects and returns whether a
    ''' company was found.
    ''' </summary>
    Private Async Function RemoveTokenAndRefreshConnection() As Task(Of Boolean)
        Try
            If ClCounters.GetInstance(Nothing, False).ControllerWeb IsNot Nothing Then
                Await ClCounters.GetInstance(Nothing, False).ControllerWeb?.RemoveStoredTokenAndRefresh()
            Else
                SmartCounterWeb.SmartCounterWebController.RemoveStoredToken()
            End If
            ' True only when the reconnection below finds a logged company with a non-blank name.
            Return Await RefreshSmartCounterWebConnection() ' récupère l'utilisateur dans la web api avec SmartCounterWebController
        Catch ex As Exception
            MessageBox.Show(Me, lightLibrary.Traduction("SmartCounterWeb.ErrorConnectionMsg", "", "", "", "", "") & " : " & ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fetches the counter instance with True as the second argument, unlike the other calls here.
    ''' It then checks the controller, its LoggedCompany and that company's name, each step guarding
    ''' against Nothing.
    ''' </summary>
    Private Async Function RefreshSmartCounterWebConnection() As Task(Of Boolean)

        Try
            Dim smartCounterWebController = ClCounters.GetInstance(Nothing, True).ControllerWeb
            If smartCounterWebController Is Nothing OrElse smartCounterWebController.LoggedCompany Is Nothing OrElse String.IsNullOrWhiteSpace(smartCounterWebController.LoggedCompany.Name) Then
                MessageBox.Show(Me, lightLibrary.Traduction("SmartCounterWeb.ErrorConnectionCompanyMsg", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' The text returned for SmartCounterWeb.CompanyLabel is used as a format string, and
            ' the company name fills its first placeholder.
            swflCompanyName.Text = String.Format(lightLibrary.Traduction("SmartCounterWeb.CompanyLabel", "", "", "", "", ""), smartCounterWebController.LoggedCompany.Name)
            Return True
        Catch ex As Exception
            MessageBox.Show(Me, lightLibrary.Traduction("SmartCounterWeb.ErrorConnectionMsg", "", "", "", "", "") & " : " & ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
End Class
