Partial Module Principal

    ''' <summary>Whether the machine runs Windows 10 or later (the gift-card ticket is laid out for it).</summary>
    Friend Function WindowsVersionIgualWindows10(ByVal bd As ConexionNet) As Boolean
        Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 10
    End Function

    ''' <summary>Whether a printer that prints to PDF is installed.</summary>
    Friend Function ExisteImpresoraPDF(ByVal bd As ConexionNet) As Boolean
        For Each impresora As String In Drawing.Printing.PrinterSettings.InstalledPrinters
            If impresora.ToUpper().Contains("PDF") Then Return True
        Next
        Return False
    End Function

End Module
