''' <summary>
''' Checks what the reader reports after a find. Each test writes licence files with LicenseFile
''' into an emptied licence folder, makes a new SmartLicenseReader, calls one of its Find methods,
''' then reads its properties. One reader can be reused, and each successful find replaces the
''' values with those of the module just found. Module names match regardless of case: smartbizsql,
''' SmartBizSQL and TouchPOS all find modules saved in capitals. The tests also cover files that
''' cannot be decrypted, a repair that ends at the server's refusal, and Agent calls whose server
''' requests are refused.
''' </summary>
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

Public Class FindDetailTests

    <Fact>
    Public Sub FindLicenseByName_ReadsDealerCountryAndObjectFlags()
        Dim lic As New LicenseFile("SB-0002")
        ' AddModule and AddObject return the licence so calls can chain. A third argument of N
        ' saves the module or object as inactive.
        lic.AddModule("SMARTBIZSQL", 3).AddModule("I-CENTER", 2).AddModule("TOUCHPOS", 4)
        lic.AddObject("SMARTBIZSQL", "Payroll", "N").AddObject("SMARTBIZSQL", "Accounting").AddObject("SMARTBIZSQL", "Inventory")
        lic.AddObject("I-CENTER", "Business Intelligence").AddObject("I-CENTER", "Promotion Module", "N")
        lic.AddObject("TOUCHPOS", "POS-CCTV Integration").AddObject("TOUCHPOS", "POS-MYEGEIS Integration")
        lic.Info.Rows(0)("CountryID") = "65"
        lic.Save(LicenseFile.EmptyFolder)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Assert.True(reader.FindLicenseByNameReadOnly("SmartBizSQL"))
        Assert.Equal("Accounting", reader.SmartBizModuleName)
        Assert.Equal("Singapore", reader.ProductCountryName)
        Assert.Equal("Dealer Sdn Bhd", reader.ServiceProviderName)
        Assert.Equal("Mr Lim", reader.ServiceProviderContactPerson)
        Assert.Equal("sales@dealer.example", reader.ServiceProviderEmail)
        Assert.Equal(New Date(2024, 3, 1), reader.ProductActivationDate)

        ' The same reader finds another module, and ProductLicenseUserCount now reads I-CENTER's 2
        ' instead of SMARTBIZSQL's 3.
        Assert.True(reader.FindLicenseByNameReadOnly("I-CENTER"))
        Assert.Equal(2, reader.ProductLicenseUserCount)
        Assert.True(reader.ICenter_Allow_Business_Intelligence)
        Assert.False(reader.ICenter_Allow_Promotion)

        Assert.True(reader.FindLicenseByNameReadOnly("TouchPOS"))
        Assert.True(reader.POS_CCTV_Integration)
        Assert.True(reader.POS_MYEG_EIS_Integration)
        Assert.False(reader.POS_INCard_Integration)
    End Sub

    <Fact>
    Public Sub FindDynaMod_SumsEditionsAndReadsStoresExpiryAndSpecialModules()
        Dim lic As New LicenseFile("DM-0001")
        lic.AddModule("DynaMod-STD-Accounting", 3).AddModule("DynaMod-PRO-Full", 2).AddModule("DynaMod-ENT-Inventory", 4, "N")
        lic.AddModule("DynaMod-Online-Store", 6, dtExpiry:=New Date(2027, 6, 30)).AddModule("DynaMod-Web-API", 1)
        lic.AddObject("DynaMod-Special Module", "Stock Matrix").AddObject("DynaMod-Special Module", "OEM", "N")
        lic.Save(LicenseFile.EmptyFolder)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        ' DynaMod finds the DynaMod-* modules together: the active editions give 3 + 2 = 5 users,
        ' and ENT-Inventory's 4 is left out because it was saved with N.
        Assert.True(reader.FindLicenseByNameReadOnly("DynaMod"))
        Assert.Equal(5, reader.ProductLicenseUserCount)
        Assert.Equal(0, reader.DynaMod_ENT_Inventory_UserCount)
        Assert.Equal(6, reader.DynaMod_Online_Store_StoreCount)
        Assert.Equal(New Date(2027, 6, 30), reader.DynaMod_Online_Store_ExpiryDate)
        Assert.Equal(1, reader.DynaMod_Web_API)
        ' Web-API was saved without an expiry, and that reads as 1899-01-01.
        Assert.Equal(New Date(1899, 1, 1), reader.DynaMod_Web_API_ExpiryDate)
        Assert.True(reader.DynaMod_SpecialModule_StockMatrix)
        Assert.False(reader.DynaMod_SpecialModule_OEM)
        Assert.Equal("DM-0001", reader.ProductSerialKey)
    End Sub

    ''' <summary>
    ''' Three files for one module differ only in serial key and company. Binding to BK-0002 reads
    ''' that file's company, and binding to a key with no file returns False even though the module
    ''' exists in the other files.
    ''' </summary>
    <Fact>
    Public Sub FindLicenseByNameBindSerialKey_ReadsOnlyThatKeysFile()
        Dim strFolder As String = LicenseFile.EmptyFolder
        For Each strKey As String In {"BK-0001", "BK-0002", "BK-0003"}
            Call New LicenseFile(strKey, "Company " & strKey).AddModule("TOUCHFNB", 1).Save(strFolder)
        Next
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Assert.True(reader.FindLicenseByNameSkipDateBindSerialKey("TOUCHFNB", "", "BK-0002"))
        Assert.Equal("Company BK-0002", reader.ProductRegisteredToCompanyName)
        Assert.False(reader.FindLicenseByNameBindSerialKey("TOUCHFNB", "", "BK-0009"))
    End Sub

    <Fact>
    Public Sub Find_InactiveModuleIsNotFound_NullBlockDateIsYear3000()
        Dim lic As New LicenseFile("IN-0001")
        lic.AddModule("ONEEZ", 1, "N").AddModule("ONEFNB", 1)
        lic.Info.Rows(0)("IsBlock") = "Y"
        lic.Info.Rows(0)("BlockFromDate") = DBNull.Value
        lic.Save(LicenseFile.EmptyFolder)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        ' The ONEEZ module is in the saved file but inactive, so no find reports it, while ONEFNB
        ' from the same file is found.
        Assert.False(reader.FindLicenseByNameReadOnly("ONEEZ"))
        Assert.True(reader.FindLicenseByNameReadOnly("ONEFNB"))
        Assert.True(reader.ProductIsBlock)
        ' A null BlockFromDate on a blocked licence reads as 3000-01-01.
        Assert.Equal(New Date(3000, 1, 1), reader.ProductBlockFromDate)
    End Sub

    ''' <summary>
    ''' The read-only find passes over a file that does not decrypt: it shows no message and still
    ''' finds the ZZ-0001 licence in the same folder.
    ''' </summary>
    <Fact>
    Public Sub FindReadOnly_PassesOverAFileThatCannotBeDecrypted()
        Dim strFolder As String = LicenseFile.EmptyFolder
        File.WriteAllBytes(Path.Combine(strFolder, "AA-0000_lic.encrypt"), {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16})
        Call New LicenseFile("ZZ-0001").AddModule("TNP-FULL", 7).Save(strFolder)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Using ui As New Ui
            Assert.True(reader.FindLicenseByNameReadOnly("TNP-FULL"))
            ' Pumping once lets any message the find might have queued appear before ui.Messages
            ' is checked.
            ui.Pump(1)
            Assert.Empty(ui.Messages)
        End Using
        Assert.Equal(7, reader.ProductLicenseUserCount)
    End Sub

    ''' <summary>
    ''' The normal find tries to repair a file it cannot decrypt, and the repair needs the licence
    ''' server. The refusal produces a decrypt-failed message, then a repair-failed one, and the
    ''' find returns False.
    ''' </summary>
    <Fact>
    Public Sub Find_RepairOfACorruptFileEndsAtTheServersRefusal()
        File.WriteAllBytes(Path.Combine(LicenseFile.EmptyFolder, "CR-0001_lic.encrypt"), {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16})
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Using ui As New Ui
            Assert.False(reader.FindLicenseByName("TNP-FULL"))
            Assert.Equal(2, ui.Messages.Count)
            Assert.StartsWith("Failed to Decrypt", ui.Messages(0))
            Assert.Contains("System Failed to Repair the File", ui.Messages(1))
        End Using
    End Sub

    <Fact>
    Public Sub AgentIsLicenseKeyValid_RefusesAKeySignedOnAnotherMachine()
        Dim kc As New KeyCheck(1748181651, 1, 0, 0, "", "")
        ' Makes sure the machine has a stored registration; the licence key that LicenseFile
        ' writes was not made for it, so the check refuses it.
        If Not kc.InitLicKey Then kc.RemakeLicense(0)
        Call New LicenseFile("KV-0001").AddModule("I-KIOSK", 1).Save(LicenseFile.EmptyFolder)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Assert.True(reader.FindLicenseByNameReadOnly("I-KIOSK"))
        Assert.False(reader.AgentIsLicenseKeyValid(reader.ProductLicenseKey))
        Assert.False(reader.ProductIsActivate)
    End Sub

    ''' <summary>
    ''' With every server call refused, AgentGetServerDateTime gives Date.MinValue and
    ''' AgentCheckIsCoverDateValid still gives True, so a True there does not show that the server
    ''' confirmed the cover.
    ''' </summary>
    <Fact>
    Public Sub AgentServerCalls_ReturnWhatTheCodeGivesWhenTheServerRefuses()
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Assert.Equal(Date.MinValue, reader.AgentGetServerDateTime)
        Assert.True(reader.AgentCheckIsCoverDateValid("CV-0001"))
    End Sub

End Class
