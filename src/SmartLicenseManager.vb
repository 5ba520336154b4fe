Imports System.IO
Imports System.Windows.Forms
Imports BELDEMEXConnectionLib
Public Class SmartLicenseManager
    ''' <summary>
    ''' Holds the most recently deserialized license file; the two-argument RetrieveLicenseInfo and
    ''' ReadLicenseFile overwrite it, and Validate_License reads only from it, so a load must come
    ''' right before each validation.
    ''' </summary>
    Private FLicenseInfo As SerializeLicenseInfo
    ''' <summary>
    ''' Replaced with a new object on each FindLicenseByName call, filled by Validate_License, and
    ''' read later by the background thread and the timer handler through this field rather than
    ''' through a copy.
    ''' </summary>
    Private FSmartLicenseInfo As SmartLicenseInfo
    ''' <summary>
    ''' Cover candidates for the current product; Validate_License recreates it before each cover
    ''' search and Validate_SmartCover_License appends to it.
    ''' </summary>
    Private FCoverInfoCollection As SmartLicenseInfoCollection
    Public FIsClickDeactivate As Boolean
    ''' <summary>
    ''' Shared, so when FindLicenseByName switches it to the fallback folder, every instance and
    ''' every later call uses the new path.
    ''' </summary>
    Public Shared LICENSE_DIRECTORY As String = "C:\Documents and Settings\All Users\EldeNix\SmartLicense"
    ''' <summary>
    ''' Stays empty until FindLicenseByName finds or creates the Download subfolder; if that step
    ''' throws it keeps its earlier value.
    ''' </summary>
    Public Shared LICENSE_DOWNLOAD_DIRECTORY As String = String.Empty
    ''' <summary>
    ''' File names are the serial key followed by this suffix, and the key is recovered by stripping
    ''' it, e.g. "ABC123_lic.encrypt" gives the key "ABC123", which is also the decryption key.
    ''' </summary>
    Public Const LICENSE_FILE_SUFFIX As String = "_lic.encrypt"
    ''' <summary>
    ''' Wildcard used when no serial key is bound, so every encrypted file in the folder is tried in
    ''' turn.
    ''' </summary>
    Private Const LICENSE_FILE_EXTENTION As String = "*.encrypt"
    ''' <summary>
    ''' Joined to the module name to form the cover object ID, e.g. module "DYNAMOD" looks for
    ''' "Cover-DYNAMOD", compared upper-cased as "COVER-DYNAMOD".
    ''' </summary>
    Private Const COVER_NAME_PREFIX As String = "Cover-"

    ''' <summary>
    ''' Windows Forms timer, so its Tick is raised on the thread that runs the message loop; it is
    ''' only started when the loaded license is blocked and its block date has been reached.
    ''' </summary>
    Private ShowDeactivateTimer As New Timer

    Public ReadOnly Property LicenseInfo() As SerializeLicenseInfo
        Get
            Return FLicenseInfo
        End Get
    End Property

    Public ReadOnly Property SmartLicInfo() As SmartLicenseInfo
        Get
            Return FSmartLicenseInfo
        End Get
    End Property

    ''' <summary>
    ''' When True, FindLicenseByName skips the background report and download even if a license is
    ''' found; the timer check still runs.
    ''' </summary>
    Public Property IsClickDeactivate() As Boolean
        Get
            Return FIsClickDeactivate
        End Get
        Set(ByVal Value As Boolean)
            FIsClickDeactivate = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, suppresses message boxes, the background report, the block timer and corrupt-file
    ''' repair, and is passed on to the crypto object; nothing in this class sets it back to False,
    ''' so it persists for later calls on the same instance.
    ''' </summary>
    Private IsReadOnly As Boolean = False
    ''' <summary>
    ''' Only forwarded to SmartLicenseAgent.DownloadLicenseFile in the background thread; like the
    ''' other flags it is never cleared here.
    ''' </summary>
    Private IsSkipDate As Boolean = False
    ''' <summary>
    ''' Overwritten on every FindLicenseByName call, including with an empty string when the caller
    ''' omits the remark, and read later by the background thread.
    ''' </summary>
    Private CompanyRemark As String = String.Empty ' User Remark For Activated Machine

    ''' <summary>
    ''' When True, FindLicenseByName scans only the single file named BindSerialKey plus the suffix
    ''' instead of every encrypted file.
    ''' </summary>
    Private IsBindSerialKey As Boolean = False
    Private BindSerialKey As String = String.Empty

    ' "strModuleName" is case insensitive
    Public Function FindLicenseByName(ByVal strModuleName As String, Optional ByVal strCompanyRemark As String = "") As Boolean
        ' 20140625, Beldemex3 is installed in all users directory, Vista/Win7 XP does not allow current user to access.
        If Not Directory.Exists("C:\Documents and Settings\All Users") Then
            ' Checked on every call, before any folder is created, so machines without the
            ' all-users profile folder use the fallback root from the start.
            LICENSE_DIRECTORY = "C:\EldeNix\SmartLicense"
        End If

        ' Stays False unless a scanned file's modules validate; it is the value this function
        ' returns.
        Dim bIsFound As Boolean
        ' Validate_License compares upper-cased module IDs against this, so "dynamod" and
        ' "DynaMod" reach the same branches.
        Dim strRealSearchName As String = strModuleName.ToUpper

        Try
            ' If creating the default folder throws, the Catch switches to the fallback root and
            ' creates that; a failure there is not caught and reaches the caller.
            If Not Directory.Exists(LICENSE_DIRECTORY) Then Directory.CreateDirectory(LICENSE_DIRECTORY)
        Catch
            LICENSE_DIRECTORY = "C:\EldeNix\SmartLicense"
            Directory.CreateDirectory(LICENSE_DIRECTORY)
        End Try

        ' Malaysia Chg
        Try
            ' Errors while creating the Download subfolder are swallowed, leaving
            ' LICENSE_DOWNLOAD_DIRECTORY at whatever value it had before.
            If Not Directory.Exists(LICENSE_DIRECTORY & Path.DirectorySeparatorChar & "Download") = True Then Directory.CreateDirectory(LICENSE_DIRECTORY & Path.DirectorySeparatorChar & "Download")
            LICENSE_DOWNLOAD_DIRECTORY = LICENSE_DIRECTORY & Path.DirectorySeparatorChar & "Download"
        Catch ex As Exception

        End Try

        CompanyRemark = strCompanyRemark

        Dim ldir As New DirectoryInfo(LICENSE_DIRECTORY)
        Dim strFilePattern As String = String.Empty
        ' With a bound key the pattern is an exact file name, so GetFiles returns that file or
        ' nothing; without one it returns every "*.encrypt" file.
        If IsBindSerialKey = True Then
            strFilePattern = BindSerialKey & LICENSE_FILE_SUFFIX
        Else
            strFilePattern = LICENSE_FILE_EXTENTION
        End If

        ' GetFiles does not guarantee any order, so when several files hold the module, which one
        ' is matched first depends on the file system.
        Dim lfiles As FileInfo() = ldir.GetFiles(strFilePattern)

        ' A new result object on each call keeps values from an earlier search out of this one;
        ' ProductName is stored so DownloadCorruptLicnesefile can rerun the search by name.
        FSmartLicenseInfo = New SmartLicenseInfo()
        FSmartLicenseInfo.EldeNixWebSite = "http://www.vendor.example"
        FSmartLicenseInfo.ProductName = strModuleName

        ' Collects the matched results; because the loop below exits on the first match it holds
        ' at most one entry.
        Dim arrLicenseInfo As New SmartLicenseInfoCollection

        ' For each file the serial key is taken from its name, the file is decrypted with it, an
        ' unreadable file goes to repair, and a readable one is checked for the module.
        For Each fl As FileInfo In lfiles
            Dim strSerialKey As String = fl.Name.Replace(LICENSE_FILE_SUFFIX, String.Empty)
            ' A False result covers both a decryption that returned nothing and any exception
            ' while loading, so both paths trigger the repair attempt.
            If Not RetrieveLicenseInfo(strSerialKey, fl.FullName) Then
                DownloadCorruptLicnesefile(strSerialKey, fl.FullName)
            Else
                ' Validate_License reads the FLicenseInfo that RetrieveLicenseInfo just loaded, so
                ' these two calls must stay in this order for each file.
                If Validate_License(strRealSearchName) Then
                    bIsFound = True
                    ' The object added is FSmartLicenseInfo itself, which Validate_License has
                    ' just filled.
                    arrLicenseInfo.Add(FSmartLicenseInfo)
                    Exit For
                End If
            End If
        Next

        ' Picks the entry with the latest ProductActivationDate, keeping the earlier one on a tie;
        ' with one entry it is that entry, and with none it stays Nothing.
        Dim tmpSmartLicneseInfo As SmartLicenseInfo = Nothing
        For Each tmpInfo As SmartLicenseInfo In arrLicenseInfo
            If tmpSmartLicneseInfo Is Nothing Then
                tmpSmartLicneseInfo = tmpInfo
            Else
                If tmpInfo.ProductActivationDate > tmpSmartLicneseInfo.ProductActivationDate Then tmpSmartLicneseInfo = tmpInfo
            End If
        Next

        ' Update Active User Info into IMS before anything else.
        If IsReadOnly = False Then
            ' Needs a found license and no deactivate click; when nothing was found
            ' FSmartLicenseInfo is not replaced and no thread starts.
            If arrLicenseInfo.Count > 0 And Me.IsClickDeactivate = False Then
                ' The thread reads FSmartLicenseInfo when it runs, so the chosen entry must be
                ' assigned before Start.
                FSmartLicenseInfo = tmpSmartLicneseInfo ' IsActivate will assign here
                ' Runs UpdateActiveUserInfoThreading on a separate thread so the network report
                ' and download do not hold up the caller; this method returns without waiting for
                ' it.
                Dim tUpdateLicense As New Threading.Thread(AddressOf UpdateActiveUserInfoThreading) 'Create a new thread
                tUpdateLicense.Start() 'start the thread
            End If

            ' Deactivate Timer
            If FSmartLicenseInfo.ProductIsBlock And Now.Date >= FSmartLicenseInfo.ProductBlockFromDate Then
                ' The block test reads FSmartLicenseInfo as Validate_License left it; a blocked
                ' license whose file has no BlockFromDate gets year 3000 and so does not start the
                ' timer, while BlockFromDate 2020-01-01 with a later today does.
                AddHandler ShowDeactivateTimer.Tick, AddressOf ShowDeactivateTimer_Tick
                ' 10000 ms means the first Tick comes ten seconds later; the handler stops the
                ' timer, so each start gives one Tick.
                ShowDeactivateTimer.Interval = 10000
                ShowDeactivateTimer.Start()
            End If
        End If

        ' Returns whether a matching active module was found, independent of whether the key check
        ' marked it activated.
        Return bIsFound
    End Function

    ''' <summary>
    ''' Runs the search silently: no message boxes, no repair download, no background report and no
    ''' block timer, and the flag stays set for this instance afterwards.
    ''' </summary>
    Public Function FindLicenseByNameReadOnly(ByVal strModuleName As String) As Boolean
        IsReadOnly = True
        Dim bIsFound As Boolean = FindLicenseByName(strModuleName)
        Return bIsFound
    End Function

    ''' <summary>
    ''' Same search, but the background download is told to skip its date handling through
    ''' IsSkipDate.
    ''' </summary>
    Public Function FindLicenseByNameSkipDate(ByVal strModuleName As String, ByVal strCompanyRemark As String) As Boolean
        IsSkipDate = True
        Dim bIsFound As Boolean = FindLicenseByName(strModuleName, strCompanyRemark)
        Return bIsFound
    End Function

    ''' <summary>
    ''' Combines scanning only the named serial key's file with the skip-date flag for the
    ''' background download.
    ''' </summary>
    Public Function FindLicenseByNameSkipDateBindSerialKey(ByVal strModuleName As String, ByVal strCompanyRemark As String, ByVal strSerialKey As String) As Boolean
        IsBindSerialKey = True
        IsSkipDate = True
        ' The key must equal the file name without the suffix, because the search pattern is built
        ' directly from it.
        BindSerialKey = strSerialKey
        Dim bIsFound As Boolean = FindLicenseByName(strModuleName, strCompanyRemark)
        Return bIsFound
    End Function

    ''' <summary>
    ''' Scans only the named serial key's file; the skip-date flag keeps whatever value it already
    ''' has.
    ''' </summary>
    Public Function FindLicenseByNameBindSerialKey(ByVal strModuleName As String, ByVal strCompanyRemark As String, ByVal strSerialKey As String) As Boolean
        IsBindSerialKey = True
        BindSerialKey = strSerialKey
        Dim bIsFound As Boolean = FindLicenseByName(strModuleName, strCompanyRemark)
        Return bIsFound
    End Function

    ''' <summary>
    ''' Raised by the block timer; stops it first so it does not fire again every ten seconds, then
    ''' hands this whole manager to a new agent.
    ''' </summary>
    Private Sub ShowDeactivateTimer_Tick(ByVal obj As Object, ByVal e As System.EventArgs)
        Dim smartAgent As New SmartLicenseAgent
        ShowDeactivateTimer.Stop()
        smartAgent.RegisterLicense(Me)
    End Sub

    ''' <summary>
    ''' Scans the module header rows of FLicenseInfo on two paths: DynaMod rows, which accumulate
    ''' into one result across all rows, and an exact ID match, which fills the result and stops.
    ''' Returns True when any active row matched on either path.
    ''' </summary>
    Private Function Validate_License(ByVal strSearchName As String) As Boolean
        Dim bIsFound As Boolean

        For Each dr As DataRow In FLicenseInfo.AcLicenseInfoModuleH.Rows
            ' DynaMod path: any row whose ID is longer than seven characters and starts with
            ' "DYNAMOD" in any case, such as "DynaMod-PRO-Full"; there is no Exit For here, so
            ' every active DynaMod row adds its data to the same object.
            If strSearchName.Equals("DYNAMOD") AndAlso dr("AcLicenseModuleHID").ToString.Length > 7 Then
                If dr("AcLicenseModuleHID").ToString.Substring(0, 7).ToUpper.Equals("DYNAMOD") Then
                    ' Active is compared case-insensitively, and inactive rows add nothing to the
                    ' totals or dates.
                    If dr("Active").ToString.ToUpper.Equals("Y") Then
                        bIsFound = True

                        With FSmartLicenseInfo
                            ' Overwritten for each matching row, so after the loop these hold the
                            ' values of the last active DynaMod row.
                            .AcLicenseModuleHID = dr("AcLicenseModuleHID").ToString
                            .ProductLicenseType = dr("LicenseType").ToString

                            .FileExpiryDate = FLicenseInfo.FileExpiryDate

                            ' For DynaMod Use
                            Dim strUserCount As Integer = Convert.ToInt32(dr("NumberOfUser"))
                            ' NumberOfUser on the line above is converted outside any Try, so a
                            ' value that cannot be converted raises straight to FindLicenseByName.
                            Dim ModuleExpiryDate As Date
                            ' Older files may not have this column; a missing column and a null
                            ' value both give the placeholder 1899-01-01.
                            If FLicenseInfo.AcLicenseInfoModuleH.Columns.Contains("ModuleExpiryDate") Then
                                If IsDBNull(dr("ModuleExpiryDate")) Then
                                    ModuleExpiryDate = "1899-1-1"
                                Else
                                    ModuleExpiryDate = dr("ModuleExpiryDate")
                                End If
                            Else
                                ModuleExpiryDate = "1899-1-1"
                            End If

                            ' Edition rows: the exact, case-sensitive ID selects one of nine
                            ' counters, and the counters for other editions keep whatever earlier
                            ' rows set.
                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-STD-Accounting") Then
                                .DynaMod_STD_Accounting_UserCount = strUserCount
                            ElseIf dr("AcLicenseModuleHID").ToString.Equals("DynaMod-STD-Inventory") Then
                                .DynaMod_STD_Inventory_UserCount = strUserCount
                            ElseIf dr("AcLicenseModuleHID").ToString.Equals("DynaMod-STD-Full") Then
                                .DynaMod_STD_Full_UserCount = strUserCount
                            ElseIf dr("AcLicenseModuleHID").ToString.Equals("DynaMod-PRO-Accounting") Then
                                .DynaMod_PRO_Accounting_UserCount = strUserCount
                            ElseIf dr("AcLicenseModuleHID").ToString.Equals("DynaMod-PRO-Inventory") Then
                                .DynaMod_PRO_Inventory_UserCount = strUserCount
                            ElseIf dr("AcLicenseModuleHID").ToString.Equals("DynaMod-PRO-Full") Then
                                .DynaMod_PRO_Full_UserCount = strUserCount
                                ' ENT
                            ElseIf dr("AcLicenseModuleHID").ToString.Equals("DynaMod-ENT-Accounting") Then
                                .DynaMod_ENT_Accounting_UserCount = strUserCount
                            ElseIf dr("AcLicenseModuleHID").ToString.Equals("DynaMod-ENT-Inventory") Then
                                .DynaMod_ENT_Inventory_UserCount = strUserCount
                            ElseIf dr("AcLicenseModuleHID").ToString.Equals("DynaMod-ENT-Full") Then
                                .DynaMod_ENT_Full_UserCount = strUserCount
                            End If

                            ' Add-on rows: each independent If stores the module's expiry date and
                            ' reuses NumberOfUser as its store or seat count.
                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-Online-Store") Then
                                .DynaMod_Online_Store_ExpiryDate = ModuleExpiryDate
                                .DynaMod_Online_Store_StoreCount = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-MarketPlace") Then
                                .DynaMod_MarketPlace_ExpiryDate = ModuleExpiryDate
                                .DynaMod_MarketPlace_StoreCount = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-Adidas-Integration") Then
                                .DynaMod_Adidas_Integration_ExpiryDate = ModuleExpiryDate
                                .DynaMod_Adidas_Integration = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-KarlLagerfeld-Integration") Then
                                .DynaMod_Karl_Lagerfeld_Integration_ExpiryDate = ModuleExpiryDate
                                .DynaMod_Karl_Lagerfeld_Integration = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-i-Bank-Integration") Then
                                .DynaMod_i_Bank_Integration_ExpiryDate = ModuleExpiryDate
                                .DynaMod_i_Bank_Integration = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-SQL-Accounting-Integration") Then
                                .DynaMod_SQL_Accounting_Integration_ExpiryDate = ModuleExpiryDate
                                .DynaMod_SQL_Accounting_Integration = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-WMS-BCS-Integration") Then
                                .DynaMod_WMS_BCS_Integration_ExpiryDate = ModuleExpiryDate
                                .DynaMod_WMS_BCS_Integration = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-Web-API") Then
                                .DynaMod_Web_API_ExpiryDate = ModuleExpiryDate
                                .DynaMod_Web_API = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-BI-Plus") Then
                                .DynaMod_BI_Plus_ExpiryDate = ModuleExpiryDate
                                .DynaMod_BI_Plus = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-AutoCount-Integration") Then
                                .DynaMod_AutoCount_Integration_ExpiryDate = ModuleExpiryDate
                                .DynaMod_AutoCount_Integration = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-BI-Plus-Standard") Then
                                .DynaMod_BI_Plus_Standard_ExpiryDate = ModuleExpiryDate
                                .DynaMod_BI_Plus_Standard = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-BI-Plus-Enterprise") Then
                                .DynaMod_BI_Plus_Enterprise_ExpiryDate = ModuleExpiryDate
                                .DynaMod_BI_Plus_Enterprise = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-SiteGiant-ERP") Then
                                .DynaMod_SiteGiant_ERP_ExpiryDate = ModuleExpiryDate
                                .DynaMod_SiteGiant_ERP_StoreCount = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-O2O-ECOM") Then
                                .DynaMod_O2O_ECOM_ExpiryDate = ModuleExpiryDate
                                .DynaMod_O2O_ECOM_StoreCount = strUserCount
                            End If

                            If dr("AcLicenseModuleHID").ToString.Equals("DynaMod-Price-Checker") Then
                                .DynaMod_Price_Checker_ExpiryDate = ModuleExpiryDate
                                .DynaMod_Price_Checker_StoreCount = strUserCount
                            End If

                            ' Recomputed after every row, so the final value is the sum of the
                            ' nine edition counters only; add-on counts are left out. Example:
                            ' STD-Full 5 and PRO-Accounting 3 give 8.
                            .ProductLicenseUserCount = (.DynaMod_STD_Accounting_UserCount + .DynaMod_STD_Inventory_UserCount + .DynaMod_STD_Full_UserCount) + _
                                                       (.DynaMod_PRO_Accounting_UserCount + .DynaMod_PRO_Inventory_UserCount + .DynaMod_PRO_Full_UserCount) + _
                                                       (.DynaMod_ENT_Accounting_UserCount + .DynaMod_ENT_Inventory_UserCount + .DynaMod_ENT_Full_UserCount)


                        End With

                        ' The header fields come from the first AcLicenseInfo row and are reread
                        ' for each active DynaMod row; an exception part way leaves the remaining
                        ' fields unset and shows a message unless read-only.
                        Try
                            With FLicenseInfo.AcLicenseInfo
                                FSmartLicenseInfo.ProductSerialKey = .Rows(0).Item("SerialKey").ToString
                                FSmartLicenseInfo.ProductRegKey = .Rows(0).Item("RegKey").ToString
                                FSmartLicenseInfo.ProductSignatureID = .Rows(0).Item("SignatureID").ToString
                                FSmartLicenseInfo.ProductLicenseKey = .Rows(0).Item("LicenseKey").ToString

                                ' A new agent is prepared with CreateKc and then asked whether the
                                ' license key matches the signature ID, the same sequence as on
                                ' the exact-match path.
                                Dim smartAgent As New SmartLicenseAgent
                                smartAgent.CreateKc()

                                ' LicenseKey Example: XXXX XXXX XXXX XXXX XXXX XXXX XXXX
                                FSmartLicenseInfo.ProductIsActivate = smartAgent.IsLicenseKeyValid(FSmartLicenseInfo.ProductLicenseKey, FSmartLicenseInfo.ProductSignatureID)

                                FSmartLicenseInfo.ProductRegisteredToCompanyName = .Rows(0).Item("CompanyName").ToString
                                FSmartLicenseInfo.ProductRegisteredToCompanyROC = .Rows(0).Item("CompanyRoc").ToString

                                ' A missing activation date becomes 1899-01-01, which loses to any
                                ' real date when FindLicenseByName picks the latest activation.
                                If Not IsDBNull(.Rows(0).Item("ActivateDate")) Then
                                    FSmartLicenseInfo.ProductActivationDate = Convert.ToDateTime(.Rows(0).Item("ActivateDate"))
                                Else
                                    FSmartLicenseInfo.ProductActivationDate = New Date(1899, 1, 1)
                                End If

                                ' Block flag and the date below feed the timer check in
                                ' FindLicenseByName.
                                FSmartLicenseInfo.ProductIsBlock = .Rows(0).Item("IsBlock").ToString.ToUpper.Equals("Y")
                                If Not IsDBNull(.Rows(0).Item("BlockFromDate")) Then
                                    FSmartLicenseInfo.ProductBlockFromDate = Convert.ToDateTime(.Rows(0).Item("BlockFromDate"))
                                Else
                                    ' Year 3000 stands in for no block date, so the block
                                    ' condition in FindLicenseByName is not met for such a
                                    ' license.
                                    FSmartLicenseInfo.ProductBlockFromDate = New Date(3000, 1, 1)
                                End If
                                ' When BlockMessage is null the previous message, if any, is kept.
                                If Not IsDBNull(.Rows(0).Item("BlockMessage")) Then
                                    FSmartLicenseInfo.ProductBlockMessage = .Rows(0).Item("BlockMessage").ToString
                                End If

                                ' A void license is forced to not activated whatever the key check
                                ' returned, which also skips the cover lookup at the end of this
                                ' method.
                                FSmartLicenseInfo.ProductIsVoid = .Rows(0).Item("IsVoid").ToString.ToUpper.Equals("Y")
                                If FSmartLicenseInfo.ProductIsVoid Then
                                    FSmartLicenseInfo.ProductIsActivate = False
                                End If

                                ' Only these two country IDs set a name; any other ID leaves
                                ' ProductCountryName unchanged.
                                If .Rows(0).Item("CountryID").ToString.Equals("60") Then
                                    FSmartLicenseInfo.ProductCountryName = "Malaysia"
                                ElseIf .Rows(0).Item("CountryID").ToString.Equals("65") Then
                                    FSmartLicenseInfo.ProductCountryName = "Singapore"
                                End If
                                ' The TwoInOneKey column is optional, and a file without it gives
                                ' False instead of an exception.
                                FSmartLicenseInfo.ProductTwoInOneKey = If(.Columns.Contains("TwoInOneKey") = True, .Rows(0).Item("TwoInOneKey").ToString.ToUpper.Equals("Y"), False)

                                FSmartLicenseInfo.ServiceProviderName = .Rows(0).Item("DealerCompany").ToString
                                FSmartLicenseInfo.ServiceProviderContactPerson = .Rows(0).Item("DealerContact").ToString
                                FSmartLicenseInfo.ServiceProviderTelephone = .Rows(0).Item("DealerTelephone").ToString
                                FSmartLicenseInfo.ServiceProviderFax = .Rows(0).Item("DealerFax").ToString
                                FSmartLicenseInfo.ServiceProviderEmail = .Rows(0).Item("DealerEmail").ToString
                                FSmartLicenseInfo.ServiceProviderWebSite = .Rows(0).Item("DealerWebsite").ToString

                                ' Feature rows are filtered by the fixed header ID
                                ' "DynaMod-Special Module". Each flag is assigned only when its
                                ' row allows it, so a disallowed row leaves the flag at its
                                ' previous value.
                                For Each drAcModuleD As DataRow In FLicenseInfo.AcLicenseInfoModuleD.Select(String.Format("AcLicenseModuleHID='{0}'", "DynaMod-Special Module"))
                                    ' The IsAllow test in the condition is repeated in the
                                    ' assignment, so the value written here is True.
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Business Intelligence") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_BusinessIntelligence = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Stock Matrix") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_StockMatrix = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Subsidiary Company") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_SubsidiaryCompany = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Serial Number") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_SerialNumber = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Purchase Group Control") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_PurchaseGroupControl = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Purchase Request Control") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_PurchaseRequestControl = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Location Control") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_LocationControl = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Marketplace Hub") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_MarketplaceHub = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Marketplace Shopify") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_MarketplaceShopify = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Marketplace SmartShoppe") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_MarketplaceSmartShoppe = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Marketplace 11Street") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_Marketplace11Street = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Marketplace Lazada") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_MarketplaceLazada = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If

                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Shoppe2Go Basic") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_Shoppe2GoBasic = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Shoppe2Go Plus") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_Shoppe2GoPlus = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Shoppe2Go Premium") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_Shoppe2GoPremium = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If

                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Advance MultiCurrency") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_AdvanceMultiCurrency = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If

                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Marketplace SiteGiant") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_MarketplaceSiteGiant = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If

                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Marketplace Shopee") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_MarketplaceShopee = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If

                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Batch Email") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_BatchEmail = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Price Book") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_PriceBook = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Extended-Field") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_ExtendedField = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("OEM") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_OEM = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If

                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("SiteGiant ERP Serial Number") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.DynaMod_SpecialModule_SiteGiantERPSerialNumber = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If

                                Next
                            End With
                        Catch ex As Exception
                            ' Shows the full exception text only when not read-only; any fields
                            ' not yet read keep their defaults.
                            If IsReadOnly = False Then MessageBox.Show("Error checking license." & ControlChars.CrLf & ex.ToString, "BELDEMEX2018", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                End If
            End If

            ' Exact path: the upper-cased row ID must equal the upper-cased search name, e.g. row
            ' "I-Center" matches search "I-CENTER".
            If dr("AcLicenseModuleHID").ToString.ToUpper.Equals(strSearchName) Then
                If dr("Active").ToString.ToUpper.Equals("Y") Then
                    bIsFound = True

                    With FSmartLicenseInfo
                        .AcLicenseModuleHID = dr("AcLicenseModuleHID").ToString
                        .ProductLicenseType = dr("LicenseType").ToString
                        ' Here the user count comes straight from this row, unlike the DynaMod
                        ' path, which sums edition counters.
                        .ProductLicenseUserCount = Convert.ToInt32(dr("NumberOfUser"))

                        .FileExpiryDate = FLicenseInfo.FileExpiryDate
                    End With

                    Try
                        With FLicenseInfo.AcLicenseInfo
                            ' Same header reading as the DynaMod path, taken from the first
                            ' AcLicenseInfo row.
                            FSmartLicenseInfo.ProductSerialKey = .Rows(0).Item("SerialKey").ToString
                            FSmartLicenseInfo.ProductRegKey = .Rows(0).Item("RegKey").ToString
                            FSmartLicenseInfo.ProductSignatureID = .Rows(0).Item("SignatureID").ToString
                            FSmartLicenseInfo.ProductLicenseKey = .Rows(0).Item("LicenseKey").ToString

                            Dim smartAgent As New SmartLicenseAgent
                            smartAgent.CreateKc()

                            ' LicenseKey Example: XXXX XXXX XXXX XXXX XXXX XXXX XXXX
                            FSmartLicenseInfo.ProductIsActivate = smartAgent.IsLicenseKeyValid(FSmartLicenseInfo.ProductLicenseKey, FSmartLicenseInfo.ProductSignatureID)

                            FSmartLicenseInfo.ProductRegisteredToCompanyName = .Rows(0).Item("CompanyName").ToString
                            FSmartLicenseInfo.ProductRegisteredToCompanyROC = .Rows(0).Item("CompanyRoc").ToString

                            If Not IsDBNull(.Rows(0).Item("ActivateDate")) Then
                                FSmartLicenseInfo.ProductActivationDate = Convert.ToDateTime(.Rows(0).Item("ActivateDate"))
                            Else
                                FSmartLicenseInfo.ProductActivationDate = New Date(1899, 1, 1)
                            End If

                            FSmartLicenseInfo.ProductIsBlock = .Rows(0).Item("IsBlock").ToString.ToUpper.Equals("Y")
                            If Not IsDBNull(.Rows(0).Item("BlockFromDate")) Then
                                FSmartLicenseInfo.ProductBlockFromDate = Convert.ToDateTime(.Rows(0).Item("BlockFromDate"))
                            Else
                                FSmartLicenseInfo.ProductBlockFromDate = New Date(3000, 1, 1)
                            End If
                            If Not IsDBNull(.Rows(0).Item("BlockMessage")) Then
                                FSmartLicenseInfo.ProductBlockMessage = .Rows(0).Item("BlockMessage").ToString
                            End If

                            FSmartLicenseInfo.ProductIsVoid = .Rows(0).Item("IsVoid").ToString.ToUpper.Equals("Y")
                            If FSmartLicenseInfo.ProductIsVoid Then
                                FSmartLicenseInfo.ProductIsActivate = False
                            End If

                            If .Rows(0).Item("CountryID").ToString.Equals("60") Then
                                FSmartLicenseInfo.ProductCountryName = "Malaysia"
                            ElseIf .Rows(0).Item("CountryID").ToString.Equals("65") Then
                                FSmartLicenseInfo.ProductCountryName = "Singapore"
                            End If
                            FSmartLicenseInfo.ProductTwoInOneKey = If(.Columns.Contains("TwoInOneKey") = True, .Rows(0).Item("TwoInOneKey").ToString.ToUpper.Equals("Y"), False)

                            FSmartLicenseInfo.ServiceProviderName = .Rows(0).Item("DealerCompany").ToString
                            FSmartLicenseInfo.ServiceProviderContactPerson = .Rows(0).Item("DealerContact").ToString
                            FSmartLicenseInfo.ServiceProviderTelephone = .Rows(0).Item("DealerTelephone").ToString
                            FSmartLicenseInfo.ServiceProviderFax = .Rows(0).Item("DealerFax").ToString
                            FSmartLicenseInfo.ServiceProviderEmail = .Rows(0).Item("DealerEmail").ToString
                            FSmartLicenseInfo.ServiceProviderWebSite = .Rows(0).Item("DealerWebsite").ToString

                            ' Detail rows are filtered by the search name with single quotes
                            ' doubled for the Select filter, e.g. O'X becomes 'O''X'.
                            For Each drAcModuleD As DataRow In FLicenseInfo.AcLicenseInfoModuleD.Select(String.Format("AcLicenseModuleHID='{0}'", strSearchName.Replace("'", "''")))
                                ' The first allowed row's object ID becomes the module name and
                                ' the loop stops; disallowed rows are skipped.
                                If strSearchName = "SMARTBIZSQL" Or strSearchName = "SMARTBIZSOLUTION" Then
                                    If drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.SmartBizModuleName = drAcModuleD("AcLicenseObjectID").ToString
                                        Exit For
                                    Else
                                        Continue For
                                    End If
                                ElseIf strSearchName = "I-CENTER" Then
                                    ' Each flag is written only when its row is allowed, so it is
                                    ' set to True or left as it was.
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Business Intelligence") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.ICenter_Allow_Business_Intelligence = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("Promotion Module") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.ICenter_Allow_Promotion = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                ElseIf strSearchName = "I-KIOSK" Or strSearchName = "ONEEZ" Or strSearchName = "ONEFNB" Or strSearchName = "TNP-FULL" Or strSearchName = "TNP-KIOSK" Or strSearchName = "TNP-RETAIL" Or strSearchName = "TOUCHFNB" Or strSearchName = "TOUCHPOS" Then
                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("POS-CCTV Integration") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.POS_CCTV_Integration = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If

                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("POS-INCard Integration") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.POS_INCard_Integration = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If

                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("POS-MIFARE Integration") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.POS_MIFARE_Integration = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If

                                    If drAcModuleD("AcLicenseObjectID").ToString.Equals("POS-MYEGEIS Integration") AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                        FSmartLicenseInfo.POS_MYEG_EIS_Integration = drAcModuleD("IsAllow").ToString.Equals("Y")
                                    End If
                                End If
                            Next
                        End With
                    Catch ex As Exception
                        If IsReadOnly = False Then MessageBox.Show("Error checking license." & ControlChars.CrLf & ex.ToString, "BELDEMEX2018", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    ' The exact match ends the scan, so later header rows are ignored on this
                    ' path.
                    Exit For
                End If
            End If
        Next

        ' SmartCover
        If FSmartLicenseInfo.ProductIsActivate Then
            ' The cover lookup runs only for an activated product, after all header rows have been
            ' read, with a fresh collection each time.
            FCoverInfoCollection = New SmartLicenseInfoCollection
            ' The return value is not used; the results arrive through FCoverInfoCollection.
            Validate_SmartCover_License(COVER_NAME_PREFIX & strSearchName, FSmartLicenseInfo.ProductSerialKey)
            Dim tmpSmartLicneseInfo As SmartLicenseInfo = Nothing
            ' Keeps the entry with the latest CoverExpiryDate, the first one on a tie; e.g.
            ' 2024-06-30 and 2025-06-30 give the 2025 entry.
            For Each tmpInfo As SmartLicenseInfo In FCoverInfoCollection
                If tmpSmartLicneseInfo Is Nothing Then
                    tmpSmartLicneseInfo = tmpInfo
                Else
                    If tmpInfo.CoverExpiryDate > tmpSmartLicneseInfo.CoverExpiryDate Then tmpSmartLicneseInfo = tmpInfo
                End If
            Next
            If tmpSmartLicneseInfo IsNot Nothing Then
                With FSmartLicenseInfo
                    ' Cover fields are copied only when the chosen cover names this product's
                    ' serial key, the same key used to filter covers in
                    ' Validate_SmartCover_License.
                    If .ProductSerialKey = tmpSmartLicneseInfo.CoverSerialKey Then
                        .CoverIsSubscribe = tmpSmartLicneseInfo.CoverIsSubscribe
                        .CoverProductSerialKey = tmpSmartLicneseInfo.CoverProductSerialKey
                        .CoverSerialKey = tmpSmartLicneseInfo.CoverSerialKey
                        .CoverActivationDate = tmpSmartLicneseInfo.CoverActivationDate
                        .CoverExpiryDate = tmpSmartLicneseInfo.CoverExpiryDate
                        .CoverDaysToExpire = tmpSmartLicneseInfo.CoverDaysToExpire
                        .CoverYearVersion = tmpSmartLicneseInfo.CoverYearVersion
                    End If
                End With
            End If
        End If

        ' Returns whether a module was found, whether or not a cover was attached.
        Return bIsFound
    End Function

    ''' <summary>
    ''' Scans every encrypted file again, keeping those whose CoverForSerialKey equals the product's
    ''' key, marked activated and not void, with an active "SMART COVER" header and an allowed
    ''' detail row whose object ID matches the cover name. Each qualifying file adds one entry to
    ''' FCoverInfoCollection.
    ''' </summary>
    Private Function Validate_SmartCover_License(ByVal strCoverName As String, ByVal strProductSerialKey As String) As Boolean
        Dim bIsFound As Boolean

        Dim strRealSearchName As String = strCoverName.ToUpper

        Dim ldir As New DirectoryInfo(LICENSE_DIRECTORY)
        ' Uses the wildcard even when a serial key is bound, because cover files have their own
        ' keys.
        Dim lfiles As FileInfo() = ldir.GetFiles(LICENSE_FILE_EXTENTION)

        For Each fl As FileInfo In lfiles
            Dim strSerialKey As String = fl.Name.Replace(LICENSE_FILE_SUFFIX, String.Empty)
            Dim licInfo As SerializeLicenseInfo = Nothing
            ' The ByRef overload loads into a local so FLicenseInfo, still in use by
            ' Validate_License, is not replaced.
            If Not RetrieveLicenseInfo(strSerialKey, fl.FullName, licInfo) Then
                ' Unreadable cover files go through the same repair, which may rerun the whole
                ' search.
                DownloadCorruptLicnesefile(strSerialKey, fl.FullName)
            Else
                With licInfo.AcLicenseInfo
                    ' Exact, case-sensitive comparison; files belonging to other products are
                    ' skipped.
                    If .Rows(0).Item("CoverForSerialKey").ToString = strProductSerialKey Then
                        ' Both sides of And are evaluated, so IsVoid is read even when IsActivate
                        ' is not "Y".
                        If .Rows(0).Item("IsActivate").ToString.ToUpper.Equals("Y") And Not .Rows(0).Item("IsVoid").ToString.ToUpper = "Y" Then
                            For Each dr As DataRow In licInfo.AcLicenseInfoModuleH.Rows
                                If dr("AcLicenseModuleHID").ToString.ToUpper.Equals("SMART COVER") Then
                                    If dr("Active").ToString.ToUpper.Equals("Y") Then
                                        Try
                                            ' Detail rows are filtered by the "Smart Cover" header
                                            ' ID; their object ID must equal the upper-cased cover
                                            ' name, e.g. "COVER-DYNAMOD".
                                            For Each drAcModuleD As DataRow In licInfo.AcLicenseInfoModuleD.Select(String.Format("AcLicenseModuleHID='{0}'", "Smart Cover"))
                                                If drAcModuleD("AcLicenseObjectID").ToString.ToUpper.Equals(strRealSearchName) AndAlso drAcModuleD("IsAllow").ToString.Equals("Y") Then
                                                    Dim tmpLicenseInfo As New SmartLicenseInfo
                                                    tmpLicenseInfo.AcLicenseModuleHID = dr("AcLicenseModuleHID").ToString
                                                    tmpLicenseInfo.ProductSerialKey = .Rows(0).Item("SerialKey").ToString
                                                    tmpLicenseInfo.CoverProductSerialKey = .Rows(0).Item("SerialKey").ToString
                                                    ' The IsActivate check above means this is True for
                                                    ' every entry added, and CoverIsSubscribe copies it.
                                                    tmpLicenseInfo.ProductIsActivate = .Rows(0).Item("IsActivate").ToString.ToUpper.Equals("Y")
                                                    tmpLicenseInfo.CoverIsSubscribe = tmpLicenseInfo.ProductIsActivate
                                                    ' CoverSerialKey holds the product key this cover is
                                                    ' for, while CoverProductSerialKey above holds the
                                                    ' cover file's own key.
                                                    tmpLicenseInfo.CoverSerialKey = .Rows(0).Item("CoverForSerialKey").ToString
                                                    ' ActivationDate
                                                    If Not IsDBNull(.Rows(0).Item("ActivateDate")) Then
                                                        tmpLicenseInfo.ProductActivationDate = Convert.ToDateTime(.Rows(0).Item("ActivateDate"))
                                                    Else
                                                        tmpLicenseInfo.ProductActivationDate = New Date(1899, 1, 1)
                                                    End If
                                                    tmpLicenseInfo.CoverActivationDate = tmpLicenseInfo.ProductActivationDate
                                                    ' CoverExpiryDate
                                                    If Not IsDBNull(.Rows(0).Item("CoverExpiryDate")) Then
                                                        tmpLicenseInfo.CoverExpiryDate = Convert.ToDateTime(.Rows(0).Item("CoverExpiryDate"))
                                                    Else
                                                        ' A missing expiry becomes 1899-01-01, so any dated
                                                        ' cover wins the selection in Validate_License.
                                                        tmpLicenseInfo.CoverExpiryDate = New Date(1899, 1, 1)
                                                    End If
                                                    ' CoverYearVersion
                                                    If Not IsDBNull(.Rows(0).Item("CoverVersion")) Then
                                                        tmpLicenseInfo.CoverYearVersion = Convert.ToInt32(.Rows(0).Item("CoverVersion"))
                                                    Else
                                                        ' 1899 is the placeholder when the cover version is
                                                        ' missing.
                                                        tmpLicenseInfo.CoverYearVersion = 1899
                                                    End If
                                                    ' Counts day boundaries from today to expiry: today
                                                    ' 2024-01-10 and expiry 2024-01-31 give 21, and an
                                                    ' expired cover gives a negative count.
                                                    tmpLicenseInfo.CoverDaysToExpire = DateDiff(DateInterval.Day, Now.Date, tmpLicenseInfo.CoverExpiryDate)

                                                    FCoverInfoCollection.Add(tmpLicenseInfo)
                                                    ' One entry per file; later detail rows of the same
                                                    ' file are not checked.
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                            ' Errors show the full exception only when not
                                            ' read-only, and the file adds no entry.
                                            If IsReadOnly = False Then MsgBox(ex.ToString)
                                        End Try
                                        ' Only the first active "SMART COVER" header in each file
                                        ' is processed.
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                End With
            End If
        Next

        Return bIsFound
    End Function

    ''' <summary>
    ''' Decrypts the file with its serial key, decompresses the bytes to XML and deserializes it
    ''' into FLicenseInfo. Returns False when decryption gives Nothing or any step throws; on
    ''' failure FLicenseInfo keeps its previous content.
    ''' </summary>
    Private Function RetrieveLicenseInfo(ByVal strSerialKey As String, ByVal strFullFileName As String) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim crypto As New EldeNixFileCrypto
            ' The crypto object follows this manager's read-only flag.
            crypto.IsReadOnly = IsReadOnly
            Dim tmpBuf As Byte() = crypto.DecryptFile(strFullFileName, strSerialKey)
            ' A Nothing result is treated as failure without an exception, so the caller still
            ' sends the file to repair.
            If tmpBuf IsNot Nothing Then
                Dim xmlStr As String = SmartLib.Decompress(tmpBuf)
                FLicenseInfo = GenericXmlSerializer.DeserializeObject(Of SerializeLicenseInfo)(xmlStr)
                bRet = True
            End If
        Catch ex As Exception
            ' Only the exception message is shown, and only when not read-only.
            If IsReadOnly = False Then MsgBox(ex.Message)
            bRet = False
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Same steps as the overload above, but the result goes to the caller's variable and
    ''' FLicenseInfo is untouched.
    ''' </summary>
    Private Function RetrieveLicenseInfo(ByVal strSerialKey As String, ByVal strFullFileName As String, ByRef licInfo As SerializeLicenseInfo) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim crypto As New EldeNixFileCrypto
            crypto.IsReadOnly = IsReadOnly
            Dim tmpBuf As Byte() = crypto.DecryptFile(strFullFileName, strSerialKey)
            If tmpBuf IsNot Nothing Then
                Dim xmlStr As String = SmartLib.Decompress(tmpBuf)
                licInfo = GenericXmlSerializer.DeserializeObject(Of SerializeLicenseInfo)(xmlStr)
                bRet = True
            End If
        Catch ex As Exception
            If IsReadOnly = False Then MsgBox(ex.Message)
            bRet = False
        End Try
        Return bRet
    End Function
    ''' <summary>
    ''' Loads a file into FLicenseInfo with the crypto object read-only and no messages, leaving
    ''' FSmartLicenseInfo as it was.
    ''' </summary>
    Public Function ReadLicenseFile(ByVal strSerialKey As String, ByVal strFullFileName As String) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim crypto As New EldeNixFileCrypto
            crypto.IsReadOnly = True
            Dim tmpBuf As Byte() = crypto.DecryptFile(strFullFileName, strSerialKey)
            If tmpBuf IsNot Nothing Then
                Dim xmlStr As String = SmartLib.Decompress(tmpBuf)
                FLicenseInfo = GenericXmlSerializer.DeserializeObject(Of SerializeLicenseInfo)(xmlStr)
                bRet = True
            End If
        Catch ex As Exception
            bRet = False
        End Try
        Return bRet
    End Function


    ''' <summary>
    ''' Shared check that a file decrypts, decompresses and deserializes; the result is discarded
    ''' and no instance state changes.
    ''' </summary>
    Public Shared Function VerifyLicenseFile(ByVal strSerialKey As String, ByVal strFullFileName As String) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim crypto As New EldeNixFileCrypto
            crypto.IsReadOnly = True
            Dim tmpBuf As Byte() = crypto.DecryptFile(strFullFileName, strSerialKey)
            If tmpBuf IsNot Nothing Then
                Dim xmlStr As String = SmartLib.Decompress(tmpBuf)
                Dim CheckLoad As SerializeLicenseInfo
                CheckLoad = GenericXmlSerializer.DeserializeObject(Of SerializeLicenseInfo)(xmlStr)
                bRet = True
            End If
        Catch ex As Exception
            bRet = False
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Runs on the worker thread started by FindLicenseByName and reads FSmartLicenseInfo,
    ''' CompanyRemark and IsSkipDate as they are when it runs.
    ''' </summary>
    Public Sub UpdateActiveUserInfoThreading()
        Dim smartAgent As New SmartLicenseAgent
        smartAgent.UpdateActiveUserInfo(FSmartLicenseInfo.ProductRegKey, FSmartLicenseInfo.ProductRegisteredToCompanyName, FSmartLicenseInfo.ProductRegisteredToCompanyROC, FSmartLicenseInfo.ProductSerialKey, FSmartLicenseInfo.CoverProductSerialKey, CompanyRemark)
        ' The download follows the update call on the same thread, using the product key and the
        ' cover file's own key.
        smartAgent.DownloadLicenseFile(FSmartLicenseInfo.ProductSerialKey, FSmartLicenseInfo.CoverProductSerialKey, IsSkipDate)
    End Sub

    ''' <summary>
    ''' Only acts when not read-only: logs in to the license service, asks the agent for a fresh
    ''' copy of the file, and reports the outcome.
    ''' </summary>
    Private Sub DownloadCorruptLicnesefile(ByVal strSerialKey As String, ByVal LicenseFileName As String)
        If IsReadOnly = False Then
            Dim smartAgent As New SmartLicenseAgent
            Dim blstatus As Boolean = False
            Try
                Dim IMSServer As String = "http://license.vendor.example"
                Dim IMSPort As String = "8000"
                ' The singleton socket is set up with an address built from the server and port
                ' values plus "/bin".
                SmartIMSSocket.Instance().InitSocketInstance((String.Format("{0}:{1}/bin", IMSServer, IMSPort)))
                ' A failed login leaves blstatus False, which leads to the failure message.
                If SmartIMSSocket.Instance().LoginWithEncryptPassword("LICENSE", "<ENCRYPTED_PASSWORD>", "SmartLicense") Then
                    If smartAgent.RetrieveLicenseFile(strSerialKey, True) Then
                        blstatus = True
                    Else
                        blstatus = False
                    End If
                End If
            Catch ex As Exception
                ' Any exception in setup, login or retrieval counts as a failed repair.
                blstatus = False
            End Try

            If blstatus Then
                Dim RetVal As MsgBoxResult
                ' With no button style given the box shows only OK, so dismissing it leads to the
                ' retry.
                RetVal = MsgBox("Corrupted License File Found - " & strSerialKey & ControlChars.CrLf & ControlChars.CrLf & "System Auto Repaired the File." & ControlChars.CrLf & ControlChars.CrLf & "Click OK to Retry", MsgBoxStyle.Exclamation, "Checking License File")
                If RetVal = MsgBoxResult.Ok Then
                    ' Reruns the whole search with only the stored product name, so CompanyRemark
                    ' becomes empty and FSmartLicenseInfo is replaced; its result is discarded,
                    ' and the caller's file loop then continues.
                    FindLicenseByName(FSmartLicenseInfo.ProductName) 'Chg 20111201
                End If
            Else
                ' The failure message leaves the file as it is and the search moves on to the next
                ' file.
                MsgBox("Corrupted License File Found - " & strSerialKey & ControlChars.CrLf & ControlChars.CrLf & "System Failed to Repair the File" & ControlChars.CrLf & ControlChars.CrLf & "Try Logout and Login again the System", MsgBoxStyle.OkOnly, "Checking License File")
            End If
        End If
    End Sub

End Class
