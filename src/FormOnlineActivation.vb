Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports RemObjects.SDK

Public Class FormOnlineActivation
    Private LicenseAgent As SmartLicenseAgent
    Private LicenseManager As SmartLicenseManager
    Private MyFunction As New SmartLib
    ''' <summary>
    ''' The agent and manager are kept for the form's lifetime, and the activation, reactivation and
    ''' retrieval paths all dereference both, so neither may be Nothing.
    ''' </summary>
    Sub New(ByRef LicAgent As SmartLicenseAgent, ByRef LicManager As SmartLicenseManager)
        LicenseAgent = LicAgent
        LicenseManager = LicManager
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub btncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Me.Dispose()
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Try

            ' IsAllFillUp is given the whole form. When it reports False, focus moves to the
            ' company name and nothing is sent to the server. No message is shown here.
            If MyFunction.IsAllFillUp(Me) = False Then
                txtCompanyName.Focus()
                Exit Sub
            End If


            ' The email check runs only after the fill-up check, so an empty address never reaches
            ' the regex.
            If Not validateEmail(txtEmail.Text) Then
                MsgBox("Invalid Email Address." & vbCrLf & "Please Key in Customer Valid Email Address to Continue.")
                Exit Sub
            End If

            Me.Validate()

            ' Every path in this form that talks to the server first initializes the socket with
            ' the same endpoint and logs in. A failed login stops the handler before any command
            ' is built.
            BELDEMEXConnectionLib.SmartIMSSocket.Instance().InitSocketInstance(String.Format("{0}:{1}/bin", "http://activation.example", "8000"))
            If Not (BELDEMEXConnectionLib.SmartIMSSocket.Instance().LoginWithEncryptPassword("LICENSE", "<ACTIVATION_PASSWORD>", "SmartLicense")) Then
                MsgBox("Login to Activation Server Failed")
                Exit Sub
            End If

            ' The final argument is "N" here and "Y" in the reactivation handler. A False result
            ' ends activation, and any message is left to CheckSerialKey.
            If LicenseAgent.CheckSerialKey(LicenseManager.SmartLicInfo.ProductName, txtSerialKey.Text, txtSecurityCode.Text, "N") = False Then
                Exit Sub
            End If

            btnActivate.Enabled = False

            ' An empty registration ID is regenerated before the request is built, so the RegID
            ' parameter below is not sent blank.
            If LicenseAgent.Kc.RegistrationID.ToString = "" Then
                LicenseAgent.Kc.RemakeLicense(0)
                LicenseAgent.Kc.InitLicKey()
            End If

            Dim cmd As BELDEMEXConnectionLib.SmartCommand

            ' Each @Name#s placeholder is filled by the SetParameter call with the matching name.
            ' UserID and Status are set after the signature step, but the order of SetParameter
            ' calls does not change the statement text.
            cmd = New BELDEMEXConnectionLib.SmartCommand("Exec pfRequestLicense @RegID#s,@CompanyName#s,@RocNo#s,@Address1#s,@Address2#s,@Address3#s,@Address4#s,@Telephone#s,@Fax#s,@Email#s,@Website#s,@Contact#s,@Business#s,@SerialNo#s,@DealerCompany#s,@DealerContact#s,@DealerTelephone#s,@DealerFax#s,@DealerEmail#s,@DealerWebsite#s,@SignatureID#s,@UserID#s,@Status#s")

            cmd.SetParameter("RegID", LicenseAgent.Kc.RegistrationID)
            cmd.SetParameter("CompanyName", txtCompanyName.Text)
            cmd.SetParameter("RocNo", txtRocNo.Text)
            cmd.SetParameter("Address1", txtAdd1.Text)
            cmd.SetParameter("Address2", txtAdd2.Text)
            cmd.SetParameter("Address3", txtAdd3.Text)
            cmd.SetParameter("Address4", txtAdd4.Text)
            cmd.SetParameter("Telephone", txtTelephone.Text)
            cmd.SetParameter("Fax", txtFax.Text)
            cmd.SetParameter("Email", txtEmail.Text)
            cmd.SetParameter("Website", txtWebsite.Text)
            cmd.SetParameter("Contact", txtContact.Text)
            cmd.SetParameter("Business", cboBusinessNature.Text)
            cmd.SetParameter("SerialNo", txtSerialKey.Text)
            cmd.SetParameter("DealerCompany", txtDealerCompany.Text)
            cmd.SetParameter("DealerContact", txtDealercontact.Text)
            cmd.SetParameter("DealerTelephone", txtDealerTelephone.Text)
            cmd.SetParameter("DealerFax", txtDealerFax.Text)
            cmd.SetParameter("DealerEmail", txtDealerEmail.Text)
            cmd.SetParameter("DealerWebsite", txtDealerWebsite.Text)

            ' RegistrationID is recomputed in the alternate format only to fill SignatureID. The
            ' default format is then restored and the key re-initialized, so RegID (already set
            ' above) and later readers see the default-format ID. Moving these lines would send
            ' the same ID for both parameters.
            LicenseAgent.Kc.RegIDFormat = KeyCheck.TRegIDFormat.fmtBELDEMEX
            LicenseAgent.Kc.InitLicKey()
            cmd.SetParameter("SignatureID", LicenseAgent.Kc.RegistrationID)
            LicenseAgent.Kc.RegIDFormat = KeyCheck.TRegIDFormat.fmtDefault
            LicenseAgent.Kc.InitLicKey()

            cmd.SetParameter("Status", "N")
            cmd.SetParameter("UserID", "")

            Dim ServerMsg As BELDEMEXConnectionLib.EldeNixErrMsgList = Nothing
            ' ServerMsg is handed to each command the same way, and its contents are not inspected
            ' anywhere in this form.
            cmd.ExecuteNonQueryCommand(ServerMsg)

            ' The read-back below follows a fixed five-second pause on the UI thread, and the form
            ' does not respond during it.
            System.Threading.Thread.Sleep(5000)

            Dim rptCmd As BELDEMEXConnectionLib.SmartCommand = New BELDEMEXConnectionLib.SmartCommand("Select LicenseKey,RegKey,SignatureId From AcLicenseInfo Where SerialKey = @SerialKey#s")

            rptCmd.SetParameter("SerialKey", txtSerialKey.Text)

            Dim dt As DataTable = rptCmd.ExecuteDataTable(ServerMsg)
            ' OrElse short-circuits, so Rows(0) is never indexed when no row exists. A row whose
            ' LicenseKey is empty counts as a failure too.
            If dt.Rows.Count = 0 OrElse dt.Rows(0)("LicenseKey").ToString = "" Then
                MessageBox.Show("Online Activation Failed." & vbCrLf & "Please Contact Vendor.", _
                "Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim vLicenseKey As String = dt.Rows(0)("LicenseKey").ToString
            Dim vRegKey As String = dt.Rows(0)("RegKey").ToString
            Dim vSignatureKey As String = dt.Rows(0)("SignatureId").ToString

            ' The keys read for this serial are copied onto every row whose CoverForSerialKey
            ' equals the same serial. This is a different column from the SerialKey used in the
            ' lookup.
            Dim rptCmd2 As BELDEMEXConnectionLib.SmartCommand = New BELDEMEXConnectionLib.SmartCommand("Update AcLicenseInfo Set LicenseKey = @LicenseKey#s,RegKey = @RegKey#s,SignatureId = @SignatureId#s Where CoverForSerialKey = @SerialKey#s")
            rptCmd2.SetParameter("LicenseKey", vLicenseKey)
            rptCmd2.SetParameter("RegKey", vRegKey)
            rptCmd2.SetParameter("SignatureId", vSignatureKey)
            rptCmd2.SetParameter("SerialKey", txtSerialKey.Text)
            rptCmd2.ExecuteNonQueryCommand(ServerMsg)

            btnActivate.Enabled = False

            Call RetrieveLicenseFile()

        Catch ex As Exception

            ' Any exception in the sequence ends here, including ones raised by the database
            ' commands or by RetrieveLicenseFile, not just connection failures. The exception text
            ' is appended to the message.
            MessageBox.Show("Error Connecting to Smart Activation Server." & vbCrLf & "Please Check Internet Connection." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub

        Finally
            ' Finally runs after every Exit Sub inside the Try as well, so the button is enabled
            ' again on each path out of this handler.
            btnActivate.Enabled = True
        End Try

    End Sub

    Private Sub btnReactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReactivate.Click
        Try

            ' Only the serial key and security code are needed to reactivate. The customer and
            ' dealer fields are neither checked nor sent.
            If txtSerialKey.Text = "" Then
                MessageBox.Show("Product Serial Key cannot be Blank.", "Product Activation", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSerialKey.Focus()
                Exit Sub
            End If

            If txtSecurityCode.Text = "" Then
                txtSecurityCode.Focus()
                MessageBox.Show("Product Security Code cannot be Blank.", "Product Activation", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            BELDEMEXConnectionLib.SmartIMSSocket.Instance().InitSocketInstance(String.Format("{0}:{1}/bin", "http://activation.example", "8000"))
            If Not (BELDEMEXConnectionLib.SmartIMSSocket.Instance().LoginWithEncryptPassword("LICENSE", "<ACTIVATION_PASSWORD>", "SmartLicense")) Then
                MsgBox("Login to Activation Server Failed")
                Exit Sub
            End If

            ' When the serial check passes, the license file is fetched directly. No request
            ' record is written on this path.
            If LicenseAgent.CheckSerialKey(LicenseManager.SmartLicInfo.ProductName, txtSerialKey.Text, txtSecurityCode.Text, "Y") = True Then
                Call RetrieveLicenseFile()
            End If

        Catch ex As Exception
            ' Unlike activation, this message does not include the exception text.
            MsgBox("Error Connecting to Smart Activation Server." & vbCrLf & "Please Check Internet Connection.", MsgBoxStyle.Critical, "SMART Online Product Activation")
            Exit Sub
        End Try

    End Sub

    Private Sub RetrieveLicenseFile()

        Dim ActivationFile As String = String.Empty

        ' ActivationFile starts empty, and the name used for the download, the local file and the
        ' server-side removal is taken from it after this call.
        Call BELDEMEXConnectionLib.SmartConnectionLib.Instance().SmartDynamicSQL.LicenseFileEncrypt(txtSerialKey.Text, ActivationFile)

        Dim bin As RemObjects.SDK.Types.Binary = BELDEMEXConnectionLib.SmartConnectionLib.Instance().SmartDynamicSQL.DownloadFile(ActivationFile)
        ' A Nothing download writes no local file, but the server copy is still removed and
        ' ActivateLicense is still called with the same name.
        If bin IsNot Nothing Then
            ' FileMode.Create overwrites an existing file of the same name in the license
            ' directory.
            Using fs As IO.FileStream = New IO.FileStream(IO.Path.Combine(SmartLicenseManager.LICENSE_DIRECTORY, ActivationFile), IO.FileMode.Create, IO.FileAccess.Write)
                bin.SaveToStream(fs)
                fs.Flush()
                fs.Close()
            End Using
        End If

        ' The server-side file is removed whether or not the download produced data.
        BELDEMEXConnectionLib.SmartConnectionLib.Instance().SmartDynamicSQL.RemoveFile(ActivationFile)

        ' The form closes only when activation succeeds. Otherwise it stays open so the user can
        ' try again.
        If LicenseAgent.ActivateLicense(ActivationFile, LicenseManager.SmartLicInfo.ProductName, LicenseManager, LicenseAgent) Then
            Me.Close()
        End If

    End Sub

    Private Sub btncancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click
        Me.Close()
    End Sub
    Private Sub FormOnlineActivation_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The business-nature lookup runs after the form is visible, so a failure there closes a
        ' form the user has already seen.
        txtSerialKey.Focus()
        Call PopulateBusinessNature()

    End Sub

    Private Sub PopulateBusinessNature()
        Try

            BELDEMEXConnectionLib.SmartIMSSocket.Instance().InitSocketInstance(String.Format("{0}:{1}/bin", "http://activation.example", "8000"))
            ' A failed login leaves the form open with an empty business-nature list, whereas an
            ' exception closes the form.
            If Not (BELDEMEXConnectionLib.SmartIMSSocket.Instance().LoginWithEncryptPassword("LICENSE", "<ACTIVATION_PASSWORD>", "SmartLicense")) Then
                MessageBox.Show("Failed to Login Smart Activation Server. Please Contact Vendor." & vbCrLf & "Please Check Internet Connection.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim SQL As String = "Select * from AcBusinessNature"
            Dim cmd As BELDEMEXConnectionLib.SmartCommand = New BELDEMEXConnectionLib.SmartCommand(SQL)

            Dim dt As DataTable = cmd.ExecuteDataTable(Nothing)

            ' The list is cleared before being refilled, so showing the form again does not
            ' duplicate entries. Each row contributes its AcBusinessNatureDesc value.
            cboBusinessNature.Items.Clear()
            For Each r As Object In dt.Rows
                cboBusinessNature.Items.Add(r("AcBusinessNatureDesc"))
            Next
        Catch ex As Exception
            MessageBox.Show("Error Connecting to Smart Activation Server." & vbCrLf & "Please Use Generate License Request File for License Activation.", "SMART Online Product Activation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            MessageBox.Show(ex.Message)

            Me.Close()

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' emailAddress is untyped, so it is passed as Object. The function returns False unless the
    ''' pattern matches.
    ''' </summary>
    Function validateEmail(ByVal emailAddress) As Boolean
        validateEmail = False
        Dim pattern As String
        pattern = "([\w-+]+(?:\.[\w-+]+)*@(?:[\w-]+\.)+[a-zA-Z]{2,7})"
        Dim emailAddressMatch As Match = Regex.Match(emailAddress, pattern)
        If emailAddressMatch.Success Then validateEmail = True
    End Function

End Class
