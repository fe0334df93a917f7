' Removes a parked sale and reloads the list of parked sales for this order form. The origen field
' picks which table (tables, vehicles, clients or employees) the sale belongs to, resolved through
' conBD.Select_NombreTabla, and idVenta identifies the sale. chTouch_ChClicked places a
' confirmation dialog over the sales grid and, on Yes, relies on valida_Usuario_Permiso_Eliminar
' to do the deletion. btEspera_Click queries parked sales, filtered by the connection's client and
' store, and refills gridDetalles. conBD and origen must be assigned before either runs.
Imports ConexionBD

Partial Public Class frmOrdenTrabajo
    Inherits System.Windows.Forms.Form

    Dim conBD As ConexionBD.ConexionBD
    Dim origen As String

    Private Function chTouch_ChClicked() As Boolean

        Dim res As Boolean = False

        Dim altCont As Integer = getAlturaControlesToolStrip()
        ' A quarter of the form's border width (window width minus client width); for example,
        ' Width 816 and ClientSize.Width 800 give 4.
        Dim desp As Integer = CInt((Me.Width - Me.ClientSize.Width) / 4)
        Dim pos As Point = New Point(Me.Left + gridVentas.Left + desp - altCont,
                                           Me.Top + Panel3.Top + gridVentas.Top + altCont)

        Dim tam As Size = gridVentas.Size
        ' The dialog keeps the grid's width, but its height runs from the grid's top to the bottom
        ' of frInfoVenta, so it covers both.
        tam.Height = frInfoVenta.Top + frInfoVenta.Height - gridVentas.Top

        ' The form stays topmost only while manejoClick is 0.
        Me.TopMost = (manejoClick = 0)

        Dim confirmacion = New frmEliminar(pos, tam, origen)

        ' Any result other than Yes returns False and leaves the database untouched.
        If confirmacion.ShowDialog() = DialogResult.Yes Then
            ' The helper has already deleted the rows for idVenta. When it succeeds, the same
            ' delete runs again on the table chosen here and the method returns True.
            If valida_Usuario_Permiso_Eliminar() Then
                Dim nomTab As String = ""

                If origen = OrigenTouch.NumMesa Then
                    nomTab = conBD.Select_NombreTabla(OrigenTablas.Mesas)
                ElseIf origen = OrigenTouch.Vehiculo Then
                    nomTab = conBD.Select_NombreTabla(OrigenTablas.Vehiculos)
                ElseIf origen = OrigenTouch.Cliente Then
                    nomTab = conBD.Select_NombreTabla(OrigenTablas.Clientes)
                ElseIf origen = OrigenTouch.Vendedor Then
                    nomTab = conBD.Select_NombreTabla(OrigenTablas.Empleados)
                End If

                conBD.Delete_BD_Local(nomTab, "idVenta=" & idVenta)
                res = True
            End If
        End If
        Return res

    End Function

    ''' <summary>
    ''' Returns False only when Delete_BD_Local throws. Photo removal for client and vehicle origins
    ''' runs before the Try, so an exception there reaches the caller.
    ''' </summary>
    Private Function valida_Usuario_Permiso_Eliminar() As Boolean

        Dim res As Boolean = False

        Dim tabla As String = ""

        If origen = OrigenTouch.NumMesa Then
            tabla = conBD.Select_NombreTabla(OrigenTablas.Mesas)
        ElseIf origen = OrigenTouch.Cliente Then
            tabla = conBD.Select_NombreTabla(OrigenTablas.Clientes)
            elimina_Foto_Touch(idVenta)
        ElseIf origen = OrigenTouch.Vehiculo Then
            tabla = conBD.Select_NombreTabla(OrigenTablas.Vehiculos)
            elimina_Foto_Touch(idVenta)
        ElseIf origen = OrigenTouch.Vendedor Then
            tabla = conBD.Select_NombreTabla(OrigenTablas.Empleados)
        End If

        Try
            conBD.Delete_BD_Local(tabla, "idVenta=" & idVenta)
            res = True
        Catch ex As Exception
            res = False
        End Try
        Return res
    End Function

    Private Sub btEspera_Click()
        Dim tab As String = ""
        Dim idtienda As String = ""

        If origen = OrigenTouch.NumMesa Then
            tab = conBD.Select_NombreTabla(OrigenTablas.Mesas)
        ElseIf origen = OrigenTouch.Vehiculo Then
            tab = conBD.Select_NombreTabla(OrigenTablas.Vehiculos)
        ElseIf origen = OrigenTouch.Cliente Then
            tab = conBD.Select_NombreTabla(OrigenTablas.Clientes)
        ElseIf origen = "" Then
            tab = ""
        ElseIf origen = OrigenTouch.Vendedor Then
            tab = conBD.Select_NombreTabla(OrigenTablas.Empleados)
        End If

        Dim sql As String = "" & tab & "" & idVenta

        ' The vehicle origin uses its own query, with no table prefix.
        If origen = OrigenTouch.Vehiculo Then
            sql = "" & idVenta
        End If

        ' The store filter is added only inside the client filter, so a positive tienda with no
        ' client filters nothing.
        If conBD.idCliente > 0 Then
            sql &= " WHERE " & tab & ".idCliente=" & conBD.idCliente
            If conBD.tienda > 0 Then
                sql &= " AND " & tab & "" & conBD.tienda
            End If
        End If

        Dim drd = conBD.ConsultaBD_DataTableReader(sql)

        ' Clearing first makes each call replace the rows instead of appending to them.
        gridDetalles.Rows.Clear()

        While drd.Read
            ' These defaults are kept when the vehicle columns are null or the origin is not a
            ' vehicle.
            Dim idVeh As Long = -1
            Dim fecha As Date = New Date(0)
            If origen = OrigenTouch.Vehiculo Then
                If IsDBNull(drd("idVehiculo")) = False Then idVeh = CLng(drd("idVehiculo"))
                If IsDBNull(drd("")) = False Then fecha = CDate(drd(""))
            End If

            ' The vehicle id and date are passed only for the vehicle origin; otherwise -1 and
            ' Date(0) are sent.
            agregar_Fila_GridDetalles(CLng(drd("")),
                                        CStr(IIf(IsDBNull(drd("nombre")), "", drd("nombre"))),
                                        CStr(drd("enEspera")),
                                        CDbl(drd("")),
                                        CDbl(drd("")),
                                        CDbl(drd("")),
                                        CDbl(drd("")),
                                        CDbl(drd("")),
                                        CInt(drd("")),
                                        CStr(drd("")),
                                        CInt(drd("")),
                                        False,
                                        CLng(IIf(origen = OrigenTouch.Vehiculo, idVeh, -1)),
                                        CDate(IIf(origen = OrigenTouch.Vehiculo, fecha, New Date(0))))
        End While

        ' Columns are sized once, after every row is in.
        tam_Columnas_GridDetalles()

        ' This follows the same manejoClick rule as TopMost.
        cmdGuardar.Visible = (manejoClick = 0)
    End Sub

End Class
