' Prepares the options form: shows it disabled, keeps the passed standard, sets up and translates
' the title and controls, then reads the vault version and runs the loading routine.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace myPDMtools
    Partial Friend Class frmTaskOptions
        Inherits System.Windows.Forms.Form

        Public Sub LoadData(_myPDMStandard As myPDMStandard2013.Standard)
            Visible = True
            Enabled = False
            ' Stored before the translation calls below, which go through this field.
            myPDMStandard = _myPDMStandard

            swfTitle.mcTitle = "myPDMtools"
            swfTitle.mcVersion = "2025 SP1.1"
            swfTitle.mcShowHelp = True
            swfTitle.mcShowmyCAD = False
            swfTitle.mcLanguage = CInt(_myPDMStandard.iLanguage)
            myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

            myPDMStandard.mcmyCAD.TraductionsForm(swftxtPathPDF, Me, Nothing)

            blInternet = myPDMStandard.mcmyCAD.IsInternet()

            Call ShowHelpPicture()

            Call oVault.GetVersion(PDMVersionMaj, PDMVersionMinor)

            ' Called directly with Nothing arguments, so loading runs synchronously on this
            ' thread.
            Call LoadBackgroundWorker_DoWork(Nothing, Nothing)

        End Sub

    End Class

End Namespace
