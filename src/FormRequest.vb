' Collects registration details into a new row of the bound license table, then writes that table
' as an XML request file in a fixed folder. The constructor rebinds the table and calls CreateKc
' before anything touches Kc, Shown initializes the agent, and Load adds the row that
' GenRequestFile later reads as the current row. GenRequestFile fills that row's key columns from
' Kc, then closes the form.
Imports BELDEMEXConnectionLib2018

Public Class FormRequest

  Dim license As New SmartLicenseAgent()
  Dim MyFunction As New SmartLib()
  Const FileDirectory As String = "C:\SmartActivation"


  Public Sub New()
    ' This call is required by the designer.
    InitializeComponent()
    ' Add any initialization after the InitializeComponent() call.
    ' Mono's BindingSource looks up its DataMember as soon as DataSource is set, before the
    ' DataSet's deferred table is in it; naming the table again binds to it on every runtime.
    bsLicenseDataSet.DataMember = String.Empty
    bsLicenseDataSet.DataMember = LicenseInfo.TableName
    license.CreateKc()
  End Sub

  Private Sub GenRequestFile()
    Dim dRow As DataRow
    If Not System.IO.Directory.Exists(FileDirectory) Then
      System.IO.Directory.CreateDirectory(FileDirectory)
    End If
    dRow = CType(bsLicenseDataSet.Current, DataRowView).Row
    If license.Kc.RegistrationID.ToString = "" Then
      license.Kc.RemakeLicense(0)
      license.Kc.InitLicKey()
    End If
    dRow.Item("RegKey") = license.Kc.RegistrationID
    ' Each format change is followed by InitLicKey so that RegistrationID is read in that format.
    ' Restoring fmtDefault afterwards leaves Kc in its default format for later calls.
    license.Kc.RegIDFormat = KeyCheck.TRegIDFormat.fmtDataExchangeCode
    license.Kc.InitLicKey()
    dRow.Item("SignatureID") = license.Kc.RegistrationID
    license.Kc.RegIDFormat = KeyCheck.TRegIDFormat.fmtDefault
    license.Kc.InitLicKey()
    ' Commits the pending edits to the row so that WriteXml includes RegKey and SignatureID.
    bsLicenseDataSet.EndEdit()

    ' For example, serial "123" and company "ABC" give C:\SmartActivation\123-ABC.xml.
    Dim filename As String = String.Format("{0}{1}{2}{3}{4}{5}", FileDirectory, IO.Path.DirectorySeparatorChar, Me.txtSerialNo.Text, "-", Me.txtCompanyName.Text, ".xml")
    LicenseDataSet.Tables(0).WriteXml(filename)
  End Sub

  Private Sub btnGenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenFile.Click
    ' If the check fails, focus returns to the company name and no file is written.
    If Not MyFunction.IsAllFillUp(Me) Then
      txtCompanyName.Focus()
      Exit Sub
    End If
    GenRequestFile()
    If MsgBox("License Request file generated to C:\SmartActivation folder. Do You Want to Open the File?", MsgBoxStyle.YesNo, "License Request File") = MsgBoxResult.Yes Then
      System.Diagnostics.Process.Start(FileDirectory)
    End If
    Me.Close()
  End Sub

  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Me.Dispose()
  End Sub

  Private Sub FormRequest_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

    license.InitLicenseAgent()

  End Sub

  Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    If Not MyFunction.IsAllFillUp(Me) Then
      txtCompanyName.Focus()
      Exit Sub
    End If
  End Sub

  Private Function stQuotedStr(ByVal sStr As String) As String
    Return "'" + sStr + "'"
  End Function

  Private Sub btncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click
    Me.Close()
  End Sub

  Private Sub FormRequest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    bsLicenseDataSet.AddNew()
  End Sub

  Private Sub btnDeactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeactivate.Click
    license.Kc.RemakeLicense(0)
    license.Kc.InitLicKey()
  End Sub

  Private Sub FormRequest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    ' The equality test means Shift must be the only modifier held; Ctrl+Shift+F1 does not reveal
    ' the button.
    If e.KeyCode = Keys.F1 AndAlso Control.ModifierKeys = Keys.Shift Then
      btnDeactivate.Visible = True
    End If
  End Sub

End Class
