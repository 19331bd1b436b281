Imports System.IO
Imports OnlineSzamla

<Collection("OnlineSzamla.config")>
Public Class SettingsTests

    <Fact>
    Public Sub SaveWritesConfigBesideTheDllAndLoadReadsItBack()
        Dim settings As New AppSettings With {.login = "tesztuser", .password = "Jelszo123", .testXSDpath = DataFile("Annulment.xsd")}
        settings.Save()

        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(AppSettings).Assembly.Location), "OnlineSzamla.config")))
        Dim loaded = New AppSettings().Load()
        Assert.Equal("tesztuser", loaded.login)
        Assert.Equal("Jelszo123", loaded.password)
        Assert.Equal(DataFile("Annulment.xsd"), loaded.testXSDpath)
    End Sub

End Class
