' Edits and saves e-mail templates of four kinds: types 1 and 2 hold title, body and footer HTML
' in three editors (type 2 also has an image), type 3 is a single image, and type 4 is free text.
' Each constructor scales and colours the form from the database connection, picks wsEMail from
' the connection string and shows a background image through CargaImagen. The radio buttons decide
' which panel is visible, and the side buttons only check a radio. Saving writes a .esq file under
' the Plantillas folder, writes separate part files for types 1 and 2, copies any chosen image
' into the images folder and replaces the row in the plantillas table. In edit mode, Load shows
' the FrmCarga prompt, and btnCargaSi calls CargaPlantilla to fill the controls from the row and
' the files.
Imports System.Text
Imports System.IO
Public Class frmPlantillas
    Dim wdRedimensionar As Redimensionar.Redimensionar
    Dim wdColor As Redimensionar.Colorear
    Dim wsUtilidad As Utilidades.Utilidades1
    ''' <summary>
    ''' Default sender address, kept when the connection string contains neither marker that the
    ''' constructors test.
    ''' </summary>
    Private wsEMail As String = "contacto@correo.example"
    Private bdconx As ConexionBD.ConexionBD
    ''' <summary>
    ''' Set only by the edit constructor. When True, Load shows the FrmCarga prompt, and btnCargaSi
    ''' and Timer1_Tick may load the template named in nombre_plantilla.
    ''' </summary>
    Private modificar As Boolean
    Private nombre_plantilla As String
    Private wsContador As Integer
    ''' <summary>
    ''' bdconx and wsUtilidad are assigned before InitializeComponent because Colorear, the
    ''' connection-string check and CargaImagen all read them later in this constructor.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)
        bdconx = _bd
        wsUtilidad = _ut
        ' esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim redimensionador As New Redimensionar.Redimensionar()
        ' Scales the form from its design size to the working area of the primary screen.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' wdColor is kept as a field because Load, CargaPlantilla and the radio handler all read
        ' their bar, highlight and button colours from it.
        wdColor = New Redimensionar.Colorear(bdconx.conexion, wsUtilidad.disco_num, wsUtilidad.proc)
        wdColor.ColorearFormulario(Me)
        ' UCase makes the match case-insensitive. DC_ is tested first, so a connection string that
        ' contains both markers gets the first address.
        If UCase(bdconx.conexion.ConnectionString).Contains("DC_") Then
            wsEMail = "contacto@tienda1.example"
        ElseIf UCase(bdconx.conexion.ConnectionString).Contains("SCC_") Then
            wsEMail = "info@tienda2.example"
        End If
        ' Runs last because it queries the Imagenes table through bdconx.
        CargaImagen()
    End Sub
    ''' <summary>
    ''' The single form handed out by Instance. FormClosing resets it to Nothing.
    ''' </summary>
    Shared _instance As frmPlantillas
    ''' <summary>
    ''' Opens its own connection and builds Utilidades1 with empty strings and the startup path,
    ''' instead of receiving them from the caller.
    ''' </summary>
    Public Sub New()
        bdconx = ConexionBD.ConexionBD.AbrirConexion()
        wsUtilidad = New Utilidades.Utilidades1(bdconx.conexion, "", "", "", Application.StartupPath)
        ' esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Agregue cualquier otra inicialización después de la llamada a InitializeComponent().
        Dim redimensionador As New Redimensionar.Redimensionar()
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        wdColor = New Redimensionar.Colorear(bdconx.conexion, wsUtilidad.disco_num, wsUtilidad.proc)
        wdColor.ColorearFormulario(Me)

        If UCase(bdconx.conexion.ConnectionString).Contains("DC_") Then
            wsEMail = "contacto@tienda1.example"
        ElseIf UCase(bdconx.conexion.ConnectionString).Contains("SCC_") Then
            wsEMail = "info@tienda2.example"
        End If
        CargaImagen()

    End Sub
    ''' <summary>
    ''' Edit-mode constructor: the template name and the modificar flag are stored here and read
    ''' later by Load and CargaPlantilla.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _modificar As Boolean, _nombre_plantilla As String)
        modificar = _modificar
        nombre_plantilla = _nombre_plantilla
        bdconx = _bd
        wsUtilidad = _ut
        ' esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim redimensionador As New Redimensionar.Redimensionar()
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        wdColor = New Redimensionar.Colorear(bdconx.conexion, wsUtilidad.disco_num, wsUtilidad.proc)
        wdColor.ColorearFormulario(Me)
        If UCase(bdconx.conexion.ConnectionString).Contains("DC_") Then
            wsEMail = "contacto@tienda1.example"
        ElseIf UCase(bdconx.conexion.ConnectionString).Contains("SCC_") Then
            wsEMail = "info@tienda2.example"
        End If
        CargaImagen()
    End Sub
    ''' <summary>
    ''' Builds the form on the first call only. Later calls ignore both arguments and just activate
    ''' the open form, and the caller still has to show it.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As frmPlantillas
        Get
            If _instance Is Nothing Then
                _instance = New frmPlantillas(_bd, _ut)
            Else
                _instance.Activate()
            End If

            Return _instance
        End Get
    End Property
