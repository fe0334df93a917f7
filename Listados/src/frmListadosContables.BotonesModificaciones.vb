' Runs the date-range change and deletion listings behind this form's buttons. Each handler checks
' permission through the button's Tag and asks frmFechas for a range. It then fills a
' GenerarListado with the range, caption and sale type, and runs one of its Crear methods on a new
' thread. The UI thread polls that thread with Application.DoEvents behind a processing panel. It
' then shows listaResultado in a frmGrafico_Nube report or reveals the no-data frame, while the
' Verifactu button works synchronously over its own OleDb connection.
Partial Public Class frmListadosContables
    Inherits Form

    ''' <summary>
    ''' Passed unchanged into every frmFechas dialog opened in this file; nothing here assigns it.
    ''' </summary>
    Private opcionConfirmada As Boolean
    Dim padre As Utilidades.Utilidades1
    Dim proc As String
    Dim con As ConexionBD.ConexionBD

    ''' <summary>
    ''' Holds the generator of the latest run; a click processed during another run's DoEvents loop
    ''' can replace it, so handlers also keep local copies.
    ''' </summary>
    Dim generadorListado As GenerarListado
    Dim tareaEnSegundoPlano As Threading.Thread

    Private Sub cmdAlbaranesConvertidos_Click(sender As Object, e As EventArgs) Handles cmdAlbaranesConvertidos.Click
        If ComprobarPermisos(sender.Tag) Then
            Dim f As New frmFechas(con, padre, sender.Text, False, opcionConfirmada, False, False)
            If f.ShowDialog() = DialogResult.OK Then
                generadorListado = New GenerarListado(con)
                generadorListado.desde = f.fechaDesde
                generadorListado.hasta = f.fechaHasta
                generadorListado.TituloListado = cmdAlbaranesConvertidos.Text
                ' All inputs are assigned before Start so they are in place when the thread begins
                ' running the listing method.
                tareaEnSegundoPlano = New Threading.Thread(AddressOf generadorListado.CrearListadoAlbaranesConvertidosAFactura)
                tareaEnSegundoPlano.Start()
                ' Locals pin this handler's thread and generator, so a re-entrant click that
                ' overwrites the fields does not change what this loop waits on or reads.
                Dim tarea As Threading.Thread = tareaEnSegundoPlano
                Dim listado As GenerarListado = generadorListado
                MostrarPanelProcesando(True)
                ' Starts True and is refreshed from IsAlive on each pass: while the thread runs
                ' the loop repeats, and the first pass that reads False pumps messages once more,
                ' hides the panel and exits.
                Dim salirBucle As Boolean = True
                Do
                    salirBucle = tarea.IsAlive
                    ' Keeps the form painting and responding to clicks while the worker runs,
                    ' which is also what allows the handlers to re-enter.
                    Application.DoEvents()
                    If Not salirBucle Then MostrarPanelProcesando(False)
                Loop While salirBucle

                ' Restores the field to this run's generator before MostrarListado, which takes no
                ' generator argument, in case another click replaced it meanwhile.
                generadorListado = listado
                MostrarListado("Imp. Albaranes Convertidos a Factura ", "")
            End If
        End If
    End Sub

    Private Sub cmdModAlbaranes_Click(sender As Object, e As EventArgs) Handles cmdModAlbaranes.Click
        If ComprobarPermisos(sender.Tag) Then
            Dim f As New frmFechas(con, padre, sender.Text, False, opcionConfirmada, False, False)
            If f.ShowDialog() = DialogResult.OK Then
                generadorListado = New GenerarListado(con)
                generadorListado.desde = f.fechaDesde
                generadorListado.hasta = f.fechaHasta
                generadorListado.TituloListado = cmdModAlbaranes.Text
                ' Selects delivery-note changes here, whereas the invoice and deletion buttons
                ' pass "VENTA".
                generadorListado.tipoVenta = "ALBARAN"
                tareaEnSegundoPlano = New Threading.Thread(AddressOf generadorListado.CrearListadoModificacionesAlbaran)
                tareaEnSegundoPlano.Start()
                Dim tarea As Threading.Thread = tareaEnSegundoPlano
                Dim listado As GenerarListado = generadorListado
                MostrarPanelProcesando(True)
                Dim salirBucle As Boolean = True
                Do
                    salirBucle = tarea.IsAlive
                    Application.DoEvents()
                    If Not salirBucle Then MostrarPanelProcesando(False)
                Loop While salirBucle

                ' Reads the result from the local copy, so it is this run's list even if the field
                ' was reassigned.
                If ((listado.listaResultado.Count > 0)) Then
                    Dim f2 As New frmGrafico_Nube
                    f2.tabla = listado.listaResultado
                    ' Only the embedded report differs between the buttons that use
                    ' frmGrafico_Nube; the data shape must match what that report expects.
                    f2.ReportViewer1.LocalReport.ReportEmbeddedResource = "ListadosContables.rdlc"
                    f2.Show()
                Else
                    ' Shown instead of a report when the run returned no rows, with tmrNoHayDatos
                    ' started alongside it.
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub cmdModFacturas_Click(sender As Object, e As EventArgs) Handles cmdModFacturas.Click
        Dim tipoVenta As String = "VENTA"
        If ComprobarPermisos(sender.Tag) Then
            Dim f As New frmFechas(con, padre, sender.Text, False, opcionConfirmada, False, False)
            If f.ShowDialog() = DialogResult.OK Then
                generadorListado = New GenerarListado(con)
                generadorListado.desde = f.fechaDesde
                generadorListado.hasta = f.fechaHasta
                generadorListado.TituloListado = cmdModFacturas.Text
                generadorListado.tipoVenta = tipoVenta
                tareaEnSegundoPlano = New Threading.Thread(AddressOf generadorListado.CrearListadoModificaciones)
                tareaEnSegundoPlano.Start()
                Dim tarea As Threading.Thread = tareaEnSegundoPlano
                Dim listado As GenerarListado = generadorListado
                MostrarPanelProcesando(True)
                Dim salirBucle As Boolean = True
                Do
                    salirBucle = tarea.IsAlive
                    Application.DoEvents()
                    If Not salirBucle Then MostrarPanelProcesando(False)
                Loop While salirBucle

                If ((listado.listaResultado.Count > 0)) Then
                    Dim f2 As New frmGrafico_Nube
                    f2.tabla = listado.listaResultado
                    f2.ReportViewer1.LocalReport.ReportEmbeddedResource = "ListadosFacturasModificadas.rdlc"
                    f2.Show()
                Else
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                End If
            End If
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim tipoVenta As String = "VENTA"
        If ComprobarPermisos(sender.Tag) Then
            ' Strips "Fras." from the caption for both the dialog and the listing title; a caption
            ' such as "Fras. Eliminadas" becomes " Eliminadas", leading space kept.
            Dim f As New frmFechas(con, padre, sender.Text.Replace("Fras.", ""), False, opcionConfirmada, False, False)
            If f.ShowDialog() = DialogResult.OK Then
                generadorListado = New GenerarListado(con)
                generadorListado.desde = f.fechaDesde
                generadorListado.hasta = f.fechaHasta
                generadorListado.TituloListado = Button3.Text.Replace("Fras.", "")
                generadorListado.tipoVenta = tipoVenta
                tareaEnSegundoPlano = New Threading.Thread(AddressOf generadorListado.CrearListadoVentasEliminadas)
                tareaEnSegundoPlano.Start()
                Dim tarea As Threading.Thread = tareaEnSegundoPlano
                Dim listado As GenerarListado = generadorListado
                MostrarPanelProcesando(True)
                Dim salirBucle As Boolean = True
                Do
                    salirBucle = tarea.IsAlive
                    Application.DoEvents()
                    If Not salirBucle Then MostrarPanelProcesando(False)
                Loop While salirBucle

                If ((listado.listaResultado.Count > 0)) Then
                    Dim f2 As New frmGrafico_Nube
                    f2.tabla = listado.listaResultado
                    f2.ReportViewer1.LocalReport.ReportEmbeddedResource = "ListadosVentasEliminadas.rdlc"
                    f2.Show()
                Else
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Muestra listado de ventas en formato Verifactu
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' This local shadows the form's con field, so the field is reached below as Me.con.
        Dim con As System.Data.OleDb.OleDbConnection
        ' Points the ACE OLE DB provider at Datos.mdb in the application's startup folder.
        Dim strcon As String = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Datos.mdb"
        Dim LayoutDG As Drawing.Point
        Dim SizeDG As Drawing.Size
        Dim Colorear As FacturacionElectronicaPV.ColorearNet
        Dim [redim] As FacturacionElectronicaPV.RedimensionarNet
        Dim listado_Ventas_VF_F As FacturacionElectronicaPV.Listado_Ventas_VF_F

        'establecemos ubicacion y tamaño del datagridview
        con = New System.Data.OleDb.OleDbConnection(strcon)
        con.Open()
        ' Centres a rectangle the size of frNoHayDatos on the form: an 800-wide form and a
        ' 300-wide frame give X = 400 - 150 = 250.
        LayoutDG = New Drawing.Point(Me.Width / 2 - frNoHayDatos.Width / 2, Me.Height / 2 - frNoHayDatos.Height / 2)
        SizeDG = frNoHayDatos.Size
        ' The last argument joins the executing assembly name and this form's type name with a
        ' space.
        Colorear = New FacturacionElectronicaPV.ColorearNet(Me.con.conexion, padre.disco_num, padre.proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & " " & Me.GetType().ToString())
        [redim] = New FacturacionElectronicaPV.RedimensionarNet(Me.con.conexion, padre.disco_num, padre.proc)
        ' Receives both connections, the form's Me.con.conexion and the local Datos.mdb
        ' connection, plus the form's own proc field, whereas the two objects above take
        ' padre.proc.
        listado_Ventas_VF_F = New FacturacionElectronicaPV.Listado_Ventas_VF_F(Me.con.conexion, con, LayoutDG, SizeDG, Colorear, [redim], "Listado de ventas", proc, False)
        Dim f As New frmFechas(Me.con, padre, sender.Text, False, opcionConfirmada, False, False)
        If f.ShowDialog() = DialogResult.OK Then
            ' Runs on the UI thread with no processing panel, unlike the threaded buttons.
            listado_Ventas_VF_F.CrearListadoVentasVeriFactu(f.fechaDesde, f.fechaHasta, False, f.porMes, "", "")
        End If
        ' Reached whether the dialog was accepted or cancelled, so the connection opened above is
        ' closed in both cases.
        con.Close()

    End Sub
End Class
