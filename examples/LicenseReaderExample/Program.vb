' Reads a module's licence as a host program does:
'   mono LicenseReaderExample.exe MODULE [register|deactivate]
Module Program

    Sub Main(ByVal args As String())
        Dim reader As BELDEMEX.ISmartLicenseReader = New BELDEMEX.SmartLicenseReader()
        Console.WriteLine("FindLicenseByName: " & reader.FindLicenseByName(args(0)))
        ' Prints each public parameterless getter of the interface through reflection, so every
        ' licence property shows without being named here; members whose names start with Agent
        ' are skipped, so the listing runs no action.
        For Each getter As Reflection.MethodInfo In GetType(BELDEMEX.ISmartLicenseReader).GetMethods()
            If getter.GetParameters().Length = 0 AndAlso getter.ReturnType IsNot GetType(Void) AndAlso Not getter.Name.StartsWith("Agent") Then
                Console.WriteLine(getter.Name & ": " & Convert.ToString(getter.Invoke(reader, Nothing)))
            End If
        Next
        ' The actions run only after the listing, so the printed values are those from before
        ' register or deactivate.
        If args.Length > 1 AndAlso args(1) = "register" Then reader.AgentRegisterLicense()
        If args.Length > 1 AndAlso args(1) = "deactivate" Then reader.AgentDeactivateLicense()
    End Sub

End Module
