''' <summary>
''' Texts shared by the SMS screens.
''' </summary>
Friend Module Globales
    ' Text shown in place of an empty recipient (the lists show "#" recipients as none).
    Friend Const PUB_textoVacio As String = ""
    ' Folder, under the program's, of the help PDF files (one per list title).
    Friend Const PUB_ArchivoPDFAyuda As String = "\"
    ' The promotion to every client, in the form of the other promotion queries of frmPromociones.
    Friend Const cad_PromocionTodos As String = "SELECT * FROM Cliente order by DNI"
End Module
