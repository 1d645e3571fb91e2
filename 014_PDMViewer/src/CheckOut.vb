Option Strict Off
Option Explicit On

Partial Public Class swffMain
    Inherits System.Windows.Forms.Form

    Private WithEvents tsbEdrawingToolsExplode As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsbEdrawingSaveAs As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingPrint As System.Windows.Forms.ToolStripMenuItem

    Delegate Sub afficheAsm(adresse As Object)

End Class

''' <summary>
''' As a MarshalByRefObject it is called through a proxy, so Execute runs inside the already-open
''' window's process.
''' </summary>
Public Class SingleInstance
    ' l'event args dans ce cas ce sont les argurments de la ligne de commande
    Inherits MarshalByRefObject
    Public Sub Execute(ByVal stargs As String)

        Try

            clShared.MainViewForm.OpenViewerFile(stargs)


        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class

Public NotInheritable Class clShared
    Public Const AppId As String = "375F4C27-DFEF-4573-8A04-94A2E935FE04"
    ''' <summary>
    ''' Must be assigned before Execute is called, or the forwarded path is not opened and Execute throws.
    ''' </summary>
    Public Shared MainViewForm As swffMain
End Class
