' Sends a notification built from a stored message model in two ways: by email to a local SMTP
' listener the test runs, and as a vault message to the members of a group. Each test first saves
' the options and the list of models into the vault through their contexts. It then calls
' SendNotification with the model's ID and file/folder ID pairs. The model's subject and columns
' use |...| patterns that are filled per file.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports myPDMStandard2013
Imports myPDMStandard2013.PDMMessage.Context
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Services
Imports Xunit

Namespace Part016

    Public Class NotificationTests

        ''' <summary>An SMTP server on 127.0.0.1 that takes one message and keeps its text.</summary>
        Private Class SmtpListener
            ''' <summary>
            ''' Port 0 lets the system pick a free port, which Port reads back after Start so the
            ''' options can point at it.
            ''' </summary>
            Private ReadOnly _listener As New TcpListener(IPAddress.Loopback, 0)
            ''' <summary>
            ''' Filled with the lines between DATA and the lone "." line. It is complete only once
            ''' Done has finished.
            ''' </summary>
            Public Message As String = ""
            Public ReadOnly Done As Task

            Public Sub New()
                _listener.Start()
                ' Serve runs on a worker task started here, so the listener is already accepting
                ' when the test sends. Done completes when that one session ends.
                Done = Task.Run(AddressOf Serve)
            End Sub

            Public ReadOnly Property Port As Integer
                Get
                    Return CType(_listener.LocalEndpoint, IPEndPoint).Port
                End Get
            End Property

            ''' <summary>
            ''' Serves a single client. It sends greeting 220 and answers 250 to every command
            ''' except DATA and QUIT. On DATA it collects lines until the "." terminator, stores
            ''' them and replies 250. QUIT or a closed connection ends the loop.
            ''' </summary>
            Private Sub Serve()
                Using client = _listener.AcceptTcpClient(), stream = client.GetStream(), reader As New StreamReader(stream), writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                    writer.WriteLine("220 test")
                    Do
                        Dim line = reader.ReadLine()
                        If line Is Nothing Then Exit Do
                        If line.StartsWith("DATA", StringComparison.OrdinalIgnoreCase) Then
                            writer.WriteLine("354 go on")
                            Dim data As New Text.StringBuilder
                            Do
                                line = reader.ReadLine()
                                ' ReadLine gives Nothing if the client closes in mid-message.
                                ' Either way, what was collected so far is kept.
                                If line Is Nothing OrElse line = "." Then Exit Do
                                data.AppendLine(line)
                            Loop
                            Message = data.ToString()
                            writer.WriteLine("250 queued")
                        ElseIf line.StartsWith("QUIT", StringComparison.OrdinalIgnoreCase) Then
                            writer.WriteLine("221 bye")
                            Exit Do
                        Else
                            writer.WriteLine("250 ok")
                        End If
                    Loop
                End Using
                ' The listener stops after its one session, so each SmtpListener receives at most
                ' one message.
                _listener.Stop()
            End Sub
        End Class

        <Fact>
        Public Sub AMessageModelIsMailedForTheFiles()
            Dim vault = Vault016.NewVault()
            Dim f = Vault016.AddFile(vault, "PLATE-3.txt")
            Dim smtp As New SmtpListener
            Dim options As New OptionsContext(vault) With {.SerializedItemValue = New Options With {
                .NotificationType = NotificationType.EMAIL, .Host = "127.0.0.1", .Port = smtp.Port, .FromAddress = "pdm@example.test"}}
            ' Saved before sending, since the service is given only the vault and has to find the
            ' SMTP host and port there.
            options.SaveChanges()
            ' "Released |I#name|" becomes "Released PLATE-3" and the column value "|I#filename|"
            ' becomes "PLATE-3.txt". All of these are checked in the mail text.
            Dim model As New MsgModel With {.Id = Guid.NewGuid(), .Name = "Released", .Subject = "Released |I#name|", .Introduction = "<p>Files:</p>",
                .MsgColumns = New List(Of MsgColumn) From {New MsgColumn With {.Title = "File", .Type = MsgColumnType.PROP, .PropertyValue = "|I#filename|"}}}
            Dim models As New ListOfModelContext(vault) With {.SerializedItemValue = New List(Of MsgModel) From {model}}
            models.SaveChanges()

            Dim fps As New List(Of FileAndParent) From {New FileAndParent With {.EdmFileId = f.File.ID, .EdmFolderId = f.ParentFolder.ID}}
            Call New WinFormPDMMessageNotificationService(vault).SendNotification(model.Id, fps, SendMode.SEND, True, "qa@example.test")

            ' Waits up to 20 seconds for the SMTP session to end before Message is read.
            Assert.True(smtp.Done.Wait(20000))
            Assert.Contains("Subject: Released PLATE-3", smtp.Message)
            Assert.Contains("qa@example.test", smtp.Message)
            Assert.Contains("PLATE-3.txt", smtp.Message)
        End Sub

        <Fact>
        Public Sub APdmMessageGoesToTheMembersOfTheGroups()
            Dim vault = Vault016.NewVault()
            Dim f = Vault016.AddFile(vault, "PLATE-4.txt")
            Dim options As New OptionsContext(vault) With {.SerializedItemValue = New Options With {.NotificationType = NotificationType.PDM}}
            options.SaveChanges()
            Dim model As New MsgModel With {.Id = Guid.NewGuid(), .Name = "Check", .Subject = "Check |I#name|", .Introduction = "<p>Please check</p>", .MsgColumns = New List(Of MsgColumn)}
            Dim models As New ListOfModelContext(vault) With {.SerializedItemValue = New List(Of MsgModel) From {model}}
            models.SaveChanges()

            Dim fps As New List(Of FileAndParent) From {New FileAndParent With {.EdmFileId = f.File.ID, .EdmFolderId = f.ParentFolder.ID}}
            ' Group 2 is the vault's Admins, whose member is the user 1.
            Call New WinFormPDMMessageNotificationService(vault).SendNotification(model.Id, fps, SendMode.SEND, True, "", Nothing, New List(Of Integer) From {2})

            ' The message is read from vault.pdm.xml in the vault root. Single fails unless
            ' exactly one message was written, so the group yields one recipient entry.
            Dim message = XDocument.Load(Path.Combine(vault.RootFolderPath, "vault.pdm.xml")).Root.Element("messages").Elements("message").Single()
            Assert.Equal("1", message.Attribute("to").Value)
            ' The subject pattern is resolved from the file name here just as it is for email.
            Assert.Equal("Check PLATE-4", message.Attribute("subject").Value)
            Assert.Contains("Please check", message.Value)
        End Sub

    End Class

End Namespace
