''' <summary>
''' User control that shows a button or a picture in the same area, with an optional caption below,
''' and hands clicks and pointer moves to its host.
''' </summary>
Public Class ObjetoPanel
    ''' <summary>
    ''' Valor returns an empty string, not Nothing, until it is first set.
    ''' </summary>
    Private _valor As Object = ""

    'delegados 
    Public Delegate Sub ClickBotonEventHandler(ByVal sender As Object, ByVal contenedor As ObjetoPanel)
    Public Delegate Sub MouseMouveBotonEventHandler(ByVal sender As Object, ByVal contenedor As ObjetoPanel)
    'los eventos click del botón'
    Public Event ClickBoton As ClickBotonEventHandler
    Public Event MouseMouveBoton As MouseMouveBotonEventHandler

    Private Sub cmdBoton_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles cmdBoton.Click
        ' sender is the inner button, not this control; the ObjetoPanel comes as the second
        ' argument.
        RaiseEvent ClickBoton(sender, Me) 'nos mandamos el objeto del contenedor de donde ha salido el botón
    End Sub

    Private Sub picImagen_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles picImagen.Click 'aplica para la imagen'
        ' The picture raises the same ClickBoton event, so the host cannot tell a button click
        ' from a picture click except through sender.
        RaiseEvent ClickBoton(sender, Me) 'nos mandamos el objeto del contenedor de donde ha salido la imagen
    End Sub

    ''' <summary>
    ''' One handler serves both inner controls and runs on every pointer move; the pointer position
    ''' in e is not passed on.
    ''' </summary>
    Private Sub cmdBoton_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdBoton.MouseMove, picImagen.MouseMove
        RaiseEvent MouseMouveBoton(sender, Me) 'nos mandamos el objeto del contenedor de donde ha salido el botón
    End Sub

    Public Sub New()
        Call InitializeComponent() 'inicializamos los componentes

        ' This must run after InitializeComponent, since the button copies the picture's size from
        ' it; a later change to the picture's size is not copied.
        cmdBoton.Top = 5 'Al poner un control encima del otro, los quitamos"
        cmdBoton.Left = 5
        cmdBoton.Height = picImagen.Height
        cmdBoton.Width = picImagen.Width
        cmdBoton.Tag = "3885" 'miramos si el control es nuestro o está modificado
        lblTexto.Tag = "3885" 'miramos si el control es nuestro o está modificado
        picImagen.Tag = "3885" 'miramos si el control es nuestro o está modificado

    End Sub
#Region "Propiedades Panel"
    Public Property Valor As Object
        Get
            Return (_valor)
        End Get
        Set(ByVal value As Object)
            _valor = value
        End Set
    End Property
#End Region

#Region "Propiedades del botón"
    ''' <summary>
    ''' The getter reads only the button, so MostrarBoton and MostrarImagen are opposite except when
    ''' both are hidden for the removed-item picture.
    ''' </summary>
    Public Property MostrarBoton As Boolean
        Get
            Return (cmdBoton.Visible)
        End Get
        Set(ByVal Value As Boolean)
            ' Is compares references, so only that exact Image object hides both controls; an
            ' equal copy does not. Set ImagenPictureBox before this property, because changing the
            ' image afterwards does not re-run this check.
            If picImagen.Image Is StandardModule1.SolmeVik.Documentation.ObjetoEliminado Then
                cmdBoton.Visible = False
                picImagen.Visible = False
            Else
                cmdBoton.Visible = Value
                picImagen.Visible = Not (Value)
            End If

        End Set
    End Property

    Public Property MostrarImagen As Boolean
        Get
            Return (picImagen.Visible)
        End Get
        Set(ByVal Value As Boolean)
            ' Same rule as MostrarBoton: with the removed-item picture both controls stay hidden
            ' whatever Value is passed.
            If picImagen.Image Is StandardModule1.SolmeVik.Documentation.ObjetoEliminado Then
                cmdBoton.Visible = False
                picImagen.Visible = False
            Else
                cmdBoton.Visible = Not Value
                picImagen.Visible = Value
            End If
        End Set
    End Property

    Public Property ImagenPictureBox As System.Drawing.Image
        Get
            Return (picImagen.Image)
        End Get
        Set(ByVal Value As System.Drawing.Image)
            picImagen.Image = Value
        End Set
    End Property

    Public Property ColorPictureBox As System.Drawing.Color
        Get
            Return (picImagen.BackColor)
        End Get
        Set(ByVal Value As System.Drawing.Color)
            picImagen.BackColor = Value 'color de fondo de la imagen del botón
        End Set
    End Property

    Public Property ImagenBoton As System.Drawing.Image
        Get
            Return (cmdBoton.Image)
        End Get
        Set(ByVal Value As System.Drawing.Image)
            cmdBoton.Image = Value 'imágen del botón
        End Set
    End Property

    Public Property ColorBoton As System.Drawing.Color
        Get
            Return (cmdBoton.BackColor)
        End Get
        Set(ByVal Value As System.Drawing.Color)
            cmdBoton.BackColor = Value 'color de fondo del botón
        End Set
    End Property

    Public Property ColorMarcoBoton As System.Drawing.Color
        Get
            Return (cmdBoton.FlatAppearance.BorderColor)
        End Get
        Set(ByVal Value As System.Drawing.Color)
            cmdBoton.FlatAppearance.BorderColor = Value 'color del marco del boton
        End Set
    End Property

    Public Property TextoBoton As String
        Get
            Return (cmdBoton.Text)
        End Get
        Set(ByVal Value As String)
            cmdBoton.Text = Value 'texto del botón
        End Set
    End Property

    Public Property FuenteTextoBoton As System.Drawing.Font
        Get
            Return (cmdBoton.Font)
        End Get
        Set(ByVal Value As System.Drawing.Font)
            cmdBoton.Font = Value
        End Set
    End Property

    Public Property ColorLetraBoton As System.Drawing.Color
        Get
            Return (cmdBoton.ForeColor)
        End Get
        Set(ByVal Value As System.Drawing.Color)
            cmdBoton.ForeColor = Value
        End Set
    End Property

    Public Property ModoTamañoImagenPictureBox As System.Windows.Forms.PictureBoxSizeMode
        Get
            Return (picImagen.SizeMode)
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBoxSizeMode)
            picImagen.SizeMode = Value
        End Set
    End Property

#End Region

#Region "Propiedades del label"

    Public Property FuenteLabel As System.Drawing.Font
        Get
            Return (lblTexto.Font)
        End Get
        Set(ByVal Value As System.Drawing.Font)
            lblTexto.Font = Value
        End Set
    End Property

    Public Property TextoLabel As String 'texto del label'
        Get
            Return (lblTexto.Text)
        End Get
        Set(ByVal Value As String)
            lblTexto.Text = Value
        End Set
    End Property

    Public Property ColorLetraLabel As System.Drawing.Color 'color de fuente del label'
        Get
            Return (lblTexto.ForeColor)
        End Get
        Set(ByVal Value As System.Drawing.Color)
            lblTexto.ForeColor = Value
        End Set
    End Property

    Public Property ColorFondoLabel As System.Drawing.Color
        Get
            Return (lblTexto.BackColor)
        End Get
        Set(ByVal Value As System.Drawing.Color)
            lblTexto.BackColor = Value 'color de fondo del label'
        End Set
    End Property

    Public Property AlineacionTextoLabel As System.Drawing.ContentAlignment
        Get
            Return (lblTexto.TextAlign)
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            lblTexto.TextAlign = Value 'alineacion del label'
        End Set
    End Property

    Public Property VisibleLabel As Boolean 'si tenemos que mostrar o no el texto
        Get
            Return (lblTexto.Visible)
        End Get
        Set(ByVal Value As Boolean)
            lblTexto.Visible = Value
            ' Heights come from the control's height at the moment of setting and do not follow a
            ' later resize. Example: Height 100 and a label 20 high gives 80 when Value is False.
            If Value = True Then 'si la opcion esta activada ajutar los tamaños
                Me.picImagen.Height = Me.Height
                cmdBoton.Height = Me.Height
            Else
                Me.picImagen.Height = Me.Height - lblTexto.Height
                cmdBoton.Height = Me.Height - lblTexto.Height
            End If
        End Set
    End Property


#End Region
End Class
