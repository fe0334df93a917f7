' Builds the plain-text bodies printed for a voucher: armarNombre and armarImporte each list the
' kiosk names, draw a framed box (DB.Global3 and DB.Global2 lines) around a name or an amount, add
' the CAE, a legend and an optional date line, then trailing blank lines from
' calcularCantidadFinales. Both read through the shared _db connection, and a legend stored in the
' database replaces the built-in DB.Leyenda texts when it is not empty. ajustarTexto and
' ajustarLinea wrap that stored legend to the paper width. The four-argument armarLinea lays out
' three phrases in 40/30/30 columns.
Partial Public Class ImprimirVF_R
    Private _db As ConexionNet
    ''' <summary>
    ''' Number of decimal places FormatNumber uses for the amount printed by armarImporte.
    ''' </summary>
    Private _formatoImporte As Integer

    Private Function armarNombre(ByVal anchoPapel As Integer, ByVal n As String, ByVal dni As String, ByVal cae As String, ByVal c As String) As String

        Dim _socio As String = ""
        Dim _kioscos As String = ""
        Dim dr As DataTableReader
        dr = _db.ConsultaBD_DataTableReader(DB.ConsultaClientey1)
        If dr.Read Then
            ' A null EmpresaSocio becomes "", so the member line still prints with an empty value.
            _socio = CStr(IIf(IsDBNull(dr.Item("EmpresaSocio")), "", dr.Item("EmpresaSocio")))
        End If

        dr = _db.ConsultaBD_DataTableReader(DB.ConsultaVFyClientes)
        Do While dr.Read
            Dim _k As String = armarLinea(CStr(dr.Item("NombreDelKiosco")), anchoPapel)
            ' Kiosk names that come out blank after trimming are skipped, so they add no empty
            ' lines.
            If Trim(_k).Length > 0 Then
                _kioscos &= _k & vbCrLf
            End If
        Loop
        _kioscos &= vbCrLf
        _kioscos &= armarLinea(DB.Global1, anchoPapel) & vbCrLf
        Dim _linea As String = DB.Global3
        _kioscos &= armarLinea(_linea, anchoPapel) & vbCrLf
        _kioscos &= armarLinea(DB.Global2, anchoPapel) & vbCrLf
        Dim _c As String = n
        ' The name is sized to _linea.Length - 2, and the space added on each side then fills the
        ' width of the DB.Global3 frame line.
        _c = armarLinea(_c, _linea.Length - 2)
        _c = " " & _c & " "
        _kioscos &= armarLinea(_c, anchoPapel) & vbCrLf
        _kioscos &= armarLinea(DB.Global2, anchoPapel) & vbCrLf
        _kioscos &= armarLinea(_linea, anchoPapel) & vbCrLf
        _kioscos &= armarLinea(DB.CAE & cae, anchoPapel) & vbCrLf

        Dim _leyenda As String = obtenerLeyenda()
        If _leyenda.Length = 0 Then
            _kioscos &= DB.Leyenda1
            _kioscos &= DB.Leyenda2
            _kioscos &= DB.LeyendaSocio & _socio & vbCrLf
            _kioscos &= vbCrLf
            ' CDbl throws if c is not numeric. A value of zero or less leaves out the amount
            ' legend.
            If CDbl(c) > 0 Then
                _kioscos &= DB.Leyenda3
                _kioscos &= DB.LeyendaImporte & c & vbCrLf
                _kioscos &= vbCrLf
            End If
            _kioscos &= DB.Leyenda4
        Else
            _kioscos &= ajustarTexto(anchoPapel, _leyenda)
        End If
        _kioscos &= vbCrLf

        ' An empty dni leaves out the date line.
        If dni.Length > 0 Then
            _kioscos &= DB.LineaFecha
            _kioscos &= DB.Fecha & Now.ToShortDateString() & DB.SeparadorFecha & dni & DB.FinFecha
        End If

        Dim _final As Integer = calcularCantidadFinales()
        For i As Integer = 1 To _final
            _kioscos &= vbCrLf
        Next

        Return _kioscos
    End Function

    Private Function armarImporte(ByVal anchoPapel As Integer, ByVal cae As Long) As String

        Dim _socio As String = ""
        Dim _kioscos As String = ""
        Dim dr As DataTableReader
        dr = _db.ConsultaBD_DataTableReader(DB.ConsultaClientey1)
        If dr.Read Then
            _socio = CStr(IIf(IsDBNull(dr.Item("EmpresaSocio")), "", dr.Item("EmpresaSocio")))
        End If

        dr = _db.ConsultaBD_DataTableReader(DB.ConsultaVFyClientes)
        Do While dr.Read
            Dim _k As String = armarLinea(CStr(dr.Item("NombreDelKiosco")), anchoPapel)
            If Trim(_k).Length > 0 Then
                _kioscos &= _k & vbCrLf
            End If
        Loop
        _kioscos &= vbCrLf

        Dim v As Double = 0
        ' A sentinel date. It survives when no voucher row matches cae, and the check further down
        ' then skips the emission-date line.
        Dim fe As Date = New Date(1900, 1, 1)
        Dim drVF As DataTableReader = _db.ConsultaBD_DataTableReader(DB.ConsultaVF & cae)
        If drVF.Read() Then
            ' If no row is found, v stays 0 and the box prints 0 formatted to _formatoImporte
            ' decimals.
            v = drVF.Item("ImporteTotal")
            fe = drVF.Item("FechadeEmision")
        End If

        _kioscos &= armarLinea(DB.Importe, anchoPapel) & vbCrLf
        Dim _linea As String = DB.Global3
        _kioscos &= armarLinea(_linea, anchoPapel) & vbCrLf
        _kioscos &= armarLinea(DB.Global2, anchoPapel) & vbCrLf
        Dim _importe As String = FormatNumber(v, _formatoImporte)
        _importe = armarLinea(_importe, _linea.Length - 2)
        _importe = " " & _importe & " "
        _kioscos &= armarLinea(_importe, anchoPapel) & vbCrLf
        _kioscos &= armarLinea(DB.Global2, anchoPapel) & vbCrLf
        _kioscos &= armarLinea(_linea, anchoPapel) & vbCrLf
        _kioscos &= armarLinea(DB.CAE & cae, anchoPapel) & vbCrLf

        Dim _leyenda As String = obtenerLeyendaImporte()
        If _leyenda.Length = 0 Then
            _kioscos &= DB.Leyenda5
            _kioscos &= DB.Leyenda2
            _kioscos &= DB.LeyendaSocio & _socio & vbCrLf
            _kioscos &= vbCrLf
            _kioscos &= DB.Leyenda6
        Else
            _kioscos &= ajustarTexto(anchoPapel, _leyenda)
        End If
        _kioscos &= vbCrLf

        If fe > New Date(1900, 1, 1) Then
            _kioscos &= DB.LineaFechaEmision
            ' The print date (Now) and the stored emission date are both written, joined by
            ' DB.SeparadorFecha. fe uses the default Date-to-string conversion.
            _kioscos &= DB.FechaEmision & Now.ToShortDateString() & DB.SeparadorFecha & fe & DB.FinFecha
        End If

        Dim _final As Integer = calcularCantidadFinales()
        For i As Integer = 1 To _final
            _kioscos &= vbCrLf
        Next

        Return _kioscos
    End Function

    Private Function rellenarEspacios(ByVal anchoPapel As Integer) As String

        Dim n As String = ""
        ' Returns a run of exactly anchoPapel spaces. Zero or a negative width gives "".
        Do While n.Length < anchoPapel
            n &= " "
        Loop
        Return n

    End Function

    Private Function truncarTexto(ByVal texto As String, ByVal ancho As Integer) As String

        If texto.Length > ancho Then
            Return texto.Substring(0, ancho)
        Else
            Return texto
        End If

    End Function

    Private Function armarLinea(ByVal frace1 As String, ByVal stoppingFrace As String, ByVal frace2 As String, ByVal anchoPapel As Integer) As String
        ' Each padding loop runs while the length is below a fractional target, so it rounds up.
        ' For anchoPapel 33, frace1 is padded to 14 (13.2 rounded up), and each of the other two
        ' to 10 (9.9 rounded up).
        Do While Len(frace1) < anchoPapel * 0.4
            frace1 &= " "
        Loop

        Do While Len(stoppingFrace) < anchoPapel * 0.3
            stoppingFrace = " " & stoppingFrace
        Loop

        Do While Len(frace2) < anchoPapel * 0.3
            frace2 = " " & frace2
        Loop

        Dim _t As String = frace1 & stoppingFrace & frace2
        ' Worked example with anchoPapel 40: a 20-character frace1 stays 20, while "x" and a
        ' 12-character frace2 pad to 12 each, making 44. That gives _mas = 4, and four leading
        ' spaces are removed from stoppingFrace.
        If _t.Length > anchoPapel Then
            Dim _mas As Integer = _t.Length - anchoPapel
            For i As Integer = 1 To _mas
                ' Only leading spaces of the middle phrase are removed. Once a non-space comes
                ' first, the remaining passes change nothing, and the line can stay wider than
                ' anchoPapel.
                If Mid(stoppingFrace, 1, 1) = " " Then
                    stoppingFrace = Mid(stoppingFrace, 2)
                End If
            Next
            _t = frace1 & stoppingFrace & frace2
        End If

        Return _t
    End Function

    Private Function octenerImpresoraPredeterminada() As String

        ' Printer name used when there is no row or ImpresoraTFHKA is null.
        Dim _t As String = "TFG R"
        Dim dr As DataTableReader = _db.ConsultaBD_DataTableReader(DB.ConsultaImpresoraLAN)
        If dr.Read Then
            If Not IsDBNull(dr.Item("ImpresoraTFHKA")) Then
                _t = dr.Item("ImpresoraTFHKA")
            End If
        End If

        Return _t
    End Function

    Private Function esReemision(ByVal codigo As Long) As Boolean

        Return False

    End Function

    Private Function obtenerEmpresaSocio(ByVal codigo As Long) As String

        Dim _t As String = ""
        Dim cmd As String = DB.ConsultaSocio & codigo
        Dim dr As DataTableReader = _db.ConsultaBD_DataTableReader(cmd)
        If dr.Read Then
            ' Looks up the member company for one client code. It returns "" when there is no row
            ' or the field is null.
            _t = CStr(IIf(IsDBNull(dr.Item("EmpresaSocio")), "", dr.Item("EmpresaSocio")))
        End If

        Return _t
    End Function

    Private Function obtenerLeyenda() As String

        Dim _t As String = ""
        Dim cmd As String = DB.ConsultaLeyenda
        Dim dr As DataTableReader = _db.ConsultaBD_DataTableReader(cmd)
        If dr.Read Then
            If Not IsDBNull(dr.Item(DB.CampoLeyenda)) Then
                ' An empty result makes armarNombre fall back to the built-in DB.Leyenda texts.
                _t = CStr(dr.Item(DB.CampoLeyenda))
            End If
        End If

        Return _t
    End Function

    Private Function ajustarTexto(ByVal ancho As Integer, ByVal texto As String) As String

        Dim _t As String = ""
        If texto.Contains(vbCrLf) Then
            ' Splitting on Cr alone leaves each following piece starting with the Lf of the CrLf
            ' pair. ajustarLinea strips that leading Lf.
            Dim lineas As String() = texto.Split(ControlChars.Cr)
            For Each linea As String In lineas
                _t &= ajustarLinea(ancho, linea)
            Next
        Else
            _t &= ajustarLinea(ancho, texto)
        End If

        ' Every piece ends in CrLf, so the last two characters are that final CrLf and are
        ' dropped. The caller then appends its own line break.
        If _t.Length > 2 Then
            _t = _t.Substring(0, _t.Length - 2)
        End If

        Return _t
    End Function

    ''' <summary>
    ''' Cuts a line into chunks of ancho characters, each ending in CrLf. With ancho 10 and 25
    ''' characters, it gives 10, 10 and 5 characters. Empty text gives "", so blank lines in the
    ''' legend vanish.
    ''' </summary>
    Private Function ajustarLinea(ByVal ancho As Integer, ByVal texto As String) As String

        Dim _t As String = ""
        If texto.Length > 0 Then
            Dim pos As Integer = 1
            If Asc(texto(0)) = 10 Then
                texto = texto.Substring(1)
            End If

            If texto.Length > ancho Then
                _t &= Mid(texto, pos, ancho) & vbCrLf
                pos = ancho + 1
                ' pos is 1-based for Mid but converted to 0-based for Substring. The last partial
                ' chunk sets pos past the end, which ends the loop.
                Do While pos <= texto.Length
                    If texto.Substring(pos - 1).Length > ancho Then
                        _t &= Mid(texto, pos, ancho) & vbCrLf
                        pos += ancho
                    Else
                        _t &= texto.Substring(pos - 1) & vbCrLf
                        pos = texto.Length + 1
                    End If
                Loop
            Else
                _t &= texto & vbCrLf
            End If
        End If

        Return _t
    End Function

    Private Function obtenerLeyendaImporte() As String

        Dim _t As String = ""
        Dim cmd As String = DB.ConsultaLeyendaImporte
        Dim dr As DataTableReader = _db.ConsultaBD_DataTableReader(cmd)
        If dr.Read Then
            If Not IsDBNull(dr.Item(DB.CampoLeyenda)) Then
                ' Uses the same DB.CampoLeyenda column as obtenerLeyenda, but reads it through the
                ' DB.ConsultaLeyendaImporte query. armarImporte falls back to DB.Leyenda5 and
                ' DB.Leyenda6 when the result is empty.
                _t = CStr(dr.Item(DB.CampoLeyenda))
            End If
        End If

        Return _t
    End Function

End Class
