' Loads a finalized sale for the current budget number and sale type, shows its data on screen,
' and deletes it on request. ComprobarDatosVenta maps tipoVenta to a Tipo value, queries
' Ventas_Finalizada, fills the controls and sets idVentaBD and registroCargado. BorrarRegistro and
' BorraPago then rely on idVentaBD and numPresupuesto to remove payment rows and then the sale
' row. tipoVenta must be set before any of these run.
Imports ConexionBD
Imports Utilidades
Imports Productos


Partial Public Class frmRecogida
    Inherits System.Windows.Forms.Form

    Dim cBD As ConexionBD.ConexionBD
    Dim cUtilidades As Utilidades1
    Dim tipoVenta As String
    ''' <summary>
    ''' Holds the idVentaFinalizada of the loaded row; zero means no finalized sale is loaded.
    ''' </summary>
    Friend idVentaBD As Long
    Dim tipoActivo As String
    Dim txtNombreBuscados As String
    ''' <summary>
    ''' Budget number searched for; reset to 0 when no finalized row matches.
    ''' </summary>
    Dim numPresupuesto As Long
    Dim backgroundButtons As Color
    ''' <summary>
    ''' Becomes True only after ComprobarDatosVenta finds a row, and gates CompruebaLineasCobradas.
    ''' </summary>
    Dim registroCargado As Boolean

    ''' <summary>
    ''' Resets all three type buttons to cmdSalir's colour, highlights the button for the current
    ''' tipoActivo, then advances tipoActivo through the cycle Servicios, Libre, Productos. For
    ''' example, "Libre" highlights cmdLibre and becomes "Productos". Any other value leaves every
    ''' button plain and tipoActivo unchanged.
    ''' </summary>
    Private Sub LimpiaEstadoBotones(sender As Object, e As EventArgs) 
        cmdProductos.BackColor = cmdSalir.BackColor
        cmdServicios.BackColor = cmdSalir.BackColor
        cmdLibre.BackColor = cmdSalir.BackColor

        If tipoActivo = "Servicios" Then
            cmdServicios.BackColor = backgroundButtons
            tipoActivo = "Libre"
        ElseIf tipoActivo = "Libre" Then
            cmdLibre.BackColor = backgroundButtons
            tipoActivo = "Productos"
        ElseIf tipoActivo = "Productos" Then
            cmdProductos.BackColor = backgroundButtons
            tipoActivo = "Servicios"
        End If
    End Sub
    Private Sub CompruebaLineasCobradas(sender As Object, e As EventArgs) 
        ' Nothing is checked until a sale has been loaded. After that, a sale with idVentaBD 0
        ' prompts the user and, on Yes, moves focus to the client search box.
        If registroCargado = False Then
            Exit Sub
        End If

        If idVentaBD = 0 Then
            Dim r = MsgBox("Antes de añadir servicios/productos al pago tienes que guardar la información del cliente." & vbNewLine & "¿Quieres ir a la ventana de búsqueda de clientes?", vbYesNo, "Información")
            If r = MsgBoxResult.Yes Then
                txtBuscaCliente.Focus()
            End If
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' TopMost is cleared first so the modal products window can appear above this form. The window
    ''' is disposed explicitly because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub cmdProductos_Click(sender As Object, e As EventArgs)  Handles cmdProductos.Click
        TopMost = False
        Dim FProductos = New Productos.frmPrincipal(cBD, cUtilidades, EmpleadoRecogida, False)
        Dim response As Integer = FProductos.ShowDialog
        FProductos.Dispose()
        If response = DialogResult.OK Then
        End If
    End Sub
    ''' <summary>
    ''' Starts with the observations frame and the type buttons hidden and unhighlighted.
    ''' </summary>
    Private Sub frmVenta_Load(sender As Object, e As EventArgs)  Handles Me.Load
        frObservaciones.Visible = False

        cmdServicios.Visible = False
        cmdProductos.Visible = False
        cmdLibre.Visible = False
        
        cmdServicios.BackColor = cmdSalir.BackColor
        cmdProductos.BackColor = cmdSalir.BackColor
        cmdLibre.BackColor = cmdSalir.BackColor
        
        txtNombreBuscados = ""
    End Sub
    Private Sub ComprobarDatosVenta()
        Dim tablaVenta As String = ""
        
        If tipoVenta = "Servicios" Then
            tablaVenta = "ReservasCitas"
        ElseIf tipoVenta = "Libre" Then
            tablaVenta = "TarifasVenta"
        ElseIf tipoVenta = "Productos" Then
            tablaVenta = "Ventas"
        ElseIf tipoVenta = "Otros" Then
            tablaVenta = "VentasOtros"
        ElseIf tipoVenta = "Citas" Then
            tablaVenta = "Cita"
        End If
        
        ' The client filter is added only when cBD.idCliente is positive, and the store filter
        ' only when both the client and the store are positive. For example, idCliente 5 with
        ' tienda 0 yields "... and idVenta=N and idCliente=5".
        Dim consulta As String = "Select * from Ventas_Finalizada where Tipo='" & tablaVenta &
            "' and idVenta=" & numPresupuesto
        If cBD.idCliente > 0 Then
            consulta = consulta & " and idCliente=" & cBD.idCliente
            If cBD.tienda > 0 Then
                consulta = consulta & " AND tienda=" & cBD.tienda
            End If
        End If
        
        Dim dr As DataTableReader = cBD.ConsultaBD_DataTableReader(consulta)
        
        ' Only the first matching row is used.
        If dr.Read Then
            idVentaBD = dr("idVentaFinalizada")
            
            LimpiaDatosPantalla()
            
            dtpFecha.Value = dr("fechaInicioReserva")
            lblNumPresupuesto.Text = numPresupuesto
            ' Each value label is placed directly to the right of its caption label.
            lblNumPresupuesto.Left = lblInfo.Left + lblInfo.Width
            lblEstado.Text = "FINALIZADO"
            lblEstado.Left = Label6.Left + Label6.Width

            lblInfo.Visible = True
            lblNumPresupuesto.Visible = True
            tmrResalto.Enabled = True
            
            ' IRPF and equivalence surcharge are filled only when positive; otherwise the controls
            ' keep their current state.
            If dr("irpf") > 0 Then
                txtIrpf.Text = dr("irpf")
                chkIRPF.Checked = True
            End If

            If dr("Requivalencia") > 0 Then
                txtREquiv.Text = dr("Requivalencia")
                chkREquiv.Checked = True
            End If
            
            MuestraLineasPago()
            MuestraTotales(True)
            
            If tipoVenta = "Servicios" Then
            Else
            End If
            
            cmdGuardar.Visible = False
            ' Save stays visible only if the payment info label is showing after the line and
            ' total displays run.
            If lblInfoPago.Visible Then cmdGuardar.Visible = True
            
            registroCargado = True
        Else
            ' With no match, idVentaBD and the screen are left untouched.
            numPresupuesto = 0
        End If
        
    End Sub
    Private Function BorrarRegistro() As Boolean 
        Dim okBorrar As Boolean = False
        
        ' Places the confirmation dialog over the grid. It offsets by half the form's border width
        ' minus 8, and its height runs from the grid top to the bottom of frInfoVenta. For
        ' example, a grid top of 10 with frInfoVenta at top 300 and height 50 gives a height of
        ' 340.
        Dim posicionVentana = New Point(Me.Left + gridVentas.Left +
                                        CInt((Me.Width - Me.ClientSize.Width) / 2) - 8, Me.Top + Panel3.Top +
                                        gridVentas.Top + 20)
        Dim tamanoVentana = gridVentas.Size
        tamanoVentana.Height = frInfoVenta.Top + frInfoVenta.Height - gridVentas.Top
        
        TopMost = False
        
        Dim FEliminar = New frmEliminar(posicionVentana, tamanoVentana, tipoVenta)
        Dim response As Integer = FEliminar.ShowDialog
        FEliminar.Dispose()
        
        If response = DialogResult.OK Then
            ' The sale row is deleted only after its payment rows are removed without error, so
            ' True means both steps ran.
            If BorraPago() Then
                Dim tabla As String = ""
                If tipoVenta = "Servicios" Then
                    tabla = "ReservasCitas"
                ElseIf tipoVenta = "Libre" Then
                    tabla = "TarifasVenta"
                ElseIf tipoVenta = "Productos"
                    tabla = "Ventas"
                ElseIf tipoVenta = "Citas" Then
                    tabla = "Cita"
                End If

                ' The sale row is matched on idVentaFinalizada against idVentaBD.
                Dim where As String = "idVentaFinalizada=" & idVentaBD
                cBD.Delete_BD_Local(tabla, where)

                okBorrar = True
            End If
        End If
        
        Return okBorrar
    End Function
    ''' <summary>
    ''' Picks the payment-detail table for tipoVenta. Productos and Libre also call
    ''' ProcesaBorradoVenta first. That call sits outside the Try, so its exceptions propagate. The
    ''' method returns False only when the delete throws.
    ''' </summary>
    Private Function BorraPago() As Boolean 
        Dim okBorrar As Boolean = True
        Dim tabla As String = ""
        
        If tipoVenta = "Servicios" Then
            tabla = "ReservasCitasDetalleCobro"
        ElseIf tipoVenta = "Productos"
            tabla = "VentaDetalleCobro"
            ProcesaBorradoVenta(numPresupuesto)
        ElseIf tipoVenta = "Libre" Then
            tabla = "TarifasVentaDetalleCobro"
            ProcesaBorradoVenta(numPresupuesto)
        ElseIf tipoVenta = "Citas" Then
            tabla = "CitaDetalleCobro"
        End If
        
        Try
            cBD.Delete_BD_Local(tabla, "idVentaFinalizada=" & idVentaBD)

            If EmpleadoSupervisor = 0 Then
            End If
        Catch ex As Exception
            okBorrar = False
        End Try
        
        Return okBorrar
        
    End Function
   
End Class
