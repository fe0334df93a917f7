' Loads a stored forecast into the form and removes stored forecasts. Both build SQL from resource
' fragments plus the connection's client and store filters. CargarDatos reads the record named by
' codigoAbrir for the current accion, fills in vehicle, employee, date and totals, and sets
' codigoAbrir to 0 when no row matches. QuitarPrevision deletes the record from a table chosen by
' accion. For the delete and details actions it first calls QuitarLineaPrevision to return line
' quantities to stock.
Imports PanelTactil
Imports PanelTactil.ObjetoPanel

Partial Public Class frmHacerPrevision
    Inherits System.Windows.Forms.Form

    Private conexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Compared against lowercased resource words, so it must itself be lowercase for any branch to
    ''' match.
    ''' </summary>
    Private accion As String
    Private codigoAbrir As Long
    Friend idvehiculo As Long
    Friend idEmpleado As Long
    Private datosEmpleado As List(Of Object)

    Private Sub CargarDatos()
        Dim txt As String = ""
        ' The matched action picks a text fragment that is spliced into the query; an unmatched
        ' action adds nothing.
        If accion = LCase(My.Resources.Modificar) Then
            txt = My.Resources.Modificación
        ElseIf accion = LCase(My.Resources.Detalles) Then
            txt = My.Resources.Detalles
        ElseIf accion = LCase(My.Resources.Eliminar) Then
            txt = My.Resources.Eliminación
        ElseIf accion = LCase(My.Resources.Imprimir) Then
            txt = My.Resources.Impresión
        ElseIf accion = LCase(My.Resources.Duplicar) Then
            txt = My.Resources.Duplicar
        ElseIf accion = LCase(My.Resources.Convertir) Then
            txt = My.Resources.Conversión
        End If

        Dim q As String = My.Resources.recuperar_cliente_empleado_hacer_prevision & txt & My.Resources.donde_codigo_igual & codigoAbrir

        ' Si filtro por Cliente
        If conexion.idCliente > 0 Then
            q &= My.Resources.recuperar_cliente_empleado_hacer_prevision2 & conexion.idCliente
            ' Si filtro por Tienda
            If conexion.tienda > 0 Then
                q &= My.Resources.y_tienda & conexion.tienda
            End If
        End If

        Dim dr As DataTableReader = conexion.ConsultaBD_DataTableReader(q)
        If dr.Read Then
            idvehiculo = dr(My.Resources.idvehiculo)
            idEmpleado = dr(My.Resources.idempleado)
            If idEmpleado > 0 Then
                ' Every entry is checked with no early exit, so with duplicate codes the last
                ' match ends up in Valor.
                For Each objeto As ObjetoPanel In datosEmpleado
                    Dim datos As Principal.Empleado = objeto.Valor
                    If CDbl(datos.codigo) = idEmpleado Then
                        Valor = datos
                        lblEmpSeleccionados.Visible = True
                        ' Shows the first name plus the surname's first letter and a dot, e.g. Ana
                        ' with Ruiz gives Ana, the Espacio resource, then R.
                        lblEmpSeleccionados.Text = If(String.IsNullOrEmpty(datos.apellidos), datos.nombre, datos.nombre & My.Resources.Espacio & datos.apellidos.Substring(0, 1) & ".")
                        cmdGuardar.Visible = True
                    End If
                Next
            End If
            dtpFecha.Value = CDate(dr(My.Resources.fecha))

            cargarTotales()
            cargarTiempos()

            cmdGuardar.Visible = True
        Else
            codigoAbrir = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns each product line's quantity to stock, reading the lines from the table chosen by
    ''' accion; the parameter shadows the field of the same name.
    ''' </summary>
    Private Sub QuitarLineaPrevision(codigoAbrir As Long)
        Dim tabla As String = ""
        Select Case accion
            Case LCase(My.Resources.Detalles)
                tabla = My.Resources.PrevisionPrevision
            Case LCase(My.Resources.Eliminar)
                tabla = My.Resources.PrevisionPresupuesto
        End Select

        Dim q As String = My.Resources.recuperar_servicios_aleraciones & tabla & My.Resources.donde_codigo & codigoAbrir

        ' Si filtro por Cliente
        If conexion.idCliente > 0 Then
            q &= My.Resources.y_cliente & conexion.idCliente
            ' Si filtro por Tienda
            If conexion.tienda > 0 Then
                q &= My.Resources.y_tienda & conexion.tienda
            End If
        End If

        Dim dr As DataTableReader = conexion.ConsultaBD_DataTableReader(q)
        While dr.Read
            ' New stock is the current stock plus the line quantity, e.g. 5 in stock and a line of
            ' 3 writes 8; the read and the write are separate calls.
            conexion.Update_BD_Local(My.Resources.stock, My.Resources.stock_igual & Principal.ObtenerStock(conexion, CLng(dr(My.Resources.producto))) + dr(My.Resources.cantidad) & My.Resources.cierre_stock, My.Resources.donde_codigo_producto & dr(My.Resources.producto))
        End While
    End Sub

    Private Function QuitarPrevision() As Boolean
        Dim res As Boolean = False
        Dim tabla As String = ""
        If accion = LCase(My.Resources.Modificar) Then
            tabla = My.Resources.Prevision_Vales
        ElseIf accion = LCase(My.Resources.Eliminar) Then
            tabla = My.Resources.PrevisionPresupuesto
            QuitarLineaPrevision(codigoAbrir)
        ElseIf accion = LCase(My.Resources.Detalles) Then
            tabla = My.Resources.Prevision_Prevision
            QuitarLineaPrevision(codigoAbrir)
        ElseIf accion = LCase(My.Resources.Duplicar) Then
            tabla = My.Resources.Prevision_Duplicar
        End If

        Try
            conexion.Delete_BD_Local(tabla, My.Resources.donde_codigo & codigoAbrir)
            If Principal.VolverAtras Then
            End If
        Catch ex As Exception
            ' res stays False when the delete succeeds and becomes True only if it throws.
            res = True
        End Try
        Return res
    End Function
End Class
