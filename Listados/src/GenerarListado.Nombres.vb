Imports System.Data.OleDb

''' <summary>
''' The names the listing pieces (GenerarListado.*.vb) read and no file declares: date formats, the
''' company's data, column and table names, the fixed texts they compare, and small helpers. Each
''' piece came from another version of the class, so several names often stand for one thing.
''' </summary>
Partial Public Class GenerarListado

#Region "Formatos de fecha de las consultas"
    Private ReadOnly formatoFechaHora As String = "yyyy-MM-dd HH:mm:ss"
    Private ReadOnly FormatoFechaHoraMySQL As String = "yyyy-MM-dd HH:mm:ss"
    Private ReadOnly FormatoFechaMySQL As String = "yyyy-MM-dd"
    Private ReadOnly FormatFechaBD As String = "yyyy-MM-dd"
    Private ReadOnly FormatFecha As String = "yyyy-MM-dd"
    Private ReadOnly FORMATO_FECHA As String = "yyyy-MM-dd"
    ''' <summary>The day the listing is made, as the report prints it.</summary>
    Private ReadOnly Property FechaInfoSimple As String
        Get
            Return Date.Today.ToShortDateString
        End Get
    End Property
#End Region

#Region "La conexión con otros nombres"
    ''' <summary>The connection as the pieces that import ConexionBD's members name it.</summary>
    Private ReadOnly Property conexion As ConexionListados
        Get
            Return New ConexionListados(_bd)
        End Get
    End Property
    Private Function ConectarBD() As OleDbConnection
        Return AbrirConexion()
    End Function
    Private Function ObtenerConexionBD() As OleDbConnection
        Return New OleDbConnection(_bd.conexion.ConnectionString)
    End Function
    Private Sub AbrirConexionBD(ByVal cn As OleDbConnection)
        AbrirConexion(cn)
    End Sub
    Private Function AbrirConexionBDListados() As OleDbConnection
        Return AbrirConexion()
    End Function
    Private ReadOnly Property EsSQLServer As Boolean
        Get
            Return LCase(_bd.conexion.ConnectionString).Contains("sqloledb")
        End Get
    End Property
    ''' <summary>The database the report tables are in: this one.</summary>
    Private ReadOnly Property BDTemporal As String
        Get
            Return _bd.conexion.Database
        End Get
    End Property

    ''' <summary>Empties the credit-note listing's report tables (its lines and its header) before it fills them again.</summary>
    Private Sub DestruirTablaAuxiliar(ByVal cn As OleDbConnection)
        For Each tabla As String In {"TTrabajos", "RPTTrab"}
            Dim vaciar As New OleDbCommand("DELETE FROM " & tabla, cn)
            vaciar.ExecuteNonQuery()
        Next
    End Sub
    ''' <summary>Empties the payment-method listing's report table (CADENA_SELECT_FORMAS_PAGO_TALLERES's) before it fills it again.</summary>
    Private Sub BorrarTemporales(ByVal cn As OleDbConnection)
        Dim vaciar As New OleDbCommand("DELETE FROM totalesxterminalporempresa", cn)
        vaciar.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' The zone listing's table and the decimal format of the tax listing's are named only in texts
    ''' that are blank in those listings, so there is no table here to act on.
    ''' </summary>
    Private Sub VaciarTablaTemporal(ByVal cn As OleDbConnection)
    End Sub
    ''' <summary>
    ''' Makes the listing table (sNombreTablaListados) when the database lacks it, with the columns the
    ''' sales-by-employee listing fills by name: the row's id, its group, the ticket's text (up to 120
    ''' characters), and the charge, the credit and the balance.
    ''' </summary>
    Private Sub Comprobar_Crear_Tabla(ByVal cn As OleDbConnection)
        Dim tablas As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, sNombreTablaListados, Nothing})
        If tablas.Rows.Count = 0 Then
            Dim crear As New OleDbCommand("CREATE TABLE [" & sNombreTablaListados & "] (id TEXT(50), grupo TEXT(50), descr_tiquet TEXT(120), cargo DOUBLE, abono DOUBLE, saldo DOUBLE)", cn)
            crear.ExecuteNonQuery()
        End If
    End Sub
    Private Sub ComprobarFormatosDecimalesPuntoComa(ByVal cn As OleDbConnection)
    End Sub
#End Region

#Region "Opciones de los listados que ningún menú cambia"
    Private IdEmpresa As Long = -1
    Private CambiarNombreTablas As Boolean
    Private TipoIVAFactura As String = ""
    Private garantia As Boolean
    Private codigoVendedor As Long = -1
    Private codigoCliente As Long = -1
    Private modoTodo As Boolean
    Private idImpresora As Long = -1
    Private ckTicket As Boolean
    Private conRE As Boolean
    Private tieneRecEquiv As Boolean
    Private sustituirConsulta As Boolean
    Private SoloPendientes As Boolean
    Private procesoEmpleadoEnlazado As Boolean
    Private cm_LimiteRegistros As Long = -1
    Private serie_defecto As Long = -1
    Private inicio As Boolean
    Private modoCodigoBarrasTickets As Boolean
    Private ConFacturacionElectronicaPV As Boolean
    Private ModoListado As String = ""
    Private sTipoListado As String = ""
    Private StrTipoTienda As String = ""
    Private tipoNegocio As String = ""
    Private tipoDocumento As String = ""
    Private rectificada As String = ""
    Private codigoIva As String = ""
    Private NombreClienteSeleccionado As String = ""
    Private SubtituloListado As String = ""
    Private TituloSubListado As String = ""
    Private DescripcioLargaListado As String = ""
    Private filtroListado As String = ""
    Private Pie1Mensaje As String = ""
    Private Pie2Mensaje As String = ""
    Private datoCabecera31 As String = ""
    Private datoCabecera33 As String = ""
    Private datoCabecera34 As String = ""
    Private datoCabecera35 As String = ""
    Private alma As String = ""
    Private nomAlma As String = ""
    Private sCampoCabecera1 As String = ""
    Private sCampoCabecera2 As String = ""
    Private sCampoCabecera3 As String = ""
    ''' <summary>The prefix of the ticket tables (none in this database).</summary>
    Private sNombreTablaBaseDatos As String = ""
    Private ReadOnly SQLAnd As String = " AND "
