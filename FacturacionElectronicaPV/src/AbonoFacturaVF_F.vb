' Loads the data needed to issue a credit note against a sale, as a normal one or a "boleta" one.
' Both constructors put the connection into the shared Principal fields, store the sale number,
' the boleta flag and any printer settings, then set the program type and test-server flag, make
' sure the application folder exists and finish by calling DatosFactura. DatosFactura fills the
' header fields, the note's own id and hash, the id, hash and date of the previous record when
' there is one, and the VeriFactu online mode. DatosFactura does not fill the VAT breakdown,
' signature and PDF fields.
Imports System.IO

Partial Public Class AbonoFacturaVF_F
    ' DATOS DE LA FACTURA
    Private numAbono As String
    ''' <summary>
    ''' Holds the number that DatosFactura uses to filter its first two queries and to find the
    ''' latest modification, so it must be numeric text.
    ''' </summary>
    Private numVenta As String
    Private formapago As String = ""
    Private numNota As String
    Private VentaBDF As String = ""
    Private textoCabecera As String = ""
    Private textoPie As String = ""
    Private RazonSocialEmpresa As String
    Private CIF_NIF As String
    Private ClienteRazonSoc As String

    ''Detalle de IVAs
    Private base0 As Decimal
    ''' <summary>
    ''' Each rate slot pairs a tax total with its percentage, and slots 4, 10 and 22 also carry a
    ''' surcharge total and percentage.
    ''' </summary>
    Private Totaliva4 As Decimal
    Private Porc4 As Decimal
    Private TotaliRe4 As Decimal
    Private PorcRe4 As Decimal
    Private base2 As Decimal
    Private Totaliva10 As Decimal
    Private Porc10 As Decimal
    Private TotaliRe10 As Decimal
    Private PorcRe10 As Decimal
    Private base3 As Decimal
    Private Totaliva22 As Decimal
    Private Porc22 As Decimal
    Private TotaliRe22 As Decimal
    Private PorcRe22 As Decimal

    Private Totaliva5 As Decimal
    Private Porc5 As Decimal

    Private Totaliva21 As Decimal
    Private Porc21 As Decimal

    Private Totaliva7 As Decimal
    Private Porc7 As Decimal

    Private TotalIva8 As Decimal
    Private Porc8 As Decimal

    Private Totaliva9 As Decimal
    Private Porc9 As Decimal

    Private Totaliva3 As Decimal
    Private Porc3 As Decimal

    Private Totaliva6 As Decimal
    Private Porc6 As Decimal

    Private Totaliva1 As Decimal
    Private Porc1 As Decimal

    Private TotalIRPF As Decimal
    Private PorcRetencion As Decimal
    ''----------------------------------------

    Public ImpuestoIncluido As Boolean

    Private Fecha As Date

    Private NumCultura As String = ""
    Private formatoImporte As String = ""
    Private formatoPrecio As String = ""
    Private tipoPrograma As String = ""

    '' DATOS FIRMA DIGITAL
    Private certificadodigital As String = ""
    Private fechafirmadigital As String = ""

    Private Serie As String = ""
    Private TipoDescripcion As String
    Private codCliente As Integer
    Private ImpresoraPied As String = ""
    Private LogoEmpresa As String
    ''' <summary>
    ''' Both constructors create this folder when File.Exists reports it missing; CreateDirectory
    ''' does nothing if the folder already exists.
    ''' </summary>
    Private DefaultRutaAplicacion As String = System.Windows.Forms.Application.StartupPath & ""

    Private esboleta As Boolean = False
    Private impresora As String
    Private numCaracteres As Integer
    Private textoTicket As String
    Private entrega As String
    Private cambio As String
    Private Puerto As String
    Private secuenciaCorte As String

    ''Decimales
    Private NumDecimales As Integer = 2
    Private idterminal As String
    Private imprimir As Boolean = False
    Private NroCopias As Integer = 1

    Private ImprimirEnPdf As Boolean = False ''True, si hay que imprimirEn Pdf

    ''' <summary>
    ''' Stays -1 until DatosFactura runs, and only a positive value triggers the previous-record
    ''' lookup, so 0 or -1 leaves the previous id, hash and date as empty strings.
    ''' </summary>
    Private numUltimaFactura As Long = -1
    Private huellaFacturaAnterior As String = ""
    Private fechaFacturaAnterior As String = ""
    Private idFacturaAnterior As String = ""

    Private MotivoAbono As String

    Private importeTotal As Decimal
    Private importeDeducido As Decimal

    Private huellaFactura As String
    Private idFactura As String

    Private RutaPdf As String = ""
    Private NombrePdf As String = ""

    Private observaciones As String = ""

    Private Recc As String = ""

    Private ProServidorPruebas As Boolean = False

    Private CSV As String = ""

    ''' <summary>
    ''' When DatosFactura finds a value greater than zero, it replaces its first query with one
    ''' built from the sale number and this modification number.
    ''' </summary>
    Private numUltimaModificacion As Long = -1

    Private cadenaCIF As String = ""
    Private numFacturasSustituidasString As String = ""

    ' DATOS DE COBRO POR TRANSFERENCIA
    Private ibanCobroTransferencia As String = ""
    Private nombreCtaEmpresa As String = ""

    ''' <summary>
    ''' Defaults to True until the last step of DatosFactura overwrites it.
    ''' </summary>
    Private VeriFactuOnline As Boolean = True

    Private cobrad_ As Double = 0.0

    ''' <summary>
    ''' Used when no ticket printing is involved, so the printer, port and copy fields stay unset
    ''' and NumDecimales keeps its default of 2.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal _numAbono As String, ByVal numero As String, ByVal _esboleta As Boolean)
        ' These are shared fields, so every other user of Principal sees this connection, and
        ' obtenerNombreBD reads Principal.con.
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        Me.numVenta = numero
        Me.esboleta = _esboleta

        Me.numAbono = _numAbono
        '' OBTENEMOS EL NOMBRE DE LA BASE DE DATOS
        Principal.tipo_programa = obtenerNombreBD()
        ProServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not File.Exists(System.Windows.Forms.Application.StartupPath & "") Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "")
        End If

        If Not File.Exists(DefaultRutaAplicacion) Then
            My.Computer.FileSystem.CreateDirectory(DefaultRutaAplicacion)
        End If

        ' Must run last, because it picks the table and the filter from esboleta and numVenta set
        ' above.
        DatosFactura()

    End Sub


    ''' <summary>
    ''' Takes the ticket settings as well, and the Long sale number is converted to text on
    ''' assignment, so 1234 becomes "1234".
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal _numAbono As String, ByVal _impresora As String, ByVal _numCaracteres As Integer, _
                   ByVal numVenta As Long, ByVal _entrega As String, ByVal _cambio As String, _
                   ByVal _secuenciaCorte As String, ByVal _puerto As String, ByVal _numDecimales As Integer, ByVal _iderminal As String, Optional ByVal boleta As Boolean = False, Optional ByVal _nroCopias As Integer = 1, Optional ByVal _imprimir As Boolean = False)

        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        Me.numVenta = numVenta
        Me.esboleta = boleta
        Me.impresora = _impresora
        Me.numCaracteres = _numCaracteres
        Me.entrega = _entrega
        Me.cambio = _cambio
        Me.secuenciaCorte = _secuenciaCorte
        Me.Puerto = _puerto
        Me.NumDecimales = _numDecimales
        Me.idterminal = _iderminal
        Me.NroCopias = _nroCopias

        Me.numAbono = _numAbono
        Me.imprimir = _imprimir

        '' OBTENEMOS EL NOMBRE DE LA BASE DE DATOS
        Principal.tipo_programa = obtenerNombreBD()
        ProServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not File.Exists(System.Windows.Forms.Application.StartupPath & "") Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "")
        End If

        If Not File.Exists(DefaultRutaAplicacion) Then
            My.Computer.FileSystem.CreateDirectory(DefaultRutaAplicacion)
        End If

        DatosFactura()

    End Sub


    ''' <summary>
    ''' Takes the file name of the data source and keeps the part before the first underscore, so
    ''' "SRV\TIENDA_01" gives "TIENDA", which is returned in upper case.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""
        nombreBD = Split(Path.GetFileName(Principal.con.DataSource), "_")(0)
        ' This is a plain substring test on the lowercased connection string, so "sa" anywhere in
        ' it switches the result to the connection's database name.
        If LCase(Principal.con.ConnectionString).Contains("sa") Or LCase(Principal.con.ConnectionString).Contains("integratedsecurity") Then
            nombreBD = Principal.con.Database
        End If
        Return UCase(nombreBD)
    End Function

    ''Recupera los datos para una factura normal
    Public Sub DatosFactura()

        ' Chooses the credit note table, and boleta notes read "abono_bono".
        Dim nomabono As String = "abono"

        If esboleta Then
            nomabono = "abono_bono"
        End If

        ' The left join keeps the credit note even when no DatosCCC row matches its code and
        ' device number, while the inner join drops it if the sale is missing from ventas.
        Dim consulta As String = "Select Fecha,  FraServ, " &
        " mom.codempresa codempresaabono," &
        " ven.codempresa codempresaventa, isnull(ven.observaciones,'') as observa, ven.nivel as ven_nivel, mom.Nivel as mom_nivel, " &
        "ven.matricula as ven_matricula, mom.matricula as mom_matricula, " &
        "ven.Modelo as ven_modelo, mom.modelo as mom_modelo, ven.nombre cliente," & _
        " ven.FechaPrimeraMatri ven_FechaPrimeraMatri, mom.FechaPrimeraMatri mom_FechaPrimeraMatri, ven.FechaPrimeraMatri, " & _
        " ven.CC_numero ven_CC_numero, " & _
        "mom.CC_numero mom_CC_numero From " & nomabono & " abo left join DatosCCC mom on mom.CC_tipdoc = 2 And " & _
        "mom.CC_tipo = 7 and num_serie like 'P%' and abo.numabono = mom.codigo" & _
        " and mom.CC_numero = abo.NumAparato  Inner join " & _
         "ventas ven on abo.numventa = ven.numventa  Where " & _
                    "abo.Numabono = " & numVenta

        ' CLng throws if numVenta is not numeric, before any query runs.
        numUltimaModificacion = FuncionesModificacionFacturas.ObtenerNumUltimaModificacion_F(Principal.bd, CLng(numVenta), esboleta)
        If numUltimaModificacion > 0 Then
            consulta = "" & numVenta & "" & numUltimaModificacion
        End If

        Dim lector As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If lector.Read() Then
            ' A null date falls back to the current time instead of failing the conversion.
            Fecha = CDate(IIf(IsDBNull(lector("")), Now, lector("")))
            codCliente = CInt(IIf(IsDBNull(lector("")), 0, lector("")))
            ImpuestoIncluido = CBool(IIf(lector("") = 0, False, True))
            importeTotal = CDec(IIf(IsDBNull(lector("")), 0, lector("")))
            importeDeducido = CDec(IIf(IsDBNull(lector("")), 0, lector("")))
            ' Stores the net amount, so a total of 121.00 with 21.00 deducted leaves 100.00.
            importeTotal = importeTotal - importeDeducido
            observaciones = CStr(IIf(IsDBNull(lector("")), "", lector("")))
            cobrad_ = CDbl(IIf(IsDBNull(lector("")), 0, lector("")))
        End If
        ' The reader is closed before the variable is reused for the next query.
        lector.Close()

        ' The trailing type code is 1 for a normal note and 2 for a boleta note.
        consulta = "" & numVenta & "" & IIf(Not esboleta, 1, 2)
        lector = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If lector.Read() Then
            ' Both values keep an empty string when the row exists but the column is null, and
            ' they stay Nothing when no row is found.
            idFactura = CStr(IIf(IsDBNull(lector("")), "", lector("")))
            huellaFactura = CStr(IIf(IsDBNull(lector("")), "", lector("")))
        End If
        lector.Close()

        numUltimaFactura = obtenerUltimaFactura()
        If numUltimaFactura > 0 Then
            ' Reads the previous record with type code 3 or 4, again split by the boleta flag.
            consulta = "" & numUltimaFactura & "" & IIf(Not esboleta, 3, 4)
            lector = Principal.bd.ConsultaBD_DataTableReader(consulta)
            If lector.Read() Then
                idFacturaAnterior = CStr(IIf(IsDBNull(lector("")), "", lector("")))
                huellaFacturaAnterior = CStr(IIf(IsDBNull(lector("")), "", lector("")))
                fechaFacturaAnterior = CStr(IIf(IsDBNull(lector("")), "", lector("")))
            End If
            lector.Close()
        End If

        ' Read after the record data, and the result does not depend on any of the queries above.
        VeriFactuOnline = FuncionesComunes.VeriFactuModoOnline(Principal.bd)

    End Sub

End Class
