' Helpers for the electronic invoicing and TicketBAI features, each running its queries through
' the ConexionNet passed in and closing its DataTableReader before returning. Some functions share
' module-level state: TieneActivadoTicketbai sets TicketbaiActivado, which
' ExisteNumfacturaElectronica reads before deciding to look up the province, and
' CargarDatosTicketBai fills the TicketBAI certificate and issuer variables from Ticket_BAI. Every
' reader of Ticket_BAI calls crearTabla first so the table exists before the SELECT. Numeric text
' from callers goes through LiteralNumeroEntero before it is joined into SQL. ObtenerVersion
' builds a version string and can append a suffix taken from ObtenerPersonalIDActivaVeriFactu.
Partial Public Module FuncionesComunes


    ''' <summary>
    ''' Only checks whether a row exists: True when any A_Conexiones row flagged as Servidor has a
    ''' Valor_Conexion containing 'lanlano'. No column of the row is read.
    ''' </summary>
    Public Function ServidorPruebas(ByVal bd As ConexionNet) As Boolean
        ServidorPruebas = False
        Dim sql As String = <sql>
            SELECT *
            FROM A_Conexiones
            WHERE Valor_Conexion Like '%lanlano%' and Servidor=true
        </sql>.Value
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            ServidorPruebas = True
        End If
        dt.Close()
    End Function


    Public Function ObtenerProvinciaEmisor(ByVal bd As ConexionNet) As String
        Dim numeroProvincia As String = ""
        ' Ensures Ticket_BAI exists, then returns Codigo_de_Provincia from the first row read. The
        ' result is "" when the table has no rows or the value is null.
        Call crearTabla(bd._conexion, bd)
        Dim sql As String = <sql>
            SELECT *
            FROM Ticket_BAI
        </sql>.Value
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            numeroProvincia = IIf(IsDBNull(dt!Codigo_de_Provincia), "", dt!Codigo_de_Provincia)
        End If
        dt.Close()
        Return numeroProvincia
    End Function

    ''' <summary>
    ''' Accepts only whole numbers in invariant culture, allowing surrounding spaces and a leading
    ''' sign, and returns them in canonical form, so " 0042" gives "42" and "-7" stays "-7". Input
    ''' such as "12.5", "abc" or Nothing raises ArgumentException, so nothing but digits and a sign
    ''' reaches the SQL built by the callers.
    ''' </summary>
    Private Function LiteralNumeroEntero(ByVal valor As String) As String
        Dim numeroEntero As Long
        If valor Is Nothing OrElse Not Long.TryParse(valor, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, numeroEntero) Then
            Throw New ArgumentException("Valor numérico no válido: " & valor)
        End If
        Return numeroEntero.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function ObtenerIrpfFacturacion(ByVal bd As ConexionNet, ByVal numero As String, ByVal esBoleta As Boolean) As Double
        ObtenerIrpfFacturacion = 0

        ' esBoleta chooses the table and key column. The result is IrpfPagado from the first
        ' matching row, or 0 when no row matches or the value is null.
        Dim sql As String = "Select IrpfPagado from FacturasVenta WHERE SdosFacturas =  " & LiteralNumeroEntero(numero)
        If esBoleta = True Then sql = "Select IrpfPagado from Boletas_Venta WHERE SdosBoletas =  " & LiteralNumeroEntero(numero)
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            ObtenerIrpfFacturacion = IIf(IsDBNull(dt!IrpfPagado), 0, dt!IrpfPagado)
        End If
        dt.Close()
    End Function

    ''' <summary>
    ''' True as soon as a COMP_Impuestos row with coimpuesto 'irpf' exists; the irpf value itself is
    ''' not inspected.
    ''' </summary>
    Public Function TieneIrpfFacturacion(ByVal bd As ConexionNet) As Boolean
        TieneIrpfFacturacion = False
        Dim sql As String = ""
        sql = "select irpf from [COMP_Impuestos] where coimpuesto='irpf'"
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            TieneIrpfFacturacion = True
        End If
        dt.Close()
    End Function

    Public Function ObtenerVersion(ByVal bd As ConexionNet, terminal As String) As String
        ObtenerVersion = ""
        Dim sql As String = ""
        ' Despite its name, sql holds the version text, which defaults to the module-level Version
        ' and is what the function finally returns.
        sql = Version

        Dim dt As DataTableReader
        ' terminal must be a whole number or LiteralNumeroEntero throws. When the row exists, a
        ' non-null Version_FactuaPV replaces the default.
        dt = bd.ConsultaBD_DataTableReader("Select * from PROSEG_Clientes WHERE PR_IdCliente =" & LiteralNumeroEntero(terminal) & "")
        If dt.Read Then
            sql = IIf(IsDBNull(dt!Version_FactuaPV), Version, dt!Version_FactuaPV)
            ObtenerVersion = IIf(IsDBNull(dt!Nombre_Comercial), "", dt!Nombre_Comercial)
        End If
        dt.Close()



        ' Hyphens are added only to a version that has none. Position 4 is inserted before
        ' position 2 so both offsets still refer to the original text: "250130" becomes "2501-30"
        ' and then "25-01-30", "2501" becomes "25-01", and anything of two characters or fewer is
        ' unchanged.
        If sql.Contains("-") = False Then
            Dim posversion As New System.Text.StringBuilder()
            posversion.Append(sql)
            If sql.Length > 4 Then
                posversion.Insert(4, "-")
            End If

            If sql.Length > 2 Then
                posversion.Insert(2, "-")
            End If
            sql = posversion.ToString()

        End If

        ' The suffix is considered only when TieneActivadoVeriFactu returns False.
        If Not TieneActivadoVeriFactu(bd) Then
            Dim PersonalID As String = ObtenerPersonalIDActivaVeriFactu(bd, sql)
            If PersonalID.Length > 0 Then
                ' The match on "Prosegur" is case-sensitive. Both branches keep the text between
                ' the first and second hyphens, so "Prosegur-ABC-1" adds "-ABC" and "25-01-30"
                ' becomes "25-01-30-ABC". A PersonalID without a hyphen leaves Split with one
                ' element, and index 1 then raises IndexOutOfRangeException.
                If PersonalID.Contains("Prosegur") Then
                    If PersonalID.ToLower.Contains("comercial") Then
                        PersonalID = "-" & PersonalID.Split("-")(1)
                    Else
                        PersonalID = "-" & PersonalID.Split("-")(1)
                    End If
                    sql = sql + PersonalID
                End If

            End If

        End If

        Return sql
    End Function


    'Devuelve un ID en función de la versión.  
    Friend Function ObtenerPersonalIDActivaVeriFactu(ByVal bd As ConexionNet, ByVal version As String) As String
        ' With a version of eight characters or fewer there is no WHERE, and the first row read is
        ' used. A longer version is cut to eight characters, so "25-01-30-X" becomes "25-01-30",
        ' and matched against the first eight characters of version_FactuaPV, with quotes doubled.
        ' The result is "" when no row is found or PersonalID is null.
        ObtenerPersonalIDActivaVeriFactu = ""
        Dim sql1 As String = "select PersonalID from personal ID"
        If version.Length > 8 Then
            version = version.Substring(0, 8)
            sql1 = sql1 & " WHERE SUBSTRING(version_FactuaPV,1,8) ='" & version.Replace("'", "''") & "'"
        End If
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql1)
        If dt.Read Then
            If Not IsDBNull(dt!PersonalID) Then
                ObtenerPersonalIDActivaVeriFactu = dt!PersonalID
            End If
        End If
        dt.Close()
    End Function

    Public Function ExisteNumfacturaElectronica(ByVal bd As ConexionNet, ByVal num As String, ByVal esBoleta As Boolean) As Boolean
        Dim provincia As String = ""
        ' The province is looked up only when TicketbaiActivado was set earlier, for example by
        ' TieneActivadoTicketbai.
        If TicketbaiActivado Then provincia = ObtenerProvinciaEmisor(bd)

        ExisteNumfacturaElectronica = False
        ' Serie 1 marks an invoice and 2 a boleta, the same coding that GuardarFacturaElectronica
        ' writes.
        Dim sql As String = "Select * From FacturaElectronica where Serie=" & IIf(esBoleta, 2, 1) & " and num=" & LiteralNumeroEntero(num)
        ' For province "11" the query is rebuilt with the same text as above, so the matched rows
        ' are the same for every province.
        If provincia.Length > 0 Then
            If provincia = "11" Then  'El canario no esta activado el Ticketbai dejo 1
                sql = "Select * From FacturaElectronica where Serie=" & IIf(esBoleta, 2, 1) & " and num=" & LiteralNumeroEntero(num)
            End If
        End If
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            ExisteNumfacturaElectronica = True
        End If
        dt.Close()
    End Function

    Public Function ExisteNumfacturaElectronicaEnviada(ByVal bd As ConexionNet, ByVal num As String, ByVal esBoleta As Boolean) As Boolean
        ExisteNumfacturaElectronicaEnviada = False
        ' This is the same existence check as ExisteNumfacturaElectronica, without the province
        ' lookup.
        Dim sql As String = "Select * From FacturaElectronica where Serie=" & IIf(esBoleta, 2, 1) & " and num=" & LiteralNumeroEntero(num)
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            ExisteNumfacturaElectronicaEnviada = True
        End If
        dt.Close()
    End Function

    ''' <summary>
    ''' Counts by reading every row of both tables, so the result is the total of pending supplier
    ''' and customer invoices.
    ''' </summary>
    Public Function NumeroEnviosPendientes(ByVal bd As ConexionNet) As Integer
        NumeroEnviosPendientes = 0
        Dim sql As String = "SELECT * From Facturas_Proveedores WHERE Est_contabilizado='Pendiente'"
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql)
        Do While dt.Read
            NumeroEnviosPendientes = NumeroEnviosPendientes + 1
        Loop
        dt.Close()

        sql = "SELECT * From Facturas_Clientes WHERE Est_contabilizado='Pendiente'"
        dt = bd.ConsultaBD_DataTableReader(sql)
        Do While dt.Read
            NumeroEnviosPendientes = NumeroEnviosPendientes + 1
        Loop
        dt.Close()

    End Function

    Public Sub GuardarFacturaElectronica(ByVal bd As ConexionNet, ByVal esBoleta As Boolean, ByVal numeroConsecutivo As Long, ByVal NumeroFacturaReal As Long)

        Dim sql As String = ""
        ' Builds a comma-separated list of assignments with a trailing comma. An invoice with
        ' numeroConsecutivo 15 and NumeroFacturaReal 1203 gives
        ' "num=15,serie=1,numeroFactura=1203,".
        sql &= "num=" & numeroConsecutivo & ","
        sql &= "serie=" & IIf(esBoleta = False, 1, 2) & ","
        sql &= "numeroFactura=" & NumeroFacturaReal & ","

        bd.Insert_BD_Local("FacturaElectronica", sql, "", False, "")
    End Sub

    Public Sub PonerEstadoPendiente(ByVal bd As ConexionNet)
        'ALMACEN
        bd.GrabacionBD("UPDATE Facturas_Proveedores  SET Est_contabilizado = 'Pendiente'")
        bd.GrabacionBD("UPDATE Facturas_Clientes  SET Est_contabilizado = 'Pendiente'")
    End Sub

    Public Sub GuardarAnulacionFacturaElectronica(ByVal bd As ConexionNet, ByVal NumeroFacturaReal As Long)
        Dim insert As String = ""

        insert = "anulada = true"
        insert = insert & ""

        ' Marks anulada on every FacturaElectronica row with this numeroFactura. The value is a
        ' Long, so it needs no quoting.
        Dim where As String = "numeroFactura=" & NumeroFacturaReal

        Call bd.Update_BD_Local("FacturaElectronica", insert, "", False, where, False, "", "", "", -1)
    End Sub

    Public Function TieneActivadoTicketbai(ByVal bd As ConexionNet) As Boolean

        Dim dt As DataTableReader
        ' Reads the first row of CONTAB_Datos_Contables and treats only a TicketBai value equal to
        ' "True" as enabled.
        dt = bd.ConsultaBD_DataTableReader("select CONTAB_Datos_Contables.TicketBai" & vbNewLine & " from CONTAB_Datos_Contables")
        If dt.Read Then

            If dt!TicketBai = "True" Then
                TicketbaiActivado = True
            Else
                TicketbaiActivado = False
            End If

        Else
            ' When the table is empty, a row with TicketBai false is inserted so later calls find
            ' a row.
            TicketbaiActivado = False
            'NO TIENE DATOS
            Call bd.GrabacionBD("insert into CONTAB_Datos_Contables (TicketBai) values (false)")
        End If
        dt.Close()

        'crear tabla
        If TicketbaiActivado Then
            ' Ticket_BAI is created only when TicketBAI is enabled. The flag stays in
            ' TicketbaiActivado for other functions to read.
            Call crearTabla(bd._conexion, bd)
        End If

        TieneActivadoTicketbai = TicketbaiActivado

    End Function


    Public Sub CargarDatosTicketBai(ByVal bd As ConexionNet)
        Call crearTabla(bd._conexion, bd)
        Dim sql As String = <sql>
            SELECT *
            FROM Ticket_BAI
        </sql>.Value

        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql)
        ' Loads the first Ticket_BAI row into the module-level TicketBAI variables, turning null
        ' values into "".
        If dt.Read Then
            NombrecertificadoTicketbai = IIf(IsDBNull(dt!nombre_certificado), "", dt!nombre_certificado)
            claveCertificadoTicketbai = IIf(IsDBNull(dt!Clave), "", dt!Clave)
            RazonTicketbai = IIf(IsDBNull(dt!Razon_Social), "", dt!Razon_Social)
            dniTicketbai = IIf(IsDBNull(dt!NIF), "", dt!NIF)
            ProvinciaTicketbai = IIf(IsDBNull(dt!Codigo_de_Provincia), "", dt!Codigo_de_Provincia)
            CiudadTicketbai = IIf(IsDBNull(dt!Ciudad), "", dt!Ciudad)
            tlfTicketbai = IIf(IsDBNull(dt!Telefono1), "", dt!Telefono1)
            serieLocal = IIf(IsDBNull(dt!Serie), "", dt!Serie)
            ' A Serie longer than three characters triggers an update that sets SerieLocal to
            ' empty. The update has an empty WHERE argument, and serieLocal in memory keeps the
            ' value just read.
            If serieLocal.Length > 3 Then
                Call bd.Update_BD_Local("Ticket_BAI", "SerieLocal = ''", "", False, "", False, "", "", "", -1)
            End If
        End If
        dt.Close()

    End Sub

    Public Function EnviosPendientesTicketBai(ByVal bd As ConexionNet) As Boolean
        Dim estaactivado As Boolean = False
        Dim dt As DataTableReader
        ' Any lote whose estado is not 'Enviado' makes the result provisionally True.
        dt = bd.ConsultaBD_DataTableReader("select lotes_ticketbai.ID_LOTE From lotes_ticketbai where estado <> 'Enviado'")
        If dt.Read Then
            estaactivado = True
        End If
        dt.Close()


        Dim num As Integer = 0
        Dim sql As String = "SELECT * From Facturas_Proveedores WHERE Est_contabilizado='Pendiente'"
        dt = bd.ConsultaBD_DataTableReader(sql)
        Do While dt.Read
            num = num + 1
        Loop
        dt.Close()

        sql = "SELECT * From Facturas_Clientes WHERE Est_contabilizado='Pendiente'"
        dt = bd.ConsultaBD_DataTableReader(sql)
        Do While dt.Read
            num = num + 1
        Loop
        dt.Close()

        ' With no pending rows in either table the result is forced to False. Only
        ' Facturas_Proveedores is then reset to 'Pendiente', with no WHERE, so the next call
        ' counts those rows.
        If num = 0 Then
            estaactivado = False
            Call bd.GrabacionBD("UPDATE Facturas_Proveedores  SET Est_contabilizado = 'Pendiente'")
        End If

        EnviosPendientesTicketBai = estaactivado

    End Function


    Public Sub crearTabla(ByVal con As OleDb.OleDbConnection, ByVal bd As ConexionNet)
        Dim sql As String = ""


        On Error GoTo 0
        ' Resume Next makes any failure in the schema read or the CREATE TABLE pass silently, so
        ' callers go on to their SELECT either way.
        On Error Resume Next

        'Control de error
        Dim dt As DataTable
        ' The restriction array follows catalog, schema, table name and type, so only user tables
        ' of type "TABLE" are listed.
        dt = con.GetOleDbSchemaTable _
            (OleDb.OleDbSchemaGuid.Tables, _
         New Object() {Nothing, Nothing, Nothing, "TABLE"})
        Dim existeTabla As Boolean = False

        Dim cont = 0
        ' Stops at the first match. The name comparison is exact and case-sensitive.
        While cont < dt.Rows.Count And Not existeTabla
            If dt.Rows(cont).Item("TABLE_NAME").ToString = "Ticket_BAI" Then
                existeTabla = True
            End If
            cont = cont + 1
        End While

        ' Creates Ticket_BAI with fixed-length character columns. The reading code in this module
        ' uses Codigo_de_Provincia, nombre_certificado, Clave, Razon_Social, NIF, Ciudad,
        ' Telefono1 and Serie.
        If Not existeTabla Then
            sql = "CREATE TABLE [Ticket_BAI] ( "
            sql = sql & "Codigo_de_Provincia char(50) , "
            sql = sql & "Tipo_Contribuyente char(50) ,Codigo_Sociedad_Facturadora Char (50), Apellido2_del_Rep_Legal Char (250), Apellido1_del_Rep_Legal Char (250), Otro_Rep_Legal_Razon_Social Char (250), Otro_Rep_Legal_Apellido1 Char (250), Otro_Rep_Legal_Apellido2 Char (250), "
            sql = sql & "Razon_Social Char(250),"
            sql = sql & "nifExpedidor Char(250),"
            sql = sql & "Nombre_del_Rep_Legal Char(250),"
            sql = sql & "NIF_del_Rep_Legal Char(250),"
            sql = sql & "nombre_certificado Char(250),"
            sql = sql & "Telefono1 Char(250),"
            sql = sql & "Telefono2 Char(250),"
            sql = sql & "Persona_Contacto Char(250),"
            sql = sql & "Notas_Adional_1 Char(250),"
            sql = sql & "Notas_Adional_2 Char(250),"
            sql = sql & "Notas_Adional_3 Char(250),"
            sql = sql & "Notas_Adional_4 Char(250),"
            sql = sql & "Notas_Adional_5 Char(250),"
            sql = sql & "Notas_Adional_6 Char(250),"
            sql = sql & "Apellido1razonSocial Char(250),"
            sql = sql & "calle_Via Char(250),"
            sql = sql & "codigoMunicipio Char(250),"
            sql = sql & "numero Char(250),"
            sql = sql & "Otro_Rep_Legal_NIF Char(250),"
            sql = sql & "G Char(250),"
            sql = sql & "P Char(250),"
            sql = sql & "T Char(250),"
            sql = sql & "Colectivo_discapacidad Char(250),"
            sql = sql & "Numeracion_SII_Proveedores Char(250),"
            sql = sql & "Certificados_TicketBBA Char(250),"
            sql = sql & "Serie Char(50),"
            sql = sql & "NIF Char(250),"
            sql = sql & "Ciudad Char(250),"
            sql = sql & "Telefono3 Char(250),"
            sql = sql & "direccion Char(250),"
            sql = sql & "apellidoRazonSocial Char(250),"
            sql = sql & "Clave Char(250)"
            sql = sql & ")"

            Call bd.GrabacionBD(sql)
        End If

        On Error GoTo 0
        On Error Resume Next

    End Sub

    Public Function TieneConexionAInternet() As Boolean
        ' True only when a network is available and a ping to a fixed public host succeeds. Resume
        ' Next makes an exception from Ping leave the result False.
        TieneConexionAInternet = False

        On Error Resume Next
        If My.Computer.Network.IsAvailable = True Then
            If My.Computer.Network.Ping("www.google.es") = True Then
                TieneConexionAInternet = True
            End If
        End If
        On Error GoTo 0

    End Function
End Module
