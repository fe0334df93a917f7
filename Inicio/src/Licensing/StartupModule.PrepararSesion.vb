Namespace Licensing
Partial Module StartupModule
    ''' <summary>Cierto si la licencia se valida con el número de la conexión remota; si no, al activarla se pide el número.</summary>
    Public ValidaConAny As Boolean = False

    ''' <summary>Con la versión guardada al día, se ponen al día las tablas.</summary>
    Private Sub ApplyPendingUpdates()
        ResetTableFingerprints()
    End Sub

    ''' <summary>Antes del menú: la carpeta de copias de seguridad y los registros de conexión locales.</summary>
    Private Sub PrepareSession()
        CreaDirectorioBack_up()
        ExportRecordsToLocal()
    End Sub
End Module
End Namespace
