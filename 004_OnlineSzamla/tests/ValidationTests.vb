Imports System.IO
Imports OnlineSzamla

Public Class ValidationTests

    <Fact>
    Public Sub FileMatchingTheSchemaIsXmlOk()
        ' A valid file returns the literal text "XML OK".
        Assert.Equal("XML OK", Utils.XsdXmlSchemaValidate(DataFile("Annulment.xml"), DataFile("Annulment.xsd")))
    End Sub

    <Fact>
    Public Sub StringBreakingTheSchemaReturnsTheMessagesWithLine()
        Dim xml = File.ReadAllText(DataFile("Annulment.xml")).Replace("ERRATIC_DATA", "WRONG_CODE")

        Dim result = Utils.XsdXmlStringSchemaValidate(xml, DataFile("Annulment.xsd"))

        Assert.StartsWith("Hibaüzenet", result)
        Assert.Contains("annulmentCode", result)
        Assert.Contains(" Hiba sora:5", result)
    End Sub

End Class
