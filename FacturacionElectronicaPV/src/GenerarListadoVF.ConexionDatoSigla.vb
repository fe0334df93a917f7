' Opens a local Access database, choosing the file and provider from the main connection's string,
' and looks up a customer's padre_contacto value through the shared _conexion object, which must
' be set before either method runs.
Imports FacturacionElectronicaPV.GenerarListadoVF

Partial Public Class GenerarListadoVF

    Dim _conexion As ConexionNet

    Private Function EstablecerConexion() As OleDb.OleDbConnection
        Dim _cadenaConexion As String = "Provider=Microsoft.Jet.OleDB.4.0;Data Source=" & Application.StartupPath & "\Interno\Datos.mdb;"
        ' If the lowercased main connection string contains userpv=sa, the ACE provider and
        ' password-protected DatosPV.accdb replace the default Jet Datos.mdb.
        If LCase(_conexion._conexion.ConnectionString).Contains("userpv=sa") Then
            _cadenaConexion = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Interno\DatosPV.accdb;Jet OLEDB:DataBase Password=YOUR_PASSWORD;Persist Security Info=False;"
        End If
        Dim _conexionLocal As New System.Data.OleDb.OleDbConnection(_cadenaConexion)
        ' The caller gets an open connection and must close it.
        _conexionLocal.Open()
        Return _conexionLocal
    End Function


    Private Function DatoMovimiento_Sigla(ByVal _nombreCliente As String, ByVal _numCliente As Long) As String
        Dim _consulta, _sigla As String
        _sigla = ""
        ' Single quotes in the name are doubled so the name stays inside the SQL literal.
        _consulta = "select padre_contacto from Customers where padre_contacto='" & Replace(_nombreCliente, "'", "''") & "' AND identificador=" & CStr(_numCliente)

        Dim _dt As DataTableReader = _conexion.ConsultaBD_DataTableReader(_consulta)
        ' Only the first row is read, and with no match or a null value the result stays empty.
        If _dt.Read Then
            _sigla = IIf(IsDBNull(_dt("padre_contacto")), "", _dt("padre_contacto"))
        End If
        _dt.Close()
        Return _sigla
    End Function

End Class
