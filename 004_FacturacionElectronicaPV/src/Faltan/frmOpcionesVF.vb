Partial Class frmOpcionesVF

    ' Fields the files read and set here but that no file declares.
    Private activadoVeriFactActions As Object
    Private atributoVacioActions As Object
    Private CodEmpleadoActions As Object
    Private espacioBlancoActions As Object
    Private fecha_verifacActions As Object
    Private generarFEV4Actions As Object
    Private guionKeyActions As Object
    Private idiomaCastellanoActions As Object
    Private modoUsoPasosActions As Object
    Private nombreModoUsoVeriFactActions As Object
    Private patronSoloNumerosyPuntos As Object
    Private pendienteActions As Object
    Private puntoActions As Object
    Private simboloInterrogacionCierraActions As Object
    Private vacioBackUpBDActions As Object
    Private vacioPrinActions As Object
    Private versionActualizacionActions As Object
    Private versionVacio2Actions As Object

End Class
