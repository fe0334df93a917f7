' Pages a list of controls through a ring of three grid panels inside panelMovimiento, each page
' holding rows times columns objects. MostrarLista paints the first page into Panel_2, the second
' into Panel_3 and, with more than two pages, the last into Panel_1, then shows Panel_2. The arrow
' buttons move one page right or left, either at once or by timers that slide the panels 50 pixels
' per tick. After each finished move, mueve_Siguiente or mueve_anterior recompute the first and
' last list indices of the visible page and repaint the panel beyond it, so the following page is
' ready before it slides in. The grid size must be set before MostrarLista, because it fixes the
' page size that all paging uses.
Imports System.Windows.Forms

Public Class PanelTactil
    Private _MovimientoActivado As Boolean = False
    Private _ColorActivado As Boolean = False
    ''' <summary>
    ''' Which panel is on screen: 0 for Panel_1, 1 for Panel_2, 2 for Panel_3. Moving right steps 1,
    ''' 2, 0, 1 and moving left goes the reverse way.
    ''' </summary>
    Private _indicePanelActual As Integer
    ''' <summary>
    ''' Page size, rows times columns. It stays 3 until NumFilasPanelInterno or
    ''' NumColumnasPanelInterno is set.
    ''' </summary>
    Private _objetosPorPanel As Integer
    ''' <summary>
    ''' Ratio of list length to page size, e.g. 7 objects at 3 per page gives 2.33. Above 1 the ring
    ''' of three panels is used, and above 2 Panel_1 also gets a page at load.
    ''' </summary>
    Private _porcion As Double
    ''' <summary>
    ''' Holds the list passed to MostrarLista itself, not a copy of it.
    ''' </summary>
    Private _listaObjetos As List(Of Object)
    ''' <summary>
    ''' List indices of the first and last object on the visible page. They are updated only after a
    ''' move has finished.
    ''' </summary>
    Private _IndObjIzq As Long
    Private _IndObjDer As Long

    ''' <summary>
    ''' Raised only by clicking the color label, not when ColorActivado is set in code.
    ''' </summary>
    Public Event ColorActivadoChanged(sender As Object, e As EventArgs)

    Sub New()
        MyBase.New()

        _objetosPorPanel = 3

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        InitializarTamañoPaneles()

    End Sub

    ''' <summary>
    ''' When true, arrow moves slide the panels with the timers; when false they switch at once. The
    ''' label shows SI or NO to match.
    ''' </summary>
    Public Property MovimientoActivado() As Boolean
        Get
            Return _MovimientoActivado
        End Get
        Set(ByVal value As Boolean)
            _MovimientoActivado = value
            If value = True Then
                lbl_SelMovimiento.Text = "SI"
            Else
                lbl_SelMovimiento.Text = "NO"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Besides showing SI or NO, this sets MostrarBoton on the objects that are in the three panels
    ''' at the moment of the set. PintarPanel does not set it, so objects painted later keep their
    ''' own value.
    ''' </summary>
    Public Property ColorActivado() As Boolean
        Get
            Return _ColorActivado
        End Get
        Set(ByVal value As Boolean)
            _ColorActivado = value
            If value = True Then
                lbl_SelColor.Text = "SI"
                ModoColor(True)
            Else
                lbl_SelColor.Text = "NO"
                ModoColor(False)
            End If
        End Set
    End Property

    'Para mostrar u ocultar los botones de seleccion de modo de movimiento desde la medida
    Public Property MovimientoVisible() As Boolean
        Get
            Return lbl_SelMovimiento.Visible
        End Get
        Set(ByVal value As Boolean)
            lbl_SelMovimiento.Visible = value
        End Set
    End Property

    'Para mostrar u ocultar los botones de seleccion de modo color desde la medida
    Public Property ColorVisible() As Boolean
        Get
            Return lbl_SelColor.Visible
        End Get
        Set(ByVal value As Boolean)
            lbl_SelColor.Visible = value
        End Set
    End Property

    'Para mostrar u ocultar los botones de flechas desde la medida
    Public Property FlechaIzqVisible() As Boolean
        Get
            Return cmd_Izq.Visible
        End Get
        Set(ByVal value As Boolean)
            cmd_Izq.Visible = value
        End Set
    End Property

    'Para mostrar u ocultar los botones de flechas desde la medida
    Public Property FlechaDerVisible() As Boolean
        Get
            Return cmd_Der.Visible
        End Get
        Set(ByVal value As Boolean)
            cmd_Der.Visible = value
        End Set
    End Property

    Public Property ColorPanel_1() As System.Drawing.Color
        Get
            Return Panel_1.BackColor
        End Get

        Set(ByVal colorNuevo As System.Drawing.Color)
            Panel_1.BackColor = colorNuevo
        End Set
    End Property

    Public Property ColorPanel_2() As System.Drawing.Color
        Get
            Return Panel_2.BackColor
        End Get

        Set(ByVal colorNuevo As System.Drawing.Color)
            Panel_2.BackColor = colorNuevo
        End Set
    End Property

    Public Property ColorPanel_3() As System.Drawing.Color
        Get
            Return Panel_3.BackColor
        End Get

        Set(ByVal colorNuevo As System.Drawing.Color)
            Panel_3.BackColor = colorNuevo
        End Set
    End Property

    ''' <summary>
    ''' Gives all three grids this many rows of equal percentage height and recomputes the page
    ''' size. Example: 2 rows with 3 columns gives rows of 50% and 6 objects per page.
    ''' </summary>
    Public Property NumFilasPanelInterno() As Integer
        Get
            Return Panel_1.RowCount
        End Get

        Set(ByVal Num_Filas As Integer)
            Dim a_cambiar As Single
            Panel_1.RowCount = Num_Filas
            Panel_2.RowCount = Num_Filas
            Panel_3.RowCount = Num_Filas

            ' The division is floating point, so 3 rows get 33.33% each.
            a_cambiar = 100 / Num_Filas
            limpiaFilas(Panel_1, a_cambiar)
            limpiaFilas(Panel_2, a_cambiar)
            limpiaFilas(Panel_3, a_cambiar)
            _objetosPorPanel = Num_Filas * Me.NumColumnasPanelInterno
        End Set
    End Property
    ''' <summary>
    ''' Replaces all row styles with one Percent style per row. It reads the row count back from
    ''' Panel_1, so RowCount must already be set on every panel before it runs.
    ''' </summary>
    Private Sub limpiaFilas(ByVal panel As TableLayoutPanel, ByVal valor As Single)
        While panel.RowStyles.Count > 0
            panel.RowStyles.RemoveAt(0)
        End While
        For i = 0 To Me.NumFilasPanelInterno - 1
            panel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, valor))
        Next
    End Sub
    ''' <summary>
    ''' Columns work like rows: equal percentage widths on all three grids, and the page size
    ''' becomes columns times rows.
    ''' </summary>
    Public Property NumColumnasPanelInterno() As Integer
        Get
            Return Panel_1.ColumnCount
        End Get

        Set(ByVal Num_Columnas As Integer)
            Dim a_cambiar As Single
            Panel_1.ColumnCount = Num_Columnas
            Panel_2.ColumnCount = Num_Columnas
            Panel_3.ColumnCount = Num_Columnas

            a_cambiar = 100 / Num_Columnas

            limpiaColumnas(Panel_1, a_cambiar)
            limpiaColumnas(Panel_2, a_cambiar)
            limpiaColumnas(Panel_3, a_cambiar)
            _objetosPorPanel = Num_Columnas * Me.NumFilasPanelInterno
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the column styles to match Panel_1's column count, which the setter has just
    ''' changed.
    ''' </summary>
    Private Sub limpiaColumnas(ByVal panel As TableLayoutPanel, ByVal valor As Single)
        While panel.ColumnStyles.Count > 0
            panel.ColumnStyles.RemoveAt(0)
        End While
        For i = 0 To Me.NumColumnasPanelInterno - 1
            panel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, valor))
        Next
    End Sub

    ''' <summary>
    ''' Toggles based on the label's current text. The property setter then writes the same text
    ''' again and stores the flag.
    ''' </summary>
    Private Sub lbl_SelMovimiento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_SelMovimiento.Click 'Activa o desactiva el movimiento del panel
        If (lbl_SelMovimiento.Text = "SI") Then
            lbl_SelMovimiento.Text = "NO"
            Me.MovimientoActivado = False
        Else
            lbl_SelMovimiento.Text = "SI"
            Me.MovimientoActivado = True
        End If
    End Sub

    ''' <summary>
    ''' Toggles color mode first, so the buttons are already updated when listeners are notified.
    ''' </summary>
    Private Sub lbl_SelColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_SelColor.Click 'Activa o desactiva el color del panel
        If lbl_SelColor.Text = "SI" Then
            lbl_SelColor.Text = "NO"
            Me.ColorActivado = False
        Else
            lbl_SelColor.Text = "SI"
            Me.ColorActivado = True
        End If
        RaiseEvent ColorActivadoChanged(sender, e)
    End Sub

    Private Sub ModoColor(ByVal B_Activado As Boolean) 'Color automactico activo o desactivo
        MostrarBotonPanel(Panel_1, B_Activado)
        MostrarBotonPanel(Panel_2, B_Activado)
        MostrarBotonPanel(Panel_3, B_Activado)
    End Sub

    ''' <summary>
    ''' Every control in the panel is cast to ObjetoPanel, so the list given to MostrarLista must
    ''' hold only ObjetoPanel items or the cast throws.
    ''' </summary>
    Private Sub MostrarBotonPanel(ByVal panel As TableLayoutPanel, ByVal B_Activado As Boolean)
        For Each obj As Control In panel.Controls
            CType(obj, ObjetoPanel).MostrarBoton = B_Activado
        Next
    End Sub

    Private Sub addObjetoPanel(ByVal panel As TableLayoutPanel, ByVal objeto As Object)
        panel.Controls.Add(objeto)
    End Sub

    ''' <summary>
    ''' Empties the panel, then adds at most _objetosPorPanel objects starting at indiceInicial. It
    ''' stops at the end of the list, so the last page may be partial, and a start past the end
    ''' leaves the panel empty.
    ''' </summary>
    Private Sub PintarPanel(ByVal panel As TableLayoutPanel, ByVal indiceInicial As Integer)
        Dim limite As Integer
        Dim indicelista As Integer
        limite = 0

        indicelista = indiceInicial
        'borramos todos los controles antes de empezar a pintar
        While panel.Controls.Count > 0
            panel.Controls.RemoveAt(0)
        End While
        'añadimos nuevos controles
        While (limite < _objetosPorPanel) And (indicelista < _listaObjetos.Count)
            addObjetoPanel(panel, _listaObjetos(indicelista))
            indicelista += 1
            limite += 1
        End While

    End Sub


    ''' <summary>
    ''' Loads a new list and resets paging to its first page in Panel_2. Panel_3 gets the second
    ''' page and Panel_1 the last one, so a first move either way finds a page already painted.
    ''' Example with 7 objects at 3 per page: Panel_2 holds 0–2, Panel_3 holds 3–5 and Panel_1 holds
    ''' 6.
    ''' </summary>
    Public Sub MostrarLista(ByVal lista As Generic.List(Of Object))


        Dim NumeroObjetosLista As Long
        Dim indexPanel As Long
        NumeroObjetosLista = lista.Count
        indexPanel = 0
        ' Example: 10 objects at 3 per page gives 3.33, and exactly 6 objects gives 2.0, which
        ' does not fill Panel_1 here.
        _porcion = CDbl(NumeroObjetosLista) / CDbl(_objetosPorPanel)
        _listaObjetos = lista
        PintarPanel(Panel_2, indexPanel)


        'si hay mas de una porcion
        If (_porcion > 1.0) Then
            ' More than one page: the second page starts at index _objetosPorPanel.
            indexPanel = _objetosPorPanel
            PintarPanel(Panel_3, indexPanel)
            'si son mas de dos porciones
            If (_porcion > 2.0) Then
                Dim resto As Long
                'calculamos el resto de objetos
                resto = NumeroObjetosLista Mod _objetosPorPanel
                'sumamos el resto para cambiar el punto de inicio
                'si el resto es mayor que 0 queremos retroceder, pero al ser negativo habra que sumarle al numero de objetos
                If resto > 0 Then
                    indexPanel = NumeroObjetosLista - resto
                Else
                    indexPanel = NumeroObjetosLista - _objetosPorPanel
                End If
                PintarPanel(Panel_1, indexPanel)

            End If
            ' With more than one page the arrows are shown, whatever FlechaIzqVisible or
            ' FlechaDerVisible were set to before.
            cmd_Izq.Visible = True
            cmd_Der.Visible = True
        Else 'una porcion
            ' With a single page there is nothing to page to.
            cmd_Izq.Visible = False
            cmd_Der.Visible = False
        End If
        ' Either way only Panel_2 is shown, at the left edge.
        Panel_1.Visible = False
        Panel_3.Visible = False
        Panel_2.Left = 0
        Panel_2.Visible = True
        ' Panel_2 is current. Its first object is list index 0 and its last is its control count
        ' minus one, e.g. 2 for a full page of 3.
        _indicePanelActual = 1
        _IndObjDer = Panel_2.Controls.Count - 1
        _IndObjIzq = 0
    End Sub

    Private Sub cmd_Der_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Der.Click
        MoverDerecha()
    End Sub

    ''' <summary>
    ''' Runs after a rightward move has finished, with _indicePanelActual already on the new panel.
    ''' It moves the bounds forward by the new panel's object count and wraps to the start past the
    ''' end of the list. Example with 5 objects at 3 per page: bounds 0–2 become 3–4 on Panel_3. The
    ''' next move gives a left bound of 5, which is past the end, so the bounds restart at 0 and the
    ''' new panel's count minus one.
    ''' </summary>
    Private Sub mueve_Siguiente()
        ' With one page or less the bounds and panels are left unchanged.
        If ((_porcion <= 1.0) = True) Then
        Else
            _IndObjIzq = _IndObjDer + 1
            _IndObjDer = _IndObjDer + ObtieneNumObjetosPanel()

            If (_IndObjIzq > (_listaObjetos.Count - 1)) Then
                _IndObjIzq = 0
                _IndObjDer = ObtieneNumObjetosPanel() - 1
            End If
        End If

        If (_porcion > 1.0) Then
            MuevePanelDerecha()
        Else

        End If
    End Sub

    'devuelve el numero de controles presentes en el panel interno
    Private Function ObtieneNumObjetosPanel() As Integer
        ' Counts the objects in the current panel, which may be fewer than the page size on the
        ' last page.
        Select Case _indicePanelActual
            Case 0
                Return Panel_1.Controls.Count
            Case 1
                Return Panel_2.Controls.Count
            Case 2
                Return Panel_3.Controls.Count
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Prefetches the next page into the panel after the current one in the ring (0 to Panel_2, 1
    ''' to Panel_3, 2 to Panel_1). The page starts just after _IndObjDer and wraps to index 0 past
    ''' the end of the list.
    ''' </summary>
    Private Sub MuevePanelDerecha()
        Dim indiceSiguiente As Integer = _IndObjDer + 1
        If (indiceSiguiente > (_listaObjetos.Count - 1)) Then
            indiceSiguiente = 0
        End If
        Select Case _indicePanelActual
            Case 0
                PintarPanel(Panel_2, indiceSiguiente)
            Case 1
                PintarPanel(Panel_3, indiceSiguiente)
            Case 2
                PintarPanel(Panel_1, indiceSiguiente)
        End Select
    End Sub

    'muestra objetos hacia la derecha
    Private Sub MuevePanelIzquierda()
        ' Paints the panel before the current one (0 to Panel_3, 1 to
        ' Panel_1, 2 to Panel_2) with the page that precedes _IndObjIzq.
        Dim ValorInicio As Integer
        ' Example with 10 objects at 3 per page: a left bound of 9 gives 6. A left bound of 0
        ' gives -3, which wraps to the last page at 9.
        ValorInicio = (_IndObjIzq - _objetosPorPanel)
        If (ValorInicio < 0) Then
            Dim TamañoLista As Long
            Dim resto As Integer

            TamañoLista = _listaObjetos.Count
            resto = TamañoLista Mod _objetosPorPanel
            If (resto > 0) Then
                ValorInicio = TamañoLista - resto
            Else
                ValorInicio = TamañoLista - _objetosPorPanel
            End If
        End If

        Select Case _indicePanelActual
            Case 0
                PintarPanel(Panel_3, ValorInicio)
            Case 1
                PintarPanel(Panel_1, ValorInicio)
            Case 2
                PintarPanel(Panel_2, ValorInicio)
        End Select
    End Sub

    ''' <summary>
    ''' Lays out the ring: Panel_1 just off the left edge, Panel_2 in view and Panel_3 just off the
    ''' right edge, all sized to panelMovimiento. All three stay hidden until MostrarLista shows
    ''' Panel_2.
    ''' </summary>
    Private Sub InitializarTamañoPaneles()
        Panel_1.Top = 0
        Panel_2.Top = 0
        Panel_3.Top = 0

        ' This uses Panel_1's width before it is resized below.
        Panel_1.Left = 0 - Panel_1.Width
        Panel_2.Left = 0
        Panel_3.Left = Me.panelMovimiento.Width

        Panel_1.Height = Me.panelMovimiento.Height
        Panel_2.Height = Me.panelMovimiento.Height
        Panel_3.Height = Me.panelMovimiento.Height

        Panel_1.Width = Me.panelMovimiento.Width
        Panel_2.Width = Me.panelMovimiento.Width
        Panel_3.Width = Me.panelMovimiento.Width

        Panel_1.Visible = False
        Panel_2.Visible = False
        Panel_3.Visible = False
        _indicePanelActual = 1
    End Sub

    Private Sub cmd_Izq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Izq.Click
        MoverIzquierda()
    End Sub

    ''' <summary>
    ''' Runs after a leftward move has finished, with the new current panel already set. It works
    ''' the new page's bounds backwards from the old left bound, then prefetches the page before it.
    ''' Example with 10 objects at 3 per page: from bounds 0–2 onto Panel_1, which holds object 9, a
    ''' left bound of 0 wraps, so the right bound becomes 9 and the left bound 9 - 1 + 1 = 9.
    ''' </summary>
    Private Sub mueve_anterior()
        If (_porcion <= 1.0) = True Then
        Else
            If _IndObjIzq = 0 Then
                _IndObjDer = _listaObjetos.Count - 1
                _IndObjIzq = _IndObjDer - ObtieneNumObjetosPanel() + 1
            Else
                _IndObjDer = _IndObjIzq - 1
                _IndObjIzq = _IndObjDer - ObtieneNumObjetosPanel() + 1
            End If
        End If

        If (_porcion > 1.0) Then
            MuevePanelIzquierda()
        Else
        End If
    End Sub

    ''' <summary>
    ''' Moves one page right. With more than one page the incoming panel is the next one in the
    ''' ring. When sliding, it is placed just off the right edge and tmrMovDerecha finishes the
    ''' move; otherwise it goes to 0, the outgoing panel is hidden and the index advances at once.
    ''' </summary>
    Private Sub MoverDerecha()
        If (_porcion) > 1.0 Then
            Select Case _indicePanelActual
                Case 0
                    If (MovimientoActivado = True) Then
                        Panel_3.Visible = True
                        Panel_2.Left = Me.panelMovimiento.Width
                        Panel_2.Visible = True
                        tmrMovDerecha.Enabled = True
                    Else
                        Panel_2.Left = 0
                        Panel_2.Visible = True
                        Panel_1.Visible = False
                        _indicePanelActual = 1
                    End If
                Case 1
                    If (MovimientoActivado = True) Then
                        Panel_1.Visible = True
                        Panel_3.Left = Me.panelMovimiento.Width
                        Panel_3.Visible = True
                        tmrMovDerecha.Enabled = True
                    Else
                        Panel_3.Left = 0
                        Panel_3.Visible = True
                        Panel_2.Visible = False
                        _indicePanelActual = 2
                    End If
                Case 2
                    If (MovimientoActivado = True) Then
                        Panel_2.Visible = True
                        Panel_1.Left = Me.panelMovimiento.Width
                        Panel_1.Visible = True
                        tmrMovDerecha.Enabled = True
                    Else
                        Panel_1.Left = 0
                        Panel_1.Visible = True
                        Panel_3.Visible = False
                        _indicePanelActual = 0
                    End If
                Case Else
            End Select
        ElseIf _porcion > 0.5 Then
            Panel_1.Visible = False
            Select Case _indicePanelActual
                Case 0
                    If (MovimientoActivado = True) Then
                        Panel_3.Left = Me.panelMovimiento.Width
                        Panel_3.Visible = True
                        tmrMovDerecha.Enabled = True
                    Else
                        Panel_3.Left = 0
                        Panel_3.Visible = True
                        Panel_2.Visible = False
                        _indicePanelActual = 2
                    End If
                Case 2
                    If (MovimientoActivado = True) Then
                        Panel_2.Left = Me.panelMovimiento.Width
                        Panel_2.Visible = True
                        tmrMovDerecha.Enabled = True
                    Else
                        Panel_2.Left = 0
                        Panel_2.Visible = True
                        Panel_3.Visible = False
                        _indicePanelActual = 0
                    End If
                Case Else
            End Select
        Else
        End If
        ' Without sliding, the bounds and prefetch are updated now. When sliding, the timer tick
        ' does it once the slide ends.
        If (MovimientoActivado = False) Then
            mueve_Siguiente()
        Else
        End If

    End Sub

    ''' <summary>
    ''' Mirror of MoverDerecha. The incoming panel is the previous one in the ring and, when
    ''' sliding, is placed one width off the left edge for tmrMovIzquierda to bring in.
    ''' </summary>
    Private Sub MoverIzquierda()
        If (_porcion > 1.0) Then
            Select Case _indicePanelActual
                Case 0
                    If (MovimientoActivado = True) Then
                        Panel_2.Visible = True
                        Panel_3.Left = 0 - Panel_3.Width
                        Panel_3.Visible = True
                        tmrMovIzquierda.Enabled = True
                    Else
                        Panel_3.Left = 0
                        Panel_3.Visible = True
                        Panel_1.Visible = False
                        _indicePanelActual = 2
                    End If
                Case 1
                    If (MovimientoActivado = True) Then
                        Panel_3.Visible = True
                        Panel_1.Left = 0 - Panel_1.Width
                        Panel_1.Visible = True
                        tmrMovIzquierda.Enabled = True
                    Else
                        Panel_1.Left = 0
                        Panel_1.Visible = True
                        Panel_2.Visible = False
                        _indicePanelActual = 0
                    End If
                Case 2
                    If (MovimientoActivado = True) Then
                        Panel_1.Visible = True
                        Panel_2.Left = 0 - Panel_2.Width
                        Panel_2.Visible = True
                        tmrMovIzquierda.Enabled = True
                    Else
                        Panel_2.Left = 0
                        Panel_2.Visible = True
                        Panel_3.Visible = False
                        _indicePanelActual = 1
                    End If
                Case Else
            End Select
        ElseIf _porcion > 0.5 Then
            Panel_1.Visible = False
            Select Case _indicePanelActual
                Case 0
                    If (MovimientoActivado = True) Then
                        Panel_3.Left = 0 - Panel_1.Width
                        Panel_3.Visible = True
                        tmrMovIzquierda.Enabled = True
                    Else
                        Panel_3.Left = 0
                        Panel_3.Visible = True
                        Panel_2.Visible = False
                        _indicePanelActual = 2
                    End If
                Case 2
                    If (MovimientoActivado = True) Then
                        Panel_2.Left = 0 - Panel_2.Width
                        Panel_2.Visible = True
                        tmrMovIzquierda.Enabled = True
                    Else
                        Panel_2.Left = 0
                        Panel_2.Visible = True
                        Panel_3.Visible = False
                        _indicePanelActual = 0
                    End If
                Case Else
            End Select
        Else
        End If
        ' Without sliding, bounds and prefetch are updated now; otherwise the left timer does it
        ' at the end of the slide.
        If (MovimientoActivado = False) Then
            mueve_anterior()
        Else
        End If
    End Sub

    'Mueve los tres paneles Hacia la derecha y cuando empieza uno ya ha salido
    Private Sub tmrMovDerecha_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMovDerecha.Tick
        ' Each tick moves the outgoing and incoming panels 50 pixels left. When the incoming one
        ' reaches or passes 0 it is snapped to 0, the timer stops, the index advances and
        ' mueve_Siguiente runs. Example: a 420-pixel view takes 9 ticks, from 370 down to 20, then
        ' -30 is snapped to 0.
        Dim ultimo As Boolean
        ultimo = False

        If _porcion > 1.0 Then
            Select Case _indicePanelActual
                Case 0
                    Panel_1.Left = Panel_1.Left - 50
                    Panel_2.Left = Panel_2.Left - 50
                    If Panel_2.Left <= 0 = True Then
                        Panel_2.Left = 0
                        tmrMovDerecha.Enabled = False
                        _indicePanelActual = 1
                        ultimo = True
                    End If
                Case 1
                    Panel_2.Left = Panel_2.Left - 50
                    Panel_3.Left = Panel_3.Left - 50
                    If Panel_3.Left <= 0 = True Then
                        Panel_3.Left = 0
                        tmrMovDerecha.Enabled = False
                        _indicePanelActual = 2
                        ultimo = True
                    End If
                Case 2
                    Panel_3.Left = Panel_3.Left - 50
                    Panel_1.Left = Panel_1.Left - 50
                    If Panel_1.Left <= 0 = True Then
                        Panel_1.Left = 0
                        tmrMovDerecha.Enabled = False
                        _indicePanelActual = 0
                        ultimo = True
                    End If
            End Select
        ElseIf _porcion > 0.5 Then
            ' In the two-panel mode Panel_2 and Panel_3 both move each tick, whichever one is
            ' incoming.
            Panel_2.Left = Panel_2.Left - 50
            Panel_3.Left = Panel_3.Left - 50
            Select Case _indicePanelActual
                Case 0
                    If Panel_3.Left <= 0 = True Then
                        Panel_3.Left = 0
                        tmrMovDerecha.Enabled = False
                        _indicePanelActual = 2
                        ultimo = True
                    End If
                Case 2
                    If Panel_2.Left <= 0 = True Then
                        Panel_2.Left = 0
                        tmrMovDerecha.Enabled = False
                        _indicePanelActual = 0
                        ultimo = True
                    End If
            End Select
        Else
        End If

        If ultimo = True Then
            mueve_Siguiente()
        End If
    End Sub

    'Mueve los tres paneles Hacia la Izquierda y cuando empieza uno ya ha salido
    Private Sub tmrMovIzquierda_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMovIzquierda.Tick
        ' Each tick moves the outgoing and incoming panels 50 pixels right, starting from minus
        ' one width. Once the incoming one reaches 0 it is snapped there, the timer stops, the
        ' index steps back and mueve_anterior runs.
        Dim ultimo As Boolean
        ultimo = False

        If (_porcion > 1.0) Then
            Select Case _indicePanelActual
                Case 0
                    Panel_1.Left = Panel_1.Left + 50
                    Panel_3.Left = Panel_3.Left + 50
                    If Panel_3.Left >= 0 = True Then
                        Panel_3.Left = 0
                        tmrMovIzquierda.Enabled = False
                        _indicePanelActual = 2
                        ultimo = True
                    End If
                Case 1
                    Panel_2.Left = Panel_2.Left + 50
                    Panel_1.Left = Panel_1.Left + 50
                    If (Panel_1.Left >= 0) = True Then
                        Panel_1.Left = 0
                        tmrMovIzquierda.Enabled = False
                        _indicePanelActual = 0
                        ultimo = True
                    End If
                Case 2
                    Panel_3.Left = Panel_3.Left + 50
                    Panel_2.Left = Panel_2.Left + 50
                    If Panel_2.Left >= 0 Then
                        Panel_2.Left = 0
                        tmrMovIzquierda.Enabled = False
                        _indicePanelActual = 1
                        ultimo = True
                    End If
            End Select
        ElseIf _porcion > 0.5 Then
            ' Two-panel mode again: both panels move right together, and the current index decides
            ' which one must reach 0 to stop.
            Panel_3.Left = Panel_3.Left + 50
            Panel_2.Left = Panel_2.Left + 50
            Select Case _indicePanelActual
                Case 0
                    If Panel_3.Left >= 0 = True Then
                        Panel_3.Left = 0
                        tmrMovIzquierda.Enabled = False
                        _indicePanelActual = 2
                        ultimo = True
                    End If
                Case 2
                    If Panel_2.Left >= 0 = True Then
                        Panel_2.Left = 0
                        tmrMovIzquierda.Enabled = False
                        _indicePanelActual = 0
                        ultimo = True
                    End If
            End Select
        Else
        End If
        If ultimo = True Then
            mueve_anterior()
        End If
    End Sub

    'Esto es para el scroll
    Private Sub PanelTactil_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize

        ' Only sizes follow the control. Positions are not recomputed here, so panels placed
        ' off-screen earlier keep offsets based on the old width.
        Panel_1.Height = Me.panelMovimiento.Height
        Panel_2.Height = Me.panelMovimiento.Height
        Panel_3.Height = Me.panelMovimiento.Height

        Panel_1.Width = Me.panelMovimiento.Width
        Panel_2.Width = Me.panelMovimiento.Width
        Panel_3.Width = Me.panelMovimiento.Width

    End Sub

End Class
