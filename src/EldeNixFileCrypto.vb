' Decrypts a whole file in memory with Rijndael, deriving both the key and the IV from one
' password, and rebuilds an output name from the input path. DecryptFile stores the path, derives
' the key and IV, and passes them to DecryptFileToByteArray, which returns the plaintext bytes or
' Nothing. Failures show message boxes unless IsReadOnly is True, in which case only the Nothing
' result reveals them. OutputFile works from the path set by the last DecryptFile call or by the
' InputFile setter.
Imports System
Imports System.IO
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.IO.Compression
Imports System.Security.Cryptography
Public Class EldeNixFileCrypto
    Private FInputFile As String
    Private FIsReadOnly As Boolean = False
    Property InputFile() As String
        Get
            Return FInputFile
        End Get
        Set(value As String)
            FInputFile = value
        End Set
    End Property
    Property IsReadOnly As Boolean
        Get
            Return FIsReadOnly
        End Get
        Set(Value As Boolean)
            FIsReadOnly = Value
        End Set
    End Property
    ReadOnly Property OutputFile As String
        Get
            Dim strOutputFile As String
            Dim Slash As Integer = 0
            Dim ln As Integer = 0
            Dim strFolder As String
            ' Moves past each backslash in turn, so Slash ends on the last one.
            While (FInputFile.IndexOf("\"c, ln) <> -1)
                Slash = FInputFile.IndexOf("\"c, ln)
                ln = Slash + 1
            End While
            ' For example, C:\in\report_txt12345678 loses its last eight characters, the last
            ' backslash is at index 5, and only the underscores in the name become dots, giving
            ' C:\in\report.txt.
            strOutputFile = FInputFile.Substring(0, FInputFile.Length - 8)
            strFolder = FInputFile.Substring(0, Slash + 1)
            strOutputFile = strOutputFile.Substring(Slash + 1)
            strOutputFile = strFolder + strOutputFile.Replace("_"c, "."c)
            Return strOutputFile
        End Get
    End Property
    ''' <summary>
    ''' The key is the first 32 bytes of the SHA-512 hash of the password's character codes, and
    ''' CreateIV takes bytes 32 to 47 of the same hash, so one password always gives the same key
    ''' and IV pair and the two never overlap.
    ''' </summary>
    Private Function CreateKey(ByVal strPassword As String) As Byte()
        'Create Byte array of password string
        Dim arrChar As Char() = strPassword.ToCharArray()
        Dim arrKey(arrChar.GetUpperBound(0)) As Byte
        For i As Integer = 0 To arrChar.GetUpperBound(0)
            arrKey(i) = CByte(Asc(arrChar(i)))
        Next
        'Create a SHA512 hash from string
        Dim sha2 As New SHA512Managed
        Dim hash As Byte() = sha2.ComputeHash(arrKey)
        Dim keyMaterial(31) As Byte
        For i As Integer = 0 To 31
            keyMaterial(i) = hash(i)
        Next
        Return keyMaterial
    End Function

    Private Function CreateIV(ByVal strPassword As String) As Byte()
        'Create Byte array of password string
        Dim arrChar As Char() = strPassword.ToCharArray()
        Dim arrKey(arrChar.GetUpperBound(0)) As Byte
        For i As Integer = 0 To arrChar.GetUpperBound(0)
            arrKey(i) = CByte(Asc(arrChar(i)))
        Next
        'Create a SHA512 hash from string
        Dim sha2 As New SHA512Managed
        Dim hash As Byte() = sha2.ComputeHash(arrKey)
        Dim keyMaterial(15) As Byte
        For i As Integer = 32 To 47
            keyMaterial(i - 32) = hash(i)
        Next
        Return keyMaterial

    End Function

    Private Function DecryptFileToByteArray(strInputFile As String, bytKey As Byte(), bytIV As Byte()) As Byte()
        Dim fileDecrypted As Byte() = Nothing
        Try
            Dim fileEncrypted As [Byte]() = System.IO.File.ReadAllBytes(strInputFile)
            Dim rjm As New RijndaelManaged
            Using mstream As New MemoryStream()
                ' Writing ciphertext through a decrypting CryptoStream leaves plaintext in
                ' mstream; FlushFinalBlock handles the last block and its padding, which is where
                ' a wrong key usually throws.
                Using cstream As New CryptoStream(mstream, rjm.CreateDecryptor(bytKey, bytIV), CryptoStreamMode.Write)
                    cstream.Write(fileEncrypted, 0, fileEncrypted.Length)
                    cstream.FlushFinalBlock()
                    cstream.Close()
                End Using
                fileDecrypted = mstream.ToArray()
            End Using
        Catch e As Exception When Err.Number = 53
            If Not IsReadOnly Then
                MsgBox("Please check to make sure the path and filename are correct and if the file exists.", MsgBoxStyle.Exclamation, "Invalid Path or Filename")
            End If
        Catch e As Exception
            If Not IsReadOnly Then
                MsgBox("Please check to make sure that you owned a valid license file.", MsgBoxStyle.Exclamation, "Failed to Decrypt")
            End If
        End Try

        Return fileDecrypted
    End Function

    Public Function DecryptFile(strInputFile As String, strPassword As String) As Byte()
        Dim fileDecrypted As Byte() = Nothing
        Try
            FInputFile = strInputFile
            fileDecrypted = DecryptFileToByteArray(strInputFile, CreateKey(strPassword), CreateIV(strPassword))
        Catch ex As Exception
            If Not IsReadOnly Then MsgBox(ex.Message.ToString)
            fileDecrypted = Nothing
        End Try

        Return fileDecrypted
    End Function

End Class
