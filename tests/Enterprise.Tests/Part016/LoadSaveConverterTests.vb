' Checks that a converter subclass can write its configuration object out as a text and read it
' back, and that empty or unreadable text leaves it unloaded. SampleConverter exposes the base
' class's inherited configuration field, so a test can set the object before saving and inspect it
' after loading.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports Xunit

Namespace Part016

    ''' <summary>A task's settings kept in the vault as a Base64 text, and read back.</summary>
    Public Class LoadSaveConverterTests

        <Serializable>
        Public Class SampleConfig
            ''' <summary>
            ''' Name and Count are the two values the round-trip test compares after loading.
            ''' </summary>
            Public Name As String
            Public Count As Integer
        End Class

        Private Class SampleConverter
            Inherits LoadSaveConverter(Of SampleConfig)
            ''' <summary>
            ''' Reads and writes the inherited _cdConfiguration field, which is the only way the
            ''' tests reach the object the base converter saves and loads.
            ''' </summary>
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
            ' Receives the saved text from the call below, and that text is all the fresh loader
            ' is given.
            Dim text As String = ""
            Assert.True(saver.SaveConfigurationToConfigString(text))

            ' A separate converter, so the loaded values can come only from the text and not from
            ' the saver.
            Dim loader As New SampleConverter
            Assert.True(loader.LoadConfigurationFromConfigString(text))
            Assert.True(loader.IsLoaded)
            Assert.Equal("Rebuild", loader.Config.Name)
            Assert.Equal(3, loader.Config.Count)
        End Sub

        <Fact>
        Public Sub EmptyOrDamagedTextLoadsNothing()
            Dim loader As New SampleConverter
            Assert.False(loader.LoadConfigurationFromConfigString(""))
            ' A non-empty string that still fails to load. IsLoaded stays False after both failed
            ' loads.
            Assert.False(loader.LoadConfigurationFromConfigString("bm90IGEgY29uZmln"))
            Assert.False(loader.IsLoaded)
        End Sub

    End Class

End Namespace
