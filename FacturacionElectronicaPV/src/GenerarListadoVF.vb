' Reads company and print settings from the database when the object is built, and keeps them in
' fields for use when a listing or invoice is produced. The constructor runs the steps in a fixed
' order. It first loads the parameters table and the print label, then the data-protection text,
' and last the flag kept in agentes_config. Callers fill the public fields such as document
' numbers, lists and type flags directly. obtnerDatosClienteXVehiculo is a separate helper that
' chains two queries to build a one-line owner description for a vehicle.
Partial Public Class GenerarListadoVF
    ''' <summary>
    ''' Connection given to the constructor and used by every query and insert in the class.
    ''' </summary>
    Private bd As ConexionNet
    Dim facturaRsocialEmpresa As String
    Dim facturaNombreComercial As String
    Dim facturaDomicilio As String
    Dim facturaTipoFormato As String
    Dim facturaProvincia As String
    Dim facturaTelefonos As String
    Dim facturaCorreo As String
    Dim facturaPais As String
    Dim facturaCodigoPostalYPoblacion As String
    Dim facturaWeb As String
    Dim facturaCif As String
    Dim facturaPoblacion As String
    Dim facturaCodPostal As String
    Dim colorFondoNombreCliente As String
    Dim logotipo As String
    Dim facturaPieFactura As String
    Dim facturaModelo250 As Boolean = False
    Dim facturaMostrarLogotipo As Boolean
    Dim etiquetaTextoAlbaranPresupuesto As String = ""
    Dim saltoDto As Integer
    Dim tamanioCodigoBarras As Integer = 3
    ''' <summary>
    ''' Becomes True only in the constructor, when the connection string contains one of three fixed
    ''' markers.
    ''' </summary>
    Private puedeVerDatosCliente As Boolean = False

    Public listaResultado As List(Of DatosListados)
    Public listaSubInforme As List(Of DatosListados)
    Public listaObservaciones As List(Of DatosListados)

    Public codCliente As Long = -1
    Public esDevolucionProductos As Boolean = False

    Public TieneIRPF As Boolean = False
    Public NumeroAbonoImprimir As Long = -1
    Public NumeroVentaImprimir As Long = -1
    Public esPresupuesto As Boolean = True
    Public MuestraPagos As Boolean = False
    Friend textoCabecera As String
    Friend fechaListado As Date
    Friend numeroLineas As Integer
    ''' <summary>
    ''' These widths keep their default of 1 if the parameters table has no row or the column is
    ''' null.
    ''' </summary>
    Friend AnchuraCodigoEscaner As Integer = 1
    Friend AnchuraCodigoEscanerNormal As Integer = 1
    Friend codigoDocumento As Integer = -1
    Friend codigoSerie As Integer = -1
    Friend codigoEjercicio As Integer = -1

    Public esOrdenTrabajo As Boolean = False
    Public esRecogida As Boolean = False
    Dim MensagemZonaServicio As String = ""
    Dim DatoFiscalAsunto As String
    Dim TituloObservaciones As String
    Dim TextoObserva As String
    Dim _ptipogruaB As String
    Dim anchoIRn As String
    Dim VehiculoMarca As String
    Dim VehiculoModelo As String
    Dim VehiculoTipoCombustible As String
    Dim TicketRappel As String
    Dim TicketRappelCodigo As String

    Public VerifactuActivado As Boolean = False
    Public MuestraProteccionDatos As Boolean = False
    Public esAbonoTicket As Boolean = False

    Dim pleyenda1 As String
    Dim pleyenda2 As String
    Dim pdatospago As String
    Dim pdatoscliente As String
    Dim pdatosvendedor As String
    Dim pdatosvehiculo As String
    Dim pdatostotal As String
    Dim pdatospie As String

    Public Sub New(_bd As ConexionNet)
        bd = _bd

        ' The connection string is lowercased before each Contains, so the markers match whatever
        ' their case in the string. Or evaluates all three tests, which is harmless because none
        ' of them has side effects.
        If LCase(bd._conexion.ConnectionString).Contains("_empresauno") _
            Or LCase(bd._conexion.ConnectionString).Contains("_empresados") _
            Or LCase(bd._conexion.ConnectionString).Contains("_empresatres") Then
            puedeVerDatosCliente = True
        End If

        ' Runs first so the company and print fields are filled before anything else is read.
        ParametrosSistema()

        ' Both conditions must hold: a checked row must exist and the stored text must not be
        ' empty. Otherwise MensagemZonaServicio stays "" and MuestraProteccionDatos stays False.
        If MostarTextoProteccionDatos() Then
            Dim textoRGPD As String = ObtenerTextoProteccionDatos()
            If textoRGPD.Length > 0 Then
                MensagemZonaServicio = textoRGPD
                MuestraProteccionDatos = True
            End If
        End If


        ' Runs last and takes the connection as an argument, although the same connection is
        ' already held in bd.
        TieneActivadoVerifactu(bd)
    End Sub


    ''' <summary>
    ''' Only the exact value "SI" turns the flag on; any other stored value leaves it False. If the
    ''' key is missing, a row with 'No' is inserted, so the next construction finds it and does not
    ''' insert again.
    ''' </summary>
    Sub TieneActivadoVerifactu(bd As ConexionNet)
        Dim SQL As String = "SELECT TOP 1 Clave,Valor FROM agentes_config WHERE Clave = 'VerifactuActivado'"
        Dim reader As DataTableReader
        reader = bd.ConsultaBD_DataTableReader(SQL)
        If reader.Read = True Then
            If reader("Valor") = "SI" Then
                VerifactuActivado = True
            Else
                VerifactuActivado = False
            End If
        Else
            VerifactuActivado = False
            bd.GrabacionBD("INSERT INTO agentes_config (Clave, Valor) VALUES ('VerifactuActivado', 'No')")
        End If
        reader.Close()
    End Sub

    ''' <summary>
    ''' The result depends only on whether a row with Checked = 'Si' exists. The columns of that row
    ''' are ignored.
    ''' </summary>
    Public Function MostarTextoProteccionDatos() As Boolean
        Dim resultado As Boolean = False
        Dim Sql As String = "SELECT top 1 * FROM FACTAGENTES_MuestraTextoProteccionDatos WHERE Checked = 'Si'"
        Dim reader As DataTableReader

        reader = bd.ConsultaBD_DataTableReader(Sql)
        If reader.Read() = True Then
            resultado = True
        End If
        reader.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Returns "" when the table is empty or the column is null, so callers can test Length without
    ''' a null check.
    ''' </summary>
    Public Function ObtenerTextoProteccionDatos() As String
        Dim resultado As String = ""
        Dim Sql As String = "SELECT top 1 * FROM FACTAGENTES_TextoProteccionDatos"
        Dim reader As DataTableReader
        reader = bd.ConsultaBD_DataTableReader(Sql)
        If reader.Read Then
            resultado = IIf(IsDBNull(reader("TextoProteccionDatos")), "", reader("TextoProteccionDatos"))
        End If
        reader.Close()
        Return resultado
    End Function




    ''' <summary>
    ''' If the parameters table has no row, every field keeps its declared default, for example
    ''' tamanioCodigoBarras stays 3 and the widths stay 1. Nullable columns are given a fallback
    ''' here, such as SaltoDto 1 and Tipo_formato "No". MostrarLogotipo, ModeloFactura250 and
    ''' TamanioCodigoBarras are read without a null check.
    ''' </summary>
    Private Sub ParametrosSistema()
        Dim Tablas As String
        Tablas = "SELECT * FROM FACTAGENTES_Parametros"
        Dim reader As DataTableReader
        reader = bd.ConsultaBD_DataTableReader(Tablas)
        If reader.Read = True Then
            facturaRsocialEmpresa = IIf(IsDBNull(reader("RazonSocial")), "", reader("RazonSocial"))
            facturaNombreComercial = IIf(IsDBNull(reader("NombreComercial")), "", reader("NombreComercial"))
            facturaDomicilio = IIf(IsDBNull(reader("Domicilio")), "", reader("Domicilio"))
            facturaPais = IIf(IsDBNull(reader("Pais")), "España", reader("Pais"))
            facturaProvincia = IIf(IsDBNull(reader("Provincia")), "", reader("Provincia"))
            facturaTelefonos = IIf(IsDBNull(reader("Telefonos")), "", reader("Telefonos"))
            facturaCorreo = IIf(IsDBNull(reader("Correo")), "", reader("Correo"))
            facturaWeb = IIf(IsDBNull(reader("Web")), "", reader("Web"))
            facturaCodigoPostalYPoblacion = IIf(IsDBNull(reader("CodigoPostalMunicipio")), "", reader("CodigoPostalMunicipio"))
            facturaCif = IIf(IsDBNull(reader("Cif")), "", reader("Cif"))
            facturaPoblacion = IIf(IsDBNull(reader("Poblacion")), "", reader("Poblacion"))
            facturaCodPostal = IIf(IsDBNull(reader("CodPostal")), "", reader("CodPostal"))
            colorFondoNombreCliente = IIf(IsDBNull(reader("ColorFondoCliente")), "FF9900", reader("ColorFondoCliente"))
            saltoDto = IIf(IsDBNull(reader("SaltoDto")), 1, reader("SaltoDto"))
            facturaTipoFormato = IIf(IsDBNull(reader("Tipo_formato")), "No", reader("Tipo_formato"))
            facturaMostrarLogotipo = reader("MostrarLogotipo")
            AnchuraCodigoEscanerNormal = IIf(IsDBNull(reader("AnchuraEscanerNormal")), 1, reader("AnchuraEscanerNormal"))
            AnchuraCodigoEscaner = IIf(IsDBNull(reader("AnchuraEscaner")), 1, reader("AnchuraEscaner"))
            logotipo = IIf(IsDBNull(reader("Logotipo")), "", reader("Logotipo"))
            facturaModelo250 = reader("ModeloFactura250")
            tamanioCodigoBarras = reader("TamanioCodigoBarras")
            facturaPieFactura = IIf(IsDBNull(reader("PieFactura")), "", reader("PieFactura"))
        End If
        reader.Close()
        ' A stored size of 2 becomes 3, while any other value is kept. For example, 1 stays 1, 2
        ' becomes 3 and 4 stays 4.
        If tamanioCodigoBarras = 2 Then

            tamanioCodigoBarras = 3

        End If

        ' Reset before the second query, so when no row matches Tipo and Modelo the label is "".
        etiquetaTextoAlbaranPresupuesto = ""
        Tablas = "Select * From FACTAGENTES_ParametrosImpresiones Where Tipo='FacturaVenta' And Modelo='VentaFactura'"
        reader = bd.ConsultaBD_DataTableReader(Tablas)
        If reader.Read = True Then
            etiquetaTextoAlbaranPresupuesto = reader("Etiqueta")
        End If
        reader.Close()

    End Sub


    ''' <summary>
    ''' Looks up the vehicle's client code, then that client's name and address fields. It returns
    ''' "" when the vehicle is not found, its CodCliente is null (mapped to -1) or not positive, or
    ''' the client row is missing.
    ''' </summary>
    Public Function obtnerDatosClienteXVehiculo(ByVal codigoVehiculo As Long) As String
        Dim Datos As String = ""
        Dim reader As DataTableReader
        Dim clienteVehiculo As Long = -1

        reader = bd.ConsultaBD_DataTableReader("SELECT CodCliente FROM VEHICULOS WHERE CodVehiculo=" & codigoVehiculo)
        If reader.Read() = True Then
            clienteVehiculo = IIf(IsDBNull(reader!CodCliente), -1, reader!CodCliente)
        End If
        reader.Close()

        ' The test is greater than zero, so both the -1 fallback and a stored 0 skip the client
        ' query.
        If clienteVehiculo > 0 Then
            reader = bd.ConsultaBD_DataTableReader("SELECT RazonSocial, Domicilio, CodigoPostalMunicipio FROM CLIENTES WHERE CodCliente=" & clienteVehiculo)
            If reader.Read() = True Then
                ' Parts are joined with two spaces and a null part becomes empty. For example,
                ' RazonSocial "A", Domicilio "B" and CodigoPostalMunicipio "C" give "Propietario:
                ' A  B  C", and a null Domicilio gives "Propietario: A    C".
                Datos = "Propietario: " & IIf(IsDBNull(reader!RazonSocial), "", reader!RazonSocial)
                Datos &= "  " & IIf(IsDBNull(reader!Domicilio), "", reader!Domicilio)
                Datos &= "  " & IIf(IsDBNull(reader!CodigoPostalMunicipio), "", reader!CodigoPostalMunicipio)
            End If
            reader.Close()
        End If

        Return Datos
    End Function

End Class
