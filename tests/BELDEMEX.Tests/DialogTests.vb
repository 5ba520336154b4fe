''' <summary>
''' Drives the activation dialogs through the reader. Each test writes licence files with
''' LicenseFile into an emptied folder, calls a find, then calls FindLicenseByName's delay or
''' AgentRegisterLicense, while handlers queued on Ui answer each dialog as it opens. The tests
''' queue one handler per expected opening of a form, in the order the dialogs should appear, so the
''' sequence of ui.On calls is the script of the session. Message boxes are collected in ui.Messages
''' as caption, colon, text (FormPassword's blank-password box becomes "Password Blank: Password
''' cannot be Blank") and are checked afterwards. The licence server refuses every login and
''' command, so each online path ends at that refusal.
''' </summary>
Public Class DialogTests

    ''' <summary>
    ''' Saves the licence in a temp folder apart from the licence folder and returns the saved path.
    ''' The dialog's file box can then be given a file the reader's own scan does not see. The
    ''' folder is reused between tests and never emptied.
    ''' </summary>
    Private Shared Function Chosen(ByVal lic As LicenseFile) As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath, "chosen")
        Directory.CreateDirectory(strFolder)
        Return lic.Save(strFolder)
    End Function

    ''' <summary>
    ''' FindLicenseByName still returns True for a blocked licence; the activation dialog appears
    ''' only later, so the test keeps pumping messages after the find and times the opening.
    ''' </summary>
    <Fact>
    Public Sub BlockedLicence_OpensTheActivationDialogAboutTenSecondsAfterTheFind()
        Dim lic As New LicenseFile("BL-0001")
        ' AddModule returns the licence, so Info.Rows(0) is its info row. IsBlock Y with a block
        ' date of yesterday makes it blocked as of today.
        lic.AddModule("TOUCHPOS", 1).Info.Rows(0)("IsBlock") = "Y"
        lic.Info.Rows(0)("BlockFromDate") = Today.AddDays(-1)
        lic.Save(LicenseFile.EmptyFolder)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader
        Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew
        Dim opened As TimeSpan

        Using ui As New Ui
            ui.On("FormActivation", Sub(f)
                                        opened = watch.Elapsed
                                        Ui.Click(f, "buttonClose")
                                    End Sub)
            Assert.True(reader.FindLicenseByName("TOUCHPOS"))
            ui.Pump(20)
        End Using
        ' A range of 9 to 15 seconds leaves slack around the delay of about ten seconds.
        Assert.InRange(opened.TotalSeconds, 9, 15)
    End Sub

    ''' <summary>
    ''' With the file box left empty, manual activation shows one message and leaves the product as
    ''' it was; the second FormActivation handler answers the dialog's next opening and closes it.
    ''' </summary>
    <Fact>
    Public Sub ManualActivation_BlankFileBoxSaysSo_VoidLicenceIsShown()
        Dim lic As New LicenseFile("VD-0001")
        ' IsVoid Y keeps the licence findable, and the dialog shows it with (Void) after the
        ' serial key.
        lic.AddModule("SMARTBIZSQL", 1).Info.Rows(0)("IsVoid") = "Y"
        lic.Save(LicenseFile.EmptyFolder)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader
        Dim strLabel As String = Nothing

        Using ui As New Ui
            ui.On("FormActivation", Sub(f)
                                        strLabel = Ui.Find(Of Label)(f, "lblProductSerialKey").Text
                                        Ui.Click(f, "buttonManualAct")
                                    End Sub)
            ui.On("FormActivation", Sub(f) Ui.Click(f, "buttonClose"))
            ' Every test here runs a find first, naming the product whose dialog
            ' AgentRegisterLicense then opens.
            reader.FindLicenseByNameReadOnly("SMARTBIZSQL")
            reader.AgentRegisterLicense()
            Assert.Equal({"License File Blank: License File cannot be Blank"}, ui.Messages)
        End Using
        Assert.Equal("VD-0001(Void)", strLabel)
    End Sub

    ''' <summary>
    ''' Minus one day gives a file that expired yesterday; 30 days passes the expiry check but fails
    ''' because the file was not made for this machine's registration key. Either way exactly one
    ''' message is shown, and no licence file is left in the licence folder.
    ''' </summary>
    <Theory>
    <InlineData(-1, "Activation Failed: This License File already expired, Activation Process Abort")>
    <InlineData(30, "Activation Failed: Invalid License File. License Key does not Match with Registration Key")>
    Public Sub ManualActivation_RefusesAndRemovesTheFile(ByVal nExpiryDays As Integer, ByVal strMessage As String)
        Dim strFolder As String = LicenseFile.EmptyFolder
        Dim lic As New LicenseFile("MA-0001")
        lic.AddModule("SMARTBIZSQL", 1).FileExpiryDate = Today.AddDays(nExpiryDays)
        Dim strChosen As String = Chosen(lic)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Using ui As New Ui
            ui.On("FormActivation", Sub(f)
                                        Ui.Type(f, "txtLicenseFile", strChosen)
                                        Ui.Click(f, "buttonManualAct")
                                    End Sub)
            ui.On("FormActivation", Sub(f) Ui.Click(f, "buttonClose"))
            ' Nothing is saved in the licence folder, so the normal find returns False before the
            ' dialog runs.
            Assert.False(reader.FindLicenseByName("SMARTBIZSQL"))
            reader.AgentRegisterLicense()
            Assert.Single(ui.Messages)
            Assert.StartsWith(strMessage, ui.Messages(0))
        End Using
        Assert.Empty(Directory.GetFiles(strFolder, "*.encrypt"))
    End Sub

    ''' <summary>
    ''' A product that already has a licence for OS-0001 refuses a file for OS-0002. The message
    ''' names the key it is bound to, and the original file is the only one left.
    ''' </summary>
    <Fact>
    Public Sub ManualActivation_RefusesAFileOfAnotherSerialKey()
        Dim strFolder As String = LicenseFile.EmptyFolder
        Call New LicenseFile("OS-0001").AddModule("SMARTBIZSQL", 1).Save(strFolder)
        Dim strChosen As String = Chosen(New LicenseFile("OS-0002").AddModule("SMARTBIZSQL", 1))
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Using ui As New Ui
            ui.On("FormActivation", Sub(f)
                                        Ui.Type(f, "txtLicenseFile", strChosen)
                                        Ui.Click(f, "buttonManualAct")
                                    End Sub)
            ui.On("FormActivation", Sub(f) Ui.Click(f, "buttonClose"))
            reader.FindLicenseByNameReadOnly("SMARTBIZSQL")
            reader.AgentRegisterLicense()
            Assert.Single(ui.Messages)
            Assert.StartsWith("Activation Process Abort: This Product Already Activated Using Serial Key :OS-0001", ui.Messages(0))
        End Using
        Assert.Equal({"OS-0001_lic.encrypt"}, Directory.GetFiles(strFolder, "*.encrypt").Select(Function(s) Path.GetFileName(s)))
    End Sub

    ''' <summary>
    ''' The first Generate with empty boxes is refused with the compulsory-field message and writes
    ''' nothing. The second, after filling in, writes the request file whose fields are checked
    ''' against this machine's registration.
    ''' </summary>
    <Fact>
    Public Sub RequestFile_BlankFieldSaysSo_FilledInWritesTheRequest()
        ' The request file goes to C:\SmartActivation, named from the serial key and company. It
        ' is deleted first so that the existence checks reflect this run only.
        Dim strFile As String = Path.Combine("C:\SmartActivation", "RQ-0001-Beta Trading.xml")
        If File.Exists(strFile) Then File.Delete(strFile)
        LicenseFile.EmptyFolder()
        Dim reader As ISmartLicenseReader = New SmartLicenseReader
        Dim bWrittenEarly As Boolean = True

        Using ui As New Ui
            ui.On("FormActivation", Sub(f) Ui.Click(f, "btnRequest"))
            ui.On("FormRequest", Sub(f)
                                     Ui.Click(f, "btnGenFile")
                                 End Sub)
            ui.On("FormRequest", Sub(f)
                                     bWrittenEarly = File.Exists(strFile)
                                     ' Fills each box tagged -1 with its own name, which is why
                                     ' CompanyRoc comes back as txtRocNo; the serial number and
                                     ' company are then typed over their boxes.
                                     For Each tb As TextBox In Ui.All(f).OfType(Of TextBox).Where(Function(c) CStr(c.Tag) = "-1")
                                         tb.Text = tb.Name
                                     Next
                                     Ui.Type(f, "txtSerialNo", "RQ-0001")
                                     Ui.Type(f, "txtCompanyName", "Beta Trading")
                                     ' What leaving each box would do: write it into the bound row.
                                     For Each b As Binding In Ui.All(f).SelectMany(Function(c) c.DataBindings.Cast(Of Binding))
                                         b.WriteValue()
                                     Next
                                     Ui.Click(f, "btnGenFile")
                                 End Sub)
            reader.FindLicenseByNameReadOnly("SMARTBIZSQL")
            reader.AgentRegisterLicense()
            Assert.Equal(2, ui.Messages.Count)
            Assert.Equal("Fill Up Data: Please Fill Up All the Compulsory Field.", ui.Messages(0))
            Assert.StartsWith("License Request File: ", ui.Messages(1))
        End Using
        ' False here means the refused first click left no request file behind.
        Assert.False(bWrittenEarly)
        Dim ds As New DataSet
        Using fs As FileStream = File.OpenRead(strFile)
            ds.ReadXml(fs)
        End Using
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        ' A KeyCheck built with the same arguments reads the machine's stored registration. RegKey
        ' must match it in the default format (four groups of four characters), and SignatureID in
        ' the data-exchange format, the code 01 followed by the whole ID.
        Dim kc As New KeyCheck(1748181651, 1, 0, 0, "", "")
        kc.InitLicKey()
        Assert.Equal({"RQ-0001", "Beta Trading", "txtRocNo", kc.RegistrationID}, {dr("SerialKey"), dr("CompanyName"), dr("CompanyRoc"), dr("RegKey")})
        kc.RegIDFormat = KeyCheck.TRegIDFormat.fmtDataExchangeCode
        kc.InitLicKey()
        Assert.Equal(kc.RegistrationID, dr("SignatureID"))
    End Sub

    ''' <summary>
    ''' AgentDeactivateLicense deletes the found product's licence file directly, without the
    ''' password that the dialog's button asks for.
    ''' </summary>
    <Fact>
    Public Sub AgentDeactivateLicense_RemovesTheProductsFile()
        Dim strFile As String = New LicenseFile("DA-0001").AddModule("ONEFNB", 1).Save(LicenseFile.EmptyFolder)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Assert.True(reader.FindLicenseByName("ONEFNB"))
        reader.AgentDeactivateLicense()
        Assert.False(File.Exists(strFile))
    End Sub

    ''' <summary>
    ''' Cancel in FormPassword returns to the activation dialog with the file kept. A blank OK and a
    ''' wrong password each show an error, and FormPassword sets no DialogResult for them. Only the
    ''' text FormPassword compares with closes it with OK and removes the file.
    ''' </summary>
    <Fact>
    Public Sub DeactivateButton_RemovesTheFileOnlyAfterTheRightPassword()
        Dim strFile As String = New LicenseFile("DE-0001").AddModule("SMARTBIZSQL", 1).Save(LicenseFile.EmptyFolder)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader
        Dim kept As New List(Of Boolean)
        Dim strLabel As String = Nothing

        Using ui As New Ui
            ui.On("FormActivation", Sub(f) Ui.Click(f, "btnDeactivateProduct"))
            ui.On("FormPassword", Sub(f) Ui.Click(f, "btnCancel"))
            ui.On("FormActivation", Sub(f)
                                        kept.Add(File.Exists(strFile))
                                        Ui.Click(f, "btnDeactivateProduct")
                                    End Sub)
            ui.On("FormPassword", Sub(f) Ui.Click(f, "btnOK"))
            ui.On("FormPassword", Sub(f)
                                      Ui.Type(f, "txtPassword", "wrong")
                                      Ui.Click(f, "btnOK")
                                  End Sub)
            ' kept records the file as still present here, just before the right password is
            ' typed.
            ui.On("FormPassword", Sub(f)
                                      kept.Add(File.Exists(strFile))
                                      Ui.Type(f, "txtPassword", "<DEACTIVATE_PASSWORD>")
                                      Ui.Click(f, "btnOK")
                                  End Sub)
            ui.On("FormActivation", Sub(f)
                                        strLabel = Ui.Find(Of Label)(f, "lblProductSerialKey").Text
                                        Ui.Click(f, "buttonClose")
                                    End Sub)
            reader.FindLicenseByNameReadOnly("SMARTBIZSQL")
            reader.AgentRegisterLicense()
            Assert.Equal({"Password Blank: Password cannot be Blank", "Deactivate Product: Invalid Password"}, ui.Messages)
        End Using
        ' The first True is from after Cancel, the second from before the right password; both
        ' show that no earlier step removed the file.
        Assert.Equal({True, True}, kept)
        Assert.False(File.Exists(strFile))
        ' After deactivation the reopened dialog shows No Product Activation in place of a serial
        ' key.
        Assert.Equal("No Product Activation", strLabel)
    End Sub

    ''' <summary>
    ''' The refused login gives an error message, then a login-failed message. After Cancel on
    ''' FormOnlineActivation, the activation dialog that opened it must be enabled again.
    ''' </summary>
    <Fact>
    Public Sub OnlineActivation_EndsAtTheServersRefusal_CancelEnablesTheActivationDialog()
        LicenseFile.EmptyFolder()
        Dim reader As ISmartLicenseReader = New SmartLicenseReader
        Dim bEnabled As Boolean

        Using ui As New Ui
            ui.On("FormActivation", Sub(f) Ui.Click(f, "btnOnlineActivation"))
            ui.On("FormOnlineActivation", Sub(f)
                                              Ui.Type(f, "txtSerialKey", "OA-0001")
                                              Ui.Type(f, "txtSecurityCode", "1234")
                                              Ui.Click(f, "btnReactivate")
                                          End Sub)
            ui.On("FormOnlineActivation", Sub(f) Ui.Click(f, "btncancel"))
            ui.On("FormActivation", Sub(f)
                                        ' Records whether the activation dialog is enabled when it
                                        ' comes back after the online dialog closes.
                                        bEnabled = f.Enabled
                                        Ui.Click(f, "buttonClose")
                                    End Sub)
            reader.FindLicenseByNameReadOnly("SMARTBIZSQL")
            reader.AgentRegisterLicense()
            Assert.Equal(2, ui.Messages.Count)
            Assert.StartsWith("Error: Failed to Login Smart Activation Server.", ui.Messages(0))
            Assert.EndsWith(": Login to Activation Server Failed", ui.Messages(1))
        End Using
        Assert.True(bEnabled)
    End Sub

    ''' <summary>
    ''' The online cover attempt ends at the server's refusal. The offline attempt refuses a cover
    ''' file for CP-0001, whose licence is saved but not activated. The licence folder keeps only
    ''' the product's own file.
    ''' </summary>
    <Fact>
    Public Sub CoverActivation_OnlineEndsAtTheServersRefusal_OfflineRefusesACoverOfAnInactiveProduct_CloseEnablesTheActivationDialog()
        Dim strFolder As String = LicenseFile.EmptyFolder
        Call New LicenseFile("CP-0001").AddModule("SMARTBIZSQL", 1).Save(strFolder)
        Dim cover As New LicenseFile("CV-0001")
        cover.AddModule("Smart Cover", 1).AddObject("Smart Cover", "COVER-SMARTBIZSQL").Info.Rows(0)("CoverForSerialKey") = "CP-0001"
        Dim strChosen As String = Chosen(cover)
        Dim reader As ISmartLicenseReader = New SmartLicenseReader
        Dim bEnabled As Boolean

        Using ui As New Ui
            ui.On("FormActivation", Sub(f) Ui.Click(f, "btnActivateCover"))
            ui.On("FormCoverActivation", Sub(f)
                                             Ui.Type(f, "txtCoverSerialKey", "CV-0001")
                                             Ui.Type(f, "txtCoverSecurityCode", "1234")
                                             Ui.Click(f, "btnOnlineActivation")
                                         End Sub)
            ui.On("FormCoverActivation", Sub(f)
                                             ' The offline file box sits on the second tab, so
                                             ' that tab is selected before typing.
                                             Ui.Find(Of TabControl)(f, "TabControl1").SelectedIndex = 1
                                             Ui.Type(f, "txtLicenseFile", strChosen)
                                             Ui.Click(f, "btnOfflineActivation")
                                         End Sub)
            ui.On("FormCoverActivation", Sub(f) Ui.Click(f, "buttonClose"))
            ui.On("FormActivation", Sub(f)
                                        bEnabled = f.Enabled
                                        Ui.Click(f, "buttonClose")
                                    End Sub)
            reader.FindLicenseByNameReadOnly("SMARTBIZSQL")
            reader.AgentRegisterLicense()
            Assert.Equal(2, ui.Messages.Count)
            Assert.EndsWith(": Login to Activation Server Failed", ui.Messages(0))
            Assert.EndsWith(": Cover Activation Failed, Please Verify the License File with Vendor.", ui.Messages(1))
        End Using
        Assert.True(bEnabled)
        Assert.Equal({"CP-0001_lic.encrypt"}, Directory.GetFiles(strFolder, "*.encrypt").Select(Function(s) Path.GetFileName(s)))
    End Sub

    ''' <summary>
    ''' Closing the activation dialogs must leave the host's own window enabled; a plain form shown
    ''' before the call stands in for that window.
    ''' </summary>
    <Fact>
    Public Sub ActivationDialogsClose_EnablesTheHostsWindowAgain()
        LicenseFile.EmptyFolder()
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Using host As New Form With {.Name = "Host"}
            host.Show()
            Using ui As New Ui
                ui.On("FormActivation", Sub(f) Ui.Click(f, "buttonClose"))
                reader.FindLicenseByNameReadOnly("SMARTBIZSQL")
                reader.AgentRegisterLicense()
            End Using
            Assert.True(host.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Deactivate in the request dialog replaces this machine's registration. KeyCheck keeps it in
    ''' a file under local application data, so other tests that read the registration see the new
    ''' one afterwards.
    ''' </summary>
    <Fact>
    Public Sub RequestDialogsDeactivateAgent_GivesTheMachineANewRegistration()
        Dim kc As New KeyCheck(1748181651, 1, 0, 0, "", "")
        ' Ensures a registration exists to compare against: 32 random bytes are written as 64 hex
        ' digits, and the default format shows the first 16 of them as four groups.
        kc.RemakeLicense(0)
        kc.InitLicKey()
        Dim strBefore As String = kc.RegistrationID
        LicenseFile.EmptyFolder()
        Dim reader As ISmartLicenseReader = New SmartLicenseReader

        Using ui As New Ui
            ui.On("FormActivation", Sub(f) Ui.Click(f, "btnRequest"))
            ui.On("FormRequest", Sub(f) Ui.Click(f, "btnDeactivate"))
            ui.On("FormRequest", Sub(f) Ui.Click(f, "btncancel"))
            reader.FindLicenseByNameReadOnly("SMARTBIZSQL")
            reader.AgentRegisterLicense()
        End Using
        kc.InitLicKey()
        Assert.NotEqual(strBefore, kc.RegistrationID)
        Assert.NotEmpty(kc.RegistrationID)
    End Sub

End Class
