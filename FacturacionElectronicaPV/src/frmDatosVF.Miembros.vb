Partial Class frmDatosVF

    ''' <summary>
    ''' Gates the CheckedChanged handlers: while this is False, toggling a control changes nothing
    ''' on disk. It is True only once the controls hold their loaded values (frmDatosVF_Load sets
    ''' cargado at its end), or loading itself would trigger saves.
    ''' </summary>
    Private ReadOnly Property desbloqueo As Boolean
        Get
            Return cargado
        End Get
    End Property

    ''' <summary>The folder the issuer's certificates are imported into and read from.</summary>
    Private Sub CrearDirectorio()
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "certificados"))
    End Sub

    ''' <summary>A text as an SQL literal: between single quotes, its own quotes doubled.</summary>
    Private Function StrSql(ByVal texto As String) As String
        Return "'" & Replace(If(texto, ""), "'", "''") & "'"
    End Function

    ''' <summary>The series the issuer invoices with (stored as its invoice prefix) chosen in the list.</summary>
    Private Sub ComboSerie()
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT prefijoFactura FROM DatosFiscales WHERE numReg=1")
        If dt.Read AndAlso Not IsDBNull(dt("prefijoFactura")) AndAlso cmbSerie.Items.Contains(CStr(dt("prefijoFactura"))) Then
            cmbSerie.SelectedItem = CStr(dt("prefijoFactura"))
        End If
        dt.Close()
    End Sub

    ''' <summary>The number of the series chosen: T05 is series 5 (0 when none is chosen).</summary>
    Private Sub ObtenerNumSerie()
        Dim digitos As String = New String(cmbSerie.Text.Where(Function(c) Char.IsDigit(c)).ToArray())
        num_series = If(digitos.Length > 0, CInt(digitos), 0)
    End Sub

End Class
