' Recomputes and saves the stored amounts of a document's lines, opens the delivery-note
' rebuilding form, checks whether a customer has the data needed for electronic invoicing, and
' shows a chart panel. ActualizarImportesIndices calls RestaurarIndices first, then reads the
' document's rows, recomputes the net and tax amounts for each row and writes them back one row at
' a time. The two ClienteIncompleto functions look up the customer over a FacturacionElectronicaPV
' connection built on conex.conexion, and open a warning dialog when required fields are missing.
' Every database call here goes through the shared conex field, so it must be set before any of
' these methods runs.
Imports ConexionBD
Imports Utilidades.Utilidades1

Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared connection used for every query, update and dialog in this class.
    ''' </summary>
    Private conex As ConexionBD.ConexionBD
    ''' <summary>
    ''' Passed to Principal.ObtenerValorImpuesto and decides how each line's tax is recalculated.
    ''' </summary>
    Private usa_ticketbai As Boolean

    ''' <summary>
    ''' Reads every line of one document, rebuilds its net and tax amounts, and writes them back to
    ''' the local table, keyed by document or reference number, line number and clave.
    ''' </summary>
    Private Sub ActualizarImportesIndices(text_idioma As String, num_documento As Long, num_referencia As Long)
        ' Runs before any row is read, so the recalculation below works on the restored data.
        RestaurarIndices(text_idioma, num_documento, num_referencia)
        Dim texto_aviso As String = ""
        Dim es_primera As Boolean = False
        Dim tabla As String = ""
        If text_idioma = "ESP" Then
            tabla = ""
            es_primera = True
        ElseIf text_idioma = "Catalan" Then
            tabla = ""
        ElseIf text_idioma = "ENG" Then
            tabla = ""
        ElseIf text_idioma = "FRAN" Then
            tabla = ""
        ElseIf text_idioma = "Albaran_ESP" Then
            tabla = ""
        End If
        ' Rows are selected by num_documento, except for Albaran_ESP, which selects by
        ' num_referencia; the UPDATE key below makes the same choice.
        Dim sql As String = "" & tabla & "" & CStr(num_documento)
        If text_idioma = "Albaran_ESP" Then
            sql = "" & tabla & "" & CStr(num_referencia)
        End If

        Dim reader As DataTableReader = conex.ConsultaBD_DataTableReader(sql)
        While reader.Read()
            ' NULL columns fall back to 0 or "" through IIf, which evaluates both of its branches
            ' before choosing.
            Dim num_abre As Long = CLng(IIf(IsDBNull(reader("")), 0, reader("")))
            Dim tipo_doc As String = CStr(IIf(IsDBNull(reader("")), 0, reader("")))
            Dim nombre_cliente As String = CStr(IIf(IsDBNull(reader("nombre_cliente")), 0, reader("nombre_cliente")))
            ' Names longer than 50 characters are cut to their first 50.
            If nombre_cliente.Length > 50 Then
                nombre_cliente = nombre_cliente.Substring(0, 50)
            End If
            Dim cantidad As Double = CDbl(IIf(IsDBNull(reader("")), 0, reader("")))
            Dim precio As Double = CDbl(IIf(IsDBNull(reader("")), 0, reader("")))
            Dim importe_recargo As Double = CDbl(IIf(IsDBNull(reader("importe_seguro")), 0, reader("importe_seguro")))
            Dim importe_iva As Double = CDbl(IIf(IsDBNull(reader("precio_total")), 0, reader("precio_total")))
            Dim serie As String = CStr(IIf(IsDBNull(reader("")), "", reader("")))
            Dim linea As Integer = CInt(IIf(IsDBNull(reader("")), 0, reader("")))
            Dim subtotal As Double = CDbl(IIf(IsDBNull(reader("texto_tarifa")), 0, reader("texto_tarifa")))
            ' The value read here is replaced a few lines below by the recalculated tax.
            Dim total_impuesto As Double = CDbl(IIf(IsDBNull(reader("tipo_iva")), 0, reader("tipo_iva")))
            '////Calcular importe Subtotal para guardarlo
            importe_iva = Math.Abs(precio) * cantidad - subtotal
            Dim clave As String = CStr(IIf(IsDBNull(reader("")), "", reader("")))
            ' The tax comes from the absolute net value plus the surcharge. For example, precio
            ' -10, cantidad 3 and subtotal 5 give importe_iva = 10*3-5 = 25, and
            ' ObtenerValorImpuesto receives 25.
            total_impuesto = Principal.ObtenerValorImpuesto(usa_ticketbai, Math.Abs(importe_iva), importe_recargo)
            total_impuesto = FuncionesGlobales.cadenaAFloat(total_impuesto)
            ' If one line's update throws, its message is kept and the loop goes on with the
            ' next record. The kept messages are raised after the reader is closed.
            Try
                Dim sqlCadena = ""
                ' Columns and variables don't match by name: importe_neto gets the computed
                ' importe_iva, and importe_bruto gets subtotal. The doubles become text in the
                ' invariant culture's number format.
                sqlCadena &= "importe_neto='" & importe_iva.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" & ","
                sqlCadena &= "importe_iva='" & total_impuesto.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" & ","
                sqlCadena &= "importe_recargo='" & importe_recargo.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" & ","
                sqlCadena &= "importe_bruto='" & subtotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" & ","
                ' The WHERE text joins the number, the line and clave, so each update targets one
                ' row of the document.
                If text_idioma = "Albaran_ESP" Then
                    'ACTUALIZO LA TABLA LOCAL
                    Dim resultadoUpdate As Integer = conex.Update_BD_Local(tabla, sqlCadena, "" & CStr(num_referencia) & "" & CStr(linea) & "" & clave & "")
                Else
                    'ACTUALIZO LA TABLA LOCAL
                    Dim resultadoUpdate As Integer = conex.Update_BD_Local(tabla, sqlCadena, "" & CStr(num_documento) & "" & CStr(linea) & "" & clave & "")
                End If

            Catch ex As Exception
                ' Each failure's message goes on its own line of the combined warning.
                texto_aviso &= ex.Message & vbCrLf
            End Try

        End While
        reader.Close()
        ' Rows updated before or after a failure stay written, and the caller gets one exception
        ' listing every failed row.
        If texto_aviso <> "" Then
            Throw New Exception(texto_aviso)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a customer's CIF and may then open frmRehacerAlbaranes as a modal dialog, with the
    ''' connection and the TicketBAI setting.
    ''' </summary>
    Private Sub RehacerAlbaranes(sender As Object, e As EventArgs)
        Dim result As String = InputBox("Introduce el cif del cliente que quieres corregir:", "Rehacer albaranes", "")
        If result = "" Then
            Dim frm As New frmRehacerAlbaranes(conex, util, Principal.USAMOS_TICKETBAI)
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the lookup returns a result and the postal code, locality and province
    ''' are all filled in. Otherwise it shows the warning dialog and returns False only if the user
    ''' closes it with OK, or True if not.
    ''' </summary>
    Public Function ClienteIncompletoTicketbai(codigo As Long) As Boolean
        Dim conexNet As New FacturacionElectronicaPV.ConexionNet(conex.conexion)
        Dim resultado As String = ""
        Dim mis_telefono As String = ""
        Dim mi_cp As String = ""
        Dim mi_localidad As String = ""
        Dim mi_provincia As String = ""
        resultado = FacturacionElectronicaPV.FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(conexNet, codigo, mis_telefono, mi_cp, mi_localidad, mi_provincia)
        Dim result As Boolean = True
        If (resultado.Length > 0 And mi_cp.Length > 0 And mi_localidad.Length > 0 And mi_provincia.Length > 0) Then
            result = False
            Return result
        End If
        Dim _alto As Integer = CInt((Width - ClientSize.Width) / 4)
        ' The dialog covers the right half of this form. With Width 1000 it sits at (500,1) and is
        ' 500 wide, with the form's full height.
        Dim ubicacion As Point = New Point(CInt((Width / 2)), 1)
        Dim _contenedor As Size = New Size(CInt((Width / 2)), Height)
        Dim frm As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(conex.conexion, util.disco_num, util.proc, "", ubicacion, _contenedor, codigo)
        Dim resulWindos As DialogResult = frm.ShowDialog()
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is released
        ' here.
        frm.Dispose()
        If resulWindos = DialogResult.OK Then
            result = False
            Return result
        End If
        Return result
    End Function

    ''' <summary>
    ''' Same flow as ClienteIncompletoTicketbai, but only the lookup result and the postal code must
    ''' be present.
    ''' </summary>
    Public Function ClienteIncompletoVeriFactu(codigo As Long) As Boolean
        Dim conexNet As New FacturacionElectronicaPV.ConexionNet(conex.conexion)
        Dim resultado As String = ""
        Dim mis_telefono As String = ""
        Dim mi_cp As String = ""
        Dim mi_localidad As String = ""
        Dim mi_provincia As String = ""

        resultado = FacturacionElectronicaPV.FuncionesComunes.ObtenerDatosVeriFactuClienteXCodigo(conexNet, codigo, mis_telefono, mi_cp, mi_localidad, mi_provincia)
        Dim result As Boolean = True
        If (resultado.Length > 0 And mi_cp.Length > 0) Then
            result = False
            Return result
        End If
        Dim _alto As Integer = CInt((Width - ClientSize.Width) / 4)
        Dim ubicacion As Point = New Point(CInt((Width / 2)), 1)
        Dim _contenedor As Size = New Size(CInt((Width / 2)), Height)
        Dim frm As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(conex.conexion, util.disco_num, util.proc, "", ubicacion, _contenedor, codigo)
        Dim resulWindos As DialogResult = frm.ShowDialog()
        frm.Dispose()
        If resulWindos = DialogResult.OK Then
            result = False
            Return result
        End If
        Return result
    End Function

    Private Sub Graficos(sender As Object, e As EventArgs)

        ' Draws a bar chart of invoices for the current year and month.
        GraficoFacturas("", CStr(Year(Date.Now)), CStr(Month(Date.Now)), chartFacturas, True, DataVisualization.Charting.SeriesChartType.Bar)

        ' The panel takes the grid's position and is brought to the front, so it covers the sales
        ' grid.
        frGraficos.Location = gridVentas.Location
        frGraficos.Visible = True
        frGraficos.BringToFront()

    End Sub
End Class
