Imports RemObjects.SDK
Imports BELDEMEXConnectionLib
Imports System.Data
Imports System.Security.Cryptography
Imports System.Security
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.IO
Imports System.Text.UTF8Encoding
Imports System.Runtime.InteropServices

''' <summary>
''' Drives license activation. It wraps a KeyCheck instance for local key validation and opens the
''' activation dialogs. It accepts or deletes "&lt;serial key&gt;_lic.encrypt" files under
''' SmartLicenseManager.LICENSE_DIRECTORY. It also runs stored procedures through SmartCommand to
''' validate serial keys, activate cover and record the activating machine.
''' </summary>
Public Class SmartLicenseAgent
    Private Const KEY1       As Integer = 19291
    Private Const VALUE1     As Integer = 47514
    Private Const KEY2       As Integer = 32257
    Private Const VALUE2     As Integer = 65329
    Private Const KEY3       As Integer = 14085
    Private Const VALUE3     As Integer = 41002
    Private Const KEY4       As Integer = 34575
    Private Const VALUE4     As Integer = 40741
    Private Const KEY5       As Integer = 17163
    Private Const VALUE5     As Integer = 49168
    Private Const KEY6       As Integer = 24107
    Private Const VALUE6     As Integer = 3832
    Private Const KEY7       As Integer = 40903
    Private Const VALUE7     As Integer = 46115
    Private Const KEY8       As Integer = 27215
    Private Const VALUE8     As Integer = 37268
    Private Const KEY9       As Integer = 23364
    Private Const VALUE9     As Integer = 13985
    Private Const KEY10      As Integer = 7535
    Private Const VALUE10    As Integer = 22001
    Private Const KEY_XOR    As Integer = 21930
    Private Const VALUE_XOR  As Integer = 43605

    ''' <summary>
    ''' Both arrays hold ten entries, indexes 0 to 9, and InitHashTableArr is the only code here
    ''' that fills them.
    ''' </summary>
    Private KeyTable(9) As UShort
    Private ValueTable(9) As UShort
    Private m_wValue As UShort

    Friend Kc As KeyCheck


