' Stand-in for BELDEMEXConnectionLib, the client of the vendor's licence server. No licence server
' can be reached from here: every login is refused, and every command or file call throws.
Namespace BELDEMEXConnectionLib

    Public Class SmartIMSSocket
        Private Shared ReadOnly FInstance As New SmartIMSSocket
        Public ServerUrl As String = String.Empty

        Public Shared Function Instance() As SmartIMSSocket
            Return FInstance
        End Function

        Public Sub InitSocketInstance(ByVal Url As String)
            ServerUrl = Url
        End Sub

        Public Function LoginWithEncryptPassword(ByVal UserID As String, ByVal Password As String, ByVal Application As String) As Boolean
            Return False
        End Function
    End Class

    Public Class SmartConnectionLib
        Private Shared ReadOnly FInstance As New SmartConnectionLib
        Public ReadOnly SmartDynamicSQL As New DynamicSQLService

        Public Shared Function Instance() As SmartConnectionLib
            Return FInstance
        End Function

        Friend Shared Function Refused() As Exception
            Return New InvalidOperationException("The licence server refused the request.")
        End Function
    End Class

    Public Class DynamicSQLService
        Public Sub LicenseFileEncrypt(ByVal SerialKey As String, ByRef FileName As String)
            Throw SmartConnectionLib.Refused()
        End Sub

        Public Function DownloadFile(ByVal FileName As String) As RemObjects.SDK.Types.Binary
            Throw SmartConnectionLib.Refused()
        End Function

        Public Sub RemoveFile(ByVal FileName As String)
            Throw SmartConnectionLib.Refused()
        End Sub
    End Class

    ''' <summary>
    ''' A command for the licence server. It never gets there, so its SQL and parameters are not
    ''' kept.
    ''' </summary>
    Public Class SmartCommand
        Public Sub New(ByVal strSQL As String)
        End Sub

        Public Sub SetParameter(ByVal Name As String, ByVal Value As Object)
        End Sub

        Public Function ExecuteDataTable(ByVal MsgList As EldeNixErrMsgList) As DataTable
            Throw SmartConnectionLib.Refused()
        End Function

        Public Sub ExecuteNonQueryCommand(ByVal MsgList As EldeNixErrMsgList)
            Throw SmartConnectionLib.Refused()
        End Sub
    End Class

    Public Class EldeNixErrMsgList
        Inherits List(Of String)
    End Class

End Namespace
