' Exposes one module's license record to COM and cross-AppDomain callers through
' ISmartLicenseReader, and forwards a few online license operations to SmartLicenseAgent. A caller
' first runs one of the FindLicenseByName variants. Each variant builds a new SmartLicenseManager,
' calls the manager's method of the same name and returns its Boolean. Every accessor afterwards
' reads one field of that manager's SmartLicInfo at call time and returns it. The manager field is
' the only lookup state the reader keeps, so each Find call discards the previous result. The
' Agent methods build a new agent per call: key checking, registering and deactivating use the
' current manager, while the server-time and cover-date checks do not.
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Runtime
Imports System.Runtime.InteropServices

''' <summary>
''' ClassInterfaceType.None stops COM from generating a class interface, so COM clients reach this
''' object only through ISmartLicenseReader. The fixed Guid is its CLSID; changing it breaks
''' existing registrations and clients that create the class by that id. Because the class inherits
''' MarshalByRefObject, a caller in another AppDomain talks to this one instance through a proxy
''' rather than to a copy. The manager set by a Find call is therefore seen by every later call
''' through that proxy.
''' </summary>
<ClassInterface(ClassInterfaceType.None)> _
<Guid("59EE53EF-A762-4300-90B6-381FB2478326")> _
Public Class SmartLicenseReader
    Inherits MarshalByRefObject
    Implements ISmartLicenseReader

    ''' <summary>
    ''' Set only by the FindLicenseByName variants, each of which replaces it with a new manager. It
    ''' is Nothing until one of them runs. The accessors and AgentIsLicenseKeyValid dereference it
    ''' and throw NullReferenceException if called first, and AgentRegisterLicense and
    ''' AgentDeactivateLicense would pass Nothing to the agent.
    ''' </summary>
    Private FLicenseManger As SmartLicenseManager
    ''' <summary>
    ''' Overwritten at the start of every Agent method before use, so no agent carries state from
    ''' one Agent call to the next.
    ''' </summary>
    Private FLicenseAgent As SmartLicenseAgent

    ''' <summary>
    ''' Every accessor from here to ServiceProviderWebSite follows one pattern: it reads the current
    ''' manager's SmartLicInfo at call time, with no caching or validation. The same accessor can
    ''' return different values before and after another Find call.
    ''' </summary>
    Public Function EldeNixWebSite() As String Implements ISmartLicenseReader.EldeNixWebSite
        Return FLicenseManger.SmartLicInfo.EldeNixWebSite
    End Function

    ''' <summary>
    ''' A Find that returns False still leaves its new manager in the field, so checking the Find
    ''' result before trusting this flag or any other value is up to the caller.
    ''' </summary>
    Public Function ProductIsActivate() As Boolean Implements ISmartLicenseReader.ProductIsActivate
        Return FLicenseManger.SmartLicInfo.ProductIsActivate
    End Function

    Public Function ProductSerialKey() As String Implements ISmartLicenseReader.ProductSerialKey
        Return FLicenseManger.SmartLicInfo.ProductSerialKey
    End Function

    ''' <summary>
    ''' Separate from ProductSerialKey. AgentIsLicenseKeyValid checks a key passed in by the caller,
    ''' not this stored one.
    ''' </summary>
    Public Function ProductLicenseKey() As String Implements ISmartLicenseReader.ProductLicenseKey
        Return FLicenseManger.SmartLicInfo.ProductLicenseKey
    End Function

    Public Function ProductRegisteredToCompanyName() As String Implements ISmartLicenseReader.ProductRegisteredToCompanyName
        Return FLicenseManger.SmartLicInfo.ProductRegisteredToCompanyName
    End Function

    Public Function ProductRegisteredToCompanyROC() As String Implements ISmartLicenseReader.ProductRegisteredToCompanyROC
        Return FLicenseManger.SmartLicInfo.ProductRegisteredToCompanyROC
    End Function

    ''' <summary>
    ''' Visual Basic Date is the value type DateTime and can never be null, so there is no separate
    ''' not-set signal. A caller must compare against whatever default value SmartLicInfo holds for
    ''' an unset date.
    ''' </summary>
    Public Function ProductActivationDate() As Date Implements ISmartLicenseReader.ProductActivationDate
        Return FLicenseManger.SmartLicInfo.ProductActivationDate
    End Function

    Public Function ProductLicenseType() As String Implements ISmartLicenseReader.ProductLicenseType
        Return FLicenseManger.SmartLicInfo.ProductLicenseType
    End Function

    Public Function ProductLicenseUserCount() As Integer Implements ISmartLicenseReader.ProductLicenseUserCount
        Return FLicenseManger.SmartLicInfo.ProductLicenseUserCount
    End Function

    ''' <summary>
    ''' The three block accessors are independent reads. Nothing here ties ProductBlockFromDate or
    ''' ProductBlockMessage to ProductIsBlock, so a caller deciding whether to block must test the
    ''' flag itself.
    ''' </summary>
    Public Function ProductIsBlock() As Boolean Implements ISmartLicenseReader.ProductIsBlock
        Return FLicenseManger.SmartLicInfo.ProductIsBlock
    End Function

    Public Function ProductBlockFromDate() As Date Implements ISmartLicenseReader.ProductBlockFromDate
        Return FLicenseManger.SmartLicInfo.ProductBlockFromDate
    End Function

    Public Function ProductBlockMessage() As String Implements ISmartLicenseReader.ProductBlockMessage
        Return FLicenseManger.SmartLicInfo.ProductBlockMessage
    End Function

    Public Function ProductTwoInOneKey() As Boolean Implements ISmartLicenseReader.ProductTwoInOneKey
        Return FLicenseManger.SmartLicInfo.ProductTwoInOneKey
    End Function
    '--------SmartBiz-------
    Public Function SmartBizModuleName() As String Implements ISmartLicenseReader.SmartBizModuleName
        ' Read from the same SmartLicInfo as the product values; the reader does not check it
        ' against the module name given to the last Find call.
        Return FLicenseManger.SmartLicInfo.SmartBizModuleName
    End Function

    Public Function ProductCountryName() As String Implements ISmartLicenseReader.ProductCountryName
        Return FLicenseManger.SmartLicInfo.ProductCountryName
    End Function
    '--DynaMod--
    Public Function DynaMod_STD_Accounting_UserCount() As Integer Implements ISmartLicenseReader.DynaMod_STD_Accounting_UserCount
        ' The nine user counts form a grid of three editions (STD, PRO, ENT) by three scopes
        ' (Accounting, Inventory, Full). Each is a separate field, and the reader neither sums
        ' them nor picks the highest.
        Return FLicenseManger.SmartLicInfo.DynaMod_STD_Accounting_UserCount
    End Function

    Public Function DynaMod_STD_Inventory_UserCount() As Integer Implements ISmartLicenseReader.DynaMod_STD_Inventory_UserCount
        Return FLicenseManger.SmartLicInfo.DynaMod_STD_Inventory_UserCount
    End Function

    Public Function DynaMod_STD_Full_UserCount() As Integer Implements ISmartLicenseReader.DynaMod_STD_Full_UserCount
        Return FLicenseManger.SmartLicInfo.DynaMod_STD_Full_UserCount
    End Function

    Public Function DynaMod_PRO_Accounting_UserCount() As Integer Implements ISmartLicenseReader.DynaMod_PRO_Accounting_UserCount
        Return FLicenseManger.SmartLicInfo.DynaMod_PRO_Accounting_UserCount
    End Function

    Public Function DynaMod_PRO_Inventory_UserCount() As Integer Implements ISmartLicenseReader.DynaMod_PRO_Inventory_UserCount
        Return FLicenseManger.SmartLicInfo.DynaMod_PRO_Inventory_UserCount
    End Function

    Public Function DynaMod_PRO_Full_UserCount() As Integer Implements ISmartLicenseReader.DynaMod_PRO_Full_UserCount
        Return FLicenseManger.SmartLicInfo.DynaMod_PRO_Full_UserCount
    End Function

    Public Function DynaMod_ENT_Accounting_UserCount() As Integer Implements ISmartLicenseReader.DynaMod_ENT_Accounting_UserCount
        Return FLicenseManger.SmartLicInfo.DynaMod_ENT_Accounting_UserCount
    End Function

    Public Function DynaMod_ENT_Inventory_UserCount() As Integer Implements ISmartLicenseReader.DynaMod_ENT_Inventory_UserCount
        Return FLicenseManger.SmartLicInfo.DynaMod_ENT_Inventory_UserCount
    End Function

    Public Function DynaMod_ENT_Full_UserCount() As Integer Implements ISmartLicenseReader.DynaMod_ENT_Full_UserCount
        Return FLicenseManger.SmartLicInfo.DynaMod_ENT_Full_UserCount
    End Function

    ''' <summary>
    ''' The MarketPlace and Online_Store pairs each have an expiry date here and a store count
    ''' below. The interface declares both pairs in the opposite order. That is harmless because
    ''' each Implements clause binds by member, not by position in the class.
    ''' </summary>
    Public Function DynaMod_MarketPlace_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_MarketPlace_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_MarketPlace_ExpiryDate
    End Function

    Public Function DynaMod_Online_Store_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_Online_Store_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_Online_Store_ExpiryDate
    End Function

    Public Function DynaMod_MarketPlace_StoreCount() As Integer Implements ISmartLicenseReader.DynaMod_MarketPlace_StoreCount
        Return FLicenseManger.SmartLicInfo.DynaMod_MarketPlace_StoreCount
    End Function

    Public Function DynaMod_Online_Store_StoreCount() As Integer Implements ISmartLicenseReader.DynaMod_Online_Store_StoreCount
        Return FLicenseManger.SmartLicInfo.DynaMod_Online_Store_StoreCount
    End Function

    ''' <summary>
    ''' Each integration from Adidas through BI_Plus_Enterprise has an ExpiryDate accessor here and
    ''' an Integer accessor of the same base name further down. The two come from separate fields,
    ''' and the reader never checks one against the other.
    ''' </summary>
    Public Function DynaMod_Adidas_Integration_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_Adidas_Integration_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_Adidas_Integration_ExpiryDate
    End Function

    Public Function DynaMod_Karl_Lagerfeld_Integration_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_Karl_Lagerfeld_Integration_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_Karl_Lagerfeld_Integration_ExpiryDate
    End Function

    Public Function DynaMod_i_Bank_Integration_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_i_Bank_Integration_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_i_Bank_Integration_ExpiryDate
    End Function

    Public Function DynaMod_SQL_Accounting_Integration_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_SQL_Accounting_Integration_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_SQL_Accounting_Integration_ExpiryDate
    End Function

    Public Function DynaMod_WMS_BCS_Integration_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_WMS_BCS_Integration_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_WMS_BCS_Integration_ExpiryDate
    End Function

    Public Function DynaMod_Web_API_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_Web_API_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_Web_API_ExpiryDate
    End Function

    Public Function DynaMod_BI_Plus_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_BI_Plus_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_BI_Plus_ExpiryDate
    End Function

    Public Function DynaMod_AutoCount_Integration_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_AutoCount_Integration_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_AutoCount_Integration_ExpiryDate
    End Function

    Public Function DynaMod_BI_Plus_Standard_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_BI_Plus_Standard_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_BI_Plus_Standard_ExpiryDate
    End Function

    Public Function DynaMod_BI_Plus_Enterprise_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_BI_Plus_Enterprise_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_BI_Plus_Enterprise_ExpiryDate
    End Function

    ''' <summary>
    ''' SiteGiant_ERP, O2O_ECOM and Price_Checker pair their expiry dates with StoreCount accessors
    ''' instead of a plain Integer accessor.
    ''' </summary>
    Public Function DynaMod_SiteGiant_ERP_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_SiteGiant_ERP_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_SiteGiant_ERP_ExpiryDate
    End Function

    Public Function DynaMod_O2O_ECOM_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_O2O_ECOM_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_O2O_ECOM_ExpiryDate
    End Function

    Public Function DynaMod_Price_Checker_ExpiryDate() As Date Implements ISmartLicenseReader.DynaMod_Price_Checker_ExpiryDate
        Return FLicenseManger.SmartLicInfo.DynaMod_Price_Checker_ExpiryDate
    End Function

    ''' <summary>
    ''' Returned as an Integer rather than a Boolean. The reader passes the stored number through as
    ''' is and does not map it to an enabled or disabled flag.
    ''' </summary>
    Public Function DynaMod_Adidas_Integration() As Integer Implements ISmartLicenseReader.DynaMod_Adidas_Integration
        Return FLicenseManger.SmartLicInfo.DynaMod_Adidas_Integration
    End Function

    Public Function DynaMod_Karl_Lagerfeld_Integration() As Integer Implements ISmartLicenseReader.DynaMod_Karl_Lagerfeld_Integration
        Return FLicenseManger.SmartLicInfo.DynaMod_Karl_Lagerfeld_Integration
    End Function

    Public Function DynaMod_i_Bank_Integration() As Integer Implements ISmartLicenseReader.DynaMod_i_Bank_Integration
        Return FLicenseManger.SmartLicInfo.DynaMod_i_Bank_Integration
    End Function

    Public Function DynaMod_SQL_Accounting_Integration() As Integer Implements ISmartLicenseReader.DynaMod_SQL_Accounting_Integration
        Return FLicenseManger.SmartLicInfo.DynaMod_SQL_Accounting_Integration
    End Function

    Public Function DynaMod_WMS_BCS_Integration() As Integer Implements ISmartLicenseReader.DynaMod_WMS_BCS_Integration
        Return FLicenseManger.SmartLicInfo.DynaMod_WMS_BCS_Integration
    End Function

    Public Function DynaMod_Web_API() As Integer Implements ISmartLicenseReader.DynaMod_Web_API
        Return FLicenseManger.SmartLicInfo.DynaMod_Web_API
    End Function

    Public Function DynaMod_AutoCount_Integration() As Integer Implements ISmartLicenseReader.DynaMod_AutoCount_Integration
        Return FLicenseManger.SmartLicInfo.DynaMod_AutoCount_Integration
    End Function

    Public Function DynaMod_BI_Plus_Standard() As Integer Implements ISmartLicenseReader.DynaMod_BI_Plus_Standard
        Return FLicenseManger.SmartLicInfo.DynaMod_BI_Plus_Standard
    End Function

    Public Function DynaMod_BI_Plus_Enterprise() As Integer Implements ISmartLicenseReader.DynaMod_BI_Plus_Enterprise
        Return FLicenseManger.SmartLicInfo.DynaMod_BI_Plus_Enterprise
    End Function


    ''' <summary>
    ''' Placed after the Standard and Enterprise variants here, but between DynaMod_Web_API and
    ''' DynaMod_AutoCount_Integration in the interface. Only the interface order affects COM
    ''' clients.
    ''' </summary>
    Public Function DynaMod_BI_Plus() As Integer Implements ISmartLicenseReader.DynaMod_BI_Plus
        Return FLicenseManger.SmartLicInfo.DynaMod_BI_Plus
    End Function

    ''' <summary>
    ''' Store counts are read as stored. A zero is passed through like any other value and is not
    ''' turned into an error.
    ''' </summary>
    Public Function DynaMod_SiteGiant_ERP_StoreCount() As Integer Implements ISmartLicenseReader.DynaMod_SiteGiant_ERP_StoreCount
        Return FLicenseManger.SmartLicInfo.DynaMod_SiteGiant_ERP_StoreCount
    End Function

    Public Function DynaMod_O2O_ECOM_StoreCount() As Integer Implements ISmartLicenseReader.DynaMod_O2O_ECOM_StoreCount
        Return FLicenseManger.SmartLicInfo.DynaMod_O2O_ECOM_StoreCount
    End Function

    Public Function DynaMod_Price_Checker_StoreCount() As Integer Implements ISmartLicenseReader.DynaMod_Price_Checker_StoreCount
        Return FLicenseManger.SmartLicInfo.DynaMod_Price_Checker_StoreCount
    End Function

    ''' <summary>
    ''' From here through SiteGiantERPSerialNumber, each SpecialModule accessor returns one
    ''' independent Boolean. For example, MarketplaceShopee being True implies nothing about
    ''' MarketplaceHub.
    ''' </summary>
    Public Function DynaMod_SpecialModule_BusinessIntelligence() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_BusinessIntelligence
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_BusinessIntelligence
    End Function

    Public Function DynaMod_SpecialModule_StockMatrix() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_StockMatrix
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_StockMatrix
    End Function

    ''' <summary>
    ''' The public name capitalizes SubsiDiary while the field read spells Subsidiary. Visual Basic
    ''' identifiers are case-insensitive, so this still compiles against the same SmartLicInfo
    ''' member.
    ''' </summary>
    Public Function DynaMod_SpecialModule_SubsiDiaryCompany() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_SubsiDiaryCompany
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_SubsidiaryCompany
    End Function

    Public Function DynaMod_SpecialModule_SerialNumber() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_SerialNumber
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_SerialNumber
    End Function

    ''' <summary>
    ''' Declared without empty parentheses, which Visual Basic accepts for a parameterless Function;
    ''' it still satisfies the interface member written with them.
    ''' </summary>
    Public Function DynaMod_SpecialModule_PurchaseGroupControl As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_PurchaseGroupControl
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_PurchaseGroupControl
    End Function

    Public Function DynaMod_SpecialModule_PurchaseRequestControl As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_PurchaseRequestControl
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_PurchaseRequestControl
    End Function

    Public Function DynaMod_SpecialModule_LocationControl() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_LocationControl
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_LocationControl
    End Function

    Public Function DynaMod_SpecialModule_MarketplaceHub() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_MarketplaceHub
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_MarketplaceHub
    End Function

    Public Function DynaMod_SpecialModule_MarketplaceShopify() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_MarketplaceShopify
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_MarketplaceShopify
    End Function

    Public Function DynaMod_SpecialModule_MarketplaceSmartShoppe() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_MarketplaceSmartShoppe
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_MarketplaceSmartShoppe
    End Function

    Public Function DynaMod_SpecialModule_Marketplace11Street() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_Marketplace11Street
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_Marketplace11Street
    End Function

    Public Function DynaMod_SpecialModule_MarketplaceLazada() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_MarketplaceLazada
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_MarketplaceLazada
    End Function

    Public Function DynaMod_SpecialModule_Shoppe2GoBasic() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_Shoppe2GoBasic
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_Shoppe2GoBasic
    End Function

    Public Function DynaMod_SpecialModule_Shoppe2GoPlus() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_Shoppe2GoPlus
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_Shoppe2GoPlus
    End Function

    Public Function DynaMod_SpecialModule_Shoppe2GoPremium() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_Shoppe2GoPremium
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_Shoppe2GoPremium
    End Function

    Public Function DynaMod_SpecialModule_AdvanceMultiCurrency() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_AdvanceMultiCurrency
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_AdvanceMultiCurrency
    End Function

    Public Function DynaMod_SpecialModule_MarketplaceSiteGiant() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_MarketplaceSiteGiant
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_MarketplaceSiteGiant
    End Function

    Public Function DynaMod_SpecialModule_MarketplaceShopee() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_MarketplaceShopee
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_MarketplaceShopee
    End Function

    Public Function DynaMod_SpecialModule_BatchEmail() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_BatchEmail
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_BatchEmail
    End Function

    Public Function DynaMod_SpecialModule_PriceBook() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_PriceBook
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_PriceBook
    End Function

    Public Function DynaMod_SpecialModule_ExtendedField() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_ExtendedField
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_ExtendedField
    End Function

    Public Function DynaMod_SpecialModule_OEM() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_OEM
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_OEM
    End Function

    Public Function DynaMod_SpecialModule_SiteGiantERPSerialNumber() As Boolean Implements ISmartLicenseReader.DynaMod_SpecialModule_SiteGiantERPSerialNumber
        Return FLicenseManger.SmartLicInfo.DynaMod_SpecialModule_SiteGiantERPSerialNumber
    End Function

    ''' <summary>
    ''' The ICenter and POS flags are plain Boolean reads like the SpecialModule ones. The interface
    ''' declares them together right after ProductCountryName.
    ''' </summary>
    Public Function ICenter_Allow_Business_Intelligence() As Boolean Implements ISmartLicenseReader.ICenter_Allow_Business_Intelligence
        Return FLicenseManger.SmartLicInfo.ICenter_Allow_Business_Intelligence
    End Function

    Public Function ICenter_Allow_Promotion() As Boolean Implements ISmartLicenseReader.ICenter_Allow_Promotion
        Return FLicenseManger.SmartLicInfo.ICenter_Allow_Promotion
    End Function

    Public Function POS_CCTV_Integration() As Boolean Implements ISmartLicenseReader.POS_CCTV_Integration
        Return FLicenseManger.SmartLicInfo.POS_CCTV_Integration
    End Function

    Public Function POS_INCard_Integration() As Boolean Implements ISmartLicenseReader.POS_INCard_Integration
        Return FLicenseManger.SmartLicInfo.POS_INCard_Integration
    End Function

    Public Function POS_MIFARE_Integration() As Boolean Implements ISmartLicenseReader.POS_MIFARE_Integration
        Return FLicenseManger.SmartLicInfo.POS_MIFARE_Integration
    End Function

    Public Function POS_MYEG_EIS_Integration() As Boolean Implements ISmartLicenseReader.POS_MYEG_EIS_Integration
        Return FLicenseManger.SmartLicInfo.POS_MYEG_EIS_Integration
    End Function

    '--Cover--
    Public Function CoverIsSubscribe() As Boolean Implements ISmartLicenseReader.CoverIsSubscribe
        ' Cover values are read separately from the product values above. CoverProductSerialKey
        ' and ProductSerialKey are distinct fields, and the reader does not check that they match.
        Return FLicenseManger.SmartLicInfo.CoverIsSubscribe
    End Function

    Public Function CoverSerialKey() As String Implements ISmartLicenseReader.CoverSerialKey
        Return FLicenseManger.SmartLicInfo.CoverSerialKey
    End Function

    Public Function CoverProductSerialKey() As String Implements ISmartLicenseReader.CoverProductSerialKey
        Return FLicenseManger.SmartLicInfo.CoverProductSerialKey
    End Function

    Public Function CoverActivationDate() As Date Implements ISmartLicenseReader.CoverActivationDate
        Return FLicenseManger.SmartLicInfo.CoverActivationDate
    End Function

    Public Function CoverExpiryDate() As Date Implements ISmartLicenseReader.CoverExpiryDate
        Return FLicenseManger.SmartLicInfo.CoverExpiryDate
    End Function

    ''' <summary>
    ''' Read as stored, not worked out here from CoverExpiryDate and today's date, so it only
    ''' reflects SmartLicInfo at the time of the read.
    ''' </summary>
    Public Function CoverDaysToExpire() As Integer Implements ISmartLicenseReader.CoverDaysToExpire
        Return FLicenseManger.SmartLicInfo.CoverDaysToExpire
    End Function

    Public Function CoverYearVersion() As Integer Implements ISmartLicenseReader.CoverYearVersion
        Return FLicenseManger.SmartLicInfo.CoverYearVersion
    End Function
    '--ServiceDetails--
    Public Function ServiceProviderName() As String Implements ISmartLicenseReader.ServiceProviderName
        ' Contact details pass through with no trimming or substitution, so an empty string or
        ' Nothing in SmartLicInfo reaches the caller as it is.
        Return FLicenseManger.SmartLicInfo.ServiceProviderName
    End Function

    Public Function ServiceProviderContactPerson() As String Implements ISmartLicenseReader.ServiceProviderContactPerson
        Return FLicenseManger.SmartLicInfo.ServiceProviderContactPerson
    End Function

    Public Function ServiceProviderTelephone() As String Implements ISmartLicenseReader.ServiceProviderTelephone
        Return FLicenseManger.SmartLicInfo.ServiceProviderTelephone
    End Function

    Public Function ServiceProviderFax() As String Implements ISmartLicenseReader.ServiceProviderFax
        Return FLicenseManger.SmartLicInfo.ServiceProviderFax
    End Function

    Public Function ServiceProviderEmail() As String Implements ISmartLicenseReader.ServiceProviderEmail
        Return FLicenseManger.SmartLicInfo.ServiceProviderEmail
    End Function

    Public Function ServiceProviderWebSite() As String Implements ISmartLicenseReader.ServiceProviderWebSite
        Return FLicenseManger.SmartLicInfo.ServiceProviderWebSite
    End Function

    ''' <summary>
    ''' The one-argument form forwards an empty company remark, the same value the optional
    ''' parameter of the next overload defaults to, so a call giving only a module name does the
    ''' same lookup either way. Visual Basic resolves such a call to this overload because it needs
    ''' no optional argument filled in.
    ''' </summary>
    Public Function FindLicenseByName(ByVal strModuleName As String) As Boolean Implements ISmartLicenseReader.FindLicenseByName
        ' Assigned before the lookup runs, so even a False result replaces the previously loaded
        ' license, and its values can no longer be read.
        FLicenseManger = New SmartLicenseManager
        Return FLicenseManger.FindLicenseByName(strModuleName, "")
    End Function
    ''' <summary>
    ''' A COM type library cannot hold two members of one name, so export gives this overload a
    ''' numeric suffix. COM clients see it as FindLicenseByName_2, following its place in the
    ''' interface.
    ''' </summary>
    Public Function FindLicenseByName(ByVal strModuleName As String, Optional ByVal strCompanyRemark As String = "") As Boolean Implements ISmartLicenseReader.FindLicenseByName
        FLicenseManger = New SmartLicenseManager
        Return FLicenseManger.FindLicenseByName(strModuleName, strCompanyRemark)
    End Function

    ''' <summary>
    ''' The only variant that takes no remark argument. From the reader's side it replaces
    ''' FLicenseManger like the others, and any read-only behaviour belongs to the manager's method.
    ''' </summary>
    Public Function FindLicenseByNameReadOnly(ByVal strModuleName As String) As Boolean Implements ISmartLicenseReader.FindLicenseByNameReadOnly
        FLicenseManger = New SmartLicenseManager
        Return FLicenseManger.FindLicenseByNameReadOnly(strModuleName)
    End Function
    ''' <summary>
    ''' The parameter is named strProductRemark here but strCompanyRemark in the interface. A
    ''' named-argument call must use the name of whichever type the caller holds the reference as.
    ''' </summary>
    Public Function FindLicenseByNameSkipDate(ByVal strModuleName As String, ByVal strProductRemark As String) As Boolean Implements ISmartLicenseReader.FindLicenseByNameSkipDate
        FLicenseManger = New SmartLicenseManager
        Return FLicenseManger.FindLicenseByNameSkipDate(strModuleName, strProductRemark)
    End Function

    ''' <summary>
    ''' Forwards all three arguments in the same order. The SkipDate and BindSerialKey variants
    ''' differ here only in which manager method they call.
    ''' </summary>
    Public Function FindLicenseByNameSkipDateBindSerialKey(ByVal strModuleName As String, ByVal strProductRemark As String, ByVal strSerialKey As String) As Boolean Implements ISmartLicenseReader.FindLicenseByNameSkipDateBindSerialKey
        FLicenseManger = New SmartLicenseManager
        Return FLicenseManger.FindLicenseByNameSkipDateBindSerialKey(strModuleName, strProductRemark, strSerialKey)
    End Function

    Public Function FindLicenseByNameBindSerialKey(ByVal strModuleName As String, ByVal strProductRemark As String, ByVal strSerialKey As String) As Boolean Implements ISmartLicenseReader.FindLicenseByNameBindSerialKey
        FLicenseManger = New SmartLicenseManager
        Return FLicenseManger.FindLicenseByNameBindSerialKey(strModuleName, strProductRemark, strSerialKey)
    End Function

    '--Agent functions--
    Public Function AgentIsLicenseKeyValid(ByVal strLicenseKey As String) As Boolean Implements ISmartLicenseReader.AgentIsLicenseKeyValid
        ' Checks the key against ProductSignatureID from the license the last Find loaded, so it
        ' needs a prior Find. The same key's result depends on which module that Find loaded.
        FLicenseAgent = New SmartLicenseAgent
        Return FLicenseAgent.IsLicenseKeyValid(strLicenseKey, FLicenseManger.SmartLicInfo.ProductSignatureID)
    End Function

    Public Sub AgentRegisterLicense() Implements ISmartLicenseReader.AgentRegisterLicense
        FLicenseAgent = New SmartLicenseAgent
        ' Hands the whole manager to the agent rather than single values, so registration acts on
        ' the license the last Find loaded.
        FLicenseAgent.RegisterLicense(FLicenseManger)
    End Sub

    Public Sub AgentDeactivateLicense() Implements ISmartLicenseReader.AgentDeactivateLicense
        FLicenseAgent = New SmartLicenseAgent
        ' Acts on the same manager as registration. The reader reloads nothing afterwards; a fresh
        ' Find call is the only way it builds a new manager.
        FLicenseAgent.DeactivateLicense(FLicenseManger)
    End Sub

    Public Function AgentGetServerDateTime() As Date Implements ISmartLicenseReader.AgentGetServerDateTime
        FLicenseAgent = New SmartLicenseAgent
        ' Neither this method nor AgentCheckIsCoverDateValid touches FLicenseManger, so both work
        ' before any Find call.
        Return FLicenseAgent.GetServerDateTime
    End Function

    Public Function AgentCheckIsCoverDateValid(ByVal CoverSerialKey As String) As Boolean Implements ISmartLicenseReader.AgentCheckIsCoverDateValid
        FLicenseAgent = New SmartLicenseAgent
        ' Inside this method the parameter named CoverSerialKey hides the class's CoverSerialKey
        ' accessor. The caller's argument is forwarded, so checking the loaded cover means passing
        ' CoverSerialKey() in explicitly.
        Return FLicenseAgent.CheckIsCoverDateValid(CoverSerialKey)
    End Function

End Class

''' <summary>
''' InterfaceIsIUnknown gives COM clients a vtable-only interface with no IDispatch late binding,
''' laid out in declaration order. Inserting, removing or reordering members shifts later slots and
''' breaks compiled clients, so new members belong at the end. The Guid is the IID clients query
''' for.
''' </summary>
<Guid("6BEB55BE-C8BA-41AA-865E-C13132C46CE9")> _
<InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface ISmartLicenseReader
    ''' <summary>
    ''' Two overloads share this name. Type-library export keeps the plain name for the first and
    ''' adds a suffix to the second, so their order here fixes what COM clients see.
    ''' </summary>
    Function FindLicenseByName(ByVal strModuleName As String) As Boolean
    Function FindLicenseByName(ByVal strModuleName As String, Optional ByVal strCompanyRemark As String = "") As Boolean
    Function FindLicenseByNameReadOnly(ByVal strModuleName As String) As Boolean
    ''' <summary>
    ''' Implements matches members by signature, so these strCompanyRemark names may differ from the
    ''' strProductRemark names in the class's SkipDate and BindSerialKey methods.
    ''' </summary>
    Function FindLicenseByNameSkipDate(ByVal strModuleName As String, ByVal strCompanyRemark As String) As Boolean
    Function FindLicenseByNameSkipDateBindSerialKey(ByVal strModuleName As String, ByVal strCompanyRemark As String, ByVal strSerialKey As String) As Boolean
    Function FindLicenseByNameBindSerialKey(ByVal strModuleName As String, ByVal strCompanyRemark As String, ByVal strSerialKey As String) As Boolean
    ''' <summary>
    ''' The accessors start here. A compiled COM client depends on each one's position, not its
    ''' name.
    ''' </summary>
    Function EldeNixWebSite() As String
    Function ProductIsActivate() As Boolean
    Function ProductSerialKey() As String
    Function ProductLicenseKey() As String
    Function ProductRegisteredToCompanyName() As String
    Function ProductRegisteredToCompanyROC() As String
    Function ProductActivationDate() As Date
    Function ProductLicenseType() As String
    Function ProductLicenseUserCount() As Integer
    Function ProductIsBlock() As Boolean
    Function ProductBlockFromDate() As Date
    Function ProductBlockMessage() As String
    Function ProductTwoInOneKey() As Boolean
    Function CoverIsSubscribe() As Boolean
    Function CoverSerialKey() As String
    Function CoverProductSerialKey() As String
    Function CoverActivationDate() As Date
    Function CoverExpiryDate() As Date
    Function CoverDaysToExpire() As Integer
    Function CoverYearVersion() As Integer
    Function ServiceProviderName() As String
    Function ServiceProviderContactPerson() As String
    Function ServiceProviderTelephone() As String
    Function ServiceProviderFax() As String
    Function ServiceProviderEmail() As String
    Function ServiceProviderWebSite() As String
    Function SmartBizModuleName() As String
    Function ProductCountryName() As String
    Function ICenter_Allow_Business_Intelligence() As Boolean
    Function ICenter_Allow_Promotion() As Boolean
    Function POS_CCTV_Integration() As Boolean
    Function POS_INCard_Integration() As Boolean
    Function POS_MIFARE_Integration() As Boolean
    Function POS_MYEG_EIS_Integration() As Boolean
    Function DynaMod_STD_Accounting_UserCount() As Integer
    Function DynaMod_STD_Inventory_UserCount() As Integer
    Function DynaMod_STD_Full_UserCount() As Integer
    Function DynaMod_PRO_Accounting_UserCount() As Integer
    Function DynaMod_PRO_Inventory_UserCount() As Integer
    Function DynaMod_PRO_Full_UserCount() As Integer
    Function DynaMod_ENT_Accounting_UserCount() As Integer
    Function DynaMod_ENT_Inventory_UserCount() As Integer
    Function DynaMod_ENT_Full_UserCount() As Integer
    ''' <summary>
    ''' The Online_Store and MarketPlace pairs are declared here in the opposite order from the
    ''' class. Only this order matters to COM clients.
    ''' </summary>
    Function DynaMod_Online_Store_ExpiryDate() As Date
    Function DynaMod_MarketPlace_ExpiryDate() As Date
    Function DynaMod_Online_Store_StoreCount() As Integer
    Function DynaMod_MarketPlace_StoreCount() As Integer
    Function DynaMod_Adidas_Integration_ExpiryDate() As Date
    Function DynaMod_Karl_Lagerfeld_Integration_ExpiryDate() As Date
    Function DynaMod_i_Bank_Integration_ExpiryDate() As Date
    Function DynaMod_SQL_Accounting_Integration_ExpiryDate() As Date
    Function DynaMod_WMS_BCS_Integration_ExpiryDate() As Date
    Function DynaMod_Web_API_ExpiryDate() As Date
    Function DynaMod_BI_Plus_ExpiryDate() As Date
    Function DynaMod_AutoCount_Integration_ExpiryDate() As Date
    Function DynaMod_BI_Plus_Standard_ExpiryDate() As Date
    Function DynaMod_BI_Plus_Enterprise_ExpiryDate() As Date
    Function DynaMod_SiteGiant_ERP_ExpiryDate() As Date
    Function DynaMod_O2O_ECOM_ExpiryDate() As Date
    Function DynaMod_Price_Checker_ExpiryDate() As Date
    Function DynaMod_Adidas_Integration() As Integer
    Function DynaMod_Karl_Lagerfeld_Integration() As Integer
    Function DynaMod_i_Bank_Integration() As Integer
    Function DynaMod_SQL_Accounting_Integration() As Integer
    Function DynaMod_WMS_BCS_Integration() As Integer
    Function DynaMod_Web_API() As Integer
    ''' <summary>
    ''' Sits between DynaMod_Web_API and DynaMod_AutoCount_Integration here, unlike in the class.
    ''' Moving it would shift every later slot.
    ''' </summary>
    Function DynaMod_BI_Plus() As Integer
    Function DynaMod_AutoCount_Integration() As Integer
    Function DynaMod_BI_Plus_Standard() As Integer
    Function DynaMod_BI_Plus_Enterprise() As Integer
    Function DynaMod_SiteGiant_ERP_StoreCount() As Integer
    Function DynaMod_O2O_ECOM_StoreCount() As Integer
    Function DynaMod_Price_Checker_StoreCount() As Integer
    Function DynaMod_SpecialModule_BusinessIntelligence() As Boolean
    Function DynaMod_SpecialModule_StockMatrix() As Boolean
    ''' <summary>
    ''' The SubsiDiary capitalization is exported to the type library exactly as written here, so
    ''' renaming it changes the name COM clients see.
    ''' </summary>
    Function DynaMod_SpecialModule_SubsiDiaryCompany() As Boolean
    Function DynaMod_SpecialModule_SerialNumber() As Boolean
    Function DynaMod_SpecialModule_PurchaseGroupControl() As Boolean
    Function DynaMod_SpecialModule_PurchaseRequestControl() As Boolean
    Function DynaMod_SpecialModule_LocationControl() As Boolean
    Function DynaMod_SpecialModule_MarketplaceHub() As Boolean
    Function DynaMod_SpecialModule_MarketplaceShopify() As Boolean
    Function DynaMod_SpecialModule_MarketplaceSmartShoppe() As Boolean
    Function DynaMod_SpecialModule_Marketplace11Street() As Boolean
    Function DynaMod_SpecialModule_MarketplaceLazada() As Boolean
    Function DynaMod_SpecialModule_Shoppe2GoBasic() As Boolean
    Function DynaMod_SpecialModule_Shoppe2GoPlus() As Boolean
    Function DynaMod_SpecialModule_Shoppe2GoPremium() As Boolean
    Function DynaMod_SpecialModule_AdvanceMultiCurrency() As Boolean
    Function DynaMod_SpecialModule_MarketplaceSiteGiant() As Boolean
    Function DynaMod_SpecialModule_MarketplaceShopee() As Boolean
    Function DynaMod_SpecialModule_BatchEmail() As Boolean
    Function DynaMod_SpecialModule_PriceBook() As Boolean
    Function DynaMod_SpecialModule_ExtendedField() As Boolean
    Function DynaMod_SpecialModule_OEM() As Boolean
    Function DynaMod_SpecialModule_SiteGiantERPSerialNumber() As Boolean
    ''' <summary>
    ''' The Agent members come last. AgentRegisterLicense and AgentDeactivateLicense are Subs, so
    ''' COM clients receive only an HRESULT, and an exception thrown inside reaches them as a
    ''' failure HRESULT.
    ''' </summary>
    Function AgentIsLicenseKeyValid(ByVal strLicenseKey As String) As Boolean
    Sub AgentRegisterLicense()
    Sub AgentDeactivateLicense()
    Function AgentGetServerDateTime() As Date
    Function AgentCheckIsCoverDateValid(ByVal CoverSerialKey As String) As Boolean
End Interface
