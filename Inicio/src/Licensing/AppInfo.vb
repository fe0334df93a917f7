' Holds shared constants and module-level settings for the licensing code, including the startup
' directory taken from Application.StartupPath.
Namespace Licensing
Module AppInfo

    Friend Const EnvironmentName As String = "LOCAL"
    Public Const DebugMode As Boolean = False
    Friend Const ProductCode As String = "GRATIFACTURAPYMES"
    Friend Const Version As String = "2019.12.7"
    Friend Const RetryLimit As Int32 = 86

    'Nombre de archivos
    Public StartupDirectory As String = Application.StartupPath
    ''' <summary>
    ''' Unlike the constants above, these are Friend fields, so code elsewhere in the assembly can
    ''' reassign them.
    ''' </summary>
    Friend SettingPrimary As String = "xsd.exe"
    Friend SettingSecondary As String = "empleados.xml"
    Friend SettingTertiary As String = "facturas.xml"

End Module
End Namespace
