' Shows the tax rates held in the database with how many items use each, lets the user rewrite one
' rate into another, and checks every listed rate against an allowed set. Each constructor stores
' the connection, sets the shared Principal.bd, derives nombreBD, then builds and translates the
' form. On Load, substrings of nombreBD choose which grid-filling routine runs; each routine calls
' activar_impuesto for every rate it lists, so ActivarVerifactu has its final value only after
' Load. Clicking the Cambiar column fills txt_Origen and shows Panel4; accepting calls
' CambiaImpuestos, which updates tables picked by the same name checks and refills the grid.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading


Public Class frmActivarVF
    ''' <summary>
    ''' Supplies the colours used by lanzarPrincipal, Load and the highlight timer, so it must be
    ''' built before lanzarPrincipal runs.
    ''' </summary>
    Dim colorear As ColorearNet
    ''' <summary>
    ''' Every query and update in the form goes through this connection, wrapped in Principal.bd.
    ''' obtenerNombreBD reads its DataSource, ConnectionString and Database.
    ''' </summary>
    Dim cn As OleDbConnection
    Dim conexion_sistemas As OleDbConnection
    Dim redimensionar As RedimensionarNet
    Dim disco_trabajo As String
    ''' <summary>
    ''' The two strings are joined as given, with no path separator added between them.
    ''' </summary>
    Dim workingPath As String
    Dim proc_trabajo As String
    Dim ValorImpuesto As Double
    Dim ValorNuevoImpuesto As Double
    Dim idioma_del_traductor As String
    Dim traductor As IdiomasNet
    ''' <summary>
    ''' Chooses the Canarias rate list, label text and allowed set. activar_impuesto tests it before
    ''' esMelilla.
    ''' </summary>
    Dim esCanarias As Boolean = False
    ''' <summary>
    ''' When True, Load hides Panel1 and puts Panel3 in its place, as cmd_Salir does on click.
    ''' </summary>
    Dim ocultarAviso As Boolean = False
    Dim esMelilla As Boolean = False
    ''' <summary>
    ''' Upper-case name from obtenerNombreBD. Load, CambiaImpuestos and ProgramaConServicios branch
    ''' on substrings of it.
    ''' </summary>
    Dim nombreBD As String

    ''' <summary>
    ''' These five hold minimum or maximum identifiers read by the ver_facturas methods, not counts.
    ''' For example, nLVentas receives max(id_num) in ver_facturas_staff but min(idnum) in
    ''' ver_facturas_skate.
    ''' </summary>
    Dim nClientes As Long = 0
    Dim nProductos As Long = 0
    Dim nFacturas As Long = 0
    Dim nTVentas As Long = 0
    Dim nLVentas As Long = 0

    ''' <summary>
    ''' Starts True. Only activar_impuesto writes it, and only to set False, so a caller should read
    ''' it after the form has loaded.
    ''' </summary>
    Public Property ActivarVerifactu As Boolean = True

    ''' <summary>
    ''' The order matters: cn has to be set before obtenerNombreBD and the helpers read it, and
    ''' colorear and redimensionar have to exist before lanzarPrincipal uses them. Translation runs
    ''' last because it needs the controls that InitializeComponent creates.
    ''' </summary>
    Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal idiomaTrad As String, ByVal posicion As Point, ByVal tamañofORM As Size)

        cn = conexion
        disco_trabajo = disco
        proc_trabajo = proc
        workingPath = disco_trabajo & proc_trabajo
        idioma_del_traductor = idiomaTrad
        Principal.bd = New ConexionNet(cn)
        nombreBD = obtenerNombreBD()
        redimensionar = New RedimensionarNet(cn, disco, proc)
        colorear = New ColorearNet(cn, disco_trabajo, proc_trabajo, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "/" + Me.GetType().ToString())

        lanzarPrincipal(tamañofORM, posicion)
        mt_TraducirFormulario()
    End Sub
    ''' <summary>
    ''' Same as the first constructor, plus the two flags. They are only stored here; Load reads
    ''' them.
    ''' </summary>
    Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal idiomaTrad As String, ByVal posicion As Point, ByVal tamañofORM As Size, _esCanarias As Boolean, _ocultarAviso As Boolean)

        cn = conexion
        disco_trabajo = disco
        proc_trabajo = proc
        workingPath = disco_trabajo & proc_trabajo
        idioma_del_traductor = idiomaTrad
        esCanarias = _esCanarias
        ocultarAviso = _ocultarAviso

        Principal.bd = New ConexionNet(cn)
        nombreBD = obtenerNombreBD()
        redimensionar = New RedimensionarNet(cn, disco, proc)
        colorear = New ColorearNet(cn, disco_trabajo, proc_trabajo, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "/" + Me.GetType().ToString())

        lanzarPrincipal(tamañofORM, posicion)
        mt_TraducirFormulario()
    End Sub

    ''' <summary>
    ''' Adds esMelilla. Load applies its list after the Canarias one, and activar_impuesto only
    ''' checks it when esCanarias is False.
    ''' </summary>
    Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal idiomaTrad As String, ByVal posicion As Point, ByVal tamañofORM As Size, _esCanarias As Boolean, _ocultarAviso As Boolean, _esMelilla As Boolean)

        cn = conexion
        disco_trabajo = disco
        proc_trabajo = proc
        workingPath = disco_trabajo & proc_trabajo
        idioma_del_traductor = idiomaTrad
        esCanarias = _esCanarias
        ocultarAviso = _ocultarAviso
        esMelilla = _esMelilla

        Principal.bd = New ConexionNet(cn)
        nombreBD = obtenerNombreBD()
        redimensionar = New RedimensionarNet(cn, disco, proc)
        colorear = New ColorearNet(cn, disco_trabajo, proc_trabajo, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "/" + Me.GetType().ToString())

        lanzarPrincipal(tamañofORM, posicion)
        mt_TraducirFormulario()
    End Sub

    ''' <summary>
    ''' For "es-ES" the form keeps its Spanish texts. Any other language hands the whole form to
    ''' IdiomasNet with the connection.
    ''' </summary>
    Private Sub mt_TraducirFormulario()
        If idioma_del_traductor <> "es-ES" Then
            traductor = New IdiomasNet
            traductor.TraducirFormulario(cn, Me)
        End If
    End Sub

    ''' <summary>
    ''' Creates the controls, so no control exists until a constructor has called this. The colours
    ''' are applied before the resize.
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()

        'cargamos color fondo, menu y cabecera
        colorear.ColorearFormulario(Me)
        ' Scales the form from its current Width and Height to the size passed to the constructor.
        redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
    End Sub

    ''' <summary>
    ''' Reads the database name from the connection. Usually it is the DataSource file name cut at
    ''' its first dot; for example "C:\datos\Tienda.mdb" gives "Tienda", and the result is "TIENDA".
    ''' When the connection string mentions either of the two markers in the first test, cn.Database
    ''' is used instead. Two further file names also set Principal.bdGarravio and force "GARRAVIO".
    ''' The connection string is lower-cased before each test, so these matches ignore case.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""

        ' Split on "." keeps only the first piece, so "a.b.mdb" yields "a", and a name with no dot
        ' is kept whole.
        nombreBD = Split(IO.Path.GetFileName(cn.DataSource), ".")(0)

        If LCase(cn.ConnectionString).Contains("digitalp.mdb") Or LCase(cn.ConnectionString).Contains("msaccess.dll") Then
            nombreBD = cn.Database

            If LCase(cn.ConnectionString).Contains("bonoowm.mdb") Or LCase(cn.ConnectionString).Contains("garravio.mdb") Then
                Principal.bdGarravio = True
                nombreBD = "GARRAVIO"
            End If
        End If

        ' Upper-casing here is why the later checks can use either ToLower or ToUpper, and why the
        ' Contains calls at the PENDIENTE00 branch match without converting case.
        Return UCase(nombreBD)
    End Function


    ''' <summary>
    ''' Sets up the panels first, then the rate list, then the grid. The grid routines call
    ''' activar_impuesto, which reads esCanarias and esMelilla, so both flags must already be set by
    ''' the constructor.
    ''' </summary>
    Private Sub frmActivarVF_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = colorear.ObtenerColor_Barras
        If ocultarAviso Then
            Panel1.Visible = False
            Panel3.Location = Panel1.Location
            Panel3.Visible = True
        End If

        ' Replaces the designer items of the new-rate combo with the Canarias rates. These match
        ' the set accepted by activar_impuesto.
        If esCanarias Then
            txt_Nuevoimpuesto.Items.Clear()
            txt_Nuevoimpuesto.Items.Add(0)
            txt_Nuevoimpuesto.Items.Add(3)
            txt_Nuevoimpuesto.Items.Add(7)
            txt_Nuevoimpuesto.Items.Add(9.5)
            txt_Nuevoimpuesto.Items.Add(15)
            txt_Nuevoimpuesto.Items.Add(20)
            Label6.Text = "Tabla con los porcentajes y el tipo impositivo previstos para Canarias que " & vbNewLine & "pueden tener los productos de la BD y su cantidad"
        End If

        If esMelilla Then
            ' This runs after the Canarias block, so if both flags are set, the Melilla list and
            ' text win. The activation check in activar_impuesto tests esCanarias first.
            txt_Nuevoimpuesto.Items.Clear()
            txt_Nuevoimpuesto.Items.Add(0.5)
            txt_Nuevoimpuesto.Items.Add(1)
            txt_Nuevoimpuesto.Items.Add(2)
            txt_Nuevoimpuesto.Items.Add(4)
            txt_Nuevoimpuesto.Items.Add(8)
            txt_Nuevoimpuesto.Items.Add(10)
            Label6.Text = "Tabla con los porcentajes y el tipo impositivo previstos para Melilla que " & vbNewLine & "pueden tener los productos de la BD y su cantidad"
        End If

        ' The first group that matches wins. A name containing substrings from both groups takes
        ' the first branch, and CambiaImpuestos uses the same order.
        If nombreBD.ToLower.Contains("skate") Or nombreBD.ToLower.Contains("calima") Or nombreBD.ToLower.Contains("rusia") Then
            preparaGridImpuestosCanarias_Caso_skate()
        ElseIf nombreBD.ToLower.Contains("staff") Or nombreBD.ToLower.Contains("feyma") Or nombreBD.ToLower.Contains("lenube") Then
            preparaGridImpuestosCanarias_Caso_staff()
        Else
            preparaGridImpuestos()
        End If
    End Sub

    ''' <summary>
    ''' Lists each row of the impuestos table with its count and checks each rate. It adds nothing
    ''' from other tables.
    ''' </summary>
    Private Sub preparaGridImpuestosCanarias_Caso_skate()
        gridImpuestos.Rows.Clear()
        Dim SQL As String = "Select * from impuestos"
        Dim reader As DataTableReader

        reader = Principal.bd.ConsultaBD_DataTableReader(SQL)
        Do While reader.Read
            ' The impuestos value is passed as an Object and converted to Double at the call.
            gridImpuestos.Rows.Add({reader.Item("impuestos"), reader.Item("cantidad")})
            activar_impuesto(reader.Item("impuestos"))
        Loop
        reader.Close()
    End Sub
    ''' <summary>
    ''' The UNION ALL keeps duplicates, so a rate present in both impuestos and impuestos_no_usados
    ''' shows as two grid rows. After that, rates from productos that are missing from impuestos are
    ''' merged into the grid.
    ''' </summary>
    Private Sub preparaGridImpuestosCanarias_Caso_staff()
        gridImpuestos.Rows.Clear()
        Dim SQL As String = "select * from impuestos union all select * from impuestos_no_usados"
        Dim reader As DataTableReader

        reader = Principal.bd.ConsultaBD_DataTableReader(SQL)
        Do While reader.Read
            gridImpuestos.Rows.Add({reader.Item("impuestos"), reader.Item("cantidad")})
            activar_impuesto(reader.Item("impuestos"))
        Loop

        'si no aparecen otros porcentajes en las tablas los sumamos por separado
        SQL = "Select distinct impuesto as impuestos,count(*) as cantidad from productos where impuesto not in (select impuestos from impuestos) group by impuesto"
        reader = Principal.bd.ConsultaBD_DataTableReader(SQL)
        Dim Sumar As Boolean = False
        Do While reader.Read
            Sumar = False
            ' The loop does not stop at the first match, so every grid row with the same rate gets
            ' the count, including duplicate rows from the union.
            For Each fila As DataGridViewRow In gridImpuestos.Rows
                'para el 1º codigo
                If fila.Cells("tipo").Value = reader.Item("impuestos") Then
                    fila.Cells("numero").Value += reader.Item("cantidad")
                    Sumar = True
                End If
            Next
            ' No row matched, so this rate becomes a new row with its product count.
            If Sumar = False Then
                gridImpuestos.Rows.Add({reader.Item("impuestos"), reader.Item("cantidad")})
            End If

            activar_impuesto(reader.Item("impuestos"))
        Loop
    End Sub

    ''' <summary>
    ''' Lists the impuestos table, then, for two groups of names, merges in rates from two sales
    ''' tables that are missing from impuestos. For example: the grid holds 21 with 10 items;
    ''' fac_contadosR returns rate 5 with 3, which matches no row, so the row (5, 3) is added and
    ''' activar_impuesto(5) clears the flag; contadosR then returns 5 with 2, which matches that
    ''' row, and its count becomes 5.
    ''' </summary>
    Private Sub preparaGridImpuestos()
        gridImpuestos.Rows.Clear()
        Dim SQL As String = "Select * from impuestos"
        Dim reader As DataTableReader
        ' Per reader row, records whether some grid row already held the rate.
        Dim estructura As Boolean = False

        reader = Principal.bd.ConsultaBD_DataTableReader(SQL)
        Do While reader.Read
            gridImpuestos.Rows.Add({reader.Item("impuestos"), reader.Item("cantidad")})

            activar_impuesto(reader.Item("impuestos"))
        Loop

        'si no aparecen otros porcentajes en las tablas los sumamos por separado
        If nombreBD.ToUpper.Contains("TEUTORANDO") Or nombreBD.ToUpper.Contains("PEDRERA") Then
            SQL = "Select distinct tipo as impuestos,count(*) as cantidad from fac_contadosR where tipo not in (select impuestos from impuestos) group by tipo"
            reader = Principal.bd.ConsultaBD_DataTableReader(SQL)

            estructura = False
            Do While reader.Read
                estructura = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    'para el 1º codigo
                    If fila.Cells("tipo").Value = reader.Item("impuestos") Then
                        fila.Cells("numero").Value += reader.Item("cantidad")
                        estructura = True
                    End If
                Next
                If estructura = False Then gridImpuestos.Rows.Add({reader.Item("impuestos"), reader.Item("cantidad")})
                activar_impuesto(reader.Item("impuestos"))
            Loop

            ' The second table merges into the rows left by the first, including rows the first
            ' one added.
            SQL = "Select distinct tipo as impuestos,count(*) as cantidad from contadosR where tipo not in (select impuestos from impuestos) group by tipo"
            reader = Principal.bd.ConsultaBD_DataTableReader(SQL)

            Do While reader.Read
                estructura = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    'para el 1º codigo
                    If fila.Cells("tipo").Value = reader.Item("impuestos") Then
                        fila.Cells("numero").Value += reader.Item("cantidad")
                        estructura = True
                    End If
                Next
                If estructura = False Then gridImpuestos.Rows.Add({reader.Item("impuestos"), reader.Item("cantidad")})
                activar_impuesto(reader.Item("impuestos"))
            Loop

        ElseIf nombreBD.ToUpper.Contains("PENDIENTE00") Or nombreBD.ToUpper.Contains("BONOSTOSSA") Then
            ' Same merge as above, over fac_brutos and then brutos.
            SQL = "Select distinct tipo as impuestos,count(*) as cantidad from fac_brutos where tipo not in (select impuestos from impuestos) group by tipo"
            reader = Principal.bd.ConsultaBD_DataTableReader(SQL)

            estructura = False
            Do While reader.Read
                estructura = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    'para el 1º codigo
                    If fila.Cells("tipo").Value = reader.Item("impuestos") Then
                        fila.Cells("numero").Value += reader.Item("cantidad")
                        estructura = True
                    End If
                Next
                If estructura = False Then gridImpuestos.Rows.Add({reader.Item("impuestos"), reader.Item("cantidad")})
                activar_impuesto(reader.Item("impuestos"))
            Loop

            SQL = "Select distinct tipo as impuestos,count(*) as cantidad from brutos where tipo not in (select impuestos from impuestos) group by tipo"
            reader = Principal.bd.ConsultaBD_DataTableReader(SQL)

            estructura = False
            Do While reader.Read
                estructura = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    'para el 1º codigo
                    If fila.Cells("tipo").Value = reader.Item("impuestos") Then
                        fila.Cells("numero").Value += reader.Item("cantidad")
                        estructura = True
                    End If
                Next
                If estructura = False Then gridImpuestos.Rows.Add({reader.Item("impuestos"), reader.Item("cantidad")})
                activar_impuesto(reader.Item("impuestos"))
            Loop

        Else
            ' Other databases get no merge step; only the count column is renamed.
            gridImpuestos.Columns("numero").HeaderText = "Cantidad"
        End If

    End Sub
    ''' <summary>
    ''' Any rate outside the allowed set clears ActivarVerifactu. The Canarias set is 0, 3, 7, 9.5,
    ''' 15 and 20; the Melilla set is 0.5, 1, 2, 4, 8 and 10; every other case uses 0, 4, 10 and 21. Nothing in this form sets the flag back to
    ''' True, so one bad row keeps it False for the life of the form. The argument is converted to
    ''' Double at the call, so a null or non-numeric rate raises an exception.
    ''' </summary>
    Private Sub activar_impuesto(ByVal cantidad As Double)
        ' Select Case compares Doubles exactly, so 9.5 matches but 9.49 does not. Empty Case
        ' branches accept the value and leave the flag untouched.
        If esCanarias Then
            Select Case cantidad

                Case 0
                Case 3
                Case 7
                Case 9.5
                Case 15
                Case 20
                Case Else
                    ActivarVerifactu = False
            End Select
        ElseIf esMelilla Then
            Select Case cantidad

                Case 0.5
                Case 1
                Case 2
                Case 4
                Case 8
                Case 10
                Case Else
                    ActivarVerifactu = False
            End Select
        Else
            Select Case cantidad

                Case 0
                Case 4
                Case 10
                Case 21
                Case Else
                    ActivarVerifactu = False
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Runs six single-value aggregate queries one after another. An aggregate over no matching
    ''' rows returns Null, which becomes 0.
    ''' </summary>
    Private Sub ver_facturas_staff()
        Dim sql As String = "Select max(id_num) as valor from contadosB_F WHERE estado IN ('FD','VF','CO')"
        Dim reader As DataTableReader
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            ' IIf returns Object, and the value is converted to Long when assigned.
            nLVentas = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select min(id_num) as valor from contadosB_F WHERE estado IN ('FD','VF','CO')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)

        If reader.Read Then
            nTVentas = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        ' nFacturas comes from the dni column, not an invoice number.
        sql = "Select max(dni) as valor from contadosB_F WHERE estado IN ('FD','VF','CO')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nFacturas = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select max(idnum) as valor from facturaed where estado in ('VF','CO')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nClientes = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select max(ticket) as valor from contadosB_F WHERE estado IN ('FD','VF','CO')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nProductos = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select min(nhora) as valor from contadosB_F WHERE estado IN ('FD','VF','CO')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            ' Adds to the earlier value instead of replacing it. For example, max(ticket) 120 plus
            ' min(nhora) 5 gives nProductos 125.
            nProductos += IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        ' Replace changes every "%numero%" in the label. Once a label has been filled, the
        ' placeholder is gone, so a second run leaves it as it is.
        lblCP.Text = lblCP.Text.Replace("%numero%", nTVentas)
        lblDni.Text = lblDni.Text.Replace("%numero%", nClientes)
        lblDir.Text = lblDir.Text.Replace("%numero%", nFacturas)
        lblNombres.Text = lblNombres.Text.Replace("%numero%", nLVentas)
        lblProductos.Text = lblProductos.Text.Replace("%numero%", nProductos)
    End Sub

    ''' <summary>
    ''' Reads every value from facturaed except nProductos, which comes from buscatickets rows with
    ''' estado 'A'. The first two queries only count rows with a non-empty num_factura; the next two
    ''' count all VF and CO rows.
    ''' </summary>
    Private Sub ver_facturas_skate()
        Dim sql As String = "Select min(idnum) as valor from facturaed where estado in ('VF','CO') and (not (num_factura is null) and num_factura<>'')"
        Dim reader As DataTableReader
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nLVentas = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select max(idnum) as valor from facturaed where estado in ('VF','CO') and (not (num_factura is null) and num_factura<>'')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)

        If reader.Read Then
            nTVentas = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select min(idnum) as valor from facturaed where estado in ('VF','CO')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nFacturas = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select max(idnum) as valor from facturaed where estado in ('VF','CO')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nClientes = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select min(idnum) as valor from buscatickets where estado ='A'"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nProductos = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        lblCP.Text = lblCP.Text.Replace("%numero%", nTVentas)
        lblDni.Text = lblDni.Text.Replace("%numero%", nClientes)
        lblDir.Text = lblDir.Text.Replace("%numero%", nFacturas)
        lblNombres.Text = lblNombres.Text.Replace("%numero%", nLVentas)
        lblProductos.Text = lblProductos.Text.Replace("%numero%", nProductos)
    End Sub

    ''' <summary>
    ''' Mixes sources: invoice bounds come from facturaed, and the nTVentas and nClientes bounds
    ''' come from contadosB_F.
    ''' </summary>
    Private Sub ver_facturas_staff_2()
        Dim sql As String = "Select min(idnum) as valor from facturaed where estado in ('VF','CO') and (not (num_factura is null) and num_factura<>'')"
        Dim reader As DataTableReader
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nLVentas = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select min(id_num) as valor from contadosB_F WHERE estado IN ('FD','VF','CO')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nTVentas = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select min(idnum) as valor from facturaed where estado in ('VF','CO')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nFacturas = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        sql = "Select max(dni) as valor from contadosB_F WHERE estado IN ('FD','VF','CO')"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nClientes = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        ' The contadosC query runs only for names matched by ProgramaConServicios. The
        ' buscatickets query below also assigns nProductos, and it runs afterwards.
        If ProgramaConServicios(nombreBD) Then
            sql = "Select min(id_num) as valor from contadosC WHERE estado IN ('FD','VF','CO')"
            reader = Principal.bd.ConsultaBD_DataTableReader(sql)
            If reader.Read Then
                nProductos = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
            End If
            reader.Close()
        End If

        sql = "Select min(idnum) as valor from buscatickets where estado ='A'"
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            nProductos = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()

        lblCP.Text = lblCP.Text.Replace("%numero%", nTVentas)
        lblDni.Text = lblDni.Text.Replace("%numero%", nClientes)
        lblDir.Text = lblDir.Text.Replace("%numero%", nFacturas)
        lblNombres.Text = lblNombres.Text.Replace("%numero%", nLVentas)
        lblProductos.Text = lblProductos.Text.Replace("%numero%", nProductos)
    End Sub
    ''' <summary>
    ''' Case-insensitive substring test against the four name fragments that also have extra table
    ''' branches in preparaGridImpuestos and CambiaImpuestos.
    ''' </summary>
    Public Function ProgramaConServicios(ByVal tipo_programa As String) As Boolean
        If tipo_programa.ToUpper.Contains("PEDRERA") Or tipo_programa.ToUpper.Contains("TEUTORANDO") Or tipo_programa.ToUpper.Contains("PENDIENTE00") Or tipo_programa.ToUpper.Contains("BONOSTOSSA") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only swaps the panels; the form stays open.
    ''' </summary>
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Panel3.Location = Panel1.Location
        Panel1.Visible = False
        Panel3.Visible = True
    End Sub

    ''' <summary>
    ''' Wired to Button2 and closes the form.
    ''' </summary>
    Private Sub cmdVolver_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' An empty new rate does nothing. txt_Origen is filled only by a click in the Cambiar column.
    ''' </summary>
    Private Sub cmdAceptarcamios_Click(sender As Object, e As EventArgs) Handles bt_aceptar.Click
        If txt_Nuevoimpuesto.Text.Length > 0 Then
            CambiaImpuestos(txt_Origen.Text, txt_Nuevoimpuesto.Text)
        End If
    End Sub

    ''' <summary>
    ''' RowIndex -1 is the header row and is ignored. Clicks on any column other than Cambiar do
    ''' nothing.
    ''' </summary>
    Private Sub gridImpuestos_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridImpuestos.CellClick
        If e.RowIndex > -1 Then
            If gridImpuestos.Columns("Cambiar").Index = e.ColumnIndex Then
                Panel4.Visible = True
                txt_Origen.Text = gridImpuestos.Rows(e.RowIndex).Cells("tipo").Value.ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Normalises both values so they use "." as the decimal mark. With a "," culture, "1.234,5"
    ''' becomes "1234.5" and "9,5" becomes "9.5"; otherwise "1,234.5" becomes "1234.5". Then it
    ''' updates the tables chosen by the same name groups as Load and refills the grid.
    ''' </summary>
    Sub CambiaImpuestos(ByVal valorAnt As String, ByVal valorNuevo As String)
        Dim DecimalSeparator As String = Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator

        If DecimalSeparator = "," Then
            valorAnt = valorAnt.Replace(".", "")
            valorAnt = valorAnt.Replace(",", ".")
            valorNuevo = valorNuevo.Replace(".", "")
            valorNuevo = valorNuevo.Replace(",", ".")
        Else
            valorAnt = valorAnt.Replace(",", "")
            valorNuevo = valorNuevo.Replace(",", "")
        End If

        ' For this group the column updated is tipo; the other groups update the impuestos column.
        If nombreBD.ToLower.Contains("skate") Or nombreBD.ToLower.Contains("calima") Or nombreBD.ToLower.Contains("rusia") Then
            Dim resultado As Integer
            resultado = Principal.bd.Update_BD_Local("impuestos", "tipo='" & valorNuevo & "'", "", False, "tipo='" & valorAnt, False, "", "", "", -1L)
            preparaGridImpuestosCanarias_Caso_skate()
        ElseIf nombreBD.ToLower.Contains("staff") Or nombreBD.ToLower.Contains("feyma") Or nombreBD.ToLower.Contains("lenube") Then
            Dim resultado As Integer
            resultado = Principal.bd.Update_BD_Local("impuestos", "impuestos='" & valorNuevo & "'", "", False, "impuestos='" & valorAnt, False, "", "", "", -1L)
            ' This branch also rewrites the unused-rates table, so the union in
            ' preparaGridImpuestosCanarias_Caso_staff shows the new value in both places.
            Principal.bd.Update_BD_Local("impuestos_no_usados", "impuestos='" & valorNuevo & "'", "", False, "impuestos='" & valorAnt, False, "", "", "", -1L)
            preparaGridImpuestosCanarias_Caso_staff()
        Else
            Dim resultado As Integer
            resultado = Principal.bd.Update_BD_Local("impuestos", "impuestos='" & valorNuevo & "'", "", False, "impuestos='" & valorAnt, False, "", "", "", -1L)
            ' Product tables are updated only for the name groups that have them. The affected
            ' counts are added into resultado.
            If nombreBD.ToUpper.Contains("TEUTORANDO") Or nombreBD.ToUpper.Contains("PEDRERA") Then
                resultado += Principal.bd.Update_BD_Local("productos", "tipo='" & valorNuevo & "'", "", False, "tipo='" & valorAnt, False, "", "", "", -1L)
                resultado += Principal.bd.Update_BD_Local("productos_no_usados", "tipo='" & valorNuevo & "'", "", False, "tipo='" & valorAnt, False, "", "", "", -1L)
            ElseIf nombreBD.Contains("PENDIENTE00") Or nombreBD.Contains("BONOSTOSSA") Then
                resultado += Principal.bd.Update_BD_Local("productos_pendiente00", "tipo='" & valorNuevo & "'", "", False, "tipo='" & valorAnt, False, "", "", "", -1L)
                resultado += Principal.bd.Update_BD_Local("productos_no_usados_pendiente00", "tipo='" & valorNuevo & "'", "", False, "tipo='" & valorAnt, False, "", "", "", -1L)
            Else
                'no existe ninguna tabla mas
            End If
            ' Refilling calls activar_impuesto again. The flag can only stay or go False, so
            ' correcting a rate here cannot set it back to True.
            preparaGridImpuestos()
        End If
        ' The message appears whatever resultado holds.
        MsgBox("Se ha modificado el tipo impositivo")
    End Sub

    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each tick switches cmdVideo between the focus colour and the normal button colour, which
    ''' makes it blink.
    ''' </summary>
    Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        If (cmdVideo.BackColor = colorear.ObtenerColor_Foco) Then
            'volvemos a la normalidad
            cmdVideo.BackColor = colorear.ObtenercolorFondoBoton
        Else
            ' ponemos el color de foco manual
            cmdVideo.BackColor = colorear.ObtenerColor_Foco
        End If
    End Sub

    ''' <summary>
    ''' Process.Start hands the link to the system's default handler.
    ''' </summary>
    Private Sub cmdVideo_Click(sender As Object, e As EventArgs) Handles cmdVideo.Click
        Dim urle As String = "https://www.youtube.com/embed/7xS6joKCxUs?si=awzDi5SsPQ-1E0il"
        Process.Start(urle)
    End Sub
End Class