#Region "Code which generate Serial Number for Testing License Key"
    ''' <summary>
    ''' Building the KeyCheck instance and filling the tables here means every new agent can go
    ''' straight to InitLicenseAgent.
    ''' </summary>
    Public Sub New()
        Kc = New KeyCheck(1748181651, 1, 0, 0, "YOUR_KEYCHECK_LICENSE_KEY", "")
        InitHashTableArr()
    End Sub

    ''' <summary>
    ''' Replaces the instance with one built from the same arguments as New. Any state set on the
    ''' old one, such as RegIDFormat or a key given to PutLicKey, is dropped. The tables are left as
    ''' they are.
    ''' </summary>
    Public Sub CreateKc()
        Kc = New KeyCheck(1748181651, 1, 0, 0, "YOUR_KEYCHECK_LICENSE_KEY", "")
    End Sub
    ''' <summary>
    ''' Overwrites all twenty table entries with fixed values, so calling it again resets any
    ''' changes.
    ''' </summary>
    Public Sub InitHashTableArr()

        KeyTable(0) = 7921
        KeyTable(1) = 11179
        KeyTable(2) = 25263
        KeyTable(3) = 53925
        KeyTable(4) = 5793
        KeyTable(5) = 2945
        KeyTable(6) = 51821
        KeyTable(7) = 16357
        KeyTable(8) = 3822
        KeyTable(9) = 18629

        ValueTable(0) = 5071
        ValueTable(1) = 21860
        ValueTable(2) = 2687
        ValueTable(3) = 13680
        ValueTable(4) = 27205
        ValueTable(5) = 42157
        ValueTable(6) = 7798
        ValueTable(7) = 15297
        ValueTable(8) = 40180
        ValueTable(9) = 65444

    End Sub

#End Region


#Region "Code focus on License Key Activation"
    ''' <summary>
    ''' The order matters: OpenKeySrv(0) must succeed before InitLicKey is tried. Only an OpenKeySrv
    ''' failure shows a message with ErrStr. An InitLicKey failure returns False silently. Most
    ''' public methods here call this first so the key check object is set up before use.
    ''' </summary>
    Public Function InitLicenseAgent() As Boolean
        If Not Kc.OpenKeySrv(0) Then
            MsgBox(Kc.ErrStr, vbCritical, "Error Loading Key")
            Return False
        Else
            If Not Kc.InitLicKey() Then
                Return False
            Else
                Return True
            End If
        End If
    End Function


    ''' <summary>
    ''' Any exception is caught and reported as not registered, so a caller cannot tell an error
    ''' from an unregistered copy.
    ''' </summary>
    Public Function IsLicenseAgentRegister() As Boolean
        Try
            If Not InitLicenseAgent() Then
                Return False
            Else
                If Kc.IsRegistered Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The result of InitLicenseAgent is ignored. If PutLicKey accepts the key, the method returns
    ''' True at once. Otherwise RegistrationID is regenerated in format 15 and must contain the 33
    ''' characters of the signature that start at index 17. There is no Try here, so a signature
    ''' shorter than 50 characters raises ArgumentOutOfRangeException to the caller.
    ''' </summary>
    Public Function IsLicenseKeyValid(ByVal sLicenseKey As String, ByVal sSignatureID As String) As Boolean
        InitLicenseAgent()
        If Not Kc.PutLicKey(sLicenseKey) Then
            Kc.RegIDFormat = 15
            ' InitLicKey has to run after changing RegIDFormat so that RegistrationID is produced
            ' in the new format before it is compared.
            Kc.InitLicKey()
            If Kc.RegistrationID.Contains(sSignatureID.Substring(17, 33)) Then
                ' Both branches restore fmtDefault and re-initialise, so later callers see the
                ' default format whatever the outcome.
                Kc.RegIDFormat = KeyCheck.TRegIDFormat.fmtDefault
                Kc.InitLicKey()
                Return True
            Else
                Kc.RegIDFormat = KeyCheck.TRegIDFormat.fmtDefault
                Kc.InitLicKey()
                Return False
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' ShowDialog is modal, so this returns only after the activation form is closed. The form
    ''' receives the same KeyCheck instance and manager.
    ''' </summary>
    Public Sub RegisterLicense(ByRef LicManager As SmartLicenseManager)
        InitLicenseAgent()
        Dim fActivation As New FormActivation(Kc, LicManager)
        fActivation.ShowDialog()
    End Sub

    ''' <summary>
    ''' IsClickDeactivate is set before any lookup. The loop runs at most twice, and each pass
    ''' re-reads the license by product name and deletes the cover file if a cover key is present.
    ''' Errors are shown in a message box rather than thrown.
    ''' </summary>
    Public Sub DeactivateLicense(ByRef LicManager As SmartLicenseManager)
        Try
            LicManager.IsClickDeactivate = True
            For LoopDeactivate As Integer = 0 To 1
                LicManager.FindLicenseByName(LicManager.SmartLicInfo.ProductName, "")
                If LicManager.SmartLicInfo.CoverProductSerialKey <> "" Then
                    Dim sFullFilePath As String = SmartLicenseManager.LICENSE_DIRECTORY & Path.DirectorySeparatorChar & LicManager.SmartLicInfo.CoverProductSerialKey & "_lic.encrypt"
                    If System.IO.File.Exists(sFullFilePath) Then My.Computer.FileSystem.DeleteFile(sFullFilePath)
                Else
                    ' Setting the counter to its upper bound ends the loop after this pass. For
                    ' example, with an empty cover key on the first pass, 0 becomes 1, Next makes
                    ' it 2, and the loop exits.
                    LoopDeactivate = 1
                End If
            Next

            ' The product file is deleted last, using ProductSerialKey from the most recent
            ' FindLicenseByName lookup in the loop.
            Dim mFullFilePath As String = SmartLicenseManager.LICENSE_DIRECTORY & Path.DirectorySeparatorChar & LicManager.SmartLicInfo.ProductSerialKey & "_lic.encrypt"
            If System.IO.File.Exists(mFullFilePath) Then My.Computer.FileSystem.DeleteFile(mFullFilePath)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: expiry, then a non-empty product serial key, then key
    ''' validation through the agent that was passed in. Every failure deletes LicenseFileName from
    ''' LICENSE_DIRECTORY, and only success keeps it. An expiry date equal to today already fails,
    ''' because the test is &lt;= Today.
    ''' </summary>
    Public Function ActivateLicense(ByVal LicenseFileName As String, ByVal ProductName As String, ByRef LicenseManager As SmartLicenseManager, ByRef LicenseAgent As SmartLicenseAgent) As Boolean
        Try
            LicenseManager.FindLicenseByName(ProductName, "")
            If LicenseManager.SmartLicInfo.FileExpiryDate <= Today Then
                MsgBox("This License File already expired, Activation Process Abort", vbCritical + vbOKOnly, "Activation Failed")
                System.IO.File.Delete(SmartLicenseManager.LICENSE_DIRECTORY & Path.DirectorySeparatorChar & LicenseFileName)
                Return False
            Else
                If LicenseManager.SmartLicInfo.ProductSerialKey <> "" Then
                    If LicenseAgent.IsLicenseKeyValid(LicenseManager.SmartLicInfo.ProductLicenseKey, LicenseManager.SmartLicInfo.ProductSignatureID) = False Then
                        MsgBox("Invalid License File. License Key does not Match with Registration Key" & System.Environment.NewLine & "Process Abort!", vbOKOnly + vbExclamation, "Activation Failed")
                        System.IO.File.Delete(SmartLicenseManager.LICENSE_DIRECTORY & Path.DirectorySeparatorChar & LicenseFileName)
                        Return False
                    Else
                        ' On success the file is left in place for later FindLicenseByName
                        ' lookups.
                        MsgBox("Product Activation Completed", vbOKOnly + vbInformation, "Activation Completed")
                        Return True
                    End If
                Else
                    System.IO.File.Delete(SmartLicenseManager.LICENSE_DIRECTORY & Path.DirectorySeparatorChar & LicenseFileName)
                    MsgBox("Activation Failed, Please Verify the License File with Vendor.")
                    Return False
                End If
            End If
        Catch ex As Exception
            MsgBox("Activation Failed" & vbNewLine & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses a fresh manager and agent, so the result does not depend on this instance's state. With
    ''' no declared return type it returns an Object holding a Boolean. And evaluates both sides, so
    ''' IsLicenseKeyValid runs even when the serial key is empty.
    ''' </summary>
    Public Function IsProductActivate(ByVal ProductName As String)

        Dim SmartLicMgr As SmartLicenseManager = New SmartLicenseManager()

        Dim LicenseAgent As SmartLicenseAgent = New SmartLicenseAgent()
        SmartLicMgr.FindLicenseByName(ProductName, "")
        If SmartLicMgr.SmartLicInfo.ProductSerialKey <> "" And LicenseAgent.IsLicenseKeyValid( _
                SmartLicMgr.SmartLicInfo.ProductLicenseKey, SmartLicMgr.SmartLicInfo.ProductSignatureID) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The stored procedure reports problems as rows with a MSG column, and an empty result means
    ''' the serial key passed. Return inside the loop means only the first row's message is shown.
    ''' </summary>
    Public Function CheckSerialKey( _
 ByVal ProductToActivate As String, _
 ByVal SerialKey As String, _
 ByVal SecurityCode As String, _
 ByVal IsReActivate As String _
 ) As Boolean
        Dim dbCmd As SmartCommand = New SmartCommand("Exec PfCheckSerialKey @ProductToActivate#s,@SerialKey#s,@SecurityCode#s,@IsReactivate#s")
        dbCmd.SetParameter("ProductToActivate", ProductToActivate)
        dbCmd.SetParameter("SerialKey", SerialKey)
        dbCmd.SetParameter("SecurityCode", SecurityCode)
        dbCmd.SetParameter("IsReActivate", IsReActivate)

        Dim myMsgList As New EldeNixErrMsgList
        Dim dt As DataTable = dbCmd.ExecuteDataTable(myMsgList)

        'Check wehther there are error raised
        If dt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Rows
                MsgBox(dr("MSG").ToString, MsgBoxStyle.Exclamation, "Activation Failed")
                Return False
            Next
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Records an activation on the license server. It initialises the socket and logs in, then
    ''' sends the registration key, company details, serial keys, local time, the host's first
    ''' address, the host name and the MAC address. If login returns False, nothing is sent. Every
    ''' exception is swallowed, so a caller never sees whether the record was written.
    ''' </summary>
    Public Sub UpdateActiveUserInfo(ByVal RegKey As String, _
ByVal CompanyName As String, _
ByVal CompanyRoc As String, _
ByVal ProductSerialKey As String, _
ByVal CoverSerialKey As String, _
ByVal CompanyRemark As String)
        Try
            ' The host entry is resolved up front. Only its first address is sent, as IPAddress.
            Dim he As IPHostEntry = Dns.GetHostByName(Dns.GetHostName)

            BELDEMEXConnectionLib.SmartIMSSocket.Instance().InitSocketInstance(String.Format("{0}:{1}/bin", "http://license.example", "8000"))
            If BELDEMEXConnectionLib.SmartIMSSocket.Instance().LoginWithEncryptPassword("LICENSE", "YOUR_ENCRYPTED_PASSWORD", "SmartLicense") = True Then
                Dim dbCmd As BELDEMEXConnectionLib.SmartCommand = New BELDEMEXConnectionLib.SmartCommand("Exec pfInsertAcLicenseActive @RegKey#s,@CompanyName#s,@CompanyRoc#s,@SerialKey#s,@CoverSerialKey#s,@LoginDate#t,@IPAddress#s,@hostname#s,@MacAddress#s,@CompanyRemark#s")
                Dim myMsgList As New EldeNixErrMsgList

                dbCmd.SetParameter("RegKey", RegKey)
                dbCmd.SetParameter("CompanyName", CompanyName)
                dbCmd.SetParameter("CompanyRoc", CompanyRoc)
                dbCmd.SetParameter("SerialKey", ProductSerialKey)
                dbCmd.SetParameter("CoverSerialKey", CoverSerialKey.ToString)
                dbCmd.SetParameter("LoginDate", Now.ToString)
                dbCmd.SetParameter("IPAddress", he.AddressList.GetValue(0).ToString)
                dbCmd.SetParameter("hostname", Dns.GetHostName())
                dbCmd.SetParameter("MacAddress", GetMacAddress())
                dbCmd.SetParameter("CompanyRemark", CompanyRemark)
                dbCmd.ExecuteNonQueryCommand(myMsgList)
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The product file is always refreshed, and the cover file only when a cover key is given.
    ''' RetrieveLicenseFile results are ignored.
    ''' </summary>
    Public Sub DownloadLicenseFile(ByVal ProductSerialKey As String, ByVal CoverSerialKey As String, ByVal bIsSkipDate As Boolean)
        RetrieveLicenseFile(ProductSerialKey, bIsSkipDate)
        If CoverSerialKey <> "" Then
            RetrieveLicenseFile(CoverSerialKey, bIsSkipDate)
        End If
    End Sub

