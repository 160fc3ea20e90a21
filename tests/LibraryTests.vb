Imports System.IO
Imports Xunit

Public Class LibraryTests
    <Fact> Public Sub ManagerSavesAndLoadsEverySettingsField()
        ' GetTempFileName creates an empty file, and Save then replaces its contents.
        Dim file As String = Path.GetTempFileName()
        Dim record As New XMLSettingsLib.Settings
        record.S1 = "one" : record.S2 = "two" : record.S3 = "three" : record.ProductName = "product"
        record.D1 = "12/01/2026|" : record.D2 = "d2" : record.ServerAddr = "http://127.0.0.1:1/x.asmx"
        Dim manager As New XMLSettingsLib.Manager
        manager.Save(record, file)
        Dim loaded As XMLSettingsLib.Settings = manager.Load(file)
        Assert.Equal(New String() {"one", "two", "three", "product", "12/01/2026|", "d2", "http://127.0.0.1:1/x.asmx"},
                     New String() {loaded.S1, loaded.S2, loaded.S3, loaded.ProductName, loaded.D1, loaded.D2, loaded.ServerAddr})
        IO.File.Delete(file)
        ' Once the file is deleted, Load must throw rather than return an empty record.
        Assert.Throws(Of FileNotFoundException)(Function() manager.Load(file))
    End Sub

    <Fact> Public Sub EncryptGivesSaltedSha1InBase64()
        ' The expected string is fixed, so any change in how password and salt are combined or
        ' encoded fails here.
        Assert.Equal("yI3sNeVgiPT6f+/l+K+J8iAXPcN=", New SH1Lib.Crypto().Encrypt("password", "salt"))
    End Sub
End Class
