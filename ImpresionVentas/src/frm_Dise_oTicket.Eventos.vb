Imports System.Drawing.Printing
Imports ConexionBD
Imports Redimensionar
Imports Utilidades
Partial Public Class frm_DiseñoTicket
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saving rebuilds the stored layout from the boxes: one table is cleared, each indexed box
    ''' gets its own insert, ct_datos_16 is written either whole or in chunks, two more statements
    ''' run, and the saved panel is then shown.
    ''' </summary>
    Private Sub cmdGuardarDiseño_Click(sender As Object, e As EventArgs) Handles cmdGuardarDiseño.Click
        fr_cabecera.Enabled = Lookups.NumericConstants.GetInteger(12104) <> 0
        bd.Delete_BD_Local(Lookups.StringTable.GetString(25531), "")
        Dim indice As Integer = Lookups.NumericConstants.GetInteger(12108)
        Dim sql As String
        ' Do...Loop While tests at the bottom, so the body runs once even if the start index
        ' already exceeds the end bound.
        Do
            If indice = Lookups.NumericConstants.GetInteger(12112) Then
            Else
                ' The box is found by a name prefix plus the index; if no control has that name,
                ' indexing the empty result array throws, and CType throws if the match is not a
                ' TextBox.
                Dim caja As TextBox = CType(Me.Controls.Find(Lookups.StringTable.GetString(25461) & CStr(indice), Lookups.NumericConstants.GetInteger(12116) <> 0)(Lookups.NumericConstants.GetInteger(12120)), TextBox)
                sql = Lookups.StringTable.GetString(25560) & CStr(indice) & Lookups.StringTable.GetString(209)
                ' Single quotes are doubled so the text stays inside the SQL literal, e.g. O'Neil
                ' is stored as O''Neil.
                sql = sql & Lookups.StringTable.GetString(25579) & caja.Text.Replace("'", "''") & Lookups.StringTable.GetString(209)
                bd.Insert_BD_Local(Lookups.StringTable.GetString(25531), sql, "")
            End If
            indice = indice + Lookups.NumericConstants.GetInteger(12124)
        Loop While indice <= Lookups.NumericConstants.GetInteger(12128)
        ' The length test becomes 1 or 0 and is compared with a looked-up constant, which decides
        ' between one row for the whole text and a row per chunk.
        If If(ct_datos_16.TextLength > Lookups.NumericConstants.GetInteger(12132), 1, 0) = Lookups.NumericConstants.GetInteger(12136) Then
            sql = Lookups.StringTable.GetString(25560) & CStr(Lookups.NumericConstants.GetInteger(12140)) & Lookups.StringTable.GetString(209)
            sql = sql & Lookups.StringTable.GetString(25579) & ct_datos_16.Text.Replace("'", "''") & Lookups.StringTable.GetString(209)
            bd.Insert_BD_Local(Lookups.StringTable.GetString(25531), sql, "")
        Else
            Dim linea As Integer = Lookups.NumericConstants.GetInteger(12144)
            indice = Lookups.NumericConstants.GetInteger(12148)
            ' Mid is one-based, so the offset is added to the zero-based indice; a chunk that runs
            ' past the end comes back shorter rather than throwing.
            Do While indice < ct_datos_16.TextLength
                sql = Lookups.StringTable.GetString(25560) & CStr(linea) & Lookups.StringTable.GetString(209)
                sql = sql & Lookups.StringTable.GetString(25579) & Mid(ct_datos_16.Text, indice + Lookups.NumericConstants.GetInteger(12152), Lookups.NumericConstants.GetInteger(12156)).Replace("'", "''") & Lookups.StringTable.GetString(209)
                bd.Insert_BD_Local(Lookups.StringTable.GetString(25531), sql, "")
                linea = linea + Lookups.NumericConstants.GetInteger(12160)
                ' When linea reaches the looked-up value it jumps ahead, so one line number is
                ' never given to a chunk.
                If linea = Lookups.NumericConstants.GetInteger(12164) Then linea = linea + Lookups.NumericConstants.GetInteger(12168)
                indice = indice + Lookups.NumericConstants.GetInteger(12172)
            Loop
        End If
        bd.GrabacionBD(Lookups.StringTable.GetString(26372))
        ' The trimmed label text, changed only by the plus and minus buttons, is joined straight
        ' into the statement.
        bd.GrabacionBD(Lookups.StringTable.GetString(26522) & Trim(lblNumLineas.Text) & Lookups.StringTable.GetString(3497))
        fr_cabecera.Enabled = Lookups.NumericConstants.GetInteger(12176) <> 0
        MostrarGuardado(Lookups.NumericConstants.GetInteger(12180) <> 0)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MostrarGuardado(Lookups.NumericConstants.GetInteger(12184) <> 0)
    End Sub

    ''' <summary>
    ''' When the box length equals the looked-up value, a fixed update and a fixed limit are used;
    ''' otherwise the typed width is stored and CInt converts it, throwing if the text is not
    ''' numeric.
    ''' </summary>
    Private Sub cmdAceptarCaracteres_Click(sender As Object, e As EventArgs) Handles cmdAceptarCaracteres.Click
        If txtCaracteres.Text.Length = Lookups.NumericConstants.GetInteger(12188) Then
            bd.Update_BD_Local(Lookups.StringTable.GetString(4909), Lookups.StringTable.GetString(26690), Lookups.StringTable.GetString(26725) & impresora & Lookups.StringTable.GetString(2966))
            CambiarLongitudMaximaCajas(Lookups.NumericConstants.GetInteger(12192))
        Else
            bd.Update_BD_Local(Lookups.StringTable.GetString(4909), Lookups.StringTable.GetString(26748) & txtCaracteres.Text & Lookups.StringTable.GetString(209), Lookups.StringTable.GetString(26725) & impresora & Lookups.StringTable.GetString(2966))
            CambiarLongitudMaximaCajas(CInt(txtCaracteres.Text))
        End If
        ' Reloading after the limit change means each reloaded line is cut to the new MaxLength
        ' inside CargarLineas.
        CargarLineas()
        MostrarGuardado(Lookups.NumericConstants.GetInteger(12196) <> 0)
    End Sub

    ''' <summary>
    ''' This and LostFocus form a pair, so the box shows the focus colour only while it holds focus.
    ''' </summary>
    Private Sub txtCaracteres_GotFocus(sender As Object, e As EventArgs) Handles txtCaracteres.GotFocus
        txtCaracteres.BackColor = col.ObtenerColor_Foco
    End Sub

    Private Sub txtCaracteres_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCaracteres.KeyPress
        Dim comprobar As Comprobaciones = New Comprobaciones()
        e.KeyChar = comprobar.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub txtCaracteres_LostFocus(sender As Object, e As EventArgs) Handles txtCaracteres.LostFocus
        txtCaracteres.BackColor = col.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' Each tick swaps etiqueta between the focus and normal colours; Linea_Click sets etiqueta
    ''' before enabling the timer, which this needs because etiqueta starts from a shared field.
    ''' </summary>
    Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        If etiqueta.BackColor = col.ObtenerColor_Foco Then
            etiqueta.BackColor = col.ObtenercolorTextBox
        Else
            etiqueta.BackColor = col.ObtenerColor_Foco
        End If
    End Sub

    ''' <summary>
    ''' The first row's column replaces the default name; with no row the default is returned, and a
    ''' NULL in that column makes CStr throw.
    ''' </summary>
    Private Function obtenerNomIdFiscal() As String
        Dim nombre As String = Lookups.StringTable.GetString(25115)
        Dim sql As String = Lookups.StringTable.GetString(26835)
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read() Then nombre = CStr(lector(Lookups.StringTable.GetString(26894)))
        Return nombre
    End Function

    Private Sub cmdImpCaracteres_Click(sender As Object, e As EventArgs) Handles cmdImpCaracteres.Click
        ' A printer name longer than the looked-up threshold prints the character sample;
        ' otherwise the warning form opens without blocking this one.
        If impresora.Length > Lookups.NumericConstants.GetInteger(12300) Then
            imp.ImprimirCaracteresImpresora(impresora, secuenciacorte, puerto, Lookups.StringTable.GetString(6290), Lookups.StringTable.GetString(27061))
        Else
            Dim aviso As frmAvisoImpresora = New frmAvisoImpresora(bd, _utilities)
            aviso.Show()
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' One DrawString at a fixed point, with HasMorePages left at its default, so a single page
        ' is printed.
        e.Graphics.DrawString(textoImpresion, fuente, Brushes.Black, Lookups.NumericConstants.GetSingle(12304), Lookups.NumericConstants.GetSingle(12308))
    End Sub

    Private Sub cmdPrueba_Click(sender As Object, e As EventArgs) Handles cmdPrueba.Click
        ' Val reads leading digits and gives 0 for text with none, so CInt(Val(...)) does not
        ' throw, e.g. "42abc" gives 42.
        imp.ImprimirTicket(impresora, CInt(Val(txtCaracteres.Text)), Lookups.NumericConstants.GetInteger(12312), Lookups.StringTable.GetString(27066), Lookups.StringTable.GetString(27066), secuenciacorte, puerto, Lookups.NumericConstants.GetInteger(12316) <> 0, Lookups.NumericConstants.GetInteger(12320) <> 0, Lookups.NumericConstants.GetInteger(12324) <> 0)
    End Sub

    ''' <summary>
    ''' Only these eight boxes follow the printer width; the other ct_datos boxes keep their own
    ''' MaxLength.
    ''' </summary>
    Private Sub CambiarLongitudMaximaCajas(longitud As Integer)
        ct_datos_11.MaxLength = longitud
        ct_datos_12.MaxLength = longitud
        ct_datos_13.MaxLength = longitud
        ct_datos_14.MaxLength = longitud
        ct_datos_15.MaxLength = longitud
        ct_datos_17.MaxLength = longitud
        ct_datos_19.MaxLength = longitud
        ct_datos_20.MaxLength = longitud
    End Sub

    Private Sub GrabarImprimirCodBarras()
        ' If the query returns a row the setting is updated, otherwise it is inserted, with the
        ' stored value chosen by chkCodBarras.Checked either way.
        Dim sql As String = Lookups.StringTable.GetString(25156)
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read() Then
            bd.Update_BD_Local(Lookups.StringTable.GetString(15956), CStr(Lookups.StringTable.GetString(15989) & IIf(chkCodBarras.Checked, Lookups.StringTable.GetString(25329), Lookups.StringTable.GetString(27075)) & Lookups.StringTable.GetString(209)), Lookups.StringTable.GetString(27080))
        Else
            bd.GrabacionBD(CStr(Lookups.StringTable.GetString(27159) & IIf(chkCodBarras.Checked, Lookups.StringTable.GetString(25329), Lookups.StringTable.GetString(27075)) & Lookups.StringTable.GetString(27333)))
        End If
    End Sub

    Private Sub chkCodBarras_CheckedChanged(sender As Object, e As EventArgs) Handles chkCodBarras.CheckedChanged
        ' Setting Checked in CargarDatosIniciales raises this when the value changes, so loading
        ' can write the loaded value back.
        GrabarImprimirCodBarras()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' ShowDialog blocks until the printer form closes; this form then resets singleInstance
        ' the same way cmd_Salir_Click does and closes.
        Dim impresoras As frm_Impresoras = New frm_Impresoras(bd, _utilities.disco_num, _utilities.proc)
        impresoras.ShowDialog()
        singleInstance = Lookups.AppState.Instance
        Close()
    End Sub

    Private Sub ct_datos_16_TextChanged(sender As Object, e As EventArgs) Handles ct_datos_16.TextChanged
        ' Cargando is switched around the Text assignment below, so the TextChanged that
        ' assignment raises is screened out by this first test.
        If If(Cargando, 1, 0) = Lookups.NumericConstants.GetInteger(12328) Then
            Dim texto As String = ct_datos_16.Text
            ' Depending on where the caret sits, only the text before SelectionStart is checked.
            If If(ct_datos_16.SelectionStart = ct_datos_16.TextLength, 1, 0) = Lookups.NumericConstants.GetInteger(12332) And ct_datos_16.SelectionStart <> Lookups.NumericConstants.GetInteger(12336) Then texto = Mid(texto, Lookups.NumericConstants.GetInteger(12340), ct_datos_16.SelectionStart)
            If comprobarCaracteresXLineas(texto) Then
                Cargando = Lookups.NumericConstants.GetInteger(12344) <> 0
                ' The looked-up string is inserted at the caret and the caret is then moved to the
                ' end.
                ct_datos_16.Text = ct_datos_16.Text.Insert(ct_datos_16.SelectionStart, Lookups.StringTable.GetString(27338))
                ct_datos_16.SelectionStart = ct_datos_16.TextLength
                Cargando = Lookups.NumericConstants.GetInteger(12348) <> 0
            End If
        End If
    End Sub

    Private Function comprobarCaracteresXLineas(texto As String) As Boolean
        Dim superado As Boolean = Lookups.NumericConstants.GetInteger(12352) <> 0
        Dim ultimaLinea As String = texto
        ' LastIndexOf is zero-based and Mid one-based, so an offset is added to reach the text
        ' after the last separator.
        If texto.Contains(Lookups.StringTable.GetString(27338)) Then ultimaLinea = Mid(texto, texto.LastIndexOf(Lookups.StringTable.GetString(27343)) + Lookups.NumericConstants.GetInteger(12356))
        ' CDbl throws if txtCaracteres is empty or not numeric; the 1 or 0 from the length test is
        ' compared with a looked-up constant to set superado.
        If If(Not (ultimaLinea.Length >= CDbl(txtCaracteres.Text)), 1, 0) = Lookups.NumericConstants.GetInteger(12360) Then superado = Lookups.NumericConstants.GetInteger(12364) <> 0
        Return superado
    End Function

    Private Sub ct_datos_9_Resize(sender As Object, e As EventArgs) Handles ct_datos_9.Resize
    End Sub

    Private Sub ct_datos_9_TextChanged(sender As Object, e As EventArgs) Handles ct_datos_9.TextChanged
    End Sub

    Private Sub lbl_datos_10_TextChanged(sender As Object, e As EventArgs) Handles lbl_datos_10.TextChanged
    End Sub

    Private Sub chkMostrarPUnit_CheckedChanged(sender As Object, e As EventArgs) Handles chkMostrarPUnit.CheckedChanged
        GrabarSiMuestraPUnitario(chkMostrarPUnit.Checked)
    End Sub

    Private Sub GrabarSiMuestraPUnitario(mostrar As Boolean)
        ' The delete always runs before whichever insert mostrar selects.
        bd.Delete_BD_Local(Lookups.StringTable.GetString(27346), Lookups.StringTable.GetString(27379))
        If mostrar Then
            bd.Insert_BD_Local(Lookups.StringTable.GetString(15956), Lookups.StringTable.GetString(27442), "")
        Else
            bd.Insert_BD_Local(Lookups.StringTable.GetString(15956), Lookups.StringTable.GetString(27521), "")
        End If
    End Sub

    Private Function MostrarPUnit() As Boolean
        ' The result depends only on whether the query returns a row, not on any column value.
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(27600))
        If lector.Read() Then
            Return Lookups.NumericConstants.GetInteger(12368) <> 0
        Else
            Return Lookups.NumericConstants.GetInteger(12372) <> 0
        End If
    End Function

    Private Sub ct_datos_10_TextChanged(sender As Object, e As EventArgs) Handles ct_datos_10.TextChanged
    End Sub
End Class