#End Region

#Region "Code focus on Smart Cover Activation"
    ''' <summary>
    ''' Works like RegisterLicense but opens the cover form, which blocks until closed.
    ''' </summary>
    Public Sub RegisterCoverLicense(ByRef LicManager As SmartLicenseManager)
        InitLicenseAgent()
        Dim fCoverActivation As New FormCoverActivation(Kc, LicManager)
        fCoverActivation.ShowDialog()
    End Sub

    ''' <summary>
    ''' Succeeds only when the stored cover serial key equals the file name with "_lic.encrypt"
    ''' removed. For example, "ABC123_lic.encrypt" must match cover key "ABC123". Unlike
    ''' ActivateLicense there is no expiry check. On a mismatch the file is deleted.
    ''' </summary>
    Public Function ActivateCoverLicense(ByVal LicenseFileName As String, ByVal ProductName As String, ByRef LicenseManager As SmartLicenseManager, ByRef LicenseAgent As SmartLicenseAgent) As Boolean
        Try
            LicenseManager.FindLicenseByName(ProductName, "")
            If LicenseManager.SmartLicInfo.CoverProductSerialKey = LicenseFileName.Replace("_lic.encrypt", String.Empty) Then
                MsgBox("Cover Activation Completed", vbOKOnly + vbInformation, "Activation Completed")
                Return True
            End If
            System.IO.File.Delete(SmartLicenseManager.LICENSE_DIRECTORY & Path.DirectorySeparatorChar & LicenseFileName)
            MsgBox("Cover Activation Failed, Please Verify the License File with Vendor.")
            Return False
        Catch ex As Exception
            MsgBox("Cover Activation Failed" & vbNewLine & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same convention as CheckSerialKey: any returned row is an error, and only the
    ''' first MSG is shown.
    ''' </summary>
    Public Function CheckCoverSerialKey(ByVal ProductSerialKey As String, _
                                      ByVal CoverSerialKey As String, _
                                      ByVal SecurityCode As String _
                                      ) As Boolean
        Dim dbCmd As SmartCommand = New SmartCommand("Exec PfCheckCoverSerialKey @ProductSerialKey#s,@CoverSerialKey#s,@SecurityCode#s")
        dbCmd.SetParameter("ProductSerialKey", ProductSerialKey)
        dbCmd.SetParameter("CoverSerialKey", CoverSerialKey)
        dbCmd.SetParameter("SecurityCode", SecurityCode)

        Dim myMsgList As New EldeNixErrMsgList
        Dim dt As DataTable = dbCmd.ExecuteDataTable(myMsgList)

        'Check wehther there are error raised
        If dt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Rows
                MsgBox(dr("MSG").ToString, MsgBoxStyle.Exclamation, "Activation Failed")
                Return False
            Next
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Reads the first result row. A non-empty CoverForSerialKey means the cover is already tied to
    ''' a product, so nothing is activated. Otherwise pfActivateSmartCover runs with the cover
    ''' product code and YearToCover from that same row. Returns True whether or not activation ran.
    ''' Returns False only when an exception occurs, for example when the result has no rows.
    ''' </summary>
    Public Function CheckIsNewCoverKey(ByVal ProductSerialKey As String, ByVal CoverSerialKey As String) As Boolean
        Try
            Dim dbCmd As SmartCommand = New SmartCommand("Exec PfCheckIsNewCover @ProductSerialKey#s,@CoverSerialKey#s")
            dbCmd.SetParameter("ProductSerialKey", ProductSerialKey)
            dbCmd.SetParameter("CoverSerialKey", CoverSerialKey)

            Dim myMsgList As New EldeNixErrMsgList
            Dim dt As DataTable = dbCmd.ExecuteDataTable(myMsgList)
            Dim bIsActive As String
            If dt.Rows(0).Item("CoverForSerialKey") <> "" Then
                bIsActive = "Y"
            Else
                bIsActive = "N"
            End If
            If dt.Rows(0).Item("CoverRegKey") = "" Then
            End If


            Dim CoverProductCode As String = dt.Rows(0).Item("CoverProductCode")
            If bIsActive = "N" Then

                Dim dbCmdActivateCover As SmartCommand = New SmartCommand("Exec pfActivateSmartCover @UserID#s,@ProductSerialKey#s,@CoverSerialKey#s,@IsCoverActive#s,@CoverProductCode#s,@YearsToCover#s")

                dbCmdActivateCover.SetParameter("UserID", "Online")
                dbCmdActivateCover.SetParameter("ProductSerialKey", ProductSerialKey)
                dbCmdActivateCover.SetParameter("CoverSerialKey", CoverSerialKey)
                ' Inside this branch bIsActive is always "N".
                dbCmdActivateCover.SetParameter("IsCoverActive", bIsActive)
                dbCmdActivateCover.SetParameter("CoverProductCode", CoverProductCode)
                dbCmdActivateCover.SetParameter("YearsToCover", dt.Rows(0).Item("YearToCover"))
                dbCmdActivateCover.ExecuteNonQueryCommand(myMsgList)
            End If
            Return True
        Catch ex As Exception
            MsgBox("Cover Activation Failed" & vbNewLine & ex.Message)
            Return False
        End Try
    End Function

#End Region

#Region "Code focus with Smart License Server"

    ''' <summary>
    ''' Unless bIsSkipDate is set, the download is skipped when the local file was written today or
    ''' when CheckKeyForceRecertifyDate returns True. Otherwise the current file is copied into the
    ''' download directory, and the server is asked for an encrypted file name. That file is
    ''' downloaded, and the server copy is removed. The file is copied back into LICENSE_DIRECTORY
    ''' only after VerifyLicenseFile accepts it.
    ''' </summary>
    Public Function RetrieveLicenseFile(ByVal ProductSerialKey As String, ByVal bIsSkipDate As Boolean) As Boolean
        Try
            If Not bIsSkipDate Then
                If System.IO.File.Exists(SmartLicenseManager.LICENSE_DIRECTORY & Path.DirectorySeparatorChar & ProductSerialKey & "_lic.encrypt") Then
                    If System.IO.File.GetLastWriteTime(SmartLicenseManager.LICENSE_DIRECTORY & Path.DirectorySeparatorChar & ProductSerialKey & "_lic.encrypt").Date = Today.Date Then
                        ' Exit Function leaves the return value at its default of False. A caller
                        ' therefore sees "already current" the same way as a failure.
                        Exit Function
                    End If
                End If
                If CheckKeyForceRecertifyDate(ProductSerialKey) Then
                    Exit Function
                End If
            End If

            If SmartLicenseManager.LICENSE_DOWNLOAD_DIRECTORY = String.Empty Then Return False 'Nothing to update
            ' If there is no local file yet, this copy throws, and the outer Catch returns False.
            ' The copy also puts a file at the "<serial>_lic.encrypt" path that verification reads
            ' later.
            System.IO.File.Copy(SmartLicenseManager.LICENSE_DIRECTORY & Path.DirectorySeparatorChar & ProductSerialKey & "_lic.encrypt", _
                                SmartLicenseManager.LICENSE_DOWNLOAD_DIRECTORY & Path.DirectorySeparatorChar & ProductSerialKey & "_lic.encrypt", _
                                True)

            Dim LicenseFilename As String = String.Empty

            ' LicenseFilename is filled in by the call and names the file on the server. The
            ' downloaded content is saved under that name.
            BELDEMEXConnectionLib.SmartConnectionLib.Instance().SmartDynamicSQL.LicenseFileEncrypt(ProductSerialKey, LicenseFilename)
            Dim bin As RemObjects.SDK.Types.Binary = BELDEMEXConnectionLib.SmartConnectionLib.Instance().SmartDynamicSQL.DownloadFile( _
                        LicenseFilename)
            If bin IsNot Nothing Then
                Using fs As New FileStream(SmartLicenseManager.LICENSE_DOWNLOAD_DIRECTORY & Path.DirectorySeparatorChar & LicenseFilename, FileMode.Create, FileAccess.Write)
                    bin.SaveToStream(fs)
                    fs.Flush()
                    fs.Close()
                End Using
            End If
            Try
                ' A failure to remove the server-side file is ignored so that verification still
                ' runs.
                BELDEMEXConnectionLib.SmartConnectionLib.Instance().SmartDynamicSQL.RemoveFile(LicenseFilename)
            Catch ex As Exception

            End Try

            If SmartLicenseManager.VerifyLicenseFile(ProductSerialKey, SmartLicenseManager.LICENSE_DOWNLOAD_DIRECTORY & Path.DirectorySeparatorChar & ProductSerialKey & "_lic.encrypt") = True Then

                System.IO.File.Copy(SmartLicenseManager.LICENSE_DOWNLOAD_DIRECTORY & Path.DirectorySeparatorChar & ProductSerialKey & "_lic.encrypt", _
                                SmartLicenseManager.LICENSE_DIRECTORY & Path.DirectorySeparatorChar & ProductSerialKey & "_lic.encrypt", _
                                True)
            End If
            ' Returns True even when the download is empty or verification rejects the file. In
            ' both cases the existing license stays unchanged.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the first interface, in enumeration order, whose physical address is non-empty.
    ''' PhysicalAddress.ToString gives hex digits without separators. Returns "" when no interface
    ''' qualifies or on any error.
    ''' </summary>
    Private Function GetMacAddress() As String
        Try
            Dim netInterface As NetworkInterface = Nothing
            Dim interfaces() As NetworkInterface
            interfaces = NetworkInterface.GetAllNetworkInterfaces()
            For Each netInterface In interfaces
                If netInterface.GetPhysicalAddress().ToString <> "" Then
                    Return netInterface.GetPhysicalAddress().ToString
                End If
            Next
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' A NULL ForceRecertifyDate is replaced by the server's GetDate()-1, so a missing date counts
    ''' as already past. The result is True when the date is today or later on the client clock. For
    ''' example, today's date gives True, which makes RetrieveLicenseFile skip the download. There
    ''' is no Try, so a serial key with no row throws to the caller.
    ''' </summary>
    Public Function CheckKeyForceRecertifyDate(ByVal ProductSerialKey As String) As Boolean
        Dim dbCmd As SmartCommand = New SmartCommand("Select IsNull(ForceRecertifyDate,GetDate()-1) as ForceRecertifyDate From AcLicenseInfo Where SerialKey = @SerialKey#s")
        dbCmd.SetParameter("SerialKey", ProductSerialKey)
        Dim myMsgList As New EldeNixErrMsgList
        Dim dt As DataTable = dbCmd.ExecuteDataTable(myMsgList)
        If dt.Rows(0).Item("ForceRecertifyDate") >= Now.Date Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the database server clock. If an exception occurs, the function falls through and
    ''' returns the default Date value.
    ''' </summary>
    Public Function GetServerDateTime() As Date
        Try
            Dim dbCmd As SmartCommand = New SmartCommand("Select GetDate() as ServerDateTime")
            Dim myMsgList As New EldeNixErrMsgList
            Dim dt As DataTable = dbCmd.ExecuteDataTable(myMsgList)
            Return dt.Rows(0).Item("ServerDateTime")
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Both dates come from one query, so the comparison uses the server's clock. The expiry must
    ''' be strictly after midnight of the server date. For example, an expiry at today 00:00 gives
    ''' False and tomorrow gives True. Any exception, such as a missing row or a NULL expiry date,
    ''' returns True, so the cover counts as valid when the check cannot run.
    ''' </summary>
    Public Function CheckIsCoverDateValid(ByVal CoverSerialKey As String) As Boolean
        Try
            Dim dbCmd As SmartCommand = New SmartCommand("Select GetDate() as ServerDateTime,CoverExpiryDate From AcLicenseInfo Where SerialKey = @SerialKey#s")
            dbCmd.SetParameter("SerialKey", CoverSerialKey)
            Dim myMsgList As New EldeNixErrMsgList
            Dim dt As DataTable = dbCmd.ExecuteDataTable(myMsgList)
            If CDate(dt.Rows(0).Item("CoverExpiryDate")) > CDate(dt.Rows(0).Item("ServerDateTime")).Date Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return True
        End Try


    End Function


#End Region

End Class
