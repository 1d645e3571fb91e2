Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports Xunit

Namespace Part016

    ''' <summary>A task's settings kept in the vault as a Base64 text, and read back.</summary>
    Public Class LoadSaveConverterTests

        <Serializable>
        Public Class SampleConfig
            Public Name As String
            Public Count As Integer
            Public Extra As Object
        End Class

        Private Class Converter(Of T As {Class, New})
            Inherits LoadSaveConverter(Of T)
            Public Function RoundTrip(ByVal value As T) As T
                _cdConfiguration = value
                Dim text As String = ""
                Assert.True(SaveConfigurationToConfigString(text))
                _cdConfiguration = Nothing
                Assert.True(LoadConfigurationFromConfigString(text))
                Return _cdConfiguration
            End Function
        End Class

        Private Class SampleConverter
            Inherits LoadSaveConverter(Of SampleConfig)
            Public Property Config As SampleConfig
                Get
                    Return _cdConfiguration
                End Get
                Set(value As SampleConfig)
                    _cdConfiguration = value
                End Set
            End Property
        End Class

        <Fact>
        Public Sub SavedSettingsLoadBack()
            Dim saver As New SampleConverter With {.Config = New SampleConfig With {.Name = "Rebuild", .Count = 3}}
            Dim text As String = ""
            Assert.True(saver.SaveConfigurationToConfigString(text))

            Dim loader As New SampleConverter
            Assert.True(loader.LoadConfigurationFromConfigString(text))
            Assert.True(loader.IsLoaded)
            Assert.Equal("Rebuild", loader.Config.Name)
            Assert.Equal(3, loader.Config.Count)
        End Sub

        <Fact>
        Public Sub TheSettingsOfThePartsLoadBackAndATypeTheyCantHoldIsRefused()
            Dim import As New DataRecovery.clSettingsImport With {.SheetName = "Parts", .lstFilesUpdate = New List(Of String) From {"a.sldprt"},
                .clOptTemplates = New DataRecovery.clDeclare.FilesTemplatesOptions With {.sColName = "Template"},
                .clOptCheckIn = New DataRecovery.clDeclare.clCheckInOptions With {.sNbrLignes = 500, .enCkeckInType = DataRecovery.clDeclare.CheckinType.eCheckIn}}
            import.clOptTemplates.lstModels.Add(New DataRecovery.clDeclare.clTemplates With {.sExt = "sldprt", .sPath = "C:\T\p.prtdot"})
            import.AxFolders.Add(New DataRecovery.clDeclare.AxFolder(7))
            Dim loadedImport = New Converter(Of DataRecovery.clSettingsImport)().RoundTrip(import)
            Assert.Equal("C:\T\p.prtdot", loadedImport.clOptTemplates.lstModels.Single.sPath)
            Assert.Equal(DataRecovery.clDeclare.CheckinType.eCheckIn, loadedImport.clOptCheckIn.enCkeckInType)
            Assert.Equal(7, loadedImport.AxFolders.Single.cFolderID)

            Dim copy As New DataRecovery.clSettingsCopy With {.CreationDateBegin = New Date(2024, 5, 1)}
            copy.lstFoldersToCopy.Add(New DataRecovery.clDeclare.FolderEPDM With {.cFolderWindows = "C:\Data"})
            Dim loadedCopy = New Converter(Of DataRecovery.clSettingsCopy)().RoundTrip(copy)
            Assert.Equal(New Date(2024, 5, 1), loadedCopy.CreationDateBegin)
            Assert.Equal("C:\Data", loadedCopy.lstFoldersToCopy.Single.cFolderWindows)

            Dim checkIn As New myPDMStandard2013.ucCheckinOptions.SettingCheckIn With {.CommentCheckIn = "Night", .LstArchiveFoldersID = New List(Of Integer) From {3}}
            Assert.Equal({3}, New Converter(Of myPDMStandard2013.ucCheckinOptions.SettingCheckIn)().RoundTrip(checkIn).LstArchiveFoldersID)

            Dim menus As New myPDMStandard2013.DataRecovery.DataRecoveryConfigData
            menus.lstClMenu.Add(New myPDMStandard2013.DataRecovery.DataRecoveryConfigData.clMenu With {.sID = "501", .TimeProcess = myPDMStandard2013.DataRecovery.DataRecoveryConfigData.enTimeProcess.ProcessNow})
            Assert.Equal("501", New Converter(Of myPDMStandard2013.DataRecovery.DataRecoveryConfigData)().RoundTrip(menus).lstClMenu.Single.sID)

            Dim options As New myPDMStandard2013.myPDMtools.TaskConfigData With {.CacheRefresh_lstUsers = New Dictionary(Of String, String) From {{"bob", "x"}}, .PDMmessage_MsgModelGuid = Guid.NewGuid}
            Dim loadedOptions = New Converter(Of myPDMStandard2013.myPDMtools.TaskConfigData)().RoundTrip(options)
            Assert.Equal("x", loadedOptions.CacheRefresh_lstUsers("bob"))
            Assert.Equal(options.PDMmessage_MsgModelGuid, loadedOptions.PDMmessage_MsgModelGuid)

            Dim sw As New DocPublication_2014.DocPublication.DocPublicationTaskConfigData.SettingsSW With {.General_Color = Drawing.Color.Red, .InsertPictureNoteFont = New Drawing.Font("Arial", 9)}
            Dim loadedSw = New Converter(Of DocPublication_2014.DocPublication.DocPublicationTaskConfigData.SettingsSW)().RoundTrip(sw)
            Assert.Equal(Drawing.Color.Red, loadedSw.General_Color)
            Assert.Equal(9, loadedSw.InsertPictureNoteFont.Size)

            Dim outsourcing As New PDMOutsourcing.OutsourcingOptionData With {.AccesGroupeOptions = New HashSet(Of Integer) From {4}}
            Assert.Equal({4}, New Converter(Of PDMOutsourcing.OutsourcingOptionData)().RoundTrip(outsourcing).AccesGroupeOptions)
            Dim publish As New Publish.PublishConfigData With {.MappingVariables = {Tuple.Create("Title", "Titre")}}
            Assert.Equal("Titre", New Converter(Of Publish.PublishConfigData)().RoundTrip(publish).MappingVariables.Single.Item2)

            ' A stored text altered to hold a type no settings hold loads nothing.
            Dim saver As New SampleConverter With {.Config = New SampleConfig With {.Name = "Rebuild", .Extra = New Version(1, 2)}}
            Dim text As String = ""
            Assert.True(saver.SaveConfigurationToConfigString(text))
            Dim loader As New SampleConverter
            Assert.False(loader.LoadConfigurationFromConfigString(text))
            Assert.False(loader.IsLoaded)
        End Sub

        <Fact>
        Public Sub EmptyOrDamagedTextLoadsNothing()
            Dim loader As New SampleConverter
            Assert.False(loader.LoadConfigurationFromConfigString(""))
            Assert.False(loader.LoadConfigurationFromConfigString("bm90IGEgY29uZmln"))
            Assert.False(loader.IsLoaded)
        End Sub

    End Class

End Namespace
