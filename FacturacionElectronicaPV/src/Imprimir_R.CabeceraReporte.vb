' Builds the plain-text header block printed at the top of a sale document, as one CRLF-separated
' string. Each method runs a series of lookups through the shared CnxBD connection, keyed by Frame
' constants. It takes the third column of the first row returned, passes it through
' Tx_ConvStrWI_RE together with the sale number and document type, and appends the result only
' when it is not blank. The two Tx_CabeceraReporte overloads differ in which fields they query and
' in the flags they pass. Tx_CabeceraReporteReferencia adds caller-supplied reference lines. Every
' method ends with a Tx_LineaSeparadora line, and CnxBD must be assigned before any of them is
' called.
Partial Public Class Imprimir_R
    ''' <summary>
    ''' Connection shared by all header methods; each field lookup goes through its
    ''' ConsultaBD_DataTableReader.
    ''' </summary>
    Dim CnxBD As ConexionNet
    ''' <summary>
    ''' Chooses between the two title-padding branches in the first Tx_CabeceraReporte overload.
    ''' </summary>
    Dim EsReporteNuevo As Boolean

    ''' <summary>
    ''' Full header: company block, a blank line, then sale block, a blank line and a padded title
    ''' line; a field with no row, a null value or whitespace-only output adds no line at all.
    ''' </summary>
    Private Function Tx_CabeceraReporte(ByVal _MaxLen As Integer, ByVal _Nu_Venta As Long, _
                        ByVal _Nu_Tipdoc As Integer) As String

        Dim _Tx_DatosReporte As String = ""
        Dim _Tabladoc As DataTableReader

        ' Only the first row of each lookup is read; any further rows are ignored, and Item(2) is
        ' the zero-based third column.
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_NETCOM)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                ' The sixth argument is True in this overload, while the other methods pass False
                ' there.
                Dim _Txrazon_social As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, True, False)
                ' Trimming only decides whether to append; the untrimmed text is what gets
                ' written, so its leading or trailing spaces are kept.
                If _Txrazon_social.Trim.Length > 0 Then _Tx_DatosReporte &= _Txrazon_social & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_direccion_est)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_direccion_est As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, True, False)
                If _Tx_direccion_est.Trim.Length > 0 Then _Tx_DatosReporte &= _Tx_direccion_est & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Ruc_Empresa)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Txnu_ruc As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, True, False)
                If _Txnu_ruc.Trim.Length > 0 Then _Tx_DatosReporte &= _Txnu_ruc & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_RegimeAFir_Empresa)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_RegimenAf As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, True, False)
                If _Tx_RegimenAf.Trim.Length > 0 Then _Tx_DatosReporte &= _Tx_RegimenAf & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Maquina_Registradora)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_Maquina_Registradora As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, True, False)
                If _Tx_Maquina_Registradora.Trim.Length > 0 Then _
                    _Tx_DatosReporte &= _Tx_Maquina_Registradora & vbCrLf
            End If
        End If
        ' Blank line separating the company fields above from the cashier and document fields
        ' below.
        _Tx_DatosReporte &= vbCrLf
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Nom_Cajero)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_nomcajero As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, True, False)
                If _Tx_nomcajero.Trim.Length > 0 Then _Tx_DatosReporte &= _Tx_nomcajero & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Nu_DocSerie)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_numserdoc As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, True, False)
                If _Tx_numserdoc.Trim.Length > 0 Then _Tx_DatosReporte &= _Tx_numserdoc & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_NRO_NOTA_VENTA)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_Nu_Docnumber As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, True, False)
                If _Tx_Nu_Docnumber.Trim.Length > 0 Then _Tx_DatosReporte &= _Tx_Nu_Docnumber & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Ruc_Cliente)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_Nu_Docclie As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, True, False)
                If _Tx_Nu_Docclie.Trim.Length > 0 Then _Tx_DatosReporte &= _Tx_Nu_Docclie & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_No_Razon_social)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_razsocial As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, True, False)
                If _Tx_razsocial.Trim.Length > 0 Then _Tx_DatosReporte &= _Tx_razsocial & vbCrLf
            End If
        End If
        ' Blank line before the title; it is written even when every field above was skipped.
        _Tx_DatosReporte &= vbCrLf
        Dim _Txtitulodoc As String = ""
        If EsReporteNuevo Then
            ' Pads with spaces until the length reaches _MaxLen minus the suffix length, so with
            ' _MaxLen 40 the loop leaves 40 characters; a _MaxLen of zero or less adds nothing.
            While _Txtitulodoc.Length < _MaxLen - "".Length
                _Txtitulodoc &= " "
            End While
            _Txtitulodoc &= ""
        Else
            While _Txtitulodoc.Length < _MaxLen - "".Length
                _Txtitulodoc &= " "
            End While
            _Txtitulodoc &= ""
        End If
        ' The title line always ends with CRLF, even when the padding produced an empty string.
        _Tx_DatosReporte = _Tx_DatosReporte & _Txtitulodoc & vbCrLf
        ' Closes the header with the separator sized to the same _MaxLen as the title.
        _Tx_DatosReporte = _Tx_DatosReporte & Tx_LineaSeparadora(_MaxLen) & vbCrLf
        Return _Tx_DatosReporte
    End Function

    ''' <summary>
    ''' Overload chosen when the caller passes the extra Boolean, which is forwarded unchanged as
    ''' the last argument of every Tx_ConvStrWI_RE call here.
    ''' </summary>
    Private Function Tx_CabeceraReporte(ByVal _MaxLen As Integer, ByVal _Nu_Venta As Long, _
                                        ByVal _Nu_Tipdoc As Integer, ByVal nu_dias_credito_coactui As Boolean) As String

        ' The opening title line always comes first, ahead of every queried field.
        Dim _Tx_DatosReporte As String = Tx_CentrarTexto(" NOTA DE VENTA", _MaxLen) & vbCrLf
        ' Unlike the keyed lookups below, every row this query returns is read, and each non-blank
        ' third column becomes its own line.
        Dim _Tabladoc As DataTableReader = CnxBD.ConsultaBD_DataTableReader("")

        While _Tabladoc.Read
            ' Rows are passed to Tx_CentrarTexto without a null check, so a null third column
            ' reaches that helper directly.
            Dim _Tx_Linea As String = Tx_CentrarTexto(_Tabladoc.Item(2), _MaxLen)
            If Trim(_Tx_Linea).Length > 0 Then _Tx_DatosReporte = _Tx_DatosReporte & _Tx_Linea & vbCrLf
        End While
        ' Blank line separating the multi-row block from the cashier and document fields.
        _Tx_DatosReporte &= vbCrLf
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Nom_Cajero)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                ' The sixth argument is False in this overload and the seventh is the caller's
                ' flag.
                Dim _Tx_nomcajero As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, False, nu_dias_credito_coactui)
                If _Tx_nomcajero.Trim.Length > 0 Then _Tx_DatosReporte = _Tx_DatosReporte & _Tx_nomcajero & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Nu_DocSerie)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_numserdoc As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, False, nu_dias_credito_coactui)
                If _Tx_numserdoc.Trim.Length > 0 Then _Tx_DatosReporte = _Tx_DatosReporte & _Tx_numserdoc & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_NRO_NOTA_VENTA)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_Nu_Docnumber As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, False, nu_dias_credito_coactui)
                If _Tx_Nu_Docnumber.Trim.Length > 0 Then _Tx_DatosReporte = _Tx_DatosReporte & _Tx_Nu_Docnumber & vbCrLf
            End If
        End If
        ' The credit term line is looked up in this overload and in the reference header, but not
        ' in the first overload.
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Nu_Plazo_Credito_titulo)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_Plazo As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, _Nu_Tipdoc, False, False, False, nu_dias_credito_coactui)
                If _Tx_Plazo.Trim.Length > 0 _
                    Then _Tx_DatosReporte = _Tx_DatosReporte & _Tx_Plazo & vbCrLf
            End If
        End If
        ' Blank line after the last field and before the separator.
        _Tx_DatosReporte &= vbCrLf
        _Tx_DatosReporte &= ""
        _Tx_DatosReporte = _Tx_DatosReporte & Tx_LineaSeparadora(_MaxLen) & vbCrLf
        Return _Tx_DatosReporte

    End Function

    ''' <summary>
    ''' Header for a document that cites another one: same field lookups as the overload above, then
    ''' the reference date and two reference texts supplied by the caller.
    ''' </summary>
    Private Function Tx_CabeceraReporteReferencia(ByVal _MaxLen As Integer, ByVal _Nu_Venta As Long, _
                                                  ByVal _Fe_Referencia As Date, ByVal _Tx_Referencia1 As String, _
                                                  ByVal _Tx_Referencia2 As String) As String

        ' First line is built with the same helper and width as the queried lines that follow.
        Dim _Tx_DatosReporte As String = Tx_CentrarTexto("", _MaxLen) & vbCrLf
        Dim _Tabladoc As DataTableReader = CnxBD.ConsultaBD_DataTableReader("")

        While _Tabladoc.Read
            Dim _Tx_Linea As String = Tx_CentrarTexto(_Tabladoc.Item(2), _MaxLen)
            If Trim(_Tx_Linea).Length > 0 Then _Tx_DatosReporte = _Tx_DatosReporte & _Tx_Linea & vbCrLf
        End While
        _Tx_DatosReporte &= vbCrLf
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Nom_Cajero)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                ' Document type is fixed at 2 for every lookup here, so this header ignores the
                ' caller's document type and has no credit flag.
                Dim _Tx_nomcajero As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, 2, False, False, False, False)
                If _Tx_nomcajero.Trim.Length > 0 Then _Tx_DatosReporte = _Tx_DatosReporte & _Tx_nomcajero & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Nu_DocSerie)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_numserdoc As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, 2, False, False, False, False)
                If _Tx_numserdoc.Trim.Length > 0 Then _Tx_DatosReporte = _Tx_DatosReporte & _Tx_numserdoc & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_NRO_NOTA_VENTA)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_Nu_Docnumber As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, 2, False, False, False, False)
                If _Tx_Nu_Docnumber.Trim.Length > 0 Then _Tx_DatosReporte = _Tx_DatosReporte & _Tx_Nu_Docnumber & vbCrLf
            End If
        End If
        _Tabladoc = CnxBD.ConsultaBD_DataTableReader(Frame.Prg_Nu_Plazo_Credito_titulo)
        If _Tabladoc.Read Then
            If Not IsDBNull(_Tabladoc.Item(2)) Then
                Dim _Tx_Plazo As String = Tx_ConvStrWI_RE(_Tabladoc.Item(2), _Nu_Venta, 2, False, False, False, False)
                If _Tx_Plazo.Trim.Length > 0 Then _Tx_DatosReporte = _Tx_DatosReporte & _Tx_Plazo & vbCrLf
            End If
        End If
        ' ToShortDateString formats the date with the current culture's short pattern, so the text
        ' depends on machine settings.
        _Tx_DatosReporte = _Tx_DatosReporte & "" & _Fe_Referencia.ToShortDateString & vbCrLf
        ' The reference texts are appended as given, with no blank check, so an empty reference
        ' still produces an empty line.
        _Tx_DatosReporte = _Tx_DatosReporte & "" & _Tx_Referencia1 & vbCrLf
        _Tx_DatosReporte = _Tx_DatosReporte & "" & _Tx_Referencia2 & vbCrLf
        ' Blank line before the closing separator, matching the other header methods.
        _Tx_DatosReporte &= vbCrLf
        ' Ends with the same separator as the other header methods, so each of the three headers
        ' closes with a separator line followed by CRLF.
        _Tx_DatosReporte = _Tx_DatosReporte & Tx_LineaSeparadora(_MaxLen) & vbCrLf
        Return _Tx_DatosReporte
    End Function

End Class
