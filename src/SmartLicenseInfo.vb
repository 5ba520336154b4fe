''' <summary>
''' One licence as SmartLicenseManager reads it from a licence file and its Smart Cover. Each
''' property is what ISmartLicenseReader returns under the same name; strings start empty.
''' </summary>
Public Class SmartLicenseInfo
    ''' <summary>
    ''' Strings here start as String.Empty rather than Nothing, so callers can compare or join them
    ''' before any licence is read. Date properties start at Date.MinValue, Integer ones at 0 and
    ''' Boolean ones at False until set.
    ''' </summary>
    Public Property EldeNixWebSite As String = String.Empty
    ''' <summary>
    ''' Finding a licence does not make this True: FindTests finds an I-KIOSK licence whose key
    ''' AgentIsLicenseKeyValid refuses, and expects False here.
    ''' </summary>
    Public Property ProductIsActivate As Boolean
    Public Property ProductSerialKey As String = String.Empty
    Public Property ProductLicenseKey As String = String.Empty
    Public Property ProductRegisteredToCompanyName As String = String.Empty
    Public Property ProductRegisteredToCompanyROC As String = String.Empty
    Public Property ProductActivationDate As Date
    Public Property ProductLicenseType As String = String.Empty
    ''' <summary>
    ''' For DynaMod the reader reports the sum over the active editions. In FindTests,
    ''' STD-Accounting 3 plus PRO-Full 2 gives 5, and ENT-Inventory's 4 is left out because that
    ''' module was saved inactive.
    ''' </summary>
    Public Property ProductLicenseUserCount As Integer
    Public Property ProductIsBlock As Boolean
    ''' <summary>
    ''' When a licence is blocked but its BlockFromDate is null, FindTests expects 3000-01-01 here.
    ''' DialogTests shows a block date of yesterday opening the activation dialog about ten seconds
    ''' after the find.
    ''' </summary>
    Public Property ProductBlockFromDate As Date
    Public Property ProductBlockMessage As String = String.Empty
    Public Property ProductTwoInOneKey As Boolean
    ''' <summary>
    ''' FindDetailTests saves the SMARTBIZSQL objects as Payroll (inactive), Accounting and
    ''' Inventory, and expects Accounting here.
    ''' </summary>
    Public Property SmartBizModuleName As String = String.Empty
    ''' <summary>
    ''' Holds a country name, not an ID: the licence's CountryID of 65 is read back as Singapore in
    ''' FindDetailTests.
    ''' </summary>
    Public Property ProductCountryName As String = String.Empty
    ''' <summary>
    ''' Each edition count holds an active module's users only; ENT-Inventory saved with 4 users but
    ''' inactive reads 0.
    ''' </summary>
    Public Property DynaMod_STD_Accounting_UserCount As Integer
    Public Property DynaMod_STD_Inventory_UserCount As Integer
    Public Property DynaMod_STD_Full_UserCount As Integer
    Public Property DynaMod_PRO_Accounting_UserCount As Integer
    Public Property DynaMod_PRO_Inventory_UserCount As Integer
    Public Property DynaMod_PRO_Full_UserCount As Integer
    Public Property DynaMod_ENT_Accounting_UserCount As Integer
    Public Property DynaMod_ENT_Inventory_UserCount As Integer
    Public Property DynaMod_ENT_Full_UserCount As Integer
    ''' <summary>
    ''' Expiry dates come from the module's own expiry. A module saved without one, such as
    ''' DynaMod-Web-API in FindTests, reads 1899-01-01 rather than Date.MinValue.
    ''' </summary>
    Public Property DynaMod_MarketPlace_ExpiryDate As Date
    Public Property DynaMod_Online_Store_ExpiryDate As Date
    ''' <summary>
    ''' The module's user count serves as its store count: DynaMod-Online-Store saved with 6 reads 6
    ''' here, with its expiry of 2027-06-30 in the matching date.
    ''' </summary>
    Public Property DynaMod_MarketPlace_StoreCount As Integer
    Public Property DynaMod_Online_Store_StoreCount As Integer
    Public Property DynaMod_Adidas_Integration_ExpiryDate As Date
    Public Property DynaMod_Karl_Lagerfeld_Integration_ExpiryDate As Date
    Public Property DynaMod_i_Bank_Integration_ExpiryDate As Date
    Public Property DynaMod_SQL_Accounting_Integration_ExpiryDate As Date
    Public Property DynaMod_WMS_BCS_Integration_ExpiryDate As Date
    Public Property DynaMod_Web_API_ExpiryDate As Date
    Public Property DynaMod_BI_Plus_ExpiryDate As Date
    Public Property DynaMod_AutoCount_Integration_ExpiryDate As Date
    Public Property DynaMod_BI_Plus_Standard_ExpiryDate As Date
    Public Property DynaMod_BI_Plus_Enterprise_ExpiryDate As Date
    Public Property DynaMod_SiteGiant_ERP_ExpiryDate As Date
    Public Property DynaMod_O2O_ECOM_ExpiryDate As Date
    Public Property DynaMod_Price_Checker_ExpiryDate As Date
    ''' <summary>
    ''' These integers take the module's count as saved; DynaMod-Web-API saved with 1 reads 1.
    ''' </summary>
    Public Property DynaMod_Adidas_Integration As Integer
    Public Property DynaMod_Karl_Lagerfeld_Integration As Integer
    Public Property DynaMod_i_Bank_Integration As Integer
    Public Property DynaMod_SQL_Accounting_Integration As Integer
    Public Property DynaMod_WMS_BCS_Integration As Integer
    Public Property DynaMod_Web_API As Integer
    Public Property DynaMod_AutoCount_Integration As Integer
    Public Property DynaMod_BI_Plus_Standard As Integer
    Public Property DynaMod_BI_Plus_Enterprise As Integer
    Public Property DynaMod_BI_Plus As Integer
    Public Property DynaMod_SiteGiant_ERP_StoreCount As Integer
    Public Property DynaMod_O2O_ECOM_StoreCount As Integer
    Public Property DynaMod_Price_Checker_StoreCount As Integer
    ''' <summary>
    ''' Each flag comes from an object of the DynaMod-Special Module entry. In FindTests, Stock
    ''' Matrix saved active reads True, and OEM saved with N reads False.
    ''' </summary>
    Public Property DynaMod_SpecialModule_BusinessIntelligence As Boolean
    Public Property DynaMod_SpecialModule_StockMatrix As Boolean
    Public Property DynaMod_SpecialModule_SubsidiaryCompany As Boolean
    Public Property DynaMod_SpecialModule_SerialNumber As Boolean
    Public Property DynaMod_SpecialModule_PurchaseGroupControl As Boolean
    Public Property DynaMod_SpecialModule_PurchaseRequestControl As Boolean
    Public Property DynaMod_SpecialModule_LocationControl As Boolean
    Public Property DynaMod_SpecialModule_MarketplaceHub As Boolean
    Public Property DynaMod_SpecialModule_MarketplaceShopify As Boolean
    Public Property DynaMod_SpecialModule_MarketplaceSmartShoppe As Boolean
    Public Property DynaMod_SpecialModule_Marketplace11Street As Boolean
    Public Property DynaMod_SpecialModule_MarketplaceLazada As Boolean
    Public Property DynaMod_SpecialModule_Shoppe2GoBasic As Boolean
    Public Property DynaMod_SpecialModule_Shoppe2GoPlus As Boolean
    Public Property DynaMod_SpecialModule_Shoppe2GoPremium As Boolean
    Public Property DynaMod_SpecialModule_AdvanceMultiCurrency As Boolean
    Public Property DynaMod_SpecialModule_MarketplaceSiteGiant As Boolean
    Public Property DynaMod_SpecialModule_MarketplaceShopee As Boolean
    Public Property DynaMod_SpecialModule_BatchEmail As Boolean
    Public Property DynaMod_SpecialModule_PriceBook As Boolean
    Public Property DynaMod_SpecialModule_ExtendedField As Boolean
    Public Property DynaMod_SpecialModule_OEM As Boolean
    Public Property DynaMod_SpecialModule_SiteGiantERPSerialNumber As Boolean
    ''' <summary>
    ''' Both flags come from the I-CENTER module's objects: Business Intelligence saved active reads
    ''' True, and Promotion Module saved with N reads False.
    ''' </summary>
    Public Property ICenter_Allow_Business_Intelligence As Boolean
    Public Property ICenter_Allow_Promotion As Boolean
    ''' <summary>
    ''' The object POS-MYEGEIS Integration sets POS_MYEG_EIS_Integration. An object the licence does
    ''' not carry, INCard in FindDetailTests, reads False.
    ''' </summary>
    Public Property POS_CCTV_Integration As Boolean
    Public Property POS_INCard_Integration As Boolean
    Public Property POS_MIFARE_Integration As Boolean
    Public Property POS_MYEG_EIS_Integration As Boolean
    Public Property CoverIsSubscribe As Boolean
    Public Property CoverSerialKey As String = String.Empty
    Public Property CoverProductSerialKey As String = String.Empty
    Public Property CoverActivationDate As Date
    Public Property CoverExpiryDate As Date
    Public Property CoverDaysToExpire As Integer
    Public Property CoverYearVersion As Integer
    ''' <summary>
    ''' FindDetailTests expects the dealer's name, contact person and e-mail from the licence file
    ''' here.
    ''' </summary>
    Public Property ServiceProviderName As String = String.Empty
    Public Property ServiceProviderContactPerson As String = String.Empty
    Public Property ServiceProviderTelephone As String = String.Empty
    Public Property ServiceProviderFax As String = String.Empty
    Public Property ServiceProviderEmail As String = String.Empty
    Public Property ServiceProviderWebSite As String = String.Empty
    ''' <summary>
    ''' A void licence is still shown: the activation dialog labels its serial key VD-0001(Void).
    ''' </summary>
    Public Property ProductIsVoid As Boolean
    Public Property ProductName As String = String.Empty
    Public Property ProductRegKey As String = String.Empty
    Public Property ProductSignatureID As String = String.Empty
    Public Property AcLicenseModuleHID As String = String.Empty
    ''' <summary>
    ''' Manual activation refuses a file whose expiry is yesterday as already expired. One expiring
    ''' in 30 days passes that check and fails on the registration key instead.
    ''' </summary>
    Public Property FileExpiryDate As Date
End Class