#End Region

#Region "Nombres de tablas, columnas y textos fijos"
    Private Const NOMBRETABLAVENTASTALLERES As String = "ventas"
    Private Const TABLA_PROVEEDORES As String = "proveedores"
    Private Const TABLA_EMPRESA As String = "empresa_v"
    Private Const TABLA_TALLERES As String = "talleres"
    Private Const TABLA_LINEAS_TALLERES As String = "lineasTalleres"
    Private Const TABLA_NOMINAS_TALLERES As String = "nominasTalleres"
    Private Const TABLA_LINEAS_NOMINAS_TALLERES As String = "lineasNominasTalleres"
    Private Const TABLA_TICKETS As String = "tickets"
    Private Const TABLA_LINEAS_TICKETS As String = "lineasTickets"
    Private Const TABLA_ALTERNATIVO As String = "alternativo"
    Private Const TABLA_LINEAS_ALTERNATIVO As String = "lineasAlternativo"
    Private Const TABLA_FACTURAS_TALLERES As String = "facturasTalleres"
    Private Const TABLA_CONTROL_MELDETEC As String = "controlMeldetec"
    Private Const TABLA_PRODUCTOS_TEMP As String = "SELECT * FROM productosTemp"
    Private Const TablaInformes As String = "informes"
    Private Const TablaResumenImpuestos As String = "resumenImpuestos"
    Private Const CamposResumenImpuestos As String = "tipo, desde, hasta"
    Private Const TipoResumenImpuestos As String = "IVA"
    Private Const sNombreTablaListados As String = "listados"
    Private Const FICHERO_DATOS_FACTURAS_INTERNAS As String = "facturasinternas"

    Private Const ColFechaListados As String = "Fecha"
    Private Const ColFamiliaListados As String = "Familia"
    Private Const ColNumFraListados As String = "NumFra"
    Private Const ColTotalLinBI As String = "TotalLinBI"
    Private Const ColTotalLinImpte As String = "TotalLinImpte"
    Private Const ColTotalLinPIva As String = "TotalLinPIva"
    Private Const ColTotalFDto As String = "TotalFDto"
    Private Const NombreColumnaGrupoListados As String = "Grupo"
    Private Const NOMBRE_CAMPO_CLIENTE As String = "cliente"
    Private Const NOMBRE_CAMPO_CODCIA As String = "codcia"
    Private Const NOMBRE_CAMPO_CODIGOS As String = "codigos"
    Private Const NOMBRE_CAMPO_COSTE As String = "coste"
    Private Const NOMBRE_CAMPO_DESDE As String = "desde"
    Private Const NOMBRE_CAMPO_EMPRESA As String = "empresa"
    Private Const NOMBRE_CAMPO_FECHAGENERACION As String = "fechageneracion"
    Private Const NOMBRE_CAMPO_HASTA As String = "hasta"
    Private Const NOMBRE_CAMPO_MARGEN As String = "margen"
    Private Const NOMBRE_CAMPO_MARGENPORC As String = "margenporc"
    Private Const NOMBRE_CAMPO_MARGENRENTABILIDAD As String = "margenrentabilidad"
    Private Const NOMBRE_CAMPO_MARGENRIESGO As String = "margenriesgo"
    Private Const NOMBRE_CAMPO_PVP As String = "pvp"
    Private Const NOMBRE_CAMPO_SECCION As String = "seccion"
    Private Const NOMBRE_CAMPO_TIPO As String = "tipo"

    Private Const TextoImpuesto As String = "IVA"
    Private Const Efectivo As String = "Efectivo"
    Private Const TarjetaCredito As String = "Tarjeta"
    Private Const CuentaClientes As String = "Cuenta cliente"
    Private Const Cheque As String = "Cheque"
    Private Const SinFormaPago As String = "Sin forma de pago"
    Private Const TipoVentaTaller As String = "Taller"
    Private Const TipoVentaAlmacen As String = "Almacen"
    Private Const PresupuestoVentaAlmacen As String = "Presupuesto almacen"
    Private Const PresupuestoVentaMostrador As String = "Presupuesto mostrador"
    Private Const PREFIJO_ABONO_TRASPASADO As String = "Abono"
    Private Const CADENA_FACTURAS_PENDIENTES As String = "Facturas pendientes"
    Private Const CADENA_SELECT_FORMAS_PAGO_TALLERES As String = "SELECT * FROM totalesxterminalporempresa"
    Private Const DESCRIPCION_VENTA_CONTADO As String = "Venta al contado "
    Private Const DESCRIPCION_VENTA_REGISTRADORA_ABONOS As String = "Abonos de caja registradora"
    Private Const DESCRIPCION_TRASPASADO As String = "Traspasado"
    Private Const DESCRIPCION_DIFERENCIAS_REDONDEO As String = "Diferencias de redondeo"
    Private Const DESCRIPCION_FACTURAS_ABONADAS_CONTABILIZADAS_EL_DIA As String = "Facturas abonadas contabilizadas el día"
    Private Const DESCRIPCION_FACTURAS_CONTABILIZADAS_EL_DIA_Y_PAGADAS_EN_OTRAS_FECHAS As String = "Facturas contabilizadas el día y pagadas en otras fechas"

    ''' <summary>The kinds of ticket the workshop invoice listing tells apart by tipoVenta.</summary>
    Private Class TiposTicket
        Public Const facturasRectificativas As String = "facturas rectificativas"
        Public Const alternativo As String = "alternativo"
        Public Const facturasTaller As String = "facturas taller"
    End Class

    ''' <summary>The views and columns of the VAT breakdown.</summary>
    Private Class Tablas
        Public Class vDesgloseIVAViews
            Public Const Iva_VistaFac As String = "Iva_VistaFac"
            Public Const Iva_VistaFacA4 As String = "Iva_VistaFacA4"
        End Class
        Public Class vDesgloseIVAConsultaVistaFac
            Public Const IdFactura As String = "IdFactura"
            Public Const Iva As String = "Iva"
        End Class
        Public Class vDesgloseIVATotalIvaViews
            Public Const Iva_VistaTotalIvaFac As String = "Iva_VistaTotalIvaFac"
            Public Const PorcentajeIVA As String = "PorcentajeIVA"
        End Class
        Public Class vTotalesFacturasPorCobrarNSimpleViews
            Public Const idFactura As String = "idFactura"
        End Class
        Public Class ConfiguracionNombres
            Public Const si As String = "si"
        End Class
    End Class
    Private Const _SinNombre As String = Constantes._SinNombre

    ''' <summary>The query of the lines of the sale numbered so.</summary>
    Private Function ConsultaLineasFactura(ByVal tipo As String, ByVal numero As Long) As String
        Return "SELECT * FROM linventas WHERE numVenta = " & numero
    End Function

    ''' <summary>
    ''' The zone a sale's zone hangs from at the top of the zone tree (contabilidad: CodigoNodo and
    ''' its CodigoNodoPadre), by which the zones listing orders; the zone itself when it hangs from none.
    ''' </summary>
    Private Function ConsultarZonaPadreParaOrdenar(ByVal codigoNodo As Long) As String
        Dim actual As Long = codigoNodo
        For i As Integer = 1 To 50
            Dim dr As DataTableReader = LeerDatos("SELECT CodigoNodoPadre FROM contabilidad WHERE CodigoNodo = ?", actual)
            If Not dr.Read OrElse IsDBNull(dr(0)) OrElse CLng(dr(0)) < 0 OrElse CLng(dr(0)) = actual Then Exit For
            actual = CLng(dr(0))
        Next
        Return CStr(actual)
    End Function
#End Region

#Region "Datos de la empresa"
    ''' <summary>The company's data (empresa_v, as the printed documents read it), loaded once.</summary>
    Private _empresa As Dictionary(Of String, String)
    Private Function DatoEmpresa(ByVal campo As String) As String
        If _empresa Is Nothing Then
            _empresa = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim dr As DataTableReader = _bd.ConsultaBD_DataTableReader("SELECT * FROM empresa_v")
            If dr IsNot Nothing AndAlso dr.Read Then
                For i As Integer = 0 To dr.FieldCount - 1
                    _empresa(dr.GetName(i)) = If(IsDBNull(dr(i)), "", CStr(dr(i)))
                Next
            End If
        End If
        Return If(_empresa.ContainsKey(campo), _empresa(campo), "")
    End Function
    Private ReadOnly Property NombreEmpresa As String
        Get
            Return DatoEmpresa("nombre_emp")
        End Get
    End Property
    Private ReadOnly Property DireccionEmpresa As String
        Get
            Return DatoEmpresa("direccion_emp")
        End Get
    End Property
    Private ReadOnly Property CIFEmpresa As String
        Get
            Return DatoEmpresa("cif_emp")
        End Get
    End Property
    Private ReadOnly Property poblacionEmpresa As String
        Get
            Return DatoEmpresa("poblacion_emp")
        End Get
    End Property
    Private ReadOnly Property provinciaEmpresa As String
        Get
            Return DatoEmpresa("provincia_emp")
        End Get
    End Property
    Private ReadOnly Property datosEmpresa As String
        Get
            Return DireccionEmpresa & " " & poblacionEmpresa & " " & CIFEmpresa
        End Get
    End Property
    Private ReadOnly Property Empresa As String
        Get
            Return NombreEmpresa
        End Get
    End Property
    Private ReadOnly Property Descripcion_Empresa As String
        Get
            Return NombreEmpresa
        End Get
    End Property
    Private ReadOnly Property nomEmpr As String
        Get
            Return NombreEmpresa
        End Get
    End Property
    Private ReadOnly Property cEmpresaActual As String
        Get
            Return NombreEmpresa
        End Get
    End Property
    Private ReadOnly Property cCiudadActual As String
        Get
            Return poblacionEmpresa
        End Get
    End Property
    ''' <summary>The employee making the listing (none in a listing thread).</summary>
    Private ReadOnly Property NombreUsuario As String
        Get
            Return _bd.login
        End Get
    End Property
    Private ReadOnly Property Usuario As String
        Get
            Return _bd.login
        End Get
    End Property
    Private ReadOnly Property Informe As String
        Get
            Return TituloListado
        End Get
    End Property
#End Region

#Region "Cálculos"
    ''' <summary>The percentage of an amount: 21 of 100 is 21.</summary>
    Private Function CalculoImportes(ByVal porcentaje As Double, ByVal importe As Double) As Double
        Return importe * porcentaje / 100
    End Function
    Private Function CalcularPorcentaje(ByVal porcentaje As Double, ByVal importe As Double) As Double
        Return CalculoImportes(porcentaje, importe)
    End Function
    Private Function CalcularImporte(ByVal porcentaje As Double, ByVal importe As Double) As Double
        Return CalculoImportes(porcentaje, importe)
    End Function
    Private Function CalcularImportePortes(ByVal porcentaje As Double, ByVal importe As Double) As Double
        Return CalculoImportes(porcentaje, importe)
    End Function
    Private Function FuncIVA(ByVal porcentaje As Double, ByVal importe As Double) As Double
        Return CalculoImportes(porcentaje, importe)
    End Function
    Private Function devolverCantidadGastoFinanciero(ByVal porcentaje As Double, ByVal importe As Double) As Double
        Return CalculoImportes(porcentaje, importe)
    End Function
    ''' <summary>The amount without its tax: 121 at 21 is 100.</summary>
    Private Function PrecioSinIva(ByVal total As Double, ByVal porcentaje As Double) As Double
        Return total / (1 + porcentaje / 100)
    End Function
    Private Function ConvertirNumero(ByVal valor As Object) As Double
        Return Val(CStr(valor).Replace(",", "."))
    End Function
    Private Function ConvertirValor(ByVal valor As Object) As String
        Return If(IsDBNull(valor), "", CStr(valor))
    End Function
    Private Function ValorCorrectoCampoBool(ByVal valor As Object, ByVal porDefecto As Boolean) As Boolean
        Return If(IsDBNull(valor), porDefecto, CBool(valor))
    End Function
    Private Function NumeroADosDecimales(ByVal valor As Double) As String
        Return Format(valor, "0.00")
    End Function
    Private Function FormatDinamico(ByVal valor As String) As String
        Return Format(ConvertirNumero(valor), "0.##")
    End Function
    Private Function FormatearPorcentaje(ByVal valor As Double) As String
        Return Format(valor, "0.##")
    End Function
    ''' <summary>The account number of the percentage column: its digits.</summary>
    Private Function NombreCuenta(ByVal cuenta As String) As Double
        Return Val(cuenta)
    End Function
