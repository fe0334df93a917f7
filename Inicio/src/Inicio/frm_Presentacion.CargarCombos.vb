' Builds the country selection of this form and derives defaults from it. LoadFlags runs two
' queries on EmpresaPais, turns each row into a touch-panel button through CrearObjetoPanel, and
' binds the combined rows to cb_Pais. SelectCountryDefaults then reads cb_Pais.SelectedValue,
' picks currency, tax and the fields _cargo and _direccion, and writes currency and tax into
' cbMoneda and cbImpuesto. LoadFlags therefore has to bind cb_Pais before the defaults can reflect
' a real selection.
Imports Configuracion.Idioma
Imports Utilidades
Imports PanelTactil
Imports Configuracion.Parametros
Imports Licensing

Namespace Inicio
Partial Public Class frm_Presentacion
    Inherits System.Windows.Forms.Form

#Region "Cargar Combos"
    ''' <summary>
    ''' _isFlagEnabled is True only while this body runs, from this line to the reset at the end.
    ''' </summary>
    Private Sub LoadFlags()
        _isFlagEnabled = True

        ' Panels are added in query order: available countries (font 20) first, then the Codemp=0
        ' rows (font 24). The panel list therefore ends with the company rows, while the combo
        ' starts with them.
        Dim listaObjPanel As New List(Of Object)

        'Copiamos en el combo de banderas las filas de los paises
        Dim sql As String = "Select codPais,Bandera From EmpresaPais Where Disponibilidad=1"
        ' Rows are read as "CodPais" although the query selects codPais. DataRow column lookup
        ' falls back to a case-insensitive match, so both spellings resolve.
        Dim dt As DataTable = _database.ConsultaBD_DataTable(sql)
        Dim dRows As DataRow
        Dim dt2 As DataTable
        For Each dRows In dt.Rows()
            ' FlagEntry holds the country code as FirstValue, used as the label, and the flag file
            ' name as SecondValue, used for the image.
            Dim pais As New FlagEntry(dRows("CodPais").ToString(), dRows("Bandera").ToString())
            objpanel_Bandera = New ObjetoPanel
            objpanel_Bandera = CrearObjetoPanel(pais, 20)
            ' Every panel gets the same click handler. After the loop, the objpanel_Bandera field
            ' refers only to the last panel created.
            AddHandler objpanel_Bandera.ClickBoton, AddressOf objpanel_Bandera_ClickBoton
            listaObjPanel.Add(objpanel_Bandera)
        Next

        'Copiamos en el combo de banderas las filas de los de la empresa para que esten en primer lugar en la lista desplegable
        sql = "Select codPais,Bandera From EmpresaPais Where Codemp=0"
        dt2 = _database.ConsultaBD_DataTable(sql)
        For Each dRows In dt2.Rows()
            Dim pais As New FlagEntry(dRows("CodPais").ToString(), dRows("Bandera").ToString())
            objpanel_Bandera = New ObjetoPanel
            objpanel_Bandera = CrearObjetoPanel(pais, 24)
            AddHandler objpanel_Bandera.ClickBoton, AddressOf objpanel_Bandera_ClickBoton
            listaObjPanel.Add(objpanel_Bandera)
        Next

        ' Merge appends dt's rows after dt2's, so the Codemp=0 countries come first in the combo's
        ' drop-down list.
        dt2.Merge(dt)
        panelBanderas.MostrarLista(listaObjPanel)
        cb_Pais.DataSource = dt2
        cb_Pais.DisplayMember = "CodPais"
        ' With Bandera as ValueMember, SelectedValue is the flag file name, not the country code.
        ' That file name is the value SelectCountryDefaults upper-cases and matches.
        cb_Pais.ValueMember = "Bandera"

        _isFlagEnabled = False
    End Sub
#End Region

#Region "CrearObjetoPanel"
    ''' <summary>
    ''' valor must be a FlagEntry; CType throws InvalidCastException for any other type. tamLetra is
    ''' the bold font size in points.
    ''' </summary>
    Public Function CrearObjetoPanel(valor As Object, tamLetra As Integer) As ObjetoPanel
        Dim objpanel As New ObjetoPanel
        Dim pais As FlagEntry = CType(valor, FlagEntry)

        objpanel = New ObjetoPanel
        ' An image is loaded only when the file name is non-empty and the file exists under
        ' AppInfo.StartupDirectory. For example, "flag.png" resolves to StartupDirectory\flag.png.
        ' Otherwise the panel has no image but still shows its label.
        If IsDBNull(pais.SecondValue) = False AndAlso pais.SecondValue.Length > 0 Then
            If IO.File.Exists(AppInfo.StartupDirectory & "\" & pais.SecondValue) Then
                ' Image.FromFile keeps the file open for as long as the Image object lives.
                objpanel.ImagenPictureBox = Image.FromFile(AppInfo.StartupDirectory & "\" & pais.SecondValue)
            End If
        End If
        objpanel.MostrarImagen = True
        objpanel.VisibleLabel = True
        objpanel.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        objpanel.ColorLetraLabel = Color.Black
        objpanel.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
        objpanel.FuenteTextoBoton = New Font("Microsoft Sans Serif", tamLetra, FontStyle.Bold)
        objpanel.TextoLabel = pais.FirstValue
        objpanel.VisibleLabel = True
        ' Anchoring to all four sides makes the panel stretch with its container.
        objpanel.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) _
                    Or AnchorStyles.Left) _
                    Or AnchorStyles.Right), AnchorStyles)
        objpanel.Padding = New Padding(3, 3, 3, 3)
        ' Valor keeps the whole FlagEntry, so both the code and the file name stay reachable from
        ' the panel.
        objpanel.Valor = pais

        Return objpanel
    End Function
#End Region

#Region "Seleccionar Pais"
    ''' <summary>
    ''' The three values read first are defaults. Each Case overwrites only some of them, and any
    ''' value a branch does not set keeps its default. _direccion has no default here and keeps
    ''' whatever it held before unless a branch assigns it.
    ''' </summary>
    Private Sub SelectCountryDefaults()
        Dim monedaBD As String = StringTable.ReadEncodedString(32373)
        Dim impuestoBD As String = StringTable.ReadEncodedString(32103)
        _cargo = StringTable.ReadEncodedString(33789)

        ' Cases are tested in order and the first match wins. A label matches only if the decoded
        ' string equals the upper-cased flag value.
        Select Case UCase(cb_Pais.SelectedValue)
            Case StringTable.ReadEncodedString(33807)
                monedaBD = StringTable.ReadEncodedString(32384)
                _direccion = StringTable.ReadEncodedString(33822)
                impuestoBD = StringTable.ReadEncodedString(32110)
            Case StringTable.ReadEncodedString(33825)
                monedaBD = StringTable.ReadEncodedString(32436)
                _cargo = StringTable.ReadEncodedString(33844)
            Case StringTable.ReadEncodedString(33853)
                monedaBD = StringTable.ReadEncodedString(32315)
                _cargo = StringTable.ReadEncodedString(33868)
            Case StringTable.ReadEncodedString(33875)
                monedaBD = StringTable.ReadEncodedString(32460)
                impuestoBD = StringTable.ReadEncodedString(32094)
                _cargo = StringTable.ReadEncodedString(33888)
            Case StringTable.ReadEncodedString(33895)
                monedaBD = StringTable.ReadEncodedString(32436)
                _cargo = StringTable.ReadEncodedString(33906)
            Case StringTable.ReadEncodedString(33913)
                monedaBD = StringTable.ReadEncodedString(32436)
                _cargo = StringTable.ReadEncodedString(33868)
            Case StringTable.ReadEncodedString(33930)
                monedaBD = StringTable.ReadEncodedString(33951)
                _cargo = StringTable.ReadEncodedString(33962)
            Case StringTable.ReadEncodedString(33971)
                monedaBD = StringTable.ReadEncodedString(32436)
            Case StringTable.ReadEncodedString(33980)
                monedaBD = StringTable.ReadEncodedString(32373)
                impuestoBD = StringTable.ReadEncodedString(32140)
                _cargo = StringTable.ReadEncodedString(34021)
            Case StringTable.ReadEncodedString(34028)
                monedaBD = StringTable.ReadEncodedString(32373)
                _cargo = StringTable.ReadEncodedString(34043)
            Case StringTable.ReadEncodedString(34050)
                monedaBD = StringTable.ReadEncodedString(32445)
                _cargo = StringTable.ReadEncodedString(33868)
            Case StringTable.ReadEncodedString(34069)
                monedaBD = StringTable.ReadEncodedString(32421)
                impuestoBD = StringTable.ReadEncodedString(32133)
                _cargo = StringTable.ReadEncodedString(34086)
            Case StringTable.ReadEncodedString(34093)
                monedaBD = StringTable.ReadEncodedString(32406)
                _cargo = StringTable.ReadEncodedString(34043)
            Case StringTable.ReadEncodedString(34110)
                monedaBD = StringTable.ReadEncodedString(32480)
                impuestoBD = StringTable.ReadEncodedString(32126)
                _cargo = StringTable.ReadEncodedString(34043)
            Case StringTable.ReadEncodedString(34119)
                monedaBD = StringTable.ReadEncodedString(32373)
                impuestoBD = StringTable.ReadEncodedString(32169)
            Case StringTable.ReadEncodedString(34142)
                monedaBD = StringTable.ReadEncodedString(32436)
                _cargo = StringTable.ReadEncodedString(33906)
            Case StringTable.ReadEncodedString(34157)
                monedaBD = StringTable.ReadEncodedString(32300)
                _cargo = StringTable.ReadEncodedString(34176)
            ' This branch assigns the same currency (32384), _direccion (33822) and _cargo (33789)
            ' as Case Else.
            Case StringTable.ReadEncodedString(34183)
                monedaBD = StringTable.ReadEncodedString(32384)
                _direccion = StringTable.ReadEncodedString(33822)
                _cargo = StringTable.ReadEncodedString(33789)
            Case StringTable.ReadEncodedString(34196)
                monedaBD = StringTable.ReadEncodedString(32384)
                _direccion = StringTable.ReadEncodedString(33822)
                _cargo = StringTable.ReadEncodedString(34213)
            Case StringTable.ReadEncodedString(34222)
                monedaBD = StringTable.ReadEncodedString(32360)
            Case StringTable.ReadEncodedString(34243)
                monedaBD = StringTable.ReadEncodedString(32384)
                _direccion = StringTable.ReadEncodedString(33822)
            Case StringTable.ReadEncodedString(34260)
                monedaBD = StringTable.ReadEncodedString(32436)
                _cargo = StringTable.ReadEncodedString(34273)
            Case StringTable.ReadEncodedString(34280)
                monedaBD = StringTable.ReadEncodedString(32287)
                impuestoBD = StringTable.ReadEncodedString(32151)
                _cargo = StringTable.ReadEncodedString(33868)
            Case StringTable.ReadEncodedString(34293)
                monedaBD = StringTable.ReadEncodedString(32373)
                impuestoBD = StringTable.ReadEncodedString(32162)
                _cargo = StringTable.ReadEncodedString(34300)
            ' Any value not listed, including an unmatched flag file name, falls here. It sets
            ' currency 32384 and _direccion 33822, and resets _cargo to its default. Tax is left
            ' at its default.
            Case Else
                monedaBD = StringTable.ReadEncodedString(32384)
                _direccion = StringTable.ReadEncodedString(33822)
                _cargo = StringTable.ReadEncodedString(33789)
        End Select
        ' Only the Text of the two combos is set. Whether that selects a list item depends on
        ' their items matching the decoded strings.
        cbMoneda.Text = monedaBD
        cbImpuesto.Text = impuestoBD
    End Sub
#End Region

End Class
End Namespace
