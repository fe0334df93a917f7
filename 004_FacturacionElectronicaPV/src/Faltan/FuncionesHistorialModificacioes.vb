Partial Module FuncionesHistorialModificacioes

    ' Fields the files read and set here but that no file declares.
    Private escmceven As Object
    Private escmdld As Object
    Private escovcan As Object

    Private gc As Object

End Module
