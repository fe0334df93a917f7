''' <summary>
''' Lets the user edit a stored text for one of three document kinds, each kind keyed in the
''' textoPdf table by an image path. The radio buttons set strTipoDoc_enviado and call CargarTexto,
''' which shows that kind's picture and loads its saved text. bt_aceptar_Click writes the edited
''' text back under the same key. Both constructors size and color the form, pick strFicheroPort
''' from the connection string and show the user's flag image. The Instance property keeps one open
''' form at a time.
''' </summary>
Public Class frmTextoEnvioFacturas
    Dim colorPrimario As Color
    Dim colorSecundario As Color
    Dim redimensionador As Redimensionar.Redimensionar
    Dim col As Redimensionar.Colorear

    Dim utl As Utilidades.Utilidades1
    Dim strFicheroPort As String = ""
    ''' <summary>
    ''' Single form returned by Instance until it is disposed.
    ''' </summary>
    Private Shared m_FormDefInstance As frmTextoEnvioFacturas

    Dim bd As ConexionBD.ConexionBD
    ''' <summary>
    ''' Current document kind, starting as "FAC" so the form first opens on that kind. Only "ALB",
    ''' "FAC" and "PRE" map to a key.
    ''' </summary>
    Dim strTipoDoc_enviado As String = "FAC"


    ''' <summary>
    ''' Creates a form only when none exists or the last one was closed; otherwise it activates the
    ''' existing one and ignores the arguments, so that form keeps its first connection and
    ''' utilities.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmTextoEnvioFacturas
        Get
            If m_FormDefInstance Is Nothing OrElse m_FormDefInstance.IsDisposed Then
                m_FormDefInstance = New frmTextoEnvioFacturas(_bd, _ut)
            Else
                m_FormDefInstance.Activate()
            End If
            Return m_FormDefInstance
        End Get
    End Property
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        bd = _bd
        utl = _ut
        InitializeComponent()
        '   llamada a la funcion 
        Dim redimension As New Redimensionar.Redimensionar
        ' Scales the form from its designer size to the primary screen's working area, after
        ' InitializeComponent has created the controls.
        redimension.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)


        col = New Redimensionar.Colorear(bd.conexion, utl.disco_num, utl.proc)
        col.ColorearFormulario(Me)

        ' The checks run in order and the first match wins; upper-casing makes the match ignore
        ' case. For example, a connection string containing "pedgeswebman" gives "PedGesWebMAN".
        ' If nothing matches, the value stays empty.
        If UCase(bd.conexion.ConnectionString).Contains("ALRIFENSAN") Then
            strFicheroPort = "PedGesWebSAN"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PEDGESWEBSAN") Then
            strFicheroPort = "PedGesWebSAN"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PEDGESWEBMAN") Then
            strFicheroPort = "PedGesWebMAN"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PEDGESWEBTAC") Then
            strFicheroPort = "PedGesWebTAC"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PEDGESWEBTARRAG") Then
            strFicheroPort = "PedGesWebTARRAG"
        End If

        CargarBandera()

    End Sub

    ''' <summary>
    ''' Opens its own connection and builds the utilities from the startup path, then repeats the
    ''' same setup as the other constructor.
    ''' </summary>
    Public Sub New()
        bd = ConexionBD.ConexionBD.AbrirConexion()
        utl = New Utilidades.Utilidades1(bd.conexion, "", "", "", Application.StartupPath)
        InitializeComponent()
        '   llamada a la funcion 
        Dim redimension As New Redimensionar.Redimensionar
        redimension.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)


        col = New Redimensionar.Colorear(bd.conexion, utl.disco_num, utl.proc)
        col.ColorearFormulario(Me)

        If UCase(bd.conexion.ConnectionString).Contains("ALRIFENSAN") Then
            strFicheroPort = "PedGesWebSAN"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PEDGESWEBSAN") Then
            strFicheroPort = "PedGesWebSAN"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PEDGESWEBMAN") Then
            strFicheroPort = "PedGesWebMAN"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PEDGESWEBTAC") Then
            strFicheroPort = "PedGesWebTAC"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PEDGESWEBTARRAG") Then
            strFicheroPort = "PedGesWebTARRAG"
        End If

        CargarBandera()

    End Sub

    ''' <summary>
    ''' Looks up the current login's user row and loads the file named by its idioma column from the
    ''' Imagenes folder under the startup path.
    ''' </summary>
    Private Sub CargarBandera()

        ' Any error in the query, the column or the image load skips ahead, leaving the picture
        ' cleared and hidden instead of raising.
        On Error Resume Next

        Me.Bandera.Image = Nothing
        Me.Bandera.Visible = False
        Dim consulta As String = ""

        ' Doubling the apostrophes keeps a login such as O'Neil inside the SQL literal.
        consulta = "SELECT * FROM usuarios where login='" & Replace(bd.login, "'", "''") & "'"
        ' The filter narrows by client only when idCliente is set (above -1), and by store only
        ' when both values are set.
        If bd.idCliente > -1 Then
            consulta = consulta & " AND IdCliente = " & bd.idCliente
            If bd.tienda > -1 Then
                consulta &= " AND tienda = " & bd.tienda
            End If
        End If

        Dim Asig As System.Data.DataTableReader
        Asig = bd.ConsultaBD_DataTableReader(consulta)

        If Asig.Read Then
            If IO.File.Exists(Application.StartupPath & "\Imagenes\" & Asig.Item("idioma")) Then
                Me.Bandera.Load(Application.StartupPath & "\Imagenes\" & Asig.Item("idioma"))
                ' The picture is shown only if Load actually produced an image.
                Me.Bandera.Visible = Me.Bandera.Image IsNot Nothing
            End If
        End If

        On Error GoTo 0

    End Sub


    Private Sub txtTexto_TextChanged(sender As Object, e As EventArgs) Handles txtTexto.TextChanged
        ' Shows used versus allowed characters, e.g. 12 typed with MaxLength 500 gives "12/500".
        Label2.Text = txtTexto.Text.Length & "/" & txtTexto.MaxLength
    End Sub

    Private Sub frmTextoEnvioFacturas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Stacks the three pictures in one spot so that whichever is visible appears in the same
        ' place.
        picAlbaran.Location = picFactura.Location
        picPresu.Location = picFactura.Location

        CargarTexto()
    End Sub

    ''' <summary>
    ''' Hides every picture and clears the text first, so an unrecognised kind leaves nothing shown.
    ''' It then loads Texto from the first matching row, turning DBNull into an empty string.
    ''' </summary>
    Sub CargarTexto()

        picFactura.Visible = False
        picAlbaran.Visible = False
        picPresu.Visible = False
        txtTexto.Text = ""

        Dim _imagen_in As String = ""

        Select Case UCase(strTipoDoc_enviado)
            Case "ALB" : _imagen_in = "\Imagenes\CabecerasFacturas\PelbeRia2.jpg" : picAlbaran.Visible = True
            Case "FAC" : _imagen_in = "\Imagenes\CabecerasFacturas\PelbeRia.jpg" : picFactura.Visible = True
            Case "PRE" : _imagen_in = "\Imagenes\CabecerasFacturas\PelbeRia3.jpg" : picPresu.Visible = True


        End Select
        If _imagen_in.Length > 0 Then


            ' The image path string itself is the Tipo value that identifies the row.
            Dim consulta As String = "select * from textoPdf where Tipo = '" & _imagen_in & "'"
            If bd.idCliente > -1 Then
                consulta = consulta & " AND IdCliente = " & bd.idCliente
                If bd.tienda > -1 Then
                    consulta &= " AND tienda = " & bd.tienda
                End If
            End If

            Dim _tableReader As System.Data.DataTableReader
            _tableReader = bd.ConsultaBD_DataTableReader(consulta)
            If _tableReader.Read Then
                txtTexto.Text = IIf(IsDBNull(_tableReader("Texto")) = True, "", _tableReader("Texto"))
            End If
            _tableReader.Close()

        End If


    End Sub

    ''' <summary>
    ''' Uses the same kind-to-path mapping as CargarTexto, so the saved row is the one found on
    ''' reload.
    ''' </summary>
    Private Sub bt_aceptar_Click(sender As Object, e As EventArgs) Handles bt_aceptar.Click

        Dim _imagen_in As String = ""


        Select Case UCase(strTipoDoc_enviado)
            Case "ALB" : _imagen_in = "\Imagenes\CabecerasFacturas\PelbeRia2.jpg"
            Case "FAC" : _imagen_in = "\Imagenes\CabecerasFacturas\PelbeRia.jpg"
            Case "PRE" : _imagen_in = "\Imagenes\CabecerasFacturas\PelbeRia3.jpg"

        End Select

        Dim cadena As String = ""

        cadena = "INSERT INTO textoPdf (Tipo, Texto) " & _
                 "VALUES ('" & _imagen_in & "',"
        ' Apostrophes are doubled so the text stays a single SQL literal.
        cadena = cadena & "'" & Replace(txtTexto.Text, "'", "''") & "')"

        ' Rows with this Tipo are deleted before the insert, so saving replaces the text instead
        ' of adding a second row.
        bd.Delete_BD_Local("textoPdf", " Tipo='" & _imagen_in & "'")

        bd.GrabacionBD(cadena)


        MsgBox("base de datos actualizada correctamente")
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both on the button being unchecked and on the one being checked.
    ''' Testing Checked makes only the newly selected button reload the text.
    ''' </summary>
    Private Sub rbFactura_CheckedChanged(sender As Object, e As EventArgs) Handles rbFactura.CheckedChanged
        If rbFactura.Checked = True Then
            strTipoDoc_enviado = "FAC"

            CargarTexto()

        End If
    End Sub
    Private Sub rbPresu_CheckedChanged(sender As Object, e As EventArgs) Handles rbPresu.CheckedChanged
        If rbPresu.Checked = True Then
            strTipoDoc_enviado = "PRE"

            CargarTexto()

        End If
    End Sub
    Private Sub rbAlbaran_CheckedChanged(sender As Object, e As EventArgs) Handles rbAlbaran.CheckedChanged
        If rbAlbaran.Checked = True Then
            strTipoDoc_enviado = "ALB"

            CargarTexto()

        End If
    End Sub

    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        Me.Close()
    End Sub
End Class
