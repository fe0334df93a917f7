Partial Class frmPrincipal

    ' Cajas de la ficha que ninguna de las dos listas de controles declara (la ficha copia la de proveedores).
    Friend WithEvents txtNombre As TextBox
    ''' <summary>
    ''' Created in InitializeComponent and, except for the search boxes, paired with their columns
    ''' in Campos.
    ''' </summary>
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents txtDireccion As TextBox
    Friend WithEvents txtPoblacion As TextBox
    Friend WithEvents txtProvincia As TextBox
    Friend WithEvents txtObservaciones As TextBox
    Friend WithEvents txtNomBanco As TextBox
    Friend WithEvents txtSwift As TextBox
    Friend WithEvents txtEmail2 As TextBox
    Friend WithEvents txtFacebook As TextBox
    Friend WithEvents txtTwitter As TextBox
    Friend WithEvents txtWhatsapp As TextBox
    Friend WithEvents txtYoutube As TextBox

    ''' <summary>
    ''' A text of Nothing keeps the control's own default text. Each control ends up a child of
    ''' padre.
    ''' </summary>
    Private Sub Poner(ByVal padre As Control, ByVal c As Control, ByVal nombre As String, ByVal x As Integer, ByVal y As Integer, ByVal ancho As Integer, ByVal alto As Integer, Optional ByVal texto As String = Nothing)
        c.Name = nombre
        c.Location = New Point(x, y)
        c.Size = New Size(ancho, alto)
        If texto IsNot Nothing Then c.Text = texto
        padre.Controls.Add(c)
    End Sub

    ' Una fila de la ficha: etiqueta y campo.
    Private Sub Fila(ByVal padre As Control, ByVal etiqueta As Label, ByVal nombreEtiqueta As String, ByVal texto As String, ByVal campo As Control, ByVal nombre As String, ByVal y As Integer, Optional ByVal ancho As Integer = 380)
        ' The label sits 3 px lower than the field so both texts line up. Fields start at x 110
        ' and are 380 wide unless ancho says otherwise.
        Poner(padre, etiqueta, nombreEtiqueta, 5, y + 3, 105, 20, texto)
        Poner(padre, campo, nombre, 110, y, ancho, 22)
    End Sub

    ''' <summary>
    ''' Returns the same column typed as T so it can be assigned to its typed field. The image
    ''' columns get an empty DataPropertyName and stay unbound.
    ''' </summary>
    Private Function Columna(Of T As DataGridViewColumn)(ByVal c As T, ByVal nombre As String, ByVal propiedad As String, ByVal titulo As String, ByVal visible As Boolean) As T
        c.Name = nombre
        c.DataPropertyName = propiedad
        c.HeaderText = titulo
        c.Visible = visible
        Return c
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Components = New System.ComponentModel.Container()
        Me.SuspendLayout()
        Me.Text = "Agencias de Transporte"
        Me.ClientSize = New Size(1024, 740)
        Me.StartPosition = FormStartPosition.CenterScreen

        Panel1 = New Panel : Poner(Me, Panel1, "Panel1", 0, 0, 1024, 60)
        LblTitulo = New Label : Poner(Panel1, LblTitulo, "lblTitulo", 10, 10, 500, 40, "Agencias de Transporte")
        LblTitulo.Font = New Font(Me.Font.FontFamily, 18)
        PictureBox1 = New PictureBox : Poner(Panel1, PictureBox1, "PictureBox1", 960, 5, 50, 50)

        Panel3 = New Panel : Poner(Me, Panel3, "Panel3", 0, 61, 1024, 600)
        Panel5 = New Panel : Poner(Panel3, Panel5, "Panel5", 10, 5, 480, 56)
        Label10 = New Label : Poner(Panel5, Label10, "Label10", 5, 6, 125, 20, "Buscar por nombre:")
        BuscaNombre = New TextBox : Poner(Panel5, BuscaNombre, "BuscaNombre", 130, 3, 340, 22)
        Label11 = New Label : Poner(Panel5, Label11, "Label11", 5, 32, 125, 20, "Buscar por C.I.F.:")
        BuscaCif = New TextBox : Poner(Panel5, BuscaCif, "BuscaCif", 130, 29, 340, 22)
        Label8 = New Label : Poner(Panel3, Label8, "Label8", 10, 66, 480, 20, "Listado de agencias de transporte")
        AgenciaTransportesGrid = New DataGridView : Poner(Panel3, AgenciaTransportesGrid, "AgenciaTransportesGrid", 10, 88, 480, 250)
        With AgenciaTransportesGrid
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .ReadOnly = True
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            CodigoProvColumn = Columna(New DataGridViewTextBoxColumn, "codigo_prov", "codigo_prov", "Código", False)
            NombreColumn = Columna(New DataGridViewTextBoxColumn, "nombre", "nombre", "Nombre", True)
            CifColumn = Columna(New DataGridViewTextBoxColumn, "cif", "cif", "C.I.F.", True)
            TelefonoColumn = Columna(New DataGridViewTextBoxColumn, "telefono", "telefono", "Teléfono", True)
            DireccionColumn = Columna(New DataGridViewTextBoxColumn, "direccion", "direccion", "Dirección", False)
            PoblacionColumn = Columna(New DataGridViewTextBoxColumn, "poblacion", "poblacion", "Población", False)
            ProvinciaColumn = Columna(New DataGridViewTextBoxColumn, "provincia", "provincia", "Provincia", False)
            CpColumn = Columna(New DataGridViewTextBoxColumn, "cp", "cp", "C.P.", False)
            PaisColumn = Columna(New DataGridViewTextBoxColumn, "pais", "pais", "País", False)
            WebColumn = Columna(New DataGridViewTextBoxColumn, "web", "web", "Web", False)
            ObservacionesColumn = Columna(New DataGridViewTextBoxColumn, "observaciones", "observaciones", "Observaciones", False)
            NomContactoColumn = Columna(New DataGridViewTextBoxColumn, "nomcontacto", "nomcontacto", "Contacto", False)
            EmailContactoColumn = Columna(New DataGridViewTextBoxColumn, "emailcontacto", "emailcontacto", "Email", False)
            MovilContactoColumn = Columna(New DataGridViewTextBoxColumn, "movilcontacto", "movilcontacto", "Móvil", False)
            NomBancoColumn = Columna(New DataGridViewTextBoxColumn, "nombanco", "nombanco", "Banco", False)
            IbanColumn = Columna(New DataGridViewTextBoxColumn, "iban", "iban", "IBAN", False)
            Cuenta1Column = Columna(New DataGridViewTextBoxColumn, "cuenta1", "cuenta1", "Cuenta", False)
            SwiftColumn = Columna(New DataGridViewTextBoxColumn, "swift", "swift", "SWIFT", False)
            Email2Column = Columna(New DataGridViewTextBoxColumn, "email2", "email2", "Email 2", False)
            FacebookColumn = Columna(New DataGridViewTextBoxColumn, "facebook", "facebook", "Facebook", False)
            TwitterColumn = Columna(New DataGridViewTextBoxColumn, "twitter", "twitter", "Twitter", False)
            YoutubeColumn = Columna(New DataGridViewTextBoxColumn, "youtube", "youtube", "Youtube", False)
            WhatsappColumn = Columna(New DataGridViewTextBoxColumn, "whatsapp", "whatsapp", "Whatsapp", False)
            LineaColumn = Columna(New DataGridViewTextBoxColumn, "line", "line", "Line", False)
            ColorColumn = Columna(New DataGridViewTextBoxColumn, "color", "color", "Color", False)
            ImagenColumn = Columna(New DataGridViewTextBoxColumn, "imagen", "imagen", "Imagen", False)
            .Columns.AddRange(CodigoProvColumn, NombreColumn, CifColumn, TelefonoColumn, DireccionColumn, PoblacionColumn, ProvinciaColumn,
                              CpColumn, PaisColumn, WebColumn, ObservacionesColumn, NomContactoColumn, EmailContactoColumn, MovilContactoColumn,
                              NomBancoColumn, IbanColumn, Cuenta1Column, SwiftColumn, Email2Column, FacebookColumn, TwitterColumn,
                              YoutubeColumn, WhatsappColumn, LineaColumn, ColorColumn, ImagenColumn)
        End With

        ' Documentos de la agencia elegida.
        cmdNuevoDoc = New Button : Poner(Panel3, cmdNuevoDoc, "cmdNuevoDoc", 10, 345, 160, 28, "Nuevo documento")
        grid = New DataGridView : Poner(Panel3, grid, "grid", 10, 378, 480, 215)
        With grid
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .ReadOnly = True
            .RowHeadersVisible = False
            NomDocumento = Columna(New DataGridViewTextBoxColumn, "NomDocumento", "NomDocumento", "Documento", True)
            Day = Columna(New DataGridViewTextBoxColumn, "Day", "fecha", "Fecha", True)
            Hora = Columna(New DataGridViewTextBoxColumn, "Hora", "hora", "Hora", True)
            Ver = Columna(New DataGridViewImageColumn, "Ver", "", "Ver", True)
            Imprimir = Columna(New DataGridViewImageColumn, "Imprimir", "", "Imprimir", True)
            EliminarDoc = Columna(New DataGridViewImageColumn, "EliminarDoc", "", "Eliminar", True)
            ruta = Columna(New DataGridViewTextBoxColumn, "ruta", "ruta", "Ruta", False)
            .Columns.AddRange(NomDocumento, Day, Hora, Ver, Imprimir, EliminarDoc, ruta)
        End With

        ' Ficha.
        Label2 = New Label : txtNombre = New TextBox : Fila(Panel3, Label2, "Label2", "Nombre *:", txtNombre, "txtNombre", 5)
        Label12 = New Label : Cif = New TextBox : Fila(Panel3, Label12, "Label12", "C.I.F. *:", Cif, "Cif", 32)
        Label14 = New Label : txtTelefono = New TextBox : Fila(Panel3, Label14, "Label14", "Teléfono:", txtTelefono, "txtTelefono", 59)
        Label6 = New Label : txtDireccion = New TextBox : Fila(Panel3, Label6, "Label6", "Dirección:", txtDireccion, "txtDireccion", 86)
        Label7 = New Label : txtPoblacion = New TextBox : Fila(Panel3, Label7, "Label7", "Población:", txtPoblacion, "txtPoblacion", 113)
        Label13 = New Label : txtProvincia = New TextBox : Fila(Panel3, Label13, "Label13", "Provincia:", txtProvincia, "txtProvincia", 140)
        Label16 = New Label : CodigoPostal = New TextBox : Fila(Panel3, Label16, "Label16", "C.P.:", CodigoPostal, "CodigoPostal", 167)
        Label17 = New Label : Pais = New TextBox : Fila(Panel3, Label17, "Label17", "País:", Pais, "Pais", 194)
        Label3 = New Label : Web = New TextBox : Fila(Panel3, Label3, "Label3", "Web:", Web, "Web", 221)
        Label4 = New Label : txtObservaciones = New TextBox With {.Multiline = True} : Fila(Panel3, Label4, "Label4", "Observaciones:", txtObservaciones, "txtObservaciones", 248)
        txtObservaciones.Height = 70
        For Each c As Control In New Control() {Label2, txtNombre, Label12, Cif, Label14, txtTelefono, Label6, txtDireccion, Label7, txtPoblacion, Label13, txtProvincia,
                                                Label16, CodigoPostal, Label17, Pais, Label3, Web, Label4, txtObservaciones}
            c.Left += 500
        Next

        DatosContactoButton = New Button : Poner(Panel3, DatosContactoButton, "DatosContactoButton", 505, 325, 160, 28, "Datos de contacto")
        DatosBancoButton = New Button : Poner(Panel3, DatosBancoButton, "DatosBancoButton", 670, 325, 160, 28, "Datos bancarios")
        cmdRedes = New Button : Poner(Panel3, cmdRedes, "cmdRedes", 835, 325, 160, 28, "Redes sociales")

        FrContacto = New Panel : Poner(Panel3, FrContacto, "FrContacto", 500, 355, 510, 165)
        Label5 = New Label : Contacto = New TextBox : Fila(FrContacto, Label5, "Label5", "Contacto:", Contacto, "Contacto", 5)
        Label15 = New Label : Movil = New TextBox : Fila(FrContacto, Label15, "Label15", "Móvil:", Movil, "Movil", 32)
        Label9 = New Label : Email = New TextBox : Fila(FrContacto, Label9, "Label9", "Email:", Email, "Email", 59, 340)
        picEnviarCorreo1 = New PictureBox : Poner(FrContacto, picEnviarCorreo1, "picEnviarCorreo1", 460, 59, 30, 22)

        FrBanco = New Panel : Poner(Panel3, FrBanco, "FrBanco", 500, 355, 510, 165)
        FrBanco.Visible = False
        Label19 = New Label : txtNomBanco = New TextBox : Fila(FrBanco, Label19, "Label19", "Banco:", txtNomBanco, "txtNomBanco", 5)
        Label18 = New Label : Iban = New TextBox : Fila(FrBanco, Label18, "Label18", "IBAN:", Iban, "Iban", 32)
        Label20 = New Label : Cuenta = New MaskedTextBox : Fila(FrBanco, Label20, "Label20", "Cuenta:", Cuenta, "Cuenta", 59)
        Label1 = New Label : txtSwift = New TextBox : Fila(FrBanco, Label1, "Label1", "SWIFT:", txtSwift, "txtSwift", 86)

        FrRedesSociales = New Panel : Poner(Panel3, FrRedesSociales, "FrRedesSociales", 500, 355, 510, 165)
        FrRedesSociales.Visible = False
        Label51 = New Label : txtEmail2 = New TextBox : Fila(FrRedesSociales, Label51, "Label51", "Email 2:", txtEmail2, "txtEmail2", 5, 340)
        PicEnviarCorreo2 = New PictureBox : Poner(FrRedesSociales, PicEnviarCorreo2, "PicEnviarCorreo2", 460, 5, 30, 22)
        Label50 = New Label : txtFacebook = New TextBox : Fila(FrRedesSociales, Label50, "Label50", "Facebook:", txtFacebook, "txtFacebook", 32, 340)
        PicFacebook = New PictureBox : Poner(FrRedesSociales, PicFacebook, "PicFacebook", 460, 32, 30, 22)
        Label49 = New Label : txtTwitter = New TextBox : Fila(FrRedesSociales, Label49, "Label49", "Twitter:", txtTwitter, "txtTwitter", 59, 340)
        PicTwitter = New PictureBox : Poner(FrRedesSociales, PicTwitter, "PicTwitter", 460, 59, 30, 22)
        Label60 = New Label : txtYoutube = New TextBox : Fila(FrRedesSociales, Label60, "Label60", "Youtube:", txtYoutube, "txtYoutube", 86, 340)
        PicYoutube = New PictureBox : Poner(FrRedesSociales, PicYoutube, "PicYoutube", 460, 86, 30, 22)
        Label47 = New Label : txtWhatsapp = New TextBox : Fila(FrRedesSociales, Label47, "Label47", "Whatsapp:", txtWhatsapp, "txtWhatsapp", 113, 340)
        PictureBox2 = New PictureBox : Poner(FrRedesSociales, PictureBox2, "PictureBox2", 460, 113, 30, 22)
        Label52 = New Label : Linea = New TextBox : Fila(FrRedesSociales, Label52, "Label52", "Line:", Linea, "Linea", 140, 340)
        PictureBox3 = New PictureBox : Poner(FrRedesSociales, PictureBox3, "PictureBox3", 460, 140, 30, 22)

        ' Color e imagen del botón en el TPV.
        Panel6 = New Panel : Poner(Panel3, Panel6, "Panel6", 500, 525, 510, 70)
        Label27 = New Label : Poner(Panel6, Label27, "Label27", 5, 8, 300, 20, "Haz click para cambiar el color del botón en el TPV")
        picColorTPV = New Button : Poner(Panel6, picColorTPV, "picColorTPV", 310, 5, 60, 26)
        cmdQuitarColor = New Button : Poner(Panel6, cmdQuitarColor, "cmdQuitarColor", 380, 5, 120, 26, "Quitar color")
        Label28 = New Label : Poner(Panel6, Label28, "Label28", 5, 40, 300, 20, "Haz click para subir tu imagen(.jpg)")
        picImagenTPV = New PictureBox : Poner(Panel6, picImagenTPV, "picImagenTPV", 310, 36, 60, 30)
        picImagenTPV.SizeMode = PictureBoxSizeMode.Zoom
        cmdQuitarImagen = New Button : Poner(Panel6, cmdQuitarImagen, "cmdQuitarImagen", 380, 38, 120, 26, "Quitar imagen")

        ' Confirmación del borrado.
        FrEliminar = New Panel : Poner(Panel3, FrEliminar, "FrEliminar", 61, 64, 600, 300)
        FrEliminar.Visible = False
        FrEliminar.BorderStyle = BorderStyle.FixedSingle
        Panel4 = New Panel : Poner(FrEliminar, Panel4, "Panel4", 0, 0, 600, 40)
        Label21 = New Label : Poner(Panel4, Label21, "Label21", 10, 10, 300, 20, "Atención")
        Label23 = New Label : Poner(FrEliminar, Label23, "Label23", 20, 60, 560, 20, "Se va a eliminar definitivamente el registro...")
        LblDescripcion = New Label : Poner(FrEliminar, LblDescripcion, "lblDescripcion", 20, 90, 560, 20, "¿Seguro que deseas eliminarlo?")
        LblInfo = New Label : Poner(FrEliminar, LblInfo, "lblInfo", 20, 120, 560, 40, "Si continúa, se presentarán nuevos datos en blanco para nuevas entradas...")
        EliminarProveedorButton = New Button : Poner(FrEliminar, EliminarProveedorButton, "EliminarProveedorButton", 20, 230, 200, 40, "Eliminar agencia")
        CancelarEliminarButton = New Button : Poner(FrEliminar, CancelarEliminarButton, "CancelarEliminarButton", 380, 230, 200, 40, "Cancelar")

        ' Envío de correo, sobre el listado.
        frEnviarEmail = New Panel : Poner(Panel3, frEnviarEmail, "frEnviarEmail", 10, 88, 480, 400)
        frEnviarEmail.Visible = False
        frEnviarEmail.BorderStyle = BorderStyle.FixedSingle
        Label56 = New Label : Poner(frEnviarEmail, Label56, "Label56", 10, 10, 400, 20, "Enviar correo a la agencia")
        Label57 = New Label : Poner(frEnviarEmail, Label57, "Label57", 10, 43, 70, 20, "Para:")
        txtDirEnvio = New TextBox : Poner(frEnviarEmail, txtDirEnvio, "txtDirEnvio", 80, 40, 380, 22)
        Label58 = New Label : Poner(frEnviarEmail, Label58, "Label58", 10, 73, 70, 20, "Asunto:")
        txtAsunto = New TextBox : Poner(frEnviarEmail, txtAsunto, "txtAsunto", 80, 70, 380, 22)
        Label55 = New Label : Poner(frEnviarEmail, Label55, "Label55", 10, 100, 70, 20, "Mensaje:")
        txtMensajeCorreo = New TextBox With {.Multiline = True, .MaxLength = 500} : Poner(frEnviarEmail, txtMensajeCorreo, "txtMensajeCorreo", 10, 122, 450, 200)
        Label59 = New Label : Poner(frEnviarEmail, Label59, "Label59", 10, 330, 150, 20, "Caracteres restantes:")
        lblCaracteres = New Label : Poner(frEnviarEmail, lblCaracteres, "lblCaracteres", 160, 330, 60, 20, "500")
        cmdEnviarEmail = New Button : Poner(frEnviarEmail, cmdEnviarEmail, "cmdEnviarEmail", 250, 355, 100, 30, "Enviar")
        cmdCancelarEmail = New Button : Poner(frEnviarEmail, cmdCancelarEmail, "cmdCancelarEmail", 360, 355, 100, 30, "Cancelar")
        frEnviarEmail.BringToFront()
        FrEliminar.BringToFront()

        ' Botones del pie: listado, o guardar / cancelar mientras se edita.
        Panel2 = New Panel : Poner(Me, Panel2, "Panel2", 0, 665, 1024, 70)
        NuevoButton = New Button : Poner(Panel2, NuevoButton, "NuevoButton", 10, 10, 160, 50, "Nueva agencia")
        EliminarButton = New Button : Poner(Panel2, EliminarButton, "EliminarButton", 180, 10, 160, 50, "Eliminar agencia")
        AyudaButton = New Button : Poner(Panel2, AyudaButton, "AyudaButton", 700, 10, 100, 50, "Ayuda")
        cmdYoutube = New Button : Poner(Panel2, cmdYoutube, "cmdYoutube", 810, 10, 100, 50, "Video")
        SalirButton = New Button : Poner(Panel2, SalirButton, "SalirButton", 914, 10, 100, 50, "Volver")
        FrOkCancel = New Panel : Poner(Me, FrOkCancel, "FrOkCancel", 0, 665, 1024, 70)
        FrOkCancel.Visible = False
        GuardarButton = New Button : Poner(FrOkCancel, GuardarButton, "GuardarButton", 10, 10, 160, 50, "Guardar")
        CancelarButton = New Button : Poner(FrOkCancel, CancelarButton, "CancelarButton", 180, 10, 160, 50, "Cancelar")

        Me.ResumeLayout(False)
    End Sub

End Class
