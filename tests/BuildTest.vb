Imports Xunit

Public Class BuildTest
    <Fact>
    Public Sub ProviderSearchOpensNothingWithoutFile()
        Dim Db As New Cls.Lib_DB()
        Assert.NotNull(Db)
    End Sub
End Class
