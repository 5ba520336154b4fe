Public Class FindTests

    <Fact>
    Public Sub FindLicenseByNameReadOnly_ReadsCompanySerialAndUsers()
        Dim lic As New LicenseFile("SB-0001")
        lic.AddModule("SmartBizSQL", 5).Save(LicenseFile.EmptyFolder)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Assert.True(reader.FindLicenseByNameReadOnly("smartbizsql"))
        Assert.Equal("Acme Trading", reader.ProductRegisteredToCompanyName)
        Assert.Equal("SB-0001", reader.ProductSerialKey)
        Assert.Equal(5, reader.ProductLicenseUserCount)
        Assert.False(reader.ProductIsActivate)
    End Sub

End Class
