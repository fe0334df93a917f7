''' <summary>
''' The values the import and settings screens name and no file holds: the destination tables, the
''' import's switches and the connection to the spreadsheet it reads.
''' </summary>
Friend Module ConstantesImportacion
    ' Destination of an import: customers, products (the screen calls them "Facturas") or services.
    Friend Const iClientes As String = "Clientes"
    Friend Const iProductos As String = "Facturas"
    Friend Const iServicios As String = "Servicios"

    ' GetFieldText's last argument: False reads a field as a number.
    Friend Const Convertir_Decimales As Boolean = False
    Friend Const id_Idioma_Stock As Integer = 0

    Friend Const VBOOL_PROGRESS_BAR_VISIBLE As Boolean = True
    Friend Const VBOOL_BUTTONS_BAR_VISIBLE As Boolean = False
    Friend Const VBOOL_END_ficheroExcel_ARTICULOS As Boolean = False
    ' The first code given to an imported product, and the number of rows above which the import
    ' asks whether to add to or replace the table's rows.
    Friend Const VINT_ID_INICIO_INSERT_MANUAL As Long = 1
    Friend Const VINT_MIN_lineas_IMPORT As Long = 0

    ' The spreadsheet is read through the ACE provider: its path goes between these two.
    Friend Const CADENA_CONEXION_ACCESS As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
    Friend Const FIN_CADENA_CONEXION_ACCESS As String = ";Extended Properties=Excel 12.0"

    Friend Const Titulo_Aviso As String = "Aviso"

    ' The licence database of the first installation (WriteSetupLogEntry).
    Friend Const sCarpetaDatos As String = "\Datos\"
    Friend Const cAccess As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

    ' The budget slider's value that means "no time limit".
    Friend Const time_off_deshabilitada As Integer = 0
End Module
