' Loads the issuing company's details and several print settings from the database when a listing
' generator is built, keeping them in fields that the rest of the partial class reads. The
' constructor stores the connection and sets bdAzure from the connection string. It then always
' runs CargarDatosEmpresa, and only when bdAzure is set does it load the data-protection text and
' the Ticketbai flag. The Public and Friend fields are left for callers to fill in before a
' document is printed.
Imports ConexionBD.ConexionBD
Imports Utilidades.Validacion
Imports System.Math

Partial Public Class GenerarListado
    Dim _connection As ConexionBD.ConexionBD
    Dim NomEmpresa, DirEmpresa, CifEmpresa, NomImpuesto, PobEmpresa, ProvEmpresa, cpEmpresa, nomIdFiscal As String
    Dim telefono_emp, pais_emp, logo_emp, web_emp, email_emp, tamFactura As String
    Dim NumCuenta_Emp, piePagina As String
    Dim impuestoIncluido As Boolean = False
    Dim anyoNumFactura As Boolean
    Dim NumFacturaEspecial As String = ""
    Dim MesesCadPresupuesto As Integer
    ''' <summary>
    ''' Starts at 2 and is overwritten by CargarDatosEmpresa, which then maps 3 to 2, so after
    ''' construction it is never 3.
    ''' </summary>
    Dim numDecimales As Integer = 2
    ''' <summary>
    ''' Set only in the constructor; it decides whether the protection-text and Ticketbai queries
    ''' run at all.
    ''' </summary>
    Dim bdAzure As Boolean = False
    Public codCliente As Long
    Public esDevolucionProductos As Boolean
    Public listaResultado As List(Of DatosListados)
    Public listaSubInforme As List(Of DatosListados)
    Public listaObservaciones As List(Of DatosListados)
    Public TieneIRPF As Boolean
    Public NumeroAbonoImprimir, NumeroVentaImprimir As Long
    Public esPresupuesto As Boolean
    Public MuestraPagos As Boolean
    Friend codDescuento As String
    Friend fechaDescuento As DateTime
    Friend ValorDescuento As Integer
    Friend MostrarObsPago As Integer
    Friend MostrarDesglose As Integer
    Friend seccion, codPadre As Integer
    Friend indiceOT As Integer
    Public esOrdenTrabajo As Boolean
    Public esRecogida As Boolean
    Dim textoProteccionDatos As String = ""
    Dim Marca, Modelo, Kilometros, TipoCombustible, NroChasis, ColorVehiculo, matricula As String
    Dim fotoVehiculo, FotoImpresion As String
    Public TicketbaiActivado As Boolean = False
    Public esTipoBoleta As Boolean
    Public MuestraProteccionDatos As Boolean

    'Etiquetas
    Friend numvale As Long
    Friend Descuento As Double
    Friend FechaHasta As String
    Friend minproximaCompra As Double

#Region "Factura ticket"
    Public esAbonoTicket As Boolean
