' Opens an Access database over OLE DB and reads one configuration value per call through the
' shared _conexion, which must be set before either function runs.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class GenerarListado
    Private _conexion As ConexionNet
    Private Function Conexion5() As OleDbConnection
        Dim _rutaBase As String = "PROVIDER = Microsoft.ACE.OLEDB.15.0;DATA SOURCE=" + Application.StartupPath + "\facelec.accdb"

        ' A case-insensitive match on facelec in the main connection string swaps in the older
        ' .mdb file, found relative to the working directory.
        If (LCase(Me._conexion._conexion.ConnectionString).Contains("facelec")) Then
            _rutaBase = "PROVIDER = Microsoft.ACE.OLEDB.12.0;DATA SOURCE=facelec.mdb"
        End If

        Dim _conecMDB As New OleDbConnection(_rutaBase)
        ' The connection is returned already open, and the caller must close it.
        _conecMDB.Open()

        Conexion5 = _conecMDB

    End Function

    Private Function SeleccionParametro5(ByVal campo As String, ByVal TipoConfiguracion As Long) As String
        Dim Devolver As String = "" ' Valor por defecto del parametro
        Dim consulta As String = ""

        ' campo is also the column name read back below.
        consulta = "SELECT " + campo + " FROM Configuracion WHERE TIPOCONFIGURACION = " & TipoConfiguracion

        Dim rsParametro5 As DataTableReader = Me._conexion.ConsultaBD_DataTableReader(consulta)

        ' Only the first row counts, and no row or NULL gives an empty string.
        If rsParametro5.Read = True Then
            Devolver = IIf(IsDBNull(rsParametro5.Item(campo)) = True, "", rsParametro5.Item(campo))
        End If

        rsParametro5.Close()

        SeleccionParametro5 = Devolver
    End Function

End Class
