' Links a settings view to a settings service. The constructor either loads the first stored
' settings record or builds a new default one. For a loaded record it fills in a default
' generation name, takes the bundle name from the cvd file name, and saves it. Both paths then
' push the settings and a footer setting into the view. Most view events only open sub-views.
' Validation clears stale intercalary cache entries, copies view values into the context, creates
' or renames the cvd file, and saves.
Namespace Presenter
    Public Class SettingsPresenter
        Inherits Presenter(Of View.ISettingsView, Services.SettingsService)

        Public Sub New(view As View.ISettingsView)
            MyBase.New(view)
            Dim settings As Core.Settings = Nothing
            ' A positive EdmFileId means an existing bundle file is open; zero or less means a new
            ' bundle is being created.
            If _View.EdmFileId > 0 Then

                '============================================================
                '             Recuperation du paramétrage
                '============================================================
                Dim setts = _Service.GetAll()
                ' With no stored record, settings stays Nothing and is passed that way to
                ' UpdateViewFromContext.
                If setts IsNot Nothing AndAlso setts.Count > 0 Then
                    settings = setts(0)
                    If String.IsNullOrEmpty(settings.GenerationName) Then
                        settings.GenerationName = "|I#name|"
                    End If
                    '' nom par défaut du bundle (qui peut être modifié dans les paramétres du fichier .cvd)
                    Dim cvdName = _Service.GetCvdFileName()
                    ' A name such as "Plan.mptdb.cvd" fails the first test and is cut by the
                    ' second, giving "Plan". Any other ending leaves BundleName as stored.
                    If cvdName.EndsWith(".mptdb", StringComparison.OrdinalIgnoreCase) Then
                        settings.BundleName = cvdName.Remove(cvdName.Length - ".mptdb".Length)
                    ElseIf cvdName.EndsWith(".mptdb.cvd", StringComparison.OrdinalIgnoreCase) Then
                        settings.BundleName = cvdName.Remove(cvdName.Length - ".mptdb.cvd".Length)
                    End If
                    _Service.Update(settings)
                    ' The view's NoSave flag is copied into the context before SaveChanges is
                    ' called.
                    _Service.Context.NoSave = _View.NoSave
                    _Service.Context.SaveChanges()
                End If

            Else
                '============================================================
                '             Creation du paramétrage, si vide
                '============================================================
                settings = New Core.Settings With {
                    .BundleName = "DocBundle",
                    .GenerationPath = "|I#absolutedirectory|\|I#name|",
                    .GenerationName = "|I#name|",
                    .AddSummaryPage = True,
                    .NumberPages = True
                }
                ' The new record is only added here; it is persisted later by SaveContext in
                ' OnValidateCmd.
                _Service.Add(settings)
            End If
            _Service.UpdateViewFromContext(settings)
            ' The first footer held in the context wins; the shared default is used only when the
            ' context has none.
            Dim defaultFooter = If(_Service.Context.Data.FooterSettings.Count > 0,
                                   _Service.Context.Data.FooterSettings(0), _Shared.DefaultFooterSetting)

            _View.FooterSetting = defaultFooter
        End Sub

        Public Overrides Sub DefineDelegates()

        End Sub

        Public Overrides Sub AddViewHandlers()

            AddHandler _View.ValidateCmd, AddressOf OnValidateCmd
            AddHandler _View.AddFlyLeafCmd, AddressOf OnAddFlyLeafCmd
            AddHandler _View.AddWaterMarkImageCmd, AddressOf OnAddWaterMarkImageCmd
            AddHandler _View.Displayed, AddressOf OnDisplayed
            AddHandler _View.JustCreatedBundleClosing, AddressOf OnJustCreatedBundleClosing
            AddHandler _View.FooterSettingButtonClicked, AddressOf OnFooterSettingButtonClicked
            AddHandler _View.DoubleFilesMgmntButtonClicked, AddressOf OnDoubleFilesMgmntButtonClicked
            AddHandler _View.IntercalaireButtonClicked, AddressOf OnIntercalaireButtonClicked
            AddHandler _View.DocPublicationClicked, AddressOf OnDocPublicationButtonClicked

        End Sub

        Private Sub OnIntercalaireButtonClicked(sender As Object, e As EventArgs)
            _View.ShowIntercalaireView()
        End Sub

        Private Sub OnDoubleFilesMgmntButtonClicked(sender As Object, e As EventArgs)
            _View.ShowDoubleFilesMgmntView()
        End Sub

        Private Sub OnFooterSettingButtonClicked(sender As Object, e As EventArgs)
            _View.ShowFooterSettingView()
        End Sub

        Private Sub OnDocPublicationButtonClicked(sender As Object, e As EventArgs)
            _View.ShowDocPublicationOptions()
        End Sub

        Public Overrides Sub RemoveViewHandlers()

        End Sub

        Private Sub OnValidateCmd(validate As Boolean)
            ' Si validation : modif intercalaire depuis la vue peu importe
            ' Sinon récuperer les ancienne valeur avant modif pour voir s'il a changé
            If (_Service.GetSettings.IntercalaireWord <> _View.IntercalaireWord _
                    Or _Service.GetSettings.IntercalaireVars IsNot _View.IntercalaireVars) _
                    AndAlso Not _Shared.CashOfIntercalaire Is Nothing Then
                ' A changed Word file or variables drops the cache entries whose sixth item is
                ' non-zero.
                _Shared.CashOfIntercalaire.RemoveAll(Function(m) m.Item6 <> 0)    'Tuple.Create(SectionId, UnmDocId, EdmFileId, Path, Version, htmlOrword)
            End If

            If _Service.GetSettings.IntercalaireHtml <> _View.IntercalaireHtml AndAlso
                    Not _Shared.CashOfIntercalaire Is Nothing Then
                ' A changed HTML setting drops only the entries whose sixth item is zero.
                _Shared.CashOfIntercalaire.RemoveAll(Function(m) m.Item6 = 0)    'Tuple.Create(SectionId, UnmDocId, EdmFileId, Path, Version, htmlOrword)
            End If
            _View.Id = _Service.UpdateContextFromView()
            UpdateFooterSettingContext()
            ' For a new bundle the file is created first, and its id is stored in both the view
            ' and the context before SaveContext runs.
            If _View.EdmFileId <= 0 Then
                _View.EdmFileId = _Service.CreateCvdFile()
                _Service.SetContextEdmFileId(_View.EdmFileId)
            Else
                _Service.RenameCvdFile()
            End If

            _Service.SaveContext()


        End Sub

        ''' <summary>
        ''' Leaves exactly one footer in the context: the view's setting, otherwise the previous
        ''' first entry, otherwise the shared default. The fallback is read before Clear empties the
        ''' list.
        ''' </summary>
        Private Sub UpdateFooterSettingContext()
            Dim defaultFooter = _Shared.DefaultFooterSetting
            If _Service.Context.Data.FooterSettings.Count > 0 Then defaultFooter = _Service.Context.Data.FooterSettings(0)
            _Service.Context.Data.FooterSettings.Clear()
            _Service.Context.Data.FooterSettings.Add(If(_View.FooterSetting, defaultFooter))

        End Sub
        Private Sub OnAddFlyLeafCmd(edmStrLst As EPDM.Interop.epdm.EdmStrLst5)
            _Service.AddFlyLeaf(edmStrLst)
        End Sub
        Private Sub OnAddWaterMarkImageCmd(edmStrLst As EPDM.Interop.epdm.EdmStrLst5)
            _Service.AddWaterMarkImage(edmStrLst)
        End Sub

        Private Sub OnDisplayed()
            ' Refreshes the view from the current context each time it is displayed.
            _Service.UpdateViewFromContext()
        End Sub

        ''' <summary>
        ''' Runs when a newly created bundle is cancelled, so the just-created cvd file can be
        ''' deleted if it is empty.
        ''' </summary>
        Private Sub OnJustCreatedBundleClosing()
            '' en cilquant sur cancel en creation d'un nouveau bundel, le paramétrage qu'on voulait valider et le fichir crée doivent etre supprimés
            _Service.DeleteCvdFileIfEmpty()
        End Sub
    End Class
End Namespace
