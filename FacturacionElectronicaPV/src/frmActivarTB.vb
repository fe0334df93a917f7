' Shows a form that lists the tax rates used for TicketBAI and lets the user replace one rate with
' another across the database tables. The constructor stores the connection, derives an upper-case
' database name from it, builds the form and translates it. On load, that name selects one of
' three grid fillers, each of which reads the rates and checks every one with ValidaImpuestos.
' Clicking the grid's "cambiar" column copies a rate into txt_Origen, and bt_aceptar then passes
' it with the new value to CambiaImpuestos. CambiaImpuestos updates the tables that match the same
' database-name branch and then refills the grid through the matching filler.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class frmActivarTB

    Dim cd2 As ColorearNet
    Dim bd As OleDb.OleDbConnection
    Dim bd_hist As OleDb.OleDbConnection

    Dim cd As RedimensionarNet
    Dim numDisco As String
    Dim numProc As String
    Dim impuestoAnterior As Double
    Dim impuestoActual As Double
    Dim idiomaTrad As String
    Dim puestoTKBAI As String
    ''' <summary>
    ''' Upper-case database name from obtenerNombreBD; every branch in this form that picks tables
    ''' or queries tests substrings of it.
    ''' </summary>
    Dim NombreDB As String
    Dim traducir As IdiomasNet

    ''' <summary>
    ''' Order matters: the connection must be stored before obtenerNombreBD reads it, and cd2 must
    ''' exist before lanzarPrincipal colours the form.
    ''' </summary>
    Public Sub New(conexion As OleDb.OleDbConnection, disco As String, proc As String, idiomaTrad As String, posicion As Point, tamañofORM As Size)
        bd = conexion

        numDisco = disco
        numProc = proc
        puestoTKBAI = numDisco & numProc
        Me.idiomaTrad = idiomaTrad
        ' Principal.bd is shared, and every query and update in this form goes through it, so it
        ' is rebuilt here around the connection this form was given.
        Principal.bd = New ConexionNet(bd)
        NombreDB = obtenerNombreBD()
        cd = New RedimensionarNet(bd, disco, proc)
        cd2 = New ColorearNet(bd, numDisco, numProc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & Me.GetType().ToString)

        lanzarPrincipal(tamañofORM, posicion)

        ' Runs after lanzarPrincipal because the controls only exist once InitializeComponent has
        ' run there.
        TraducirFormulario()

    End Sub

    ''' <summary>
    ''' Translation is skipped only when idiomaTrad is exactly "_ES"; any other value, including an
    ''' empty one, calls IdiomasNet with the connection and this form.
    ''' </summary>
    Private Sub TraducirFormulario()
        If idiomaTrad <> "_ES" Then
            traducir = New IdiomasNet
            traducir.TraducirFormulario(bd, Me)
        End If
    End Sub


    ''' <summary>
    ''' Creates the controls, colours them, then resizes from the designer size to the requested
    ''' size.
    ''' </summary>
    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()
        cd2.ColorearFormulario(Me)
        cd.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
    End Sub

    ''' <summary>
    ''' Starts from the file name of DataSource, cut at its first dot, so a DataSource of
    ''' "C:\datos\Tienda.mdb" gives "TIENDA". If the connection string names a catalog or database
    ''' (checked case-insensitively), that name from the connection's Database property replaces it.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreBaseDatos As String = ""
        nombreBaseDatos = Split(System.IO.Path.GetFileName(bd.DataSource), ".")(0)


        If LCase(bd.ConnectionString).Contains("catalog=") Or LCase(bd.ConnectionString).Contains("database=") Then
            nombreBaseDatos = bd.Database
        End If
        ' Upper-cased, so the checks that call ToLower on this name only match claves values
        ' written in lower case, and the direct Contains checks need upper-case claves values.
        Return UCase(nombreBaseDatos)
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frmActivarTB_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' Background colour is taken from cd2 on each load, after the designer colours.
        Me.BackColor = cd2.ObtenerColor_Barras

        ' The first matching branch wins, so a name that contains both a local-client key and a
        ' Mivolio key is filled as a client database.
        If NombreDB.ToLower.Contains(claves.LocalClientes) Or NombreDB.ToLower.Contains(claves.LocalAST) Or NombreDB.ToLower.Contains(claves.LocalOtros) Then
            rellenarDatosTicketbai_PVCliente()
        ElseIf NombreDB.ToLower.Contains(claves.LocalMivolio) Or NombreDB.ToLower.Contains(claves.HistoricoMivolio) Or NombreDB.ToLower.Contains(claves.HistoricoMivolio) Then
            rellenarDatosTicketbai_PVMivolio()
        Else
            rellenar_gridTKBAI_PVALVATEC()
        End If

    End Sub

    ''' <summary>
    ''' Lists each rate from the TicketBAI definition table that also appears in the impuestos
    ''' table, one grid row per joined row, and checks each rate.
    ''' </summary>
    Private Sub rellenarDatosTicketbai_PVCliente()
        ' Clearing first keeps a refill after CambiaImpuestos from duplicating rows.
        gridImpuestos.Rows.Clear()
        Dim sql As String
        sql = "select tipo,numero from definicionImportesTicketBai d join impuestos i on i.impuesto=d.tipo "
        Dim impuesto As DataTableReader
        impuesto = Principal.bd.ConsultaBD_DataTableReader(sql)

        While impuesto.Read()
            gridImpuestos.Rows.Add(impuesto("tipo"), impuesto("numero"))
            ValidaImpuestos(impuesto("tipo"))
        End While
        impuesto.Close()
    End Sub

    ''' <summary>
    ''' Same first pass as the client version, then merges every row of the impuestos table into the
    ''' grid by rate.
    ''' </summary>
    Private Sub rellenarDatosTicketbai_PVMivolio()
        gridImpuestos.Rows.Clear()
        Dim sql As String
        sql = "select tipo,numero from definicionImportesTicketBai d join impuestos i on i.impuesto=d.tipo "
        Dim impuesto As DataTableReader
        impuesto = Principal.bd.ConsultaBD_DataTableReader(sql)

        While impuesto.Read()
            gridImpuestos.Rows.Add(impuesto("tipo"), impuesto("numero"))
            ValidaImpuestos(impuesto("tipo"))
        End While

        sql = "select i.*, i.impuesto as tipo from impuestos i"
        impuesto = Principal.bd.ConsultaBD_DataTableReader(sql)
        Dim existe As Boolean = False

        ' For each impuestos row, every grid row with the same tipo has the row's numero added; a
        ' rate with no grid row gets a new one. For example, a grid row (21, 3) and an impuestos
        ' row (21, 2) become (21, 5), while (7, 1) would be added as a new row.
        While impuesto.Read()
            existe = False
            For Each fila As DataGridViewRow In gridImpuestos.Rows
                ' Cells are compared with the late-bound = operator against the reader value, so
                ' the comparison follows Visual Basic's rules for Object operands.
                If fila.Cells(tipo.Name).Value = impuesto("tipo") Then

                    fila.Cells(numero.Name).Value += impuesto("numero")
                    existe = True

                End If

            Next
            If existe = False Then
                gridImpuestos.Rows.Add(impuesto("tipo"), impuesto("numero"))
            End If

            ' Every merged rate is validated, even when it only added to an existing row.
            ValidaImpuestos(impuesto("tipo"))
        End While
    End Sub

    ''' <summary>
    ''' Fills the grid for databases that are neither local-client nor local-Mivolio names. After
    ''' the joined definitions, it merges further result sets, chosen by which program keys the name
    ''' contains.
    ''' </summary>
    Private Sub rellenar_gridTKBAI_PVALVATEC()
        gridImpuestos.Rows.Clear()
        Dim consulta As String
        consulta = "select tipo,numero from definicionImportesTicketBai d join impuestos i on i.impuesto=d.tipo "
        Dim impuesto As DataTableReader
        impuesto = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While impuesto.Read()
            gridImpuestos.Rows.Add(impuesto("tipo"), impuesto("numero"))
            ValidaImpuestos(impuesto("tipo"))
        End While

        ' Unlike Load, these checks call Contains directly on the upper-case name, with no
        ' ToLower.
        If NombreDB.Contains(claves.PVCliente) Or NombreDB.Contains(claves.PVMivolio) Or NombreDB.Contains(claves.PVAST) Or NombreDB.Contains(claves.PVALVATEC) Then
            consulta = "select i.*, i.impuesto as tipo from impuestos i"
            impuesto = Principal.bd.ConsultaBD_DataTableReader(consulta)
            Dim yaExiste As Boolean = False
            ' Merging follows the same rule as in rellenarDatosTicketbai_PVMivolio: add numero to
            ' each row with the same tipo, otherwise append a row.
            While impuesto.Read()
                yaExiste = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    If fila.Cells(tipo.Name).Value = impuesto("tipo") Then
                        fila.Cells(numero.Name).Value += impuesto("numero")
                        yaExiste = True
                    End If
                Next
                If yaExiste = False Then
                    gridImpuestos.Rows.Add(impuesto("tipo"), impuesto("numero"))
                End If
                ValidaImpuestos(impuesto("tipo"))
            End While

            ' The reader variable is reused, so the reader from the merge above is replaced
            ' without an explicit Close.
            consulta = ""
            impuesto = Principal.bd.ConsultaBD_DataTableReader(consulta)
            While impuesto.Read()
                yaExiste = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    If fila.Cells(tipo.Name).Value = impuesto("tipo") Then
                        fila.Cells(numero.Name).Value += impuesto("numero")
                        yaExiste = True
                    End If
                Next
                If yaExiste = False Then
                    gridImpuestos.Rows.Add(impuesto("tipo"), impuesto("numero"))
                End If
                ValidaImpuestos(impuesto("tipo"))
            End While
        ElseIf NombreDB.Contains(claves.HistoricoAST) Or NombreDB.Contains(claves.HistoricoCliente) Then
            consulta = ""
            impuesto = Principal.bd.ConsultaBD_DataTableReader(consulta)
            Dim yaExiste As Boolean = False
            While impuesto.Read()
                yaExiste = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    If fila.Cells(tipo.Name).Value = impuesto("tipo") Then
                        fila.Cells(numero.Name).Value += impuesto("numero")
                        yaExiste = True
                    End If
                Next
                If yaExiste = False Then
                    gridImpuestos.Rows.Add(impuesto("tipo"), impuesto("numero"))
                End If
                ValidaImpuestos(impuesto("tipo"))
            End While

            consulta = ""
            impuesto = Principal.bd.ConsultaBD_DataTableReader(consulta)
            yaExiste = False
            While impuesto.Read()
                yaExiste = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    If fila.Cells(tipo.Name).Value = impuesto("tipo") Then
                        fila.Cells(numero.Name).Value += impuesto("numero")
                        yaExiste = True
                    End If
                Next
                If yaExiste = False Then
                    gridImpuestos.Rows.Add(impuesto("tipo"), impuesto("numero"))
                End If
                ValidaImpuestos(impuesto("tipo"))
            End While
        Else
            ' With no extra data to merge, the numero column's header is blanked but the
            ' first-pass values stay in place.
            gridImpuestos.Columns(numero.Name).HeaderText = ""
        End If

    End Sub

    ''' <summary>
    ''' Accepts only the rates 0, 4, 5, 10 and 21; any other value, such as 7.5, clears
    ''' ActivarTicketbai. The empty Case lines exist so that these rates fall through without doing
    ''' anything.
    ''' </summary>
    Private Sub ValidaImpuestos(impuesto As Double)

        Select Case impuesto
            Case 0
            Case 4
            Case 5
            Case 10
            Case 21
            Case Else
                ' Nothing in this form sets the flag back to True, so one unknown rate seen by any
                ' filler keeps it False for the life of the form.
                ActivarTicketbai = False
        End Select


    End Sub

    ''' <summary>
    ''' Totals and customer values filled by the three older rellenarDatos methods below; each is
    ''' stored as Long, so fractional amounts are rounded when assigned.
    ''' </summary>
    Dim documentoCliente As Long = 0
    Dim importeNeto As Long = 0
    Dim importeBruto As Long = 0
    Dim puntoventa As Long = 0
    Dim importeCliente As Long = 0
    ''' <summary>
    ''' Starts True and is only lowered by ValidaImpuestos, so the caller can read it after the form
    ''' closes to learn whether every listed rate was accepted.
    ''' </summary>
    Public Property ActivarTicketbai As Boolean = True

    ''' <summary>
    ''' Runs a series of one-row queries on the lines and customer data of the 'PWF-NO_FACTURADO'
    ''' period and writes the results into the labels.
    ''' </summary>
    Private Sub rellenarDatosTicketbai_PVCliente_antic()
        Dim sql As String
        sql = "select sum(d.tipo*vlivas.precio) as importeFactura from ventaslineastik vl join definicionImportesTicketbai d on d.idDefinicionImporteTicketBai=vl.idDefinicionImporteTicketBai inner  join  (" &
                " select * from ventaslineastik " &
                " where periodo = 'PWF-NO_FACTURADO' and primerImporte='N') as vlivas on vlivas.idVentaLineasTik = vl.lineaAsociada " &
                " where vl.periodo = 'PWF-NO_FACTURADO' and vl.primerImporte='S' "
        Dim dato As DataTableReader
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        ' Only the first row is read; a DBNull gives 0. IIf evaluates both of its branches before
        ' choosing, so the column is read even when it is null.
        If dato.Read Then importeCliente = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select cp from datosClienteTik where periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then puntoventa = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select sum(cantidad*pvp) as importeBruto from ventaslineastik where primerImporte='S' and periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then importeBruto = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select documento from datosClienteTik where periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then documentoCliente = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select sum(cantidad*pvp*d.tipo/100) as importeNeto from ventaslineastik vl join definicionImportesTicketbai d on d.idDefinicionImporteTicketBai=vl.idDefinicionImporteTicketBai where primerImporte='S' and periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then importeNeto = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select documento from datosClienteTikAST where periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        ' Here the value is added to importeNeto rather than replacing it.
        If dato.Read Then importeNeto += IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        ' Replace only acts while the label still holds the "{0}" placeholder, so a second call on
        ' the same form leaves the labels as they are.
        lblCP.Text = lblCP.Text.Replace("{0}", puntoventa)
        lblDni.Text = lblDni.Text.Replace("{0}", documentoCliente)
        lblDir.Text = lblDir.Text.Replace("{0}", importeBruto)
        lblNombres.Text = lblNombres.Text.Replace("{0}", importeCliente)
        lblProductos.Text = lblProductos.Text.Replace("{0}", importeNeto)

    End Sub

    ''' <summary>
    ''' Same steps as rellenarDatosTicketbai_PVCliente_antic, but without the final
    ''' datosClienteTikAST step.
    ''' </summary>
    Private Sub rellenarDatosTicketbai_PVMivolio_anti()
        Dim sql As String
        sql = "select sum(d.tipo*vlivas.precio) as importeFactura from ventaslineastik vl join definicionImportesTicketbai d on d.idDefinicionImporteTicketBai=vl.idDefinicionImporteTicketBai inner  join  (" &
                " select * from ventaslineastik " &
                " where periodo = 'PWF-NO_FACTURADO' and primerImporte='N') as vlivas on vlivas.idVentaLineasTik = vl.lineaAsociada " &
                " where vl.periodo = 'PWF-NO_FACTURADO' and vl.primerImporte='S' "
        Dim dato As DataTableReader
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then importeCliente = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select cp from datosClienteTik where periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then puntoventa = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select sum(cantidad*pvp) as importeBruto from ventaslineastik where primerImporte='S' and periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then importeBruto = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select documento from datosClienteTik where periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then documentoCliente = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select sum(cantidad*pvp*d.tipo/100) as importeNeto from ventaslineastik vl join definicionImportesTicketbai d on d.idDefinicionImporteTicketBai=vl.idDefinicionImporteTicketBai where primerImporte='S' and periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then importeNeto = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        lblCP.Text = lblCP.Text.Replace("{0}", puntoventa)
        lblDni.Text = lblDni.Text.Replace("{0}", documentoCliente)
        lblDir.Text = lblDir.Text.Replace("{0}", importeBruto)
        lblNombres.Text = lblNombres.Text.Replace("{0}", importeCliente)
        lblProductos.Text = lblProductos.Text.Replace("{0}", importeNeto)

    End Sub

    ''' <summary>
    ''' Variant that reads the postcode from clientesAST and the document from datosClienteTikAST.
    ''' </summary>
    Private Sub rellenarDatosTicketbai_PVMivolio_ant2()
        Dim sql As String
        sql = "select sum(d.tipo*vlivas.precio) as importeFactura from ventaslineastik vl join definicionImportesTicketbai d on d.idDefinicionImporteTicketBai=vl.idDefinicionImporteTicketBai inner  join  (" &
                " select * from ventaslineastik " &
                " where periodo = 'PWF-NO_FACTURADO' and primerImporte='N') as vlivas on vlivas.idVentaLineasTik = vl.lineaAsociada " &
                " where vl.periodo = 'PWF-NO_FACTURADO' and vl.primerImporte='S' "
        Dim dato As DataTableReader
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then importeCliente = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select cp from clientesAST"
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then puntoventa = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select sum(cantidad*pvp) as importeBruto from ventaslineastik where primerImporte='S' and periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then importeBruto = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        sql = "select documento from datosClienteTikAST where periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then documentoCliente = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        ' When ProgramaConServicios holds, importeNeto is loaded here, and then the same query
        ' below overwrites it whatever the result of this check.
        If ProgramaConServicios(NombreDB) Then
            sql = "select sum(cantidad*pvp*d.tipo/100) as importeNeto from ventaslineastik vl join definicionImportesTicketbai d on d.idDefinicionImporteTicketBai=vl.idDefinicionImporteTicketBai where primerImporte='S' and periodo = 'PWF-NO_FACTURADO' "
            dato = Principal.bd.ConsultaBD_DataTableReader(sql)
            If dato.Read Then importeNeto = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
            dato.Close()
        End If

        sql = "select sum(cantidad*pvp*d.tipo/100) as importeNeto from ventaslineastik vl join definicionImportesTicketbai d on d.idDefinicionImporteTicketBai=vl.idDefinicionImporteTicketBai where primerImporte='S' and periodo = 'PWF-NO_FACTURADO' "
        dato = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dato.Read Then importeNeto = IIf(IsDBNull(dato("importeBruto")), 0, dato("importeBruto"))
        dato.Close()

        lblCP.Text = lblCP.Text.Replace("{0}", puntoventa)
        lblDni.Text = lblDni.Text.Replace("{0}", documentoCliente)
        lblDir.Text = lblDir.Text.Replace("{0}", importeBruto)
        lblNombres.Text = lblNombres.Text.Replace("{0}", importeCliente)
        lblProductos.Text = lblProductos.Text.Replace("{0}", importeNeto)

    End Sub

    ''' <summary>
    ''' True when the upper-cased name contains any of the four PV program keys.
    ''' </summary>
    Public Function ProgramaConServicios(tipo_programa As String) As Boolean
        If tipo_programa.ToUpper.Contains(claves.PVMivolio) Or tipo_programa.ToUpper.Contains(claves.PVCliente) Or tipo_programa.ToUpper.Contains(claves.PVAST) Or tipo_programa.ToUpper.Contains(claves.PVALVATEC) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Puts Panel3 where Panel1 was and swaps which one is shown.
    ''' </summary>
    Private Sub cmd_Salir_Click_1(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Panel3.Location = Panel1.Location
        Panel1.Visible = False
        Panel3.Visible = True

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub bt_aceptar_Click(sender As Object, e As EventArgs) Handles bt_aceptar.Click
        ' Does nothing when no new rate has been typed; the old rate comes from txt_Origen, which
        ' the grid click fills.
        If txt_Nuevoimpuesto.Text.Length > 0 Then CambiaImpuestos(txt_Origen.Text, txt_Nuevoimpuesto.Text)
    End Sub

    ''' <summary>
    ''' A RowIndex of -1 is the header row and is ignored; only clicks in the "cambiar" column open
    ''' Panel4.
    ''' </summary>
    Private Sub gridImpuestos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridImpuestos.CellClick
        If e.RowIndex > -1 Then
            If gridImpuestos.Columns("cambiar").Index = e.ColumnIndex Then
                Panel4.Visible = True
                txt_Origen.Text = gridImpuestos.Rows(e.RowIndex).Cells(tipo.Name).Value.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the rate valorAnt with valorNuevo in the tables that go with the current database
    ''' name, then refills the grid through the same filler that Load would use.
    ''' </summary>
    Public Sub CambiaImpuestos(valorAnt As String, valorNuevo As String)
        Dim separadorDecimal As String

        separadorDecimal = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator


        ' valorAnt comes from the grid text in the current culture. When the culture's separator
        ' equals claves.coma, claves.punto characters are removed and claves.coma becomes
        ' claves.punto. Otherwise only claves.coma characters are removed. This lets the
        ' invariant-culture parse below read the value.
        If separadorDecimal = claves.coma Then
            valorAnt = valorAnt.Replace(claves.punto, "")
            valorAnt = valorAnt.Replace(claves.coma, claves.punto)
        Else
            valorAnt = valorAnt.Replace(claves.coma, "")
        End If

        Dim valorComprobado As Double
        ' valorNuevo is not normalised, so it has to parse under the invariant culture as typed.
        ' If either value fails to parse, the method exits with no update and no message.
        If Not Double.TryParse(valorAnt, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, valorComprobado) OrElse Not Double.TryParse(valorNuevo, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, valorComprobado) Then Exit Sub

        ' These branch tests use the same name keys and order as Load, so the refill after the
        ' update matches how the grid was first filled.
        If NombreDB.ToLower.Contains(claves.LocalClientes) Or NombreDB.ToLower.Contains(claves.LocalAST) Or NombreDB.ToLower.Contains(claves.LocalOtros) Then
            'BD1CLIENTE
            Dim reg As Integer = Principal.bd.Update_BD_Local(claves.definicionImportesTicketBai, "tipo=" & valorNuevo & claves.Correspondencia, "", False, "tipo=" & valorAnt, False, "", "", "", -1)
            ' Refilling re-runs ValidaImpuestos on the new rates, but ActivarTicketbai stays False
            ' if an earlier rate already cleared it.
            rellenarDatosTicketbai_PVCliente()
        ElseIf NombreDB.ToLower.Contains(claves.LocalMivolio) Or NombreDB.ToLower.Contains(claves.HistoricoMivolio) Or NombreDB.ToLower.Contains(claves.LocalMivolio) Then
            ' In this branch the definition table matches on tipo and the impuestos table on
            ' impuesto.
            Dim reg As Integer = Principal.bd.Update_BD_Local(claves.definicionImportesTicketBai, "tipo=" & valorNuevo & claves.Correspondencia, "", False, "tipo=" & valorAnt, False, "", "", "", -1)
            Principal.bd.Update_BD_Local(claves.impuestos, "impuesto=" & valorNuevo & claves.Correspondencia, "", False, "impuesto=" & valorAnt, False, "", "", "", -1)
            rellenarDatosTicketbai_PVMivolio()
        Else
            'BD por secciones.
            Dim reg As Integer = Principal.bd.Update_BD_Local(claves.definicionImportesTicketBai, "tipo=" & valorNuevo & claves.Correspondencia, "", False, "tipo=" & valorAnt, False, "", "", "", -1)
            ' For PV databases, the ticket lines and invoice lines holding the old rate are
            ' rewritten as well. The values returned by GrabacionBD are added onto reg.
            If NombreDB.ToUpper.Contains(claves.PVCliente) Or NombreDB.ToUpper.Contains(claves.PVMivolio) Or NombreDB.ToUpper.Contains(claves.PVAST) Or NombreDB.ToUpper.Contains(claves.PVALVATEC) Then
                reg += Principal.bd.GrabacionBD("update ventasLineasTik set impuesto=" & valorNuevo & " where impuesto=" & valorAnt)
                reg += Principal.bd.GrabacionBD("update lineasDeFactura set impuesto=" & valorNuevo & " where impuesto=" & valorAnt)
            ElseIf NombreDB.Contains(claves.HistoricoAST) Or NombreDB.Contains(claves.HistoricoCliente) Then
                reg += Principal.bd.GrabacionBD("update ventasLineasTikFecha set tipoImpuesto=" & valorNuevo & " where tipoImpuesto=" & valorAnt)
                reg += Principal.bd.GrabacionBD("update lineasDeFacturaAST  set tipoImpuesto=" & valorNuevo & " where tipoImpuesto=" & valorAnt)
            End If
            rellenar_gridTKBAI_PVALVATEC()
        End If

        ' Shown after every branch once both values have parsed, whatever the updates returned.
        MsgBox("El impuesto ha sido cambiado, Cierre el formulario Ticketbai para visualizar los cambios")
    End Sub

End Class
