' Emails sales documents and confirms document deletion for a customer form. To send a sale, it
' renders the document to a PDF under the startup folder, waits for the file to appear, hands it
' to one of two mail senders and logs the send. Document totals and customer names are read
' through the shared connection and filtered by its idCliente and tienda when those are not -1.
' The wait indicator's screen position and size are taken from the form and Panel6. The deletion
' confirmation describes a grid row and shows frmEliminar over the tab area.
Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits System.Windows.Forms.Form

    Dim c60d242242178b2641d76a9fb31886dfd As PermisosEmpleado.PermisosEmpleado
    Dim c977c2c1fdd746ee3efecac75a3da0dd3 As Utilidades.Utilidades1
    ''' <summary>
    ''' When True and the connection's idCliente is 1, ticket sends get a return-specific document
    ''' name.
    ''' </summary>
    Dim cff963fbe0dfda06ce4d91812d03d3891 As Boolean
    Dim c8c325b12392febcfa2a4701dd2b933cf As ConexionBD.ConexionBD
    ''' <summary>
    ''' Current document type, used to label the deletion confirmation.
    ''' </summary>
    Dim c7bc727e056e11863bcce890bb750c09a As String

    Private Function ObtenerImporteAnticipo(numero As Long, tipo As String, conexion As ConexionBD.ConexionBD) As Double
        Dim resultado As Double = 0
        ' "Ticket" matches the customer advance column; any other tipo matches the supplier
        ' column. This query applies no idCliente or tienda filter.
        Dim campo As String = If(tipo = "Ticket", "NumAnticipoCliente", "NumAnticipoProv")
        Dim consulta As String = "Select Importe from Anticipos where " & campo & " = " & numero
        Dim lector As OleDb.OleDbDataReader = conexion.ConsultaBD(consulta)
        ' No matching row or a null Importe both give 0.
        If lector.Read Then
            resultado = IIf(IsDBNull(lector("Importe")), 0, lector("Importe"))
        End If
        lector.Close()
        Return resultado
    End Function

    Private Function ObtenerTotalDocumento(numero As Long, tipo As String) As Double
        Dim resultado As Double = 0
        Dim tabla As String = "Facturas"
        Dim campoNumero As String = "NumFactura"
        ' "Ticket" reads FacturasProv; every other tipo reads Facturas.
        If tipo = "Ticket" Then
            tabla = "FacturasProv"
            campoNumero = "NumFacturaProv"
        End If
        Dim consulta As String = "Select Total from " & tabla & " where " & campoNumero & " = " & numero
        ' The tienda filter is only added when the idCliente filter is. For example, idCliente 3
        ' and tienda -1 append " and Facturas.idCliente = 3".
        If c8c325b12392febcfa2a4701dd2b933cf.idCliente > -1 Then
            consulta = consulta & " and " & tabla & ".idCliente = " & c8c325b12392febcfa2a4701dd2b933cf.idCliente
            If c8c325b12392febcfa2a4701dd2b933cf.tienda > -1 Then consulta = consulta & " and " & tabla & ".tienda = " & c8c325b12392febcfa2a4701dd2b933cf.tienda
        End If
        Dim lector As OleDb.OleDbDataReader = c8c325b12392febcfa2a4701dd2b933cf.ConsultaBD(consulta)
        If lector.Read Then
            resultado = IIf(IsDBNull(lector("Total")), 0, lector("Total"))
        End If
        lector.Close()
        Return resultado
    End Function

    Private Function ObtenerNombreCliente(idCliente As Long) As String
        Dim nombre As String = ""
        Dim consulta As String = "Select Nombre from Clientes where idCliente = " & idCliente
        ' With a filter set to a different id than the one requested, both conditions cannot hold,
        ' so the result is "".
        If c8c325b12392febcfa2a4701dd2b933cf.idCliente > -1 Then
            consulta = consulta & " and idCliente = " & c8c325b12392febcfa2a4701dd2b933cf.idCliente
            If c8c325b12392febcfa2a4701dd2b933cf.tienda > -1 Then consulta = consulta & " and tienda = " & c8c325b12392febcfa2a4701dd2b933cf.tienda
        End If
        Dim lector As OleDb.OleDbDataReader = c8c325b12392febcfa2a4701dd2b933cf.ConsultaBD(consulta)
        If lector.Read Then
            nombre = IIf(IsDBNull(lector("Nombre")), "", lector("Nombre"))
        End If
        lector.Close()
        Return nombre
    End Function

    ''' <summary>
    ''' devolucion 1 or 2 selects a return ticket name; 0 or any other value keeps tipo.
    ''' </summary>
    Private Sub EnviarVentaPorCorreo(codigoVenta As Long, tipo As String, Optional devolucion As Integer = 0)
        Dim nombreDocumento As String = tipo
        'Si es un ticket, comprobamos si es un ticket de devolución o un ticket ordinario
        If tipo = "Ticket" Then
            ' Only the file name and the name passed to the sender change here; the report itself
            ' is still built from tipo.
            If cff963fbe0dfda06ce4d91812d03d3891 AndAlso c8c325b12392febcfa2a4701dd2b933cf.idCliente = 1 Then
                If devolucion = 1 Then
                    nombreDocumento = "TicketFranquiciaDevolucion"
                ElseIf devolucion = 2 Then
                    nombreDocumento = "TicketDevolucion"
                End If
            End If
        End If
        ' An invalid address has already shown its message inside the check, so only focus is
        ' returned to the field.
        If ComprobarFormatoCorreo(txtEmail.Text) Then
            Dim ruta As String = Application.StartupPath & "\Imagenes\" & nombreDocumento & "_" & codigoVenta & ".pdf"
            ' Deleting an old PDF first makes the existence checks below depend on the newly
            ' generated report.
            If IO.File.Exists(ruta) Then My.Computer.FileSystem.DeleteFile(ruta)
            If Not IO.File.Exists(ruta) Then
                Dim informe As New ImpresionVentas.MostrarReport(c8c325b12392febcfa2a4701dd2b933cf, tipo, codigoVenta, ruta, utilidadesGlobales, False)
                Dim contador As Long = 0
                ' Polls at most 5000 times for the report file; if it is still missing afterwards,
                ' nothing is sent and no message is shown.
                While contador < 5000 And Not IO.File.Exists(ruta)
                    contador += 1
                End While
                If IO.File.Exists(ruta) Then
                    ' Both senders receive the same settings in the same order; they differ only
                    ' in the class used.
                    If usarServicioCorreos Then
                        Dim envio As New ServicioCorreos.EnviarCorreo(c8c325b12392febcfa2a4701dd2b933cf, c977c2c1fdd746ee3efecac75a3da0dd3)
                        envio.posicionEspera = ObtenerPosicionEspera()
                        envio.tamEspera = ObtenerTamEspera()
                        envio.nomArchivo = ruta
                        envio.destinatario = txtEmail.Text
                        envio.EnviarVenta(nombreDocumento)
                        ' The send is recorded in the history unless the licence type is sms.
                        If c977c2c1fdd746ee3efecac75a3da0dd3.ObtenerTipoLic <> Utilidades.Utilidades1.ctipoLicencia.sms Then envio.GuardarHistoricoEnvios(codigo, "Clientes", txtEmail.Text, "Envio de ticket/factura de venta " & nombreDocumento & " de cliente con codigo: " & codigoVenta, c60d242242178b2641d76a9fb31886dfd.codigo)
                    Else
                        Dim envio As New EnvioEmail.EnviarCorreo(c8c325b12392febcfa2a4701dd2b933cf, c977c2c1fdd746ee3efecac75a3da0dd3)
                        envio.posicionEspera = ObtenerPosicionEspera()
                        envio.tamEspera = ObtenerTamEspera()
                        envio.nomArchivo = ruta
                        envio.destinatario = txtEmail.Text
                        envio.EnviarVenta(nombreDocumento)
                        If c977c2c1fdd746ee3efecac75a3da0dd3.ObtenerTipoLic <> Utilidades.Utilidades1.ctipoLicencia.sms Then envio.GuardarHistoricoEnvios(codigo, "Clientes", txtEmail.Text, "Envio de ticket/factura de venta " & nombreDocumento & " de cliente con codigo: " & codigoVenta, c60d242242178b2641d76a9fb31886dfd.codigo)
                    End If
                End If
            End If
        Else
            txtEmail.Focus()
        End If
    End Sub

    Private Function ComprobarFormatoCorreo(correo As String) As Boolean
        'Comprobamos si el correo tiene el formato xxxx@xxx.xxx
        Dim valido As Boolean = False
        If correo.Length > 0 Then
            If correo.Contains("@") Then
                Dim usuario As String = Split(correo, "@")(0)
                Dim dominio As String = Split(correo, "@")(1)
                If usuario.Length > 0 And dominio.Length > 0 Then
                    If dominio.Contains(".") Then
                        If Split(dominio, ".")(0).Length > 0 And Split(dominio, ".")(1).Length > 0 Then
                            valido = True
                        End If
                    End If
                End If
            End If
        End If
        If Not valido Then
            Dim respuesta As MsgBoxResult = MsgBox("El correo debe de tener el siguiente formato: " & vbNewLine & vbNewLine & Chr(34) & "xxxxxx" & Chr(64) & "xxxxx" & Chr(46) & "xxx." & Chr(34), MsgBoxStyle.Information, "Atención")
        End If
        Return valido
    End Function

    Private Function ObtenerTamEspera() As Size
        ' Width matches the client area, and height matches Panel6.
        Return New Size With {.Width = Me.ClientSize.Width, .Height = Panel6.Height}
    End Function

    Private Function ObtenerPosicionEspera() As Point
        Dim posicion As New Point(0, 0)
        ' Half the width difference is the side border. For example, Width 816 and
        ' ClientSize.Width 800 give 8; Height 639 and ClientSize.Height 600 then give a title
        ' height of 31.
        Dim borde As Single = (Me.Width - Me.ClientSize.Width) / 2
        Dim titulo As Single = (Me.Height - Me.ClientSize.Height) - borde
        ' Converts Panel6's form-relative top to screen coordinates so the indicator can be placed
        ' outside the form.
        posicion.Y = titulo + Me.Top + Panel6.Top
        posicion.X = borde + Me.Left
        Return posicion
    End Function

    Private Function ConfirmarEliminacion(fila As DataGridViewRow) As Boolean
        Dim resultado As Boolean = False
        Dim tipoDocumento As String = c7bc727e056e11863bcce890bb750c09a
        If c7bc727e056e11863bcce890bb750c09a = "Ticket" Or c7bc727e056e11863bcce890bb750c09a = "TicketDevolucion" Then
            ' The cell value is compared as the string "24", and such rows are labelled "Providr".
            If fila.Cells("No empresa").Value = "24" Then tipoDocumento = "Providr"
        End If
        Dim borde As Integer = (Me.Width - Me.ClientSize.Width) / 2
        ' Places the dialog over frTab in screen coordinates, using the same border estimate as
        ' the wait position.
        Dim posicion As New Point(Me.Left + frTab.Left + borde - 2, Me.Top + Panel3.Top + frTab.Top + 23)
        Dim tamano As Size = frTab.Size
        Dim detalle As String = tipoDocumento & " nº" & fila.Cells("Categoria").Value & " " & "Número: " & fila.Cells("Numero").Value & " " & "Serie: " & fila.Cells("Serie").Value
        Dim formEliminar As New frmEliminar(posicion, tamano, "¿ Desea eliminar el " & tipoDocumento, " ?", detalle)
        ' Any dialog result other than OK leaves the result False.
        If formEliminar.ShowDialog = DialogResult.OK Then
            resultado = True
        End If
        Return resultado
    End Function

End Class
End Namespace