#End Region

    Dim nomSeguro, dirSeguro, poblacionSeguro, provinciaSeguro, cifSeguro, tlfSeguro, cpSeguro, pais_Seguro As String

    Sub New(_bd As ConexionBD.ConexionBD)
        _connection = _bd

        ' Each Contains runs on a lowercased copy, so the match ignores case; any one of the three
        ' substrings sets the flag.
        If LCase(_connection.conexion.ConnectionString).Contains("cp-pvdatabase") Or LCase(_connection.conexion.ConnectionString).Contains("locpos") Or LCase(_connection.conexion.ConnectionString).Contains("dbase") Then
            bdAzure = True
        End If
        ' Runs for every connection and before the bdAzure-only queries, so the company fields are
        ' filled whichever branch follows.
        CargarDatosEmpresa()

        If bdAzure Then
            'Texto proteccion datos
            Dim textoPD As String
            If MostarTextoProteccionDatos() Then
                textoPD = ObtenerTextoProteccionDatos()
                ' An empty text leaves MuestraProteccionDatos False even when the setting asks for
                ' it, so no blank block is shown.
                If textoPD.Length > 0 Then
                    textoProteccionDatos = textoPD
                    MuestraProteccionDatos = True
                End If
            End If

            TieneActivadoTicketbai(_connection)
        End If

    End Sub

    Public Sub TieneActivadoTicketbai(ByVal bd As ConexionBD.ConexionBD)
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("select tb_config from config")
        ' Only the first row of config is read.
        If dt.Read Then
            ' Any value other than "true" leaves the flag False.
            If dt.Item("tb_config") = "true" Then
                TicketbaiActivado = True
            Else
                TicketbaiActivado = False
            End If
        Else
            TicketbaiActivado = False
            ' When config has no rows, one is inserted with 'false' so that later reads find a
            ' row; the flag stays False.
            bd.GrabacionBD("insert into config (tb_config) values ('false')")
        End If
        dt.Close()
    End Sub

    Public Function MostarTextoProteccionDatos() As Boolean
        Dim resultado As Boolean = False

        Dim select_config As String = "select pd_mostrar_texto_factura from cloud_usuarios"
        Dim dt As DataTableReader = _connection.ConsultaBD_DataTableReader(select_config)

        If dt.Read Then
            ' AndAlso skips CBool when the column is null, so a null setting counts as False
            ' instead of failing the conversion.
            resultado = Not IsDBNull(dt.Item("pd_mostrar_texto_factura")) AndAlso CBool(dt.Item("pd_mostrar_texto_factura"))
        End If
        dt.Close()

        Return resultado
    End Function

    Public Function ObtenerTextoProteccionDatos() As String
        Dim resultado As String = ""

        Dim select_config As String = "select proteccion_datos1 from config"
        Dim dt As DataTableReader = _connection.ConsultaBD_DataTableReader(select_config)

        If dt.Read Then
            ' A null column gives an empty string, which the constructor treats as no text.
            resultado = IIf(IsDBNull(dt.Item("proteccion_datos1")), "", dt.Item("proteccion_datos1"))
        End If
        dt.Close()

        Return resultado
    End Function

    Private Sub CargarDatosEmpresa()

        Dim comm As String = "select * from empresa_v"

        ' Filters are added only for a positive idCliente, and tienda only inside that test. For
        ' example, idCliente 5 and tienda 2 give "select * from empresa_v where id_cliente=5 and
        ' tienda=2", while idCliente 0 reads the whole view.
        If _connection.idCliente > 0 Then
            comm = comm & " where id_cliente=" & _connection.idCliente
            If _connection.tienda > 0 Then
                comm = comm & " and tienda=" & _connection.tienda
            End If
        End If

        Dim dt As DataTableReader = _connection.ConsultaBD_DataTableReader(comm)

        ' Only the first row is used; with no rows the string fields stay Nothing and the numeric
        ' and Boolean fields keep their declared defaults.
        If dt.Read Then
            NomEmpresa = IIf(IsDBNull(dt.Item("nombre_emp")), "", dt.Item("nombre_emp"))
            DirEmpresa = IIf(IsDBNull(dt.Item("direccion_emp")), "", dt.Item("direccion_emp"))
            CifEmpresa = IIf(IsDBNull(dt.Item("cif_emp")), "", dt.Item("cif_emp"))
            ' A null value falls back to the label "CIF: ", and null tax names fall back to "IVA".
            nomIdFiscal = IIf(IsDBNull(dt.Item("nombre_idfiscal")), "CIF: ", dt.Item("nombre_idfiscal"))
            PobEmpresa = IIf(IsDBNull(dt.Item("poblacion_emp")), "", dt.Item("poblacion_emp"))
            ProvEmpresa = IIf(IsDBNull(dt.Item("provincia_emp")), "", dt.Item("provincia_emp"))
            cpEmpresa = IIf(IsDBNull(dt.Item("cp_emp")), "", dt.Item("cp_emp"))
            pais_emp = IIf(IsDBNull(dt.Item("pais_emp")), "", dt.Item("pais_emp"))
            telefono_emp = IIf(IsDBNull(dt.Item("telefono_emp")), "", dt.Item("telefono_emp"))
            logo_emp = IIf(IsDBNull(dt.Item("logo_emp")), "", dt.Item("logo_emp"))
            web_emp = IIf(IsDBNull(dt.Item("web_emp")), "", dt.Item("web_emp"))
            email_emp = IIf(IsDBNull(dt.Item("email_emp")), "", dt.Item("email_emp"))
            tamFactura = IIf(IsDBNull(dt.Item("tamanyo_factura")), "A4 E/P", dt.Item("tamanyo_factura"))
            MesesCadPresupuesto = IIf(IsDBNull(dt.Item("caducidad_presupuesto")), 1, dt.Item("caducidad_presupuesto"))
            NomImpuesto = IIf(IsDBNull(dt.Item("nomIva")), "IVA", dt.Item("nomIva"))
            ' Unlike the other columns, anyoNumFactura, iva_incluido and num_decimales are
            ' converted with no null check.
            anyoNumFactura = CBool(dt.Item("anyoNumFactura"))
            MostrarDesglose = IIf(IsDBNull(dt.Item("MostrarDesglose")), 1, dt.Item("MostrarDesglose"))
            MostrarObsPago = IIf(IsDBNull(dt.Item("MostrarObsPago")), 1, dt.Item("MostrarObsPago"))
            NumCuenta_Emp = IIf(IsDBNull(dt.Item("cuenta_emp")), "", dt.Item("cuenta_emp"))
            impuestoIncluido = CBool(dt.Item("iva_incluido"))
            numDecimales = CInt(dt.Item("num_decimales"))
            piePagina = IIf(IsDBNull(dt.Item("pie_pagina")), "", dt.Item("pie_pagina"))
        End If

        dt.Close()

        ' A stored value of 3 is printed with two decimals.
        If numDecimales = 3 Then numDecimales = 2

        NumFacturaEspecial = ""
        ' This query already has a where clause, so the client and shop filters below are added
        ' with "and".
        comm = "select NumFactura from presupuestos_v where esFacturaLibre=1"

        If _connection.idCliente > 0 Then
            comm = comm & " and id_cliente=" & _connection.idCliente
            If _connection.tienda > 0 Then
                comm = comm & " and tienda=" & _connection.tienda
            End If
        End If

        dt = _connection.ConsultaBD_DataTableReader(comm)

        If dt.Read Then
            ' The first matching row's NumFactura is kept; with no rows NumFacturaEspecial stays
            ' the empty string set above.
            NumFacturaEspecial = dt.Item("NumFactura")
        End If
        dt.Close()
    End Sub

End Class
