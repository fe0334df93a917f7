''' <summary>
''' Dialog that checks an invoice number before a rectification is generated against it, as its
''' messages state. Each constructor stores the connection, language, number and optional boleta
''' flag, and builds the colouring and resizing helpers. lanzarPrincipal then creates the controls
''' and fills in the number, and cargarIdiomaFormulario translates them. Load creates the
''' ConexionNet that the accept handler queries, and the dialog closes with OK only when both of
''' that handler's checks pass.
''' </summary>
Public Class frmAvisoAnulacionVF

    Dim con As OleDb.OleDbConnection
    Dim colorea As ColorearNet
    ''' <summary>
    ''' Defaults to the Castilian resource string, but every constructor overwrites it with the
    ''' caller's language.
    ''' </summary>
    Dim Idioma As String = My.Resources.Recursos.ResourceManager.GetString("CADENA_Castellano")
    Dim TraduccionIdiomas As IdiomasNet
    Dim Redimensionar As RedimensionarNet
    Dim numero_factura As Long
    ''' <summary>
    ''' Stays False when the seven-argument constructor is used, so both checks in cmdAceptar_Click
    ''' then run in invoice mode.
    ''' </summary>
    Dim esBoleta As Boolean = False

    ''' <summary>
    ''' Constructor de la clase
    ''' </summary>
    ''' <param name="_con">Connexio a la base de dades</param>
    ''' <param name="disco_num">Numero de Disc dur</param>
    Public Sub New(ByVal _con As OleDb.OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size, ByVal numero As Long)
        con = _con
        Idioma = _idioma
        numero_factura = numero
        colorea = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType.ToString)
        Redimensionar = New RedimensionarNet(con, disco_num, procesador)
        ' Must run after colorea and Redimensionar exist and before cargarIdiomaFormulario,
        ' because it calls InitializeComponent and there are no controls to translate until then.
        lanzarPrincipal(tamaño, posicion, numero)
        cargarIdiomaFormulario()
    End Sub

    ''' <summary>
    ''' Constructor de la clase indicando si se trata de una boleta
    ''' </summary>
    ''' <param name="_con">Connexio a la base de dades</param>
    ''' <param name="disco_num">Numero de Disc dur</param>
    Public Sub New(ByVal _con As OleDb.OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size, ByVal numero As Long, ByVal _esBoleta As Boolean)
        con = _con
        Idioma = _idioma
        numero_factura = numero
        esBoleta = _esBoleta
        colorea = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType.ToString)
        Redimensionar = New RedimensionarNet(con, disco_num, procesador)
        lanzarPrincipal(tamaño, posicion, numero)
        cargarIdiomaFormulario()
    End Sub


    Private Sub cargarIdiomaFormulario()
        ' Castilian is treated as the designer's own language, so the form is translated only for
        ' any other language.
        If Idioma <> My.Resources.Recursos.CADENA_Castellano Then
            TraduccionIdiomas = New IdiomasNet
            TraduccionIdiomas.TraducirFormulario(con, Me)
        End If
    End Sub

    ''' <summary>
    ''' Prepara la posició en el fomulari i li dona color 
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point, ByVal numero As Long)
        InitializeComponent()
        colorea.ColorearFormulario(Me)
        ' Scales the form from its designer size to the size supplied by the caller.
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        ' Replaces the placeholder with the number, so with numero 1234 each "XXXXXX" in the label
        ' becomes "1234".
        Label1.Text = Label1.Text.Replace("XXXXXX", numero)

    End Sub

#Region " Botones comuns als formularis "
    Private Sub frmAvisoAnulacionVF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' cnn is first assigned here, so the accept handler relies on Load having run.
        cnn = New ConexionNet(con)
        'aplicamos los colores al formulario
        Me.BackColor = colorea.ObtenerColor_Barras
        Panel1.BackColor = colorea.ObtenerColor_Foco
    End Sub
    Private cnn As ConexionNet
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' An already rectified invoice is rejected before the sent-invoice lookup runs.
        If (FuncionesComunes.esFacturaRectificada(cnn, numero_factura, esBoleta) = False) Then
            If FuncionesComunes.ExisteNumfacturaElectronicaEnviada(cnn, numero_factura, esBoleta) = True Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                MsgBox("No se ha encontrado ninguna factura electrónica con el número de factura especificado", MsgBoxStyle.OkOnly)
            End If
        Else
            MsgBox("Ha indicado el número de una factura ya rectificada: No es posible generar rectificación sobre otra.", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Cancel tells the caller that no invoice was accepted.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class
