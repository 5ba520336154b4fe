' Stand-in for KeyCheck, the copy-protection component that BELDEMEX asks for this machine's
' registration ID and to check licence keys. It keeps a random registration for this machine in a
' file under the user's local application data, and it accepts no licence key.
Public Class KeyCheck

    Public Enum TRegIDFormat
        fmtDefault = 0
        fmtDataExchangeCode = 1
        fmtBELDEMEX = 15
    End Enum

    Public RegIDFormat As TRegIDFormat = TRegIDFormat.fmtDefault
    Public RegistrationID As String = String.Empty
    Public ErrStr As String = String.Empty

    Private ReadOnly StoreFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "KeyCheck", "registration")

    Public Sub New(ByVal ProductID As Integer, ByVal Major As Integer, ByVal Minor As Integer, ByVal Build As Integer, ByVal ComponentKey As String, ByVal KeyName As String)
    End Sub

    ''' <summary>
    ''' No licence key is made for this stand-in, so the machine is never registered.
    ''' </summary>
    Public ReadOnly Property IsRegistered As Boolean
        Get
            Return False
        End Get
    End Property

    Public Function OpenKeySrv(ByVal Mode As Integer) As Boolean
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(StoreFile))
            Return True
        Catch ex As Exception
            ErrStr = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Renders the stored registration in RegIDFormat: the default is four groups of four
    ''' characters, the other formats the format code and the whole 64-character ID. Without a
    ''' registration RegistrationID is empty and False is returned.
    ''' </summary>
    Public Function InitLicKey() As Boolean
        RegistrationID = String.Empty
        If Not File.Exists(StoreFile) Then Return False
        Dim strID As String = File.ReadAllText(StoreFile).Trim
        If RegIDFormat = TRegIDFormat.fmtDefault Then
            RegistrationID = String.Join("-", strID.Substring(0, 4), strID.Substring(4, 4), strID.Substring(8, 4), strID.Substring(12, 4))
        Else
            RegistrationID = CInt(RegIDFormat).ToString("00") & "-" & strID
        End If
        Return True
    End Function

    ''' <summary>
    ''' Replaces this machine's registration with a new random one.
    ''' </summary>
    Public Sub RemakeLicense(ByVal Mode As Integer)
        Dim arrID(31) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider
            rng.GetBytes(arrID)
        End Using
        Directory.CreateDirectory(Path.GetDirectoryName(StoreFile))
        File.WriteAllText(StoreFile, BitConverter.ToString(arrID).Replace("-", String.Empty))
    End Sub

    Public Function PutLicKey(ByVal LicenseKey As String) As Boolean
        ErrStr = "Licence key refused."
        Return False
    End Function

End Class
