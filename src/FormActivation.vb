''' <summary>
''' A Windows Forms dialog that activates a product license and shows its state. The user can pick a
''' license file to copy into the license directory and activate, run online activation, register a
''' cover license, or deactivate the product after entering a password. The shared LicenseManager
''' and its SmartLicInfo hold the license state. Each action changes it through LicenseAgent and
''' then calls ShowLicenseInfo to redraw the labels. The passed-in manager is used directly, so
''' changes made here are seen by the caller.
''' </summary>
Public Class FormActivation

    Dim MyFunction As New SmartLib
    Dim nResult As DialogResult
    Dim LicenseAgent As New SmartLicenseAgent
    Dim iProductCode As Integer
    Dim Kc As KeyCheck
    Dim LicenseManager As SmartLicenseManager

    Public Sub New(ByRef objKc As KeyCheck, ByRef LicManager As SmartLicenseManager)

        ' The agent is set up with CreateKc when the form is built; InitLicenseAgent runs later,
        ' when the form is shown.
        LicenseAgent.CreateKc()
        Kc = objKc
        LicenseManager = LicManager

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub FormActivation_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        LicenseAgent.InitLicenseAgent()
        ' nResult starts as Cancel; FormClosed copies it into DialogResult.
        nResult = Windows.Forms.DialogResult.Cancel

        MyFunction.SetTextBoxBackColor(Me, Color.Yellow)

        btnBrowse.Focus()
        Call ShowLicenseInfo()
        txtLicenseFile.Focus()

    End Sub

    Private Sub buttonManualAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonManualAct.Click
        Dim _licFile As String = Nothing

        Try
            ' Stops before Path.GetFileName and File.Copy run on an empty path.
            If txtLicenseFile.Text = "" Then
                MessageBox.Show("License File cannot be Blank", "License File Blank", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            _licFile = System.IO.Path.GetFileName(txtLicenseFile.Text)

            ' An empty stored serial means nothing is activated yet, so any file is accepted.
            ' Otherwise the file name minus "_lic.encrypt" must equal the stored serial. For
            ' example, "ABC123_lic.encrypt" gives "ABC123", which must match ProductSerialKey.
            If Not LicenseManager.SmartLicInfo.ProductSerialKey = "" Then
                If Not LicenseManager.SmartLicInfo.ProductSerialKey = _licFile.Replace("_lic.encrypt", String.Empty) Then
                    MsgBox("This Product Already Activated Using Serial Key :" & _
                           LicenseManager.SmartLicInfo.ProductSerialKey & System.Environment.NewLine & _
                           " You Are Not Allow to Activate the Same Product Using Different Serial Key" & System.Environment.NewLine & _
                           " Process Abort!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Activation Process Abort")
                    Exit Sub
                End If
            End If

            ' The file is copied under its own name into LICENSE_DIRECTORY, where ActivateLicense
            ' finds it by that name. File.Copy here does not overwrite, so an existing file of the
            ' same name throws and lands in the Catch.
            System.IO.File.Copy(txtLicenseFile.Text, SmartLicenseManager.LICENSE_DIRECTORY + IO.Path.DirectorySeparatorChar & _licFile)

            If LicenseAgent.ActivateLicense(_licFile, LicenseManager.SmartLicInfo.ProductName, LicenseManager, LicenseAgent) Then
                Call ShowLicenseInfo()
            End If

        Catch ex As Exception
            MsgBox("Activation Process Failed. Please Verify the License File is Valid" & System.Environment.NewLine & _
                   ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Activation Failed")
            ' Deletes the copy in the license directory, so a failed activation leaves no license
            ' file there.
            System.IO.File.Delete(SmartLicenseManager.LICENSE_DIRECTORY + IO.Path.DirectorySeparatorChar & _licFile)
            Exit Sub

        End Try

    End Sub

    Private Sub buttonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClose.Click

        ' Closing the form raises FormClosed, which sets the dialog result.
        Me.Close()
    End Sub

    Private Sub FormActivation_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close path (Close button, request flow, window close), so the caller
        ' always gets nResult.
        Me.DialogResult = nResult

    End Sub

    Private Sub btnRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRequest.Click
        Dim frmRequest As New FormRequest
        frmRequest.ShowDialog()
        ' Closes this dialog once the request form returns, whatever its result.
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        OpenFileDialog.InitialDirectory = Application.StartupPath

        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            txtLicenseFile.Text = OpenFileDialog.FileName
        End If

        ' Opening and closing the chosen file at once raises an exception here if it cannot be
        ' read as text.
        If txtLicenseFile.Text <> "" Then System.IO.File.OpenText(txtLicenseFile.Text).Close()
    End Sub

    Private Sub btnOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmRequest As New FormRequest
        frmRequest.ShowDialog()
        Me.Dispose()
    End Sub

    Private Sub btnOnlineActivation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnlineActivation.Click
        ' The online form gets the same agent and manager, so a refresh after it closes shows its
        ' changes.
        Dim frmOnlineActivation As New FormOnlineActivation(LicenseAgent, LicenseManager)
        frmOnlineActivation.ShowDialog()

        Call ShowLicenseInfo()
    End Sub

    Private Sub btnActivateCover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivateCover.Click
        ' An empty expiry label means no cover is registered (ShowLicenseInfo blanks it), so
        ' registration goes ahead without asking. With a cover and 0 or fewer days left, nothing
        ' is registered.
        If Not lblCoverExpiry.Text = "" Then
            If LicenseManager.SmartLicInfo.CoverDaysToExpire > 0 Then
                If MsgBox("The Product Cover remain " & LicenseManager.SmartLicInfo.CoverDaysToExpire & " day(s) to expire." & vbNewLine & _
                          " Are You Sure to Continue?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                    LicenseAgent.RegisterCoverLicense(LicenseManager)
                End If
            End If
        Else
            LicenseAgent.RegisterCoverLicense(LicenseManager)
        End If

        Call ShowLicenseInfo()
    End Sub

    Private Sub ShowLicenseInfo()
        lblProductActivation.Text = LicenseManager.SmartLicInfo.ProductName & " - Product Activation"
        ' The "(Void)" suffix keeps the label non-empty, so a void product still shows the cover
        ' button below.
        If LicenseManager.SmartLicInfo.ProductIsVoid Then
            lblProductSerialKey.Text = LicenseManager.SmartLicInfo.ProductSerialKey & "(Void)"
        Else
            lblProductSerialKey.Text = LicenseManager.SmartLicInfo.ProductSerialKey
        End If

        If LicenseManager.SmartLicInfo.CoverProductSerialKey = "" Then
            lblCoverSerialKey.Text = "No Cover Activation"
            lblCoverExpiry.Text = ""
        Else
            lblCoverSerialKey.Text = LicenseManager.SmartLicInfo.CoverProductSerialKey
            lblCoverExpiry.Text = CStr(LicenseManager.SmartLicInfo.CoverExpiryDate)
        End If

        ' The empty check runs on the label text just built. The cover button is hidden only when
        ' there is no product serial at all.
        If lblProductSerialKey.Text = "" Then
            lblProductSerialKey.Text = "No Product Activation"
            btnActivateCover.Visible = False
        Else
            btnActivateCover.Visible = True
        End If
    End Sub

    Private Sub btnDeactivateProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeactivateProduct.Click
        Dim frmpassword As New FormPassword

        ' Deactivation runs only if the password dialog returns OK.
        If frmpassword.ShowDialog = Windows.Forms.DialogResult.OK Then
            LicenseManager.IsClickDeactivate = True
            LicenseAgent.DeactivateLicense(LicenseManager)
            ' The license is reloaded by product name, so ShowLicenseInfo shows the state after
            ' deactivation.
            LicenseManager.FindLicenseByName(LicenseManager.SmartLicInfo.ProductName, "")
            LicenseManager.IsClickDeactivate = True

            Call ShowLicenseInfo()
        End If
    End Sub

    Private Sub FormActivation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Shift+F1 reveals the deactivate button. The equality check means Shift must be the only
        ' modifier held.
        If e.KeyCode = Keys.F1 AndAlso Control.ModifierKeys = Keys.Shift Then
            btnDeactivateProduct.Visible = True
        End If
    End Sub

End Class
