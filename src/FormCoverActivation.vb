' Lets the user add a cover licence to a product that is already activated. The Shown handler
' fills the labels from LicenseManager.SmartLicInfo, and turns off both activation buttons when
' there is no product serial key. The online path checks the inputs, logs in to the activation
' server, checks the cover key through LicenseAgent, and then RetrieveCoverLicenseFile downloads
' the licence file, saves it and activates it. The offline path copies a file the user picked into
' the licence directory and activates it. Both paths close the form only when ActivateCoverLicense
' returns True.
Imports System.IO


Public Class FormCoverActivation

    Private MyFunction As New SmartLib
    Private nResult As DialogResult
    ''' <summary>
    ''' Each form gets its own agent: CreateKc runs in the constructor, InitLicenseAgent runs when
    ''' the form is shown, and the agent passes itself to ActivateCoverLicense.
    ''' </summary>
    Private LicenseAgent As New SmartLicenseAgent
    Private iProductCode As Integer

    Private Kc As KeyCheck
    ''' <summary>
    ''' Supplies the SmartLicInfo that both the labels and the activation calls read.
    ''' </summary>
    Private LicenseManager As SmartLicenseManager

    Sub New(ByRef objKc As KeyCheck, ByRef LicManager As SmartLicenseManager)
        LicenseAgent.CreateKc()
        Kc = objKc
        LicenseManager = LicManager
        InitializeComponent()
    End Sub

    Private Sub FormCoverActivation_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        LicenseAgent.InitLicenseAgent()

        nResult = DialogResult.Cancel
        MyFunction.SetTextBoxBackColor(Me, Color.Yellow)

        txtCoverSerialKey.Focus()

        lblProductActivation.Text = LicenseManager.SmartLicInfo.ProductName & " - Cover Activation"

        ' A void product still shows its key, with "(Void)" added after it.
        If (LicenseManager.SmartLicInfo.ProductIsVoid = True) Then
            lblProductSerialKey.Text = LicenseManager.SmartLicInfo.ProductSerialKey & "(Void)"
        Else
            lblProductSerialKey.Text = LicenseManager.SmartLicInfo.ProductSerialKey
        End If

        ' An empty cover key means no cover is active, so the expiry label is cleared.
        If (LicenseManager.SmartLicInfo.CoverProductSerialKey = "") Then
            lblCoverSerialKey.Text = "No Cover Activation"
            lblCoverExpiry.Text = ""
        Else
            lblCoverSerialKey.Text = LicenseManager.SmartLicInfo.CoverProductSerialKey
            lblCoverExpiry.Text = LicenseManager.SmartLicInfo.CoverExpiryDate
        End If

        ' This runs after the Void suffix is added, so an empty key with ProductIsVoid True gives
        ' "(Void)", which is not empty, and the buttons stay enabled.
        If (lblProductSerialKey.Text = "") Then
            lblProductSerialKey.Text = "No Product Activation"
            btnOnlineActivation.Enabled = False
            btnOfflineActivation.Enabled = False
        End If
    End Sub

    Private Sub buttonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonClose.Click
        Close()
    End Sub


    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        OpenFileDialog.InitialDirectory = Application.StartupPath
        If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtLicenseFile.Text = OpenFileDialog.FileName
        End If

        ' Opening the file and closing it at once makes a missing or unreadable path throw here,
        ' before offline activation uses it.
        If (txtLicenseFile.Text <> "") Then
            File.OpenText(txtLicenseFile.Text).Close()
        End If
    End Sub

    Private Sub btnOnlineActivation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOnlineActivation.Click

        ' The serial key is checked before the security code, and the first blank field ends the
        ' click.
        If (txtCoverSerialKey.Text = "") Then
            MessageBox.Show("Cover Serial Key cannot be Blank.", "Cover Activation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCoverSerialKey.Focus()
            Exit Sub
        End If

        If (txtCoverSecurityCode.Text = "") Then
            txtCoverSecurityCode.Focus()
            MessageBox.Show("Cover Security Code cannot be Blank.", "Cover Activation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            Dim sHostName As String = "http://activation-server.example"
            Dim nPort As String = "8000"
            Dim sDomain As String = "bin"
            Dim bLogin As Boolean = False

            Dim l_IMSSocket As BELDEMEXConnectionLib.SmartIMSSocket
            l_IMSSocket = BELDEMEXConnectionLib.SmartIMSSocket.Instance()
            ' The address is built as host:port/domain.
            l_IMSSocket.InitSocketInstance(String.Format("{0}:{1}/{2}", sHostName, nPort, sDomain))

            bLogin = l_IMSSocket.LoginWithEncryptPassword("LICENSE", "<ENCRYPTED_PASSWORD>", "SmartLicense")

            If (bLogin = False) Then
                MsgBox("Login to Activation Server Failed")
                Exit Sub
            End If

            ' The cover licence is fetched only when both checks pass; otherwise the click ends
            ' with no message.
            If (LicenseAgent.CheckCoverSerialKey(LicenseManager.SmartLicInfo.ProductSerialKey, txtCoverSerialKey.Text, txtCoverSecurityCode.Text) = True) Then
                If (LicenseAgent.CheckIsNewCoverKey(LicenseManager.SmartLicInfo.ProductSerialKey, txtCoverSerialKey.Text) = True) Then
                    RetrieveCoverLicenseFile()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error Connectiong to Smart Activation Server." & vbCrLf & "Please Check Internet Connection", MsgBoxStyle.Critical, "Smart Cover Online Activation")
        End Try
    End Sub

    Private Sub RetrieveCoverLicenseFile()
        ' This one name is used for the download, the local file, the removal from the server and
        ' the activation.
        Dim sEncryptedFileName As String = String.Empty

        ' Re-encrypt again the Serial Key
        BELDEMEXConnectionLib.SmartConnectionLib.Instance.SmartDynamicSQL.LicenseFileEncrypt(txtCoverSerialKey.Text, sEncryptedFileName)

        ' Retrieve the Byte array
        Dim bin As RemObjects.SDK.Types.Binary
        bin = BELDEMEXConnectionLib.SmartConnectionLib.Instance().SmartDynamicSQL.DownloadFile(sEncryptedFileName)

        ' When nothing is downloaded, no file is written, but the removal and activation below
        ' still run.
        If Not bin Is Nothing Then
            ' FileMode.Create replaces any file of the same name in the licence directory.
            Using fs As New FileStream(SmartLicenseManager.LICENSE_DIRECTORY + Path.DirectorySeparatorChar + sEncryptedFileName, FileMode.Create, FileAccess.Write)

                bin.SaveToStream(fs)
                fs.Flush()
                fs.Close()
            End Using
        End If

        ' Remove the File from the server
        BELDEMEXConnectionLib.SmartConnectionLib.Instance.SmartDynamicSQL.RemoveFile(sEncryptedFileName)

        ' Only the bare file name is passed, so activation finds the file in the licence
        ' directory.
        If (LicenseAgent.ActivateCoverLicense(sEncryptedFileName, LicenseManager.SmartLicInfo.ProductName, LicenseManager, LicenseAgent) = True) Then
            Close()
        End If
    End Sub
   
    Private Sub btnOfflineActivation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOfflineActivation.Click
        Dim sFileName As String
        Try
            ' Activate the Key by copying the Encrypt File to the License Directory
            If (txtLicenseFile.Text = "") Then
                MessageBox.Show("License File cannot be Blank", "License File Blank", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                ' Only the name is kept, so the copy sits directly in the licence directory under
                ' its original name.
                sFileName = Path.GetFileName(txtLicenseFile.Text)

                ' File.Copy without overwrite throws if that name already exists there, and the
                ' error goes to the catch below.
                File.Copy(txtLicenseFile.Text, SmartLicenseManager.LICENSE_DIRECTORY + Path.DirectorySeparatorChar + sFileName)

                If (LicenseAgent.ActivateCoverLicense(sFileName, LicenseManager.SmartLicInfo.ProductName, LicenseManager, LicenseAgent) = True) Then
                    Close()
                End If
            End If

        Catch ex As Exception
            ' The exception message is added to the text so the user can see why activation
            ' failed.
            MsgBox("Activation Process Failed. Please Verify the License File is Valid" & Environment.NewLine & ex.Message, MsgBoxStyle.Exclamation, "Activation Failed")

            ' Remove the File
            File.Delete(SmartLicenseManager.LICENSE_DIRECTORY + Path.DirectorySeparatorChar + sFileName)
        End Try
    End Sub


End Class