#Region "Cargar imagen de fondo"
    ''' <summary>
    ''' Bandera is cleared and hidden first, so it stays hidden when no row matches, the file is
    ''' missing or loading fails. On Error Resume Next swallows any of those errors.
    ''' </summary>
    Private Sub CargaImagen()
        'Esta rutina cargará la imagen.
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False
        Dim strSQL As String = "select * from Imagenes "

        ' The client filter is added only when idCliente is above -1, and the store filter only
        ' inside it. For example, client 3 and store 5 give "select * from Imagenes where
        ' idcliente = 3 and ID_Tienda = 5", while client -1 reads the whole table.
        If bdconx.idCliente > -1 Then
            strSQL += "where idcliente = " & bdconx.idCliente
            If bdconx.tienda > -1 Then
                strSQL += " and ID_Tienda = " & bdconx.tienda
            End If
        End If

        Dim rs As System.Data.DataTableReader
        rs = bdconx.ConsultaBD_DataTableReader(strSQL)
        ' Only the first matching row is used.
        If rs.Read Then
            ' Fotografia holds a file name relative to the images folder under the startup path.
            If File.Exists(Application.StartupPath & "\images\" & rs("Fotografia")) Then
                Bandera.Load(Application.StartupPath & "\images\" & rs("Fotografia"))
                ' Err.Number is still 0 only if Load raised nothing, so a corrupt image leaves
                ' Bandera hidden.
                If Err.Number = 0 Then Bandera.Visible = True
            End If
        End If
        On Error GoTo 0
    End Sub
#End Region

    Private Sub frmPlantillas2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        picImagenUnica.BackColor = wdColor.ObtenerColor_Barras
        picImgPlantilla2.BackColor = wdColor.ObtenerColor_Barras
        ' Places the bottom separator 20 pixels above the bottom of the screen working area.
        SeparacionPanelInferior.Top = Screen.PrimaryScreen.WorkingArea.Height - SeparacionPanelInferior.Size.Height - 20
        btnPlantilla1.BackColor = wdColor.ObtenerColor_Resalto
        btnPlantilla2.BackColor = wdColor.ObtenercolorFondoBoton
        btnPlantilla3.BackColor = wdColor.ObtenercolorFondoBoton
        ' Checking rbPlantilla1 through the button handler lets CheckedChanged set up the type 1
        ' panel and labels.
        btnPlantilla1_Click(btnPlantilla1, Nothing)
        ' The FrmCarga overlay covers the form from its top-left corner until btnCargaSi or
        ' btnCargaNo hides it. Label2 is centred in Panel1: a panel 400 wide and a label 100 wide
        ' give Left = 150.
        If modificar Then
            FrmCarga.Location = New Point(0, 0)
            FrmCarga.Visible = True
            Label2.Left = CInt((Panel1.Width / 2) - (Label2.Width / 2))
        End If
        lblGuardado.BackColor = Color.Transparent
        ' This replaces the bar colour set at the start of Load, so picImagenUnica ends with the
        ' button background colour.
        picImagenUnica.BackColor = wdColor.ObtenercolorFondoBoton
    End Sub
    ''' <summary>
    ''' Finds the template row by name, and its Tipo column chooses which radio is checked and which
    ''' controls are filled. A Tipo outside 1 to 4, or no matching row, leaves the form as it was.
    ''' </summary>
    Private Sub CargaPlantilla()
        Dim strsql As String
        ' Single quotes are doubled for the SQL literal, so the name O'Brien is sent as
        ' 'O''Brien'.
        strsql = "select * from plantillas where nombre='" & Replace(nombre_plantilla, "'", "''") & "'"

        Dim rsAux As DataTableReader
        rsAux = bdconx.ConsultaBD_DataTableReader(strsql)

        If rsAux.Read Then
            txtNomPlantilla.Text = nombre_plantilla
            ' A null Descripcion shows as an empty box.
            txtDescripcion.Text = IIf(IsDBNull(rsAux("Descripcion")), "", rsAux("Descripcion"))

            ' The .esq must exist for every type. Types 1 and 2 still read their content from the
            ' separate titulo, cuerpo and pie files, and a part file that is missing loads as
            ' empty.
            If File.Exists(Application.StartupPath & "\Plantillas\" & nombre_plantilla & ".esq") Then
                If rsAux("Tipo") = 1 Then

                    ' Checking the radio also fires rbPlantilla_CheckedChanged, which shows the
                    ' matching panel.
                    rbPlantilla1.Checked = True
                    btnPlantilla1.BackColor = wdColor.ObtenerColor_Resalto
                    btnPlantilla2.BackColor = wdColor.ObtenercolorFondoBoton
                    btnPlantilla3.BackColor = wdColor.ObtenercolorFondoBoton

                    Dim ficheroP1 = Application.StartupPath & "\Plantillas\" & nombre_plantilla & "titulo.html"
                    Dim TituloP1 As String = If(File.Exists(ficheroP1), File.ReadAllText(ficheroP1), "")
                    ficheroP1 = Application.StartupPath & "\Plantillas\" & nombre_plantilla & "cuerpo.html"
                    Dim CuerpoP1 As String = If(File.Exists(ficheroP1), File.ReadAllText(ficheroP1), "")
                    ficheroP1 = Application.StartupPath & "\Plantillas\" & nombre_plantilla & "pie.html"
                    Dim PieP1 As String = If(File.Exists(ficheroP1), File.ReadAllText(ficheroP1), "")

                    EditorTituloP1.BodyHtml = String.Empty
                    editorCuerpoP1.BodyHtml = String.Empty
                    EditorPieP1.BodyHtml = String.Empty


                    EditorTituloP1.BodyHtml = TituloP1
                    editorCuerpoP1.BodyHtml = CuerpoP1
                    EditorPieP1.BodyHtml = PieP1


                ElseIf rsAux("Tipo") = 2 Then
                    rbPlantilla2.Checked = True

                    btnPlantilla1.BackColor = wdColor.ObtenercolorFondoBoton
                    btnPlantilla2.BackColor = wdColor.ObtenerColor_Resalto
                    btnPlantilla3.BackColor = wdColor.ObtenercolorFondoBoton

                    Dim ficheroP2 = Application.StartupPath & "\Plantillas\" & nombre_plantilla & "titulo.html"
                    Dim TituloP2 As String = If(File.Exists(ficheroP2), File.ReadAllText(ficheroP2), "")
                    ficheroP2 = Application.StartupPath & "\Plantillas\" & nombre_plantilla & "cuerpo.html"
                    Dim CuerpoP2 As String = If(File.Exists(ficheroP2), File.ReadAllText(ficheroP2), "")
                    ficheroP2 = Application.StartupPath & "\Plantillas\" & nombre_plantilla & "pie.html"
                    Dim PieP2 As String = If(File.Exists(ficheroP2), File.ReadAllText(ficheroP2), "")

                    editorTituloP2.BodyHtml = String.Empty
                    editorCuerpoP2.BodyHtml = String.Empty
                    editorPieP2.BodyHtml = String.Empty


                    editorTituloP2.BodyHtml = TituloP2
                    editorCuerpoP2.BodyHtml = CuerpoP2
                    editorPieP2.BodyHtml = PieP2
                    ' Imagen holds a full path, as written by bt_aceptar. Setting Tag is what lets
                    ' the save check for type 2 pass without choosing the image again.
                    If Not IsDBNull(rsAux("Imagen")) Then
                        If File.Exists(rsAux("Imagen")) Then
                            picImgPlantilla2.Tag = rsAux("Imagen")
                            picImgPlantilla2.Load(rsAux("Imagen"))
                        End If
                    End If
                ElseIf rsAux("Tipo") = 3 Then
                    rbPlantilla3.Checked = True

                    btnPlantilla1.BackColor = wdColor.ObtenercolorFondoBoton
                    btnPlantilla2.BackColor = wdColor.ObtenercolorFondoBoton
                    btnPlantilla3.BackColor = wdColor.ObtenerColor_Resalto

                    ' The type 3 image is restored the same way, with Tag holding the path that
                    ' the save and preview read.
                    If Not IsDBNull(rsAux("Imagen")) Then
                        If File.Exists(rsAux("Imagen")) Then
                            picImagenUnica.Tag = rsAux("Imagen")
                            picImagenUnica.Load(rsAux("Imagen"))
                        End If
                    End If
                ElseIf rsAux("Tipo") = 4 Then
                    rbPlantilla4.Checked = True
                    ' Type 4 keeps its whole text in the .esq file. An empty file leaves
                    ' txtPlantilla4 unchanged.
                    Dim fichero As String = Application.StartupPath & "\Plantillas\" & nombre_plantilla & ".esq"
                    If File.Exists(fichero) Then
                        Dim lectura As String = File.ReadAllText(fichero)
                        If lectura.Length > 0 Then
                            txtPlantilla4.Text = lectura
                        End If
                    End If

                    btnPlantilla1.BackColor = wdColor.ObtenercolorFondoBoton
                    btnPlantilla2.BackColor = wdColor.ObtenercolorFondoBoton
                    btnPlantilla3.BackColor = wdColor.ObtenercolorFondoBoton
                    btnPlantilla4.BackColor = wdColor.ObtenerColor_Resalto

                End If
            End If
        End If
        ' Reached whether or not a row matched, so the reader is closed in both cases.
        rsAux.Close()
    End Sub
    ''' <summary>
    ''' CheckedChanged fires for the radio being unchecked as well as the one being checked, and the
    ''' first three branches key only on the sender's name. The last branch tests
    ''' rbPlantilla4.Checked, so rbPlantilla4 losing its check changes nothing.
    ''' </summary>
    Private Sub rbPlantilla_CheckedChanged(sender As Object, e As EventArgs) Handles rbPlantilla1.CheckedChanged, rbPlantilla2.CheckedChanged, rbPlantilla3.CheckedChanged, rbPlantilla4.CheckedChanged
        If sender.Name = rbPlantilla1.Name Then
            frmPlantilla1.Visible = True
            frmPlantilla2.Visible = False
            frmPlantilla3.Visible = False
            frmPlantilla4.Visible = False
            lblMensaje.Visible = True
            lblPie.Visible = True
            lblTitulo.Visible = True
            lblImg.Visible = False
            Label3.Visible = True
            Label4.Visible = True
            Label5.Visible = True
            Label6.Visible = False
            Label7.Visible = False
            btnPlantilla1.BackColor = wdColor.ObtenerColor_Resalto
            btnPlantilla2.BackColor = wdColor.ObtenercolorFondoBoton
            btnPlantilla3.BackColor = wdColor.ObtenercolorFondoBoton
            btnPlantilla4.BackColor = wdColor.ObtenercolorFondoBoton
        ElseIf sender.Name = rbPlantilla2.Name Then
            frmPlantilla1.Visible = False
            frmPlantilla2.Visible = True
            frmPlantilla3.Visible = False
            frmPlantilla4.Visible = False
            lblMensaje.Visible = True
            lblPie.Visible = True
            lblTitulo.Visible = True
            lblImg.Visible = True
            Label3.Visible = True
            Label4.Visible = True
            Label5.Visible = True
            ' Label6 sits on Label4 after the type 3 branch moves it there. Here it drops below:
            ' Label4 at Top 100 and Height 20 puts Label6 at 122.
            If Label6.Top = Label4.Top Then
                Label6.Top = Label4.Top + Label4.Height + 2
            End If
            Label6.Visible = True
            Label7.Visible = False
            ' Panels 2 to 4 are moved onto panel 1's location so that every type appears in the
            ' same place.
            frmPlantilla2.Location = frmPlantilla1.Location
            btnPlantilla1.BackColor = wdColor.ObtenercolorFondoBoton
            btnPlantilla2.BackColor = wdColor.ObtenerColor_Resalto
            btnPlantilla3.BackColor = wdColor.ObtenercolorFondoBoton
            btnPlantilla4.BackColor = wdColor.ObtenercolorFondoBoton

        ElseIf sender.Name = rbPlantilla3.Name Then
            frmPlantilla1.Visible = False
            frmPlantilla2.Visible = False
            frmPlantilla3.Visible = True
            frmPlantilla4.Visible = False
            lblMensaje.Visible = False
            lblPie.Visible = False
            lblTitulo.Visible = False
            lblImg.Visible = True
            Label3.Visible = False
            Label4.Visible = False
            Label5.Visible = False
            Label6.Location = Label4.Location
            Label6.Visible = True
            Label7.Visible = False
            frmPlantilla3.Location = frmPlantilla1.Location
            btnPlantilla1.BackColor = wdColor.ObtenercolorFondoBoton
            btnPlantilla2.BackColor = wdColor.ObtenercolorFondoBoton
            btnPlantilla3.BackColor = wdColor.ObtenerColor_Resalto
            btnPlantilla4.BackColor = wdColor.ObtenercolorFondoBoton

        ElseIf rbPlantilla4.Checked Then
            frmPlantilla1.Visible = False
            frmPlantilla2.Visible = False
            frmPlantilla3.Visible = False
            frmPlantilla4.Visible = True
            lblMensaje.Visible = False
            lblPie.Visible = False
            lblTitulo.Visible = False
            lblImg.Visible = False
            Label3.Visible = False
            Label4.Visible = False
            Label5.Visible = False
            Label6.Visible = False
            Label7.Visible = True
            ' Label7 takes Label4's slot, because type 4 hides the title, body and footer labels.
            Label7.Location = Label4.Location
            frmPlantilla4.Location = frmPlantilla1.Location
            btnPlantilla1.BackColor = wdColor.ObtenercolorFondoBoton
            btnPlantilla2.BackColor = wdColor.ObtenercolorFondoBoton
            btnPlantilla3.BackColor = wdColor.ObtenercolorFondoBoton
            btnPlantilla4.BackColor = wdColor.ObtenerColor_Resalto
        End If

    End Sub
    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The name must have at least two characters. A BodyHtml that is an empty string passes the
    ''' editor checks, since only Nothing fails them. If no radio is checked, sioNo stays False and
    ''' the content message is shown.
    ''' </summary>
    Private Sub bt_aceptar_Click(sender As Object, e As EventArgs) Handles bt_aceptar.Click
        Dim sioNo As Boolean = False
        If txtNomPlantilla.Text.Length > 1 Then
            If rbPlantilla1.Checked Then
                If Not IsNothing(EditorTituloP1.BodyHtml) Then
                    If Not IsNothing(editorCuerpoP1.BodyHtml) Then
                        If Not IsNothing(EditorPieP1.BodyHtml) Then
                            sioNo = True
                        End If
                    End If
                End If
            ElseIf rbPlantilla2.Checked Then
                If Not IsNothing(editorTituloP2.BodyHtml) Then
                    If Not IsNothing(editorCuerpoP2.BodyHtml) Then
                        If Not IsNothing(editorPieP2.BodyHtml) Then
                            If picImgPlantilla2.Tag IsNot Nothing Then
                                sioNo = True
                            End If
                        End If
                    End If
                End If
            ElseIf rbPlantilla3.Checked Then
                If picImagenUnica.Tag IsNot Nothing Then
                    sioNo = True
                End If
            ElseIf rbPlantilla4.Checked Then
                If txtPlantilla4.Text.Length > 0 Then
                    sioNo = True
                End If
            End If
            If sioNo Then
                ' The .esq file is named after the typed name, so saving under an existing name
                ' overwrites its files.
                Dim nomPlantilla = Application.StartupPath & "\Plantillas\" & txtNomPlantilla.Text & ".esq"
                Dim Contenido As String = ""
                Dim tipo As Integer = 1
                If rbPlantilla1.Checked Then
                    ' The three parts are joined with the <hrcuerpohtml> and <hrpiehtml> markers.
                    ' CargaPlantilla still reads the parts back from the separate titulo, cuerpo
                    ' and pie files.
                    Contenido = EditorTituloP1.BodyHtml & "<hrcuerpohtml>" & editorCuerpoP1.BodyHtml & "<hrpiehtml>" & EditorPieP1.BodyHtml
                    tipo = 1
                    ' Each part file is written under On Error Resume Next, so failing to write
                    ' one does not stop the others or the rest of the save.
                    On Error Resume Next
                    Dim ficheroP1 = Application.StartupPath & "\Plantillas\" & txtNomPlantilla.Text & "titulo.html"
                    Using fs As FileStream = File.Create(ficheroP1)
                        ' GetBytes returns only the encoded text. The True flag affects
                        ' GetPreamble, which is never written here, so the file gets no byte order
                        ' mark.
                        Dim info As Byte() = New UTF8Encoding(True).GetBytes(EditorTituloP1.BodyHtml)
                        fs.Write(info, 0, info.Length)
                        fs.Flush()
                    End Using
                    On Error GoTo 0
                    On Error Resume Next
                    ficheroP1 = Application.StartupPath & "\Plantillas\" & txtNomPlantilla.Text & "cuerpo.html"
                    Using fs As FileStream = File.Create(ficheroP1)
                        Dim info As Byte() = New UTF8Encoding(True).GetBytes(editorCuerpoP1.BodyHtml)
                        fs.Write(info, 0, info.Length)
                        fs.Flush()
                    End Using
                    On Error GoTo 0
                    On Error Resume Next
                    ficheroP1 = Application.StartupPath & "\Plantillas\" & txtNomPlantilla.Text & "pie.html"
                    Using fs As FileStream = File.Create(ficheroP1)
                        Dim info As Byte() = New UTF8Encoding(True).GetBytes(EditorPieP1.BodyHtml)
                        fs.Write(info, 0, info.Length)
                        fs.Flush()
                    End Using
                    On Error GoTo 0
                ElseIf rbPlantilla2.Checked Then
                    Contenido = editorTituloP2.BodyHtml & "<hrcuerpohtml>" & editorCuerpoP2.BodyHtml & "<hrpiehtml>" & editorPieP2.BodyHtml
                    tipo = 2
                    On Error Resume Next
                    Dim ficheroP2 = Application.StartupPath & "\Plantillas\" & txtNomPlantilla.Text & "titulo.html"
                    Using fs As FileStream = File.Create(ficheroP2)
                        Dim info As Byte() = New UTF8Encoding(True).GetBytes(editorTituloP2.BodyHtml)
                        fs.Write(info, 0, info.Length)
                        fs.Flush()
                    End Using
                    On Error GoTo 0
                    On Error Resume Next
                    ficheroP2 = Application.StartupPath & "\Plantillas\" & txtNomPlantilla.Text & "cuerpo.html"
                    Using fs As FileStream = File.Create(ficheroP2)
                        Dim info As Byte() = New UTF8Encoding(True).GetBytes(editorCuerpoP2.BodyHtml)
                        fs.Write(info, 0, info.Length)
                        fs.Flush()
                    End Using
                    On Error GoTo 0
                    On Error Resume Next
                    ficheroP2 = Application.StartupPath & "\Plantillas\" & txtNomPlantilla.Text & "pie.html"
                    Using fs As FileStream = File.Create(ficheroP2)
                        Dim info As Byte() = New UTF8Encoding(True).GetBytes(editorPieP2.BodyHtml)
                        fs.Write(info, 0, info.Length)
                        fs.Flush()
                    End Using
                    On Error GoTo 0

                ElseIf rbPlantilla3.Checked Then
                    ' The type 3 .esq holds only the marker. The image path is stored in the
                    ' imagen column instead.
                    Contenido = "<hrimagen>"
                    tipo = 3
                ElseIf rbPlantilla4.Checked Then
                    Contenido = txtPlantilla4.Text
                    tipo = 4
                End If
                ' Error trapping is off at this point, so a failure writing the .esq raises an
                ' error and the database is not touched.
                Using fs As FileStream = File.Create(nomPlantilla)
                    Dim info As Byte() = New UTF8Encoding(True).GetBytes(Contenido)
                    fs.Write(info, 0, info.Length)
                    fs.Flush()
                End Using

                Dim strSQL As String
                Dim nomSQL As String = Replace(txtNomPlantilla.Text, "'", "''")
                Dim descSQL As String = Replace(txtDescripcion.Text, "'", "''")
                strSQL = ""
                ' fechaalta is the current date as a short date string in the current culture.
                strSQL = "insert into plantillas (Nombre,Tipo,fechaalta,Descripcion"
                ' The stored path is the copy inside the images folder, not the file the user
                ' picked. For example, a Tag of C:\fotos\logo.png is copied to
                ' StartupPath\images\logo.png, and that path is saved.
                If tipo = 2 And picImgPlantilla2.Tag IsNot Nothing Then
                    CopiarImagen(picImgPlantilla2.Tag.ToString())
                    Dim NameImagen As String = System.IO.Path.GetFileName(picImgPlantilla2.Tag.ToString())
                    strSQL += ",imagen) values('" & nomSQL & "'," & tipo & ",'" & Date.Now.ToShortDateString & "','" & descSQL & "','" & Replace(Application.StartupPath & "\images\" & NameImagen, "'", "''") & "')"
                ElseIf tipo = 3 And picImagenUnica.Tag IsNot Nothing Then
                    CopiarImagen(picImagenUnica.Tag.ToString())
                    Dim NameImagen As String = System.IO.Path.GetFileName(picImagenUnica.Tag.ToString())
                    strSQL += ",imagen) values('" & nomSQL & "'," & tipo & ",'" & Date.Now.ToShortDateString & "','" & descSQL & "','" & Replace(Application.StartupPath & "\images\" & NameImagen, "'", "''") & "')"
                Else
                    ' Types 1 and 4, and types 2 or 3 without a Tag, insert without the imagen
                    ' column.
                    strSQL += ") values('" & nomSQL & "'," & tipo & ",'" & Date.Now.ToShortDateString & "','" & descSQL & "')"
                End If

                'Eliminaremos la plantilla antes de continuar, ya que, puede estar desactualizada
                bdconx.Delete_BD_Local("Plantillas", "nombre='" & nomSQL & "'")
                ' The insert comes after the delete, so the table ends with a row that has the
                ' current type, date and description for this name.
                bdconx.GrabacionBD(strSQL)
                lblGuardado.Visible = True
                ' tmrGuardado shows the saved label until its first tick closes the form.
                tmrGuardado.Enabled = True
            Else
                MessageBox.Show("Coloque contenidos en todos los cuadros de texto. " & Chr(13) & "Debe colocar texto en titulo, cuerpo, pié e imagen")
            End If
        Else
            MessageBox.Show("Asigne un nombre a la plantilla para guardarla.")
            txtNomPlantilla.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Tag keeps the full path of the chosen file, which the save check, the preview and
    ''' CopiarImagen rely on. Cancelling the dialog keeps the previous image.
    ''' </summary>
    Private Sub picImagenUnica_Click(sender As Object, e As EventArgs) Handles picImagenUnica.Click
        Dim op As New OpenFileDialog
        op.Title = "Selecionar archivo"
        op.InitialDirectory = Application.StartupPath & "\images\"
        ' Both filter patterns sit in one entry, so the dialog lists .jpg, .png and .bmp files
        ' together.
        op.Filter = "Imágenes |*.JPG;*.png;*.jpg;*.bmp"
        op.FilterIndex = 1
        op.RestoreDirectory = True
        If op.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim nomImagen As String = op.FileName
            If nomImagen.Length > 0 Then
                picImagenUnica.Tag = nomImagen
                picImagenUnica.Load(nomImagen)
            End If
        End If
    End Sub
    Private Sub picImgPlantilla2_Click(sender As Object, e As EventArgs) Handles picImgPlantilla2.Click
        Dim op As New OpenFileDialog
        op.Title = "Selecionar archivo"
        op.InitialDirectory = Application.StartupPath & "\images\"
        op.Filter = "Imágenes |*.JPG;*.png;*.jpg;*.bmp"
        op.FilterIndex = 1
        op.RestoreDirectory = True
        If op.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim nomImagen As String = op.FileName
            If nomImagen.Length > 0 Then
                picImgPlantilla2.Tag = nomImagen
                picImgPlantilla2.Load(nomImagen)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The preview is built differently from what is saved: type 2 adds the image path after
    ''' &lt;hrimagenhtml&gt;, and type 3 wraps the path between &lt;hrimagen&gt; and
    ''' &lt;hrvistaprevia&gt;. The content goes into tmp.html, which each preview overwrites.
    ''' </summary>
    Private Sub btnVistaPrevia_Click(sender As Object, e As EventArgs) Handles btnVistaPrevia.Click
        Dim nomTmp As String = Application.StartupPath & "\Plantillas\tmp.html"
        Dim Contenido As String = ""
        If rbPlantilla1.Checked Then
            Contenido = EditorTituloP1.BodyHtml & "<hrcuerpohtml>" & editorCuerpoP1.BodyHtml & "<hrpiehtml>" & EditorPieP1.BodyHtml
        ElseIf rbPlantilla2.Checked Then
            Contenido = editorTituloP2.BodyHtml & "<hrcuerpohtml>" & editorCuerpoP2.BodyHtml & "<hrimagenhtml>" & picImgPlantilla2.Tag & "<hrpiehtml>" & editorPieP2.BodyHtml
        ElseIf rbPlantilla3.Checked Then
            Contenido = "<hrimagen>" & picImagenUnica.Tag & "<hrvistaprevia>"
        ElseIf rbPlantilla4.Checked Then
            Contenido = txtPlantilla4.Text
        End If

        Using fs As FileStream = File.Create(nomTmp)
            Dim info As Byte() = New UTF8Encoding(True).GetBytes(Contenido)
            fs.Write(info, 0, info.Length)
            fs.Flush()
        End Using
        ' The temporary file is handed to Process.Start to be opened outside the form.
        Dim myProcess As Process = Process.Start(nomTmp)
    End Sub
    ''' <summary>
    ''' Same load as btnCargaSi, but it leaves FrmCarga as it is.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs)
        If modificar Then
            CargaPlantilla()
        End If
    End Sub
    Private Sub frmPlantillas2_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub
    ''' <summary>
    ''' Runs on every activation, including when Instance calls Activate, so the name box always
    ''' gets the focus.
    ''' </summary>
    Private Sub frmPlantillas2_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtNomPlantilla.Focus()
    End Sub

    ''' <summary>
    ''' Yes loads the stored template and then removes the overlay.
    ''' </summary>
    Private Sub btnCargaSi_Click(sender As Object, e As EventArgs) Handles btnCargaSi.Click
        If modificar Then
            CargaPlantilla()
            FrmCarga.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' No only removes the overlay and leaves the form empty. A save then writes under whatever
    ''' name is typed.
    ''' </summary>
    Private Sub btnCargaNo_Click(sender As Object, e As EventArgs) Handles btnCargaNo.Click
        If modificar Then
            FrmCarga.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The four buttons only check their radio. Panels and colours follow from
    ''' rbPlantilla_CheckedChanged.
    ''' </summary>
    Private Sub btnPlantilla1_Click(sender As Object, e As EventArgs) Handles btnPlantilla3.Click, btnPlantilla2.Click, btnPlantilla1.Click, btnPlantilla4.Click
        If sender.Name = btnPlantilla1.Name Then
            rbPlantilla1.Checked = True
        ElseIf sender.Name = btnPlantilla2.Name Then
            rbPlantilla2.Checked = True
        ElseIf sender.Name = btnPlantilla3.Name Then
            rbPlantilla3.Checked = True
        ElseIf sender.Name = btnPlantilla4.Name Then
            rbPlantilla4.Checked = True
        End If
    End Sub

    Private Sub tmrGuardado_Tick(sender As Object, e As EventArgs) Handles tmrGuardado.Tick
        ' Disabling the timer first makes it fire only once per save.
        tmrGuardado.Enabled = False
        lblGuardado.Visible = False
        Me.Close()
    End Sub

    Private Sub txtNomPlantilla_GotFocus(sender As Object, e As EventArgs) Handles txtNomPlantilla.GotFocus

    End Sub

    Private Sub txtNomPlantilla_LostFocus(sender As Object, e As EventArgs) Handles txtNomPlantilla.LostFocus

    End Sub

    Private Sub frmPlantillas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Lets the next Instance call build a new form instead of activating this closed one.
        _instance = Nothing
    End Sub

    ''' <summary>
    ''' Copies the chosen image into the images folder, where the template record points to it.
    ''' </summary>
    Private Sub CopiarImagen(ByVal ruta As String)
        ' Only the file name is kept, so two images with the same name from different folders end
        ' up as one file, and the later copy overwrites the earlier.
        Dim destino As String = Application.StartupPath & "\images\" & Path.GetFileName(ruta)
        ' A case-insensitive comparison of the full paths skips the copy when the chosen file
        ' already is the destination, since copying a file onto itself would fail. Picking
        ' StartupPath\images\logo.png therefore copies nothing.
        If String.Compare(Path.GetFullPath(ruta), Path.GetFullPath(destino), True) <> 0 Then
            ' CreateDirectory does nothing when the folder already exists.
            Directory.CreateDirectory(Application.StartupPath & "\images")
            File.Copy(ruta, destino, True)
        End If
    End Sub
End Class
