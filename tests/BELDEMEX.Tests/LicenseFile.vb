Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Builds a licence file in the format SmartLicenseManager reads. Its signature is made up in
''' lower-case hex, which no machine's upper-case registration ID contains, so this machine's key
''' check never accepts it.
''' </summary>
Friend Class LicenseFile
    ''' <summary>
    ''' Serves as both the file name prefix and the source of the encryption key and IV in Save, so
    ''' a file is tied to this exact serial.
    ''' </summary>
    Public ReadOnly SerialKey As String
    Public ReadOnly Info As New DataTable("AcLicenseInfo")
    Public ReadOnly ModuleH As New DataTable("AcLicenseInfoModuleH")
    Public ReadOnly ModuleD As New DataTable("AcLicenseInfoModuleD")
    ''' <summary>
    ''' Defaults to a year from today, and a test may change it before calling Save, which reads it
    ''' only then.
    ''' </summary>
    Public FileExpiryDate As Date = Today.AddYears(1)

    Public Sub New(ByVal strSerialKey As String, Optional ByVal strCompanyName As String = "Acme Trading")
        SerialKey = strSerialKey
        ' Splitting on single spaces gives 18 columns, all of them untyped strings. BlockMessage
        ' is never set, so it stays DBNull, as do CoverExpiryDate and CoverVersion.
        For Each strName As String In "SerialKey RegKey SignatureID LicenseKey CompanyName CompanyRoc IsBlock BlockMessage IsVoid CountryID DealerCompany DealerContact DealerTelephone DealerFax DealerEmail DealerWebsite CoverForSerialKey IsActivate".Split(" "c)
            Info.Columns.Add(strName)
        Next
        Info.Columns.Add("ActivateDate", GetType(Date))
        Info.Columns.Add("BlockFromDate", GetType(Date))
        Info.Columns.Add("CoverExpiryDate", GetType(Date))
        Info.Columns.Add("CoverVersion", GetType(Integer))
        Dim dr As DataRow = Info.NewRow
        dr("SerialKey") = strSerialKey
        dr("RegKey") = "0A1B-2C3D-4E5F-6071"
        ' Two GUIDs in "N" format give 64 lower-case hex digits after the prefix, and each new
        ' instance gets a fresh value.
        dr("SignatureID") = "15-" & Guid.NewGuid.ToString("N") & Guid.NewGuid.ToString("N")
        dr("LicenseKey") = "AAAA BBBB CCCC DDDD EEEE FFFF GGGG"
        dr("CompanyName") = strCompanyName
        dr("CompanyRoc") = "123456-X"
        dr("ActivateDate") = New Date(2024, 3, 1)
        dr("IsBlock") = "N"
        dr("BlockFromDate") = New Date(2030, 1, 1)
        dr("IsVoid") = "N"
        dr("CountryID") = "60"
        dr("DealerCompany") = "Dealer Sdn Bhd"
        dr("DealerContact") = "Mr Lim"
        dr("DealerTelephone") = "03-1234567"
        dr("DealerFax") = "03-7654321"
        dr("DealerEmail") = "sales@dealer.example"
        dr("DealerWebsite") = "www.dealer.example"
        dr("CoverForSerialKey") = ""
        dr("IsActivate") = "Y"
        Info.Rows.Add(dr)
        ' AddModule and AddObject both put the module name in AcLicenseModuleHID, which links each
        ' detail row to its header row.
        ModuleH.Columns.Add("AcLicenseModuleHID")
        ModuleH.Columns.Add("Active")
        ModuleH.Columns.Add("LicenseType")
        ModuleH.Columns.Add("NumberOfUser", GetType(Integer))
        ModuleH.Columns.Add("ModuleExpiryDate", GetType(Date))
        ModuleD.Columns.Add("AcLicenseModuleHID")
        ModuleD.Columns.Add("AcLicenseObjectID")
        ModuleD.Columns.Add("IsAllow")
    End Sub

    ''' <summary>
    ''' Returns Me so that calls chain. Passing Nothing for dtExpiry stores DBNull, meaning no
    ''' module expiry, and LicenseType is always "Network".
    ''' </summary>
    Public Function AddModule(ByVal strModule As String, ByVal nUsers As Integer, Optional ByVal strActive As String = "Y", Optional ByVal dtExpiry As Object = Nothing) As LicenseFile
        ModuleH.Rows.Add(strModule, strActive, "Network", nUsers, If(dtExpiry, DBNull.Value))
        Return Me
    End Function

    ''' <summary>
    ''' Nothing checks that strModule was added with AddModule, so an orphan detail row can be built
    ''' on purpose.
    ''' </summary>
    Public Function AddObject(ByVal strModule As String, ByVal strObject As String, Optional ByVal strAllow As String = "Y") As LicenseFile
        ModuleD.Rows.Add(strModule, strObject, strAllow)
        Return Me
    End Function

    ''' <summary>
    ''' Writes SERIAL_lic.encrypt into the folder and returns its path.
    ''' </summary>
    Public Function Save(ByVal strFolder As String) As String
        ' Takes the tables as they are at this call, so any rows added later need another Save.
        Dim lic As New SerializeLicenseInfo With {.FileExpiryDate = FileExpiryDate, .AcLicenseInfo = Info, .AcLicenseInfoModuleH = ModuleH, .AcLicenseInfoModuleD = ModuleD}
        ' The XML text is encoded as UTF-8 and compressed before encryption, so a reader must
        ' decrypt first and then decompress.
        Dim arrData As Byte() = SmartLib.Compress(Encoding.UTF8.GetBytes(GenericXmlSerializer.SerializeObject(lic)))
        ' SHA-512 yields 64 bytes. Bytes 0 to 31 become the 256-bit key, bytes 32 to 47 the IV,
        ' and the last 16 go unused.
        Dim arrHash As Byte() = SHA512.Create.ComputeHash(Encoding.ASCII.GetBytes(SerialKey))
        Dim strPath As String = Path.Combine(strFolder, SerialKey & SmartLicenseManager.LICENSE_FILE_SUFFIX)
        ' RijndaelManaged defaults to 128-bit blocks, CBC mode and PKCS7 padding, so the output is
        ' a multiple of 16 bytes.
        Using rjm As New RijndaelManaged
            File.WriteAllBytes(strPath, rjm.CreateEncryptor(arrHash.Take(32).ToArray, arrHash.Skip(32).Take(16).ToArray).TransformFinalBlock(arrData, 0, arrData.Length))
        End Using
        Return strPath
    End Function

    ''' <summary>
    ''' The licence folder, emptied of licence files. A first find settles where it is.
    ''' </summary>
    Public Shared Function EmptyFolder() As String
        Call New SmartLicenseManager().FindLicenseByNameReadOnly("NONE")
        ' Deletes only *.encrypt files, so any other files in the folder stay.
        For Each strFile As String In Directory.GetFiles(SmartLicenseManager.LICENSE_DIRECTORY, "*.encrypt")
            File.Delete(strFile)
        Next
        Return SmartLicenseManager.LICENSE_DIRECTORY
    End Function
End Class
