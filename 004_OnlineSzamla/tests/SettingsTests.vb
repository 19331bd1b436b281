Imports System.IO
Imports OnlineSzamla

''' <summary>
''' Shares the OnlineSzamla.config collection with the other tests that save settings.
''' </summary>
<Collection("OnlineSzamla.config")>
Public Class SettingsTests

    <Fact>
    Public Sub SaveWritesConfigBesideTheDllAndLoadReadsItBack()
        Dim settings As New AppSettings With {.login = "tesztuser", .password = "Jelszo123", .testXSDpath = DataFile("Annulment.xsd")}
        settings.Save()

        ' Save with no arguments writes OnlineSzamla.config into the folder of the library
        ' assembly, and a new AppSettings loads it from there.
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(AppSettings).Assembly.Location), "OnlineSzamla.config")))
        Dim loaded = New AppSettings().Load()
        Assert.Equal("tesztuser", loaded.login)
        Assert.Equal("Jelszo123", loaded.password)
        Assert.Equal(DataFile("Annulment.xsd"), loaded.testXSDpath)
    End Sub

    <Fact>
    Public Sub SaveThroughSqlCommandAndLoadReadsItBack()
        Dim connection = Environment.GetEnvironmentVariable("SQL_CONNECTION_STRING")
        ' Each run makes its own table, named with a GUID, with one xml column, so runs do not
        ' clash.
        Dim table = "OnlineSzamlaSettings_" & Guid.NewGuid().ToString("N")
        Using conn As New SqlClient.SqlConnection(connection), create As New SqlClient.SqlCommand("CREATE TABLE " & table & " (navonlineparam xml NOT NULL)", conn)
            conn.Open()
            create.ExecuteNonQuery()
        End Using

        Dim settings As New AppSettings With {.login = "tesztuser", .password = "Jelszo123", .smtpPort = "8025"}
        ' Save runs the given command, which uses the @navonlineparam parameter; deleting before
        ' the insert leaves one row for the Load select to read.
        settings.Save(connection, "DELETE FROM " & table & "; INSERT INTO " & table & " (navonlineparam) VALUES (@navonlineparam)")

        ' Load reads the settings back from the first column of the SELECT result.
        Dim loaded = New AppSettings().Load(connection, "SELECT navonlineparam FROM " & table)
        Assert.Equal("tesztuser", loaded.login)
        Assert.Equal("Jelszo123", loaded.password)
        Assert.Equal("8025", loaded.smtpPort)
    End Sub

End Class
