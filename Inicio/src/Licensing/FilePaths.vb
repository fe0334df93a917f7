' Holds Friend path and argument strings for the licensing code.
Namespace Licensing
Module FilePaths

    Friend PrimaryPath As String = "GratiFacturaOffline.xml"
    ''' <summary>
    ''' The fixed text comes first, followed directly by AppInfo's StartupDirectory.
    ''' </summary>
    Friend AppFolderPath As String = "Tarifa Imprimir" & StartupDirectory
    Friend ExtraArguments As String = ""
    Friend SecondaryPath As String = "gratifactura"
    Friend TertiaryPath As String = "Tarifa Imprimir"

End Module
End Namespace
