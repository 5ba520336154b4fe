' Stand-in for RemObjects.SDK.Types.Binary, the byte stream the licence server's file download
' returns.
Namespace RemObjects.SDK.Types

    Public Class Binary
        Inherits MemoryStream

        Public Sub SaveToStream(ByVal Destination As Stream)
            WriteTo(Destination)
        End Sub
    End Class

End Namespace
