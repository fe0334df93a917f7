' Manages the ticket layout designer's printer settings and its editable ticket lines, which are
' stored as rows in the receipt-preference table. CargarDatosImpresora reads this terminal's
' printer row into the form's fields. CargarLineas pours the stored rows into the ct_datos text
' boxes. CrearDiseñoPredefinido rebuilds those rows from the company record and fixed texts, and
' cmdPredefinido runs it and then reloads the boxes. The blank-line counter is kept in the
' lblNumLineas label, and its TextChanged handler decides whether it can still be decreased.
Imports System.Xml
Imports System.IO
Imports ConexionBD
Imports Utilidades
Imports Configuracion
Imports System.Drawing.Printing

Partial Public Class frm_DiseñoTicket
    Inherits System.Windows.Forms.Form

#Region "Impresora"

    ''' <summary>
    ''' Reads only the first row of the printer configuration table, with no terminal filter. IIf
    ''' evaluates both of its arguments, so both DefImpresora calls run before one result is chosen.
    ''' </summary>
    Friend Function ImpCodBarras(ByVal bd As ConexionBD.ConexionBD) As Boolean
        'Código de barras si está habilitado en configuración de impresoras. Si es una impresora de ticket se añade o no siempre en vez de en ImpTactil
        Dim consulta = "Select * from " & ConfigurarImpresoras.StrGCONFIGIMPRESORAS
        Dim dtrConf As DataTableReader
        dtrConf = bd.ConsultaBD_DataTableReader(consulta)
        If dtrConf.Read Then
            Return IIf(dtrConf.Item("Codigobarras") = "Visible", DefImpresora("PrinterTicket"), DefImpresora("PrinterTicketCodigoBarras"))
        Else
            Return DefImpresora("PrinterTicket")
        End If
    End Function


    ''' <summary>
    ''' The terminal id has its quotes doubled before it goes into the filter. When this terminal
    ''' has no row, none of the printer fields change, and the warning panel is shown over frHijo
    ''' instead.
    ''' </summary>
    Public Sub CargarDatosImpresora()
        Dim dtrConf As DataTableReader
        dtrConf = bd.ConsultaBD_DataTableReader("Select * from " & ConfigurarImpresoras.StrGCONFIGIMPRESORAS & " Where Idterminal='" & Replace(Idterminal, "'", "''") & "'")
        If dtrConf.Read Then
            ' A null character count falls back to 42. CambiarLongitudMaximaCajas is called only
            ' after this box holds the final value.
            txtCaracteres.Text = IIf(IsDBNull(dtrConf.Item("Caracteres")), "42", dtrConf.Item("Caracteres"))
            impresora = IIf(IsDBNull(dtrConf.Item("NombreImpresora")), "", dtrConf.Item("NombreImpresora"))
            CambiarLongitudMaximaCajas(txtCaracteres.Text)
            secuenciacorte = IIf(IsDBNull(dtrConf.Item("CommandCorte")), "", dtrConf.Item("CommandCorte"))
            puerto = IIf(IsDBNull(dtrConf.Item("PortSerialTickets")), "", dtrConf.Item("PortSerialTickets"))
            ' LCase makes the match case-insensitive, so a printer named "EPSON TM" also shows the
            ' barcode option. It is never hidden here, only shown.
            If LCase(impresora).Contains("epson") Then chkCodBarras.Visible = True
        Else
            frAvisoImpresora.Location = frHijo.Location
            frAvisoImpresora.Visible = True
        End If
    End Sub

#End Region
#Region "Cargar desde fichero xml"

    ''' <summary>
    ''' Clears boxes 0 to 20 so that rows missing from the table leave empty boxes rather than text
    ''' from an earlier load.
    ''' </summary>
    Private Sub LimpiarLineas()
        ct_datos_0.Text = ""
        ct_datos_1.Text = ""
        ct_datos_2.Text = ""
        ct_datos_3.Text = ""
        ct_datos_4.Text = ""
        ct_datos_5.Text = ""
        ct_datos_6.Text = ""
        ct_datos_7.Text = ""
        ct_datos_8.Text = ""
        ct_datos_9.Text = ""
        ct_datos_10.Text = ""
        ct_datos_11.Text = ""
        ct_datos_12.Text = ""
        ct_datos_13.Text = ""
        ct_datos_14.Text = ""
        ct_datos_15.Text = ""
        ct_datos_16.Text = ""
        ct_datos_17.Text = ""
        ct_datos_18.Text = ""
        ct_datos_19.Text = ""
        ct_datos_20.Text = ""
    End Sub


    ''' <summary>
    ''' Cargando stays True for the whole load and is reset at the end, so other code can tell
    ''' loading from user edits.
    ''' </summary>
    Public Sub CargarLineas()
        Cargando = True
        LimpiarLineas()

        Dim nlinea As Integer = 0
        Dim valor As String = ""
        Dim dtr As DataTableReader
        ' There is no ORDER BY, so rows map to boxes by the order the reader returns them, not by
        ' idLinea.
        dtr = bd.ConsultaBD_DataTableReader("Select * from " & PreferenciaRecibo.StrGPREFERENCIARECIBO)

        While dtr.Read
            valor = IIf(IsDBNull(dtr("Texto")), "", dtr("Texto"))
            Dim TBox As TextBox
            ' Rows 76 to 80 are concatenated into ct_datos_16 without truncation. For example, row
            ' 78 is appended after whatever rows 76 and 77 already put there.
            If nlinea >= 76 And nlinea <= 80 Then
                TBox = ct_datos_16
                TBox.Text = TBox.Text & valor
            Else
                ' Controls.Find searches nested containers. It returns an empty array when no box
                ' has that name, so every row index outside 76 to 80 must match an existing box.
                TBox = Me.Controls.Find("ct_datos_" & nlinea, True)(0)
                ' Longer texts are cut to the box's MaxLength. A 50-character text in a
                ' 42-character box keeps its first 42 characters.
                If valor.Length > TBox.MaxLength Then valor = valor.Substring(0, TBox.MaxLength)
                TBox.Text = valor
            End If
            nlinea += 1
        End While

        Dim c As New Imprimir(bd, NumDecimales)
        ' The blank-line count comes from Imprimir. Setting the label fires its TextChanged
        ' handler, which updates the minus button.
        lblNumLineas.Text = c.ObtenerNumLineasEnBlanco

        Cargando = False
    End Sub

    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        ' If the help PDF is not in the startup folder, the click does nothing.
        If IO.File.Exists(Application.StartupPath & "\ivayudadiseñoticket.pdf") Then
            Process.Start(Application.StartupPath & "\ivayudadiseñoticket.pdf")
        End If
    End Sub
#End Region

#Region "Lineas en Blanco"
    Private Sub lblNumLineas_TextChanged(sender As Object, e As EventArgs) Handles lblNumLineas.TextChanged
        ' Hiding the minus button at zero keeps the buttons from taking the count below 0. For
        ' example, 1 minus 1 gives 0 and hides it. CInt throws if the label text is not numeric.
        cmdMenos.Visible = IIf(CInt(lblNumLineas.Text) <= 0, False, True)

    End Sub

    Private Sub cmdMas_Click(sender As Object, e As EventArgs) Handles cmdMas.Click
        ' Only the label changes here. Its TextChanged handler brings the minus button back once
        ' the count is above 0.
        lblNumLineas.Text = CInt(lblNumLineas.Text) + 1

    End Sub

    Private Sub cmdMenos_Click(sender As Object, e As EventArgs) Handles cmdMenos.Click
        lblNumLineas.Text = CInt(lblNumLineas.Text) - 1

    End Sub

#End Region
#Region "Propiedades Visuales"

    ''' <summary>
    ''' The header frame is enabled only while the default design is rebuilt and reloaded, and is
    ''' left disabled afterwards. MostrarGuardado(False) then brings the action buttons back.
    ''' </summary>
    Private Sub cmdPredefinido_Click(sender As Object, e As EventArgs) Handles cmdPredefinido.Click
        fr_cabecera.Enabled = True
        CrearDiseñoPredefinido()
        CargarLineas()
        fr_cabecera.Enabled = False
        MostrarGuardado(False)
    End Sub

    Public Sub MostrarGuardado(ByVal activar As Boolean)
        frGrabado.Visible = activar
        ' "activar = False" is a comparison, so the buttons are visible exactly when the saved
        ' frame is hidden.
        fr_botones.Visible = activar = False
    End Sub

#End Region

    ''' <summary>
    ''' Every existing line is deleted first (empty condition), so the table ends up holding only
    ''' the rows inserted below. Company lines are written only if a company record exists. The
    ''' header, thanks and fiscal-data lines are written in every case.
    ''' </summary>
    Public Sub CrearDiseñoPredefinido()
        Dim lresultado As Integer
        Dim consulta As String
        'Borrar lineas
        lresultado = bd.Delete_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, "")

        Dim dtr As DataTableReader
        dtr = bd.ConsultaBD_DataTableReader("SELECT * FROM " & EmpresaFactura.StrGEMPRESAFACTURA)
        If dtr.Read Then

            'Nombre Empresa
            consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.PosLineaNombre & ","
            ' DBNull.ToString gives an empty string, so a null name is stored as an empty line.
            ' Quotes are doubled so the SQL literal stays valid.
            consulta += "'" & dtr.Item("Nombre").ToString.Replace("'", "''") & "')"
            bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")
            'Teléfono
            consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.PosLineaTlfno & ","
            consulta += "'" & IIf(IsDBNull(dtr.Item("Telefono")), "", dtr.Item("Telefono")).ToString.Replace("'", "''") & "')"
            lresultado = bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")

            consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.PosLineaDir & ","
            ' Address and postal code share one line separated by three spaces. For example,
            ' "Calle Mayor 5" and "28001" become "Calle Mayor 5   28001", and a null part becomes
            ' empty.
            consulta += "'" & IIf(IsDBNull(dtr.Item("Direccion")), "", dtr.Item("Direccion")).ToString.Replace("'", "''") & "   " & IIf(IsDBNull(dtr.Item("CPostal")), "", dtr.Item("CPostal")).ToString.Replace("'", "''") & "')"
            bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")
            'ID fiscal
            consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.POSLINEANIF & ","
            ' The fiscal line is the label from obtenerNomIdFiscal, then ": ", then the company's
            ' id. Only the id has its quotes doubled.
            consulta += "'" & obtenerNomIdFiscal() & ": " & IIf(IsDBNull(dtr.Item("Idfiscal")), "", dtr.Item("Idfiscal")).ToString.Replace("'", "''") & "')"
            lresultado = bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")

            consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.PosLineaPoblProv & ","
            ' The country is stored at the position named PosLineaPoblProv.
            consulta += "'" & IIf(IsDBNull(dtr.Item("Pais")), "", dtr.Item("Pais")).ToString.Replace("'", "''") & "')"
            lresultado = bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")


        End If
        'Cabecera articulos, importes
        consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.PosLineaCabeceraArticulos & ","
        ' These fixed texts from PreferenciaRecibo are inserted as they are, without doubling
        ' quotes.
        consulta += "'" & PreferenciaRecibo.TextoCabeceraArticulo & "')"
        bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")

        'Texto de agradecimiento
        consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.PosLineaAgradecim & ","
        consulta += "'" & PreferenciaRecibo.TextoAgradecim & "')"
        bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")

        'Lineas de Datos Fiscales
        consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.POSLINEADATOFISCAL1 & ","
        consulta += "'" & PreferenciaRecibo.TextodatosFiscales1 & "')"
        lresultado = bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")
        consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.POSLINEADATOFISCAL2 & ","
        consulta += "'" & PreferenciaRecibo.TextodatosFiscales2 & "')"
        bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")
        consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.POSLINEADATOFISCAL3 & ","
        consulta += "'" & PreferenciaRecibo.TextodatosFiscales3 & "')"
        bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")
        consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.POSLINEADATOFISCAL4 & ","
        consulta += "'" & PreferenciaRecibo.TextodatosFiscales4 & "')"
        bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")
        consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.POSLINEADATOFISCAL5 & ","
        consulta += "'" & PreferenciaRecibo.TextodatosFiscales5 & "')"
        lresultado = bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")
        consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.POSLINEADATOFISCAL6 & ","
        consulta += "'" & PreferenciaRecibo.TextodatosFiscales6 & "')"
        lresultado = bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")
        consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.POSLINEADATOFISCAL7 & ","
        consulta += "'" & PreferenciaRecibo.TextodatosFiscales7 & "')"
        lresultado = bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")
        consulta = "INSERT INTO " & PreferenciaRecibo.StrGPREFERENCIARECIBO & "([idLinea],[Texto]) VALUES(" & PreferenciaRecibo.POSLINEADATOFISCAL8 & ","
        consulta += "'" & PreferenciaRecibo.TextodatosFiscales8 & "')"
        lresultado = bd.Insert_BD_Local(PreferenciaRecibo.StrGPREFERENCIARECIBO, consulta, "")


    End Sub

End Class
