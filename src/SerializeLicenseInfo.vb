Imports System.Xml.Serialization
Imports System.Data
Imports System.IO.Compression
Imports System.Security.Cryptography

''' <summary>
''' Holds licence data for GenericXmlSerializer, which writes and reads its public properties. Each
''' DataTable needs a TableName, or SerializeObject throws.
''' </summary>
Public Class SerializeLicenseInfo
    ''' <summary>
    ''' Stays at the Date default (midnight on 1 January of year 1) until assigned, because no
    ''' constructor sets it.
    ''' </summary>
    Private FFileExpiryDate As Date
    ''' <summary>
    ''' Starts as Nothing; the setter stores whatever reference it is given, including Nothing, with
    ''' no check.
    ''' </summary>
    Private FAcLicenseInfo As DataTable
    Private FAcLicenseInfoModuleH As DataTable
    Private FAcLicenseInfoModuleD As DataTable
#Region "Property"
    Public Property FileExpiryDate As Date
        Get
            Return FFileExpiryDate
        End Get
        Set
            FFileExpiryDate = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored table itself, so row changes a caller makes through it show up in this
    ''' object.
    ''' </summary>
    Public Property AcLicenseInfo As DataTable
        Get
            Return FAcLicenseInfo
        End Get
        Set
            FAcLicenseInfo = Value
        End Set
    End Property
    Public Property AcLicenseInfoModuleH As DataTable
        Get
            Return FAcLicenseInfoModuleH
        End Get
        Set
            FAcLicenseInfoModuleH = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept independent of AcLicenseInfoModuleH; no code here checks that their rows match.
    ''' </summary>
    Public Property AcLicenseInfoModuleD As DataTable
        Get
            Return FAcLicenseInfoModuleD
        End Get
        Set
            FAcLicenseInfoModuleD = Value
        End Set
    End Property
#End Region

End Class