#End Region

#Region "Datos de un documento"
    ''' <summary>The rows of the query, its ? taking the values given.</summary>
    Private Function LeerDatos(ByVal consulta As String, ByVal ParamArray valores() As Object) As DataTableReader
        Dim tabla As New DataTable
        Using cmd As New OleDbCommand(consulta, _bd.conexion)
            For Each v As Object In valores
                cmd.Parameters.AddWithValue("?", v)
            Next
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(tabla)
            End Using
        End Using
        Return tabla.CreateDataReader
    End Function
    ''' <summary>The kind of the sale numbered so (ventas.tipo), or the listing's own kind when there is none.</summary>
    Private Function ObtenerTipoDocumento(ByVal tipo As String, ByVal numero As Object) As String
        Dim dr As DataTableReader = LeerDatos("SELECT tipo FROM ventas WHERE numVenta = ?", Val(CStr(numero)))
        If dr.Read AndAlso Not IsDBNull(dr("tipo")) Then Return CStr(dr("tipo"))
        Return tipo
    End Function
    Private Function ObtenerTipoVenta(ByVal tipo As String, ByVal numero As Long) As String
        Return ObtenerTipoDocumento(tipo, numero)
    End Function
    Private Function ObtenerTipoOperacion(ByVal tipo As String, ByVal numero As Long) As String
        Return ObtenerTipoDocumento(tipo, numero)
    End Function
    ''' <summary>The observation written on the sale numbered so.</summary>
    Private Function extraertextoDocumento(ByVal tipo As String, ByVal numero As Object) As String
        Dim dr As DataTableReader = LeerDatos("SELECT Observacion FROM ventas WHERE numVenta = ?", Val(CStr(numero)))
        If dr.Read AndAlso Not IsDBNull(dr("Observacion")) Then Return CStr(dr("Observacion"))
        Return ""
    End Function
    ''' <summary>The client's code of the sale numbered so.</summary>
    Private Function ObtenerCuentaCliente(ByVal tipo As String, ByVal numero As Object) As String
        Dim dr As DataTableReader = LeerDatos("SELECT codCliente FROM ventas WHERE numVenta = ?", Val(CStr(numero)))
        If dr.Read AndAlso Not IsDBNull(dr("codCliente")) Then Return CStr(dr("codCliente"))
        Return ""
    End Function
    ''' <summary>The VAT rates of the sale numbered so, as "21%, 10%".</summary>
    Private Function calcularIva(ByVal tipo As String, ByVal numero As Object) As String
        Dim tipos As New List(Of String)
        Dim dr As DataTableReader = LeerDatos("SELECT DISTINCT iva FROM desgloseLDVenta WHERE numVenta = ?", Val(CStr(numero)))
        While dr.Read
            If Not IsDBNull(dr("iva")) Then tipos.Add(dr("iva") & "%")
        End While
        Return String.Join(", ", tipos)
    End Function
    ''' <summary>The amount of the credit note numbered so (0 when there is none).</summary>
    Private Function getImporteAbono(ByVal numero As Object) As Double
        Dim dr As DataTableReader = LeerDatos("SELECT total FROM ventas WHERE tipo = 'ABONO' AND numVenta = ?", Val(CStr(numero)))
        If dr.Read AndAlso Not IsDBNull(dr("total")) Then Return CDbl(dr("total"))
        Return 0
    End Function
    ''' <summary>The name of the section (FYA_SECCIONES); the family's code when the section has none.</summary>
    Private Function ObtenerNombreSeccion(ByVal seccion As Long, ByVal familia As String) As String
        Dim dr As DataTableReader = LeerDatos("SELECT nombre FROM FYA_SECCIONES WHERE codigo_secc = ?", seccion)
        If dr.Read AndAlso Not IsDBNull(dr("nombre")) Then Return CStr(dr("nombre"))
        Return familia
    End Function
    Private Function NombreSeccion(ByVal seccion As Object, ByVal familia As Object) As String
        Return ObtenerNombreSeccion(CLng(Val(CStr(seccion))), CStr(familia))
    End Function
    ''' <summary>The vehicle of the sale numbered so (-1 when it has none).</summary>
    Private Function obtenerCodVehiculoXNumFactura(ByVal numero As Object) As Long
        Dim dr As DataTableReader = LeerDatos("SELECT codVehiculo FROM ventas WHERE numVenta = ?", Val(CStr(numero)))
        If dr.Read AndAlso Not IsDBNull(dr("codVehiculo")) Then Return CLng(dr("codVehiculo"))
        Return -1
    End Function

    ''' <summary>The description of the last vehicle looked up (CargarDatosVehiculo), under the names the pieces read.</summary>
    Private descripcionVehiculo As String = ""
    Private ReadOnly Property descripcion_Vehiculo As String
        Get
            Return descripcionVehiculo
        End Get
    End Property
    Private ReadOnly Property nombreVehiculo As String
        Get
            Return descripcionVehiculo
        End Get
    End Property
    ''' <summary>Looks up the vehicle by its plate or chassis number: "plate chassis version".</summary>
    Private Sub CargarDatosVehiculo(ByVal matriculaOBastidor As Object)
        Using cmd As New OleDbCommand("SELECT matricula, chasis, version FROM vehiculos WHERE matricula = ? OR chasis = ?", _bd.conexion)
            cmd.Parameters.AddWithValue("?", CStr(matriculaOBastidor))
            cmd.Parameters.AddWithValue("?", CStr(matriculaOBastidor))
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                If dr.Read Then descripcionVehiculo = Trim(dr("matricula") & " " & dr("chasis") & " " & dr("version"))
            End Using
        End Using
    End Sub
#End Region

End Class

''' <summary>The connection as the workshop movements listing reads it: its queries and a second, open connection.</summary>
Friend Class ConexionListados
    Private ReadOnly _bd As ConexionBD.ConexionBD
    Public Sub New(ByVal bd As ConexionBD.ConexionBD)
        _bd = bd
    End Sub
    Public Function ConsultaBD_DataTableReader(ByVal consulta As String) As DataTableReader
        Return _bd.ConsultaBD_DataTableReader(consulta)
    End Function
    Public Function DevolverConexionBaseDatos() As OleDbConnection
        Return New OleDbConnection(_bd.conexion.ConnectionString)
    End Function
    Public Sub AbrirConexion(ByVal cn As OleDbConnection)
        If cn.State <> ConnectionState.Open Then cn.Open()
    End Sub
End Class
