' A dialog for editing one client's name, tax ID and address in the clientes table, keyed by the
' code passed to the constructor. The constructor builds, colours, resizes and places the form,
' stores the database type in Principal.tipo_programa, then translates the form if a non-default
' language was given. On Load it creates the ConexionNet wrapper and, only when VeriFactu is
' active, fills the text boxes from the stored client data. Accept writes the fields back to the
' row and closes with OK; Exit closes with Cancel.
Imports ComprobacionQR
Imports System.Data.OleDb
Public Class frmClienteGenerico
    Dim con As OleDbConnection
    Dim cf As ColorearNet
    ''' <summary>
    ''' The default equals the resource value that cargarIdioma compares against, so leaving it
    ''' unchanged skips translation.
    ''' </summary>
    Dim idioma As String = My.Resources.Principal_ES.TODOS_CAMPOS
    Dim ic As IdiomasNet
    Dim cod_cliente As Long
    Dim R As RedimensionarNet

    Dim ConexionBase As ConexionNet

    ''' <summary>
    ''' banTienesTicketBai is the only one of these flags that the form reads or writes.
    ''' </summary>
    Dim banomb As Boolean = False
    Dim banNIF As Boolean = False
    Dim banDom As Boolean = False
    Dim banRazS As Boolean = False
    Dim banTienesTicketBai As Boolean = False

    ''' <summary>
    ''' InitializeComponent runs inside lanzarPrincipal, so it must come before cargarIdioma, which
    ''' translates the controls it creates.
    ''' </summary>
    Public Sub New(ByVal _con As OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size, ByVal _codCliente As Long)
        con = _con
        idioma = _idioma
        cf = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        R = New RedimensionarNet(con, disco_num, procesador)
        cod_cliente = _codCliente

        lanzarPrincipal(tamaño, posicion)
        cargarIdioma()

    End Sub

    Private Sub cargarIdioma()
        If idioma <> My.Resources.Principal_ES.TODOS_CAMPOS Then
            ic = New IdiomasNet

            ic.TraducirFormulario(con, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)

        Me.InitializeComponent()

        cf.ColorearFormulario(Me)

        'CADA X INCREMENTO HEMOS DE REVISAR EL REDIMENCIONAR DEL FICHERO
        R.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        Me.Top = posicion.Y
        Me.Left = posicion.X

        Principal.tipo_programa = obtenerNombreBD()


    End Sub


    ''' <summary>
    ''' The name starts as the file name of the data source, cut at its first dot, so
    ''' "C:\data\tienda.mdb" becomes "TIENDA". When the lowercased connection string contains either
    ''' server marker, con.Database replaces that name. When it also contains either of the two
    ''' further markers, the name becomes "SW" and the shared flag is set. The result is always
    ''' uppercased.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim nombreBD As String = ""

        nombreBD = Split(System.IO.Path.GetFileName(con.DataSource), ".")(0)
        If LCase(con.ConnectionString).Contains(My.Resources.FUC.ACCESS) Or LCase(con.ConnectionString).Contains(My.Resources.FUC.SQL_SERVER) Then
            nombreBD = con.Database
            If LCase(con.ConnectionString).Contains(My.Resources.FUC.SW) Or LCase(con.ConnectionString).Contains(My.Resources.FUC.ralravio2016) Then
                ' This only ever sets bdGarravio to True and never clears it.
                Principal.bdGarravio = True
                nombreBD = "SW"
            End If
        End If

        Return UCase(nombreBD)
    End Function

    ''' <summary>
    ''' This reads the same outputs as the VeriFactu variant below. Only the name, the NI output and
    ''' the address reach the form.
    ''' </summary>
    Private Sub ObtenerDatosTicketBaiClienteCodigo()

        Dim nombreC As String = ""
        Dim Cif As String = ""
        Dim NI As String = ""
        Dim nif As String = ""
        Dim domC As String = ""
        Dim pais As String = ""
        Dim banGenerico As Boolean = False

        ' It depends on ConexionBase, which exists only after Load has run.
        nombreC = FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigoSinValidar(ConexionBase, cod_cliente, Cif, NI, nif, domC, banGenerico, pais)

        txtnombre.Text = nombreC
        txtNIF.Text = NI
        txtDireccion.Text = domC

    End Sub

    Private Sub ObtenerDatosVeriFactuClienteCodigo()

        Dim nombreC As String = ""
        Dim Cif As String = ""
        Dim NI As String = ""
        Dim nif As String = ""
        Dim domC As String = ""
        Dim pais As String = ""
        Dim banGenerico As Boolean = False

        nombreC = FuncionesComunes.ObtenerDatosVeriFactuClienteXCodigoSinValidar(ConexionBase, cod_cliente, Cif, NI, nif, domC, banGenerico, pais)

        txtnombre.Text = nombreC
        txtNIF.Text = NI
        txtDireccion.Text = domC

    End Sub

    ''' <summary>
    ''' Any of the three resource markers rejects the value at once. Otherwise it is accepted if it
    ''' passes the CIF, NIF or NIE check, tried in that order.
    ''' </summary>
    Function validarDni(ByVal dni As String) As Boolean
        Dim valido As Boolean = True

        If dni.Contains(My.Resources.Principal_ES.PRUEBA_MAYUS) Or dni.Contains(My.Resources.FUC.Espacios2) Or dni.Contains(My.Resources.FUC.LITERAL_00000000A) Then
            valido = False
            Return valido
        End If

        Dim BanCIF As Boolean = CalculosCIFDNI.ValidarCIF(dni)
        If BanCIF Then
            Return valido
        End If

        valido = False

        Dim ban As Boolean = FuncionesComunes.Verificar_NIF(dni)

        If ban Then
            valido = True
            Return valido
        End If

        valido = False

        Dim banNie As Boolean = FuncionesComunes.Verificar_NIE(dni)
        If banNie Then
            valido = True
            Return valido
        End If

        valido = False
        Return valido
    End Function

    ''' <summary>
    ''' The result is True only when the VeriFactu flag is set and both name and NIF are non-empty.
    ''' If the flag is off, it is always False.
    ''' </summary>
    Public Function comprobarObligatorios() As Boolean

        'ELEMENTOS TEXTO OBLIGATORIOS
        If banTienesTicketBai Then If txtnombre.Text.Length > 0 And txtNIF.Text.Length > 0 Then Return True
        Return False

    End Function

    Private Sub txtNombre_GotFocus(sender As Object, e As EventArgs) Handles txtnombre.GotFocus
        ' Selecting all the text lets typing replace the current value.
        sender.BackColor = cf.ObtenerColor_Foco
        sender.SelectAll()
    End Sub

    Private Sub txtNombre_LostFocus(sender As Object, e As EventArgs) Handles txtnombre.LostFocus
        sender.BackColor = cf.ObtenercolorTextBox

    End Sub


    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click

        If comprobarObligatorios() Then

            Dim codigoactivacion As String = ""

            Dim StrSql As String = ""

            ' Single quotes are doubled so they survive inside the SQL literal, so O'Neil becomes
            ' O''Neil.
            StrSql = StrSql & "nombre = '" & Replace(txtnombre.Text, "'", "''") & "', "
            StrSql = StrSql & "nif = '" & Replace(txtNIF.Text, "'", "''") & "', "
            StrSql = StrSql & "domicilio = '" & Replace(txtDireccion.Text, "'", "''") & "', "
            ' codigoactivacion is never assigned, so this column is always written as an empty
            ' string.
            StrSql = StrSql & "CodigoGrupoCliente = '" & codigoactivacion & "', "

            ' The checkbox is stored as '1' or '0'.
            StrSql = StrSql & "GenericoNIFDesarrollo = '" & IIf(chkGenerico.Checked, 1, 0) & "', "

            ' The WHERE clause limits the update to the row whose COD equals the code passed to
            ' the constructor.
            ConexionBase.Update_BD_Local("clientes", StrSql, "", False, " where COD = " & cod_cliente, False, "", "", "", -1)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Else
            MsgBox(My.Resources.Principal_ES.MSG_RELLENO, MsgBoxStyle.Information, My.Resources.Principal_ES.ERROR_MAYUS)
        End If
    End Sub


    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub Cliente_Normal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The connection wrapper is created here rather than in the constructor, so the loaders
        ' and Accept need Load to have run first.
        ConexionBase = New ConexionNet(con)
        Me.BackColor = cf.ObtenerColor_Barras
        ' The flag is set from the VeriFactu check, and it is the flag that gates both loading
        ' here and validation on Accept.
        If FuncionesComunes.TieneActivadoVeriFactu(ConexionBase) Then banTienesTicketBai = True
        If banTienesTicketBai Then ObtenerDatosVeriFactuClienteCodigo()
    End Sub


End Class
