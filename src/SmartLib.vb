' Provides shared helpers: GZip compression of byte arrays, checks that walk form control trees, a
' text-file writer, a DNS lookup and string quoting. Compress takes bytes and returns GZip bytes,
' while Decompress returns the unpacked bytes as a UTF-8 string, so a round trip suits UTF-8 text.
' The form helpers use a Tag value of "-1" to mark compulsory TextBox and ComboBox controls.
Imports System
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.IO.Compression
Imports System.Security.Cryptography
Public Class SmartLib
    Public Shared Function Compress(ByVal data As Byte()) As Byte()
        Using ms = New MemoryStream()
            Using gzip = New GZipStream(ms, CompressionMode.Compress)
                gzip.Write(data, 0, data.Length)
                ' Closing the GZip stream writes its final block and footer before ToArray runs,
                ' and ToArray still works on the closed MemoryStream; reading ms before the close
                ' would give incomplete data.
                gzip.Close()
                Return ms.ToArray()
            End Using
        End Using
    End Function
    Public Shared Function Decompress(ByVal data As Byte()) As String
        Using ms = New MemoryStream(data)
            Using output = New MemoryStream()
                Using gzip = New GZipStream(ms, CompressionMode.Decompress)
                    ' An upper bound of 4096 makes a 4097-byte buffer; Read returns 0 only at the
                    ' end of the stream, which ends the loop.
                    Dim buffer = New Byte(4096) {}
                    Dim read As Integer
                    While (InlineAssignHelper(read, gzip.Read(buffer, 0, buffer.Length))) <> 0
                        output.Write(buffer, 0, read)
                    End While
                    gzip.Close()
                End Using
                Return Encoding.UTF8.GetString(output.ToArray())
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Assigns and returns the same value, so a read's byte count can be stored and tested in one
    ''' While condition.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function
    ''' <summary>
    ''' Colors only TextBox and ComboBox controls tagged "-1"; inside a GroupBox it checks just the
    ''' direct children, and it searches other containers recursively only when the container itself
    ''' is tagged "-1".
    ''' </summary>
    Public Sub SetTextBoxBackColor(ByVal Page As Control, ByVal clr As System.Drawing.Color)
        For Each ctrl As Control In Page.Controls
            If (TypeOf ctrl Is TextBox) Or (TypeOf ctrl Is ComboBox) Then
                If Not (ctrl.Tag Is Nothing) Then
                    If ctrl.Tag.ToString = "-1" Then
                        ctrl.BackColor = clr
                    End If
                End If
            Else
                If (TypeOf ctrl Is GroupBox) Then
                    For Each subctrl As Control In ctrl.Controls
                        If ((TypeOf subctrl Is TextBox) Or (TypeOf subctrl Is ComboBox)) Then
                            If subctrl.Tag <> Nothing Then
                                If subctrl.Tag.ToString = "-1" Then
                                    subctrl.BackColor = clr
                                End If
                            End If
                        End If
                    Next
                Else
                    If ctrl.Controls.Count > 0 Then
                        If Not (ctrl.Tag Is Nothing) Then
                            If ctrl.Tag.ToString = "-1" Then
                                SetTextBoxBackColor(ctrl, clr)
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Top-level TextBox and ComboBox controls count as compulsory whatever their Tag, but inside a
    ''' GroupBox only those tagged "-1" count, and other containers are not searched. The first
    ''' empty one shows a message and returns False.
    ''' </summary>
    Public Function IsAllFillUp(ByVal Page As Control) As Boolean
        For Each ctrl As Control In Page.Controls
            If (TypeOf ctrl Is TextBox) Or (TypeOf ctrl Is ComboBox) Then
                If ctrl.Text = "" Then
                    MsgBox("Please Fill Up All the Compulsory Field.", MsgBoxStyle.OkOnly, "Fill Up Data")
                    Return False
                End If
            Else
                If TypeOf ctrl Is GroupBox Then
                    For Each subctrl As Control In ctrl.Controls
                        If (TypeOf subctrl Is TextBox) Or (TypeOf subctrl Is ComboBox) Then
                            If subctrl.Tag <> Nothing Then
                                If subctrl.Text = "" And subctrl.Tag.ToString = "-1" Then
                                    MsgBox("Please Fill Up All the Compulsory Field.", MsgBoxStyle.OkOnly, "Fill Up Data")
                                    Return False
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Next
        Return True
    End Function
    Public Sub WriteToTextfile(ByVal FilePath As String, ByVal WriteValue As String, ByVal AppendFile As Boolean)
        Dim objSW As StreamWriter
        Try
            ' This fixed folder is created whatever FilePath is, and any error while creating it
            ' is ignored.
            System.IO.Directory.CreateDirectory("C:\Documents and Settings\All Users\EldeNix\SmartLicense")
        Catch ex As Exception
        End Try
        ' With AppendFile False, an existing file at FilePath is overwritten.
        If AppendFile = False Then objSW = System.IO.File.CreateText(FilePath) Else objSW = System.IO.File.AppendText(FilePath)
        objSW.WriteLine(WriteValue)
        objSW.Close()

    End Sub
    Public Shared Function GetIP(ByVal sHost As String) As String
        Try
            Dim vIPHostEntry As IPHostEntry = Dns.GetHostEntry(sHost)
            Dim IPs As IPAddress() = vIPHostEntry.AddressList

            ' Returns the first address from the lookup; a lookup with no addresses, or any failed
            ' lookup, gives an empty string.
            For ix As Integer = 0 To IPs.Length - 1
                Return IPs(ix).ToString
            Next

            Return ""
        Catch
            Return ""
        End Try
    End Function
    Public Shared Function stQuotedStr(ByVal sStr As String) As String
        ' For example, abc becomes 'abc'.
        Return "'" & sStr & "'"
    End Function
End Class
