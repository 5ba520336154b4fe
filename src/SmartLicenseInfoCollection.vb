''' <summary>
''' The licences that SmartLicenseManager collects while it scans the licence folder, in the order
''' they were added.
''' </summary>
Public Class SmartLicenseInfoCollection
    Inherits List(Of SmartLicenseInfo)
End Class
