' Checks that the licence service refuses both tool checks and a given licence text in the test
' environment, without changing the day count it is handed.
Imports Registrations
Imports Xunit

Namespace Part025

    ''' <summary>
    ''' The licence library as the common library calls it for every tool: it refuses here.
    ''' </summary>
    Public Class ServiceTests

        <Fact>
        Public Sub ToolChecksRefuseOnThisMachine()
            Dim oService As New Service With {.LocalePDMID = "0123456789AB"}
            Dim days As Integer = -7
            ' days is passed by reference; the refusal leaves it at the -7 passed in.
            Assert.Equal(Service.ValidityType.Failure, oService.CheckTool("solteMex", "PDMCheck", "2025", days))
            Assert.Equal(-7, days)
            ' No encrypted licences are found on this machine.
            Assert.Empty(oService.GetEncryptedLicensesPDM())

            Dim status = oService.CheckToolPDM("solteMex", "PDMCheck", "2025", days, "Vault", "0123456789AB", False)
            Assert.Equal(Service.ValidityType.Failure, status)
            ' With False as the last argument, the check does not flag the licence window.
            Assert.False(oService.ShowFormLicenceInCheck)

            ' Asked to show the licence window, which cannot open here: still refused.
            status = oService.CheckToolPDM("solteMex", "PDMCheck", "2025", days, "Vault", "0123456789AB", True)
            Assert.Equal(Service.ValidityType.Failure, status)
        End Sub

        <Fact>
        Public Sub AGivenLicenceIsRefused()
            Dim oService As New Service
            ' A licence text of two dash lines around one line of 80 Q characters.
            Dim licence As String = "-----" & vbCrLf & New String("Q"c, 80) & vbCrLf & "-----"
            Dim days As Integer, comment As String = "", trial As Boolean
            Assert.Equal(Service.ValidityType.Failure, oService.CheckLicense(licence, days, "2025", comment, trial, "PDMCheck"))
            Assert.False(trial)
            ' A refused licence is not reported as already stored.
            Assert.False(oService.CheckLicenseAlreadyExists(licence))
        End Sub

    End Class

End Namespace
