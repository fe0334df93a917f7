Imports System.Data.OleDb
Public Class frmAvisoAnulacionTB
    Dim con As OleDbConnection
    Dim color As ColorearNet
    Dim Idioma As String = My.Resources.Resource.Idioma_Español
    Dim IdiomasN As IdiomasNet
    Dim RedimensionarN As RedimensionarNet
    Dim numero As Long
    Dim esBoleta As Boolean = False
    Dim conAfi As ConexionNet

    ''' <summary>
    ''' Constructor del formulario. Se recoge la conexión de los módulos para las consultas y se recgoen los parámetros que se han mandado.
    ''' </summary>
    ''' <param name="_con">Parámetro que contiene la conexión de los módulos para las consultas.</param>
    ''' <param name="disco_num"></param>
    ''' <param name="procesador"></param>
    ''' <param name="_idioma">Parámetro que define el idioma actual del módulo.</param>
    ''' <param name="posicion">Parámetro que contiene la posicion a donde se debe mover el formulario de emergente.</param>
    ''' <param name="tamaño">Parámetro que contiene el tamaño del emergente.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _con As OleDbConnection, ByVal disco_num As String, ByVal procesador As String,
               ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size, ByVal numero As Long)

        con = _con
        Idioma = _idioma
        Me.numero = numero

        'Para la redimension del formulario
        Color = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & My.Resources.Resource.Punto & Me.GetType.ToString)
        ' Color and RedimensionarN must exist before lanzarPrincipal, which uses both right after
        ' InitializeComponent.
        RedimensionarN = New RedimensionarNet(con, disco_num, procesador)

        lanzarPrincipal(tamaño, posicion, numero)

        'TRADUCIMOS EL FORMULARIO
        TraducirFormulario()

    End Sub

    ''' <summary>
    ''' Same as the other constructor but sets esBoleta, which stays False there.
    ''' </summary>
    Public Sub New(ByVal _con As OleDbConnection, ByVal disco_num As String, ByVal procesador As String,
               ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size, ByVal numero As Long, ByVal _esBoleta As Boolean)

        con = _con
        Idioma = _idioma
        Me.numero = numero
        esBoleta = _esBoleta
        'Para la redimension del formulario
        Color = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & My.Resources.Resource.Punto & Me.GetType.ToString)
        ' Color and RedimensionarN must exist before lanzarPrincipal, which uses both right after
        ' InitializeComponent.
        RedimensionarN = New RedimensionarNet(con, disco_num, procesador)

        lanzarPrincipal(tamaño, posicion, numero)

        'TRADUCIMOS EL FORMULARIO
        TraducirFormulario()

    End Sub

    Private Sub TraducirFormulario()
        'TRADUCIMOS EL FORMULARIO
        If Idioma <> My.Resources.Resource.Idioma_Español Then
            IdiomasN = New IdiomasNet
            IdiomasN.TraducirFormulario(con, Me)
        End If
    End Sub

    Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point, ByVal numero As Long)
        InitializeComponent()

        'COLOREAMOS EL FORMULARIO NUEVO
        Color.ColorearFormulario(Me)

        'REDIMENSIONAMOS EL FORMULARIO E SUS CONTROLES
        RedimensionarN.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)

        ' The number only appears if Label1's design-time text contains the numeroFactura_mensaje
        ' resource string; otherwise the text is left unchanged.
        Label1.Text = Label1.Text.Replace(My.Resources.Resource.numeroFactura_mensaje, numero)

    End Sub

    ''' <summary>
    ''' Se inicaliza la conexión. Se obtiene el color del formulario. Ponemos el color del panel.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">Parámetro que contiene los eventos del formulario.</param>
    ''' <remarks></remarks>
    Private Sub Formulario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'CREAMOS LAS CONEXIONES
        conAfi = New ConexionNet(con)

        'OBTENEMOS EL COLOR DEL FORMULARIO
        Me.BackColor = Color.ObtenerColor_Barras
        Panel1.BackColor = Color.ObtenerColor_Foco
    End Sub

    ''' <summary>
    ''' Método que se lanza cuando se presiona aceptar.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">Parámetro que contiene los eventos del formulario.</param>
    ''' <remarks></remarks>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' The rectified check comes first, so a rectified invoice gets that warning even if it was
        ' never sent.
        If Not FuncionesComunes.esFacturaRectificada(conAfi, numero, esBoleta) Then
            If FuncionesComunes.ExisteNumfacturaElectronicaEnviada(conAfi, numero, esBoleta) Then
                'DialogResult.OK para interpretarlo en las llamadas
                DialogResult = DialogResult.OK
                ' The dialog closes with OK only for an invoice that is not rectified and was
                ' sent; every warning path leaves it open.
                Me.Close()
            Else
                MsgBox(My.Resources.numerofactura_noEnviado)
            End If
        Else
            MsgBox(My.Resources.existeRectificada)
        End If

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Callers should treat any result other than OK as the receipt not being handled.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
