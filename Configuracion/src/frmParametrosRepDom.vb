''' <summary>
''' Edits up to four rows of the Empresa_FacturacionElec table, with Ids 1 to 4, each holding an
''' initial code, an initial number and an invoice count. On load, every row with a positive Id is
''' read and copied into the matching set of text boxes. On accept, each Id's row is deleted and
''' then re-inserted from its boxes when all three are filled, and FechaModif is stamped in a date
''' format chosen in the constructor from the connection string. All methods share the bd connection
''' and the colouring helper c, both set up in the constructor. Focus handlers recolour the boxes,
''' and the numeric boxes filter keystrokes.
''' </summary>
Public Class frmParametrosRepDom

    Private bd As ConexionBD.ConexionBD
    ''' <summary>
    ''' Default pattern for FechaModif. The constructor may replace it, and every GrabarDatos method
    ''' formats the current time with it under the invariant culture, so the output does not depend
    ''' on the machine's locale.
    ''' </summary>
    Private fu As String = "dd/MM/yyyy HH:mm:ss"
    Dim c As Redimensionar.Colorear
    Dim ut As Utilidades.Utilidades1
    Dim NombreDisco As String
    Dim nombreProc As String

    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        bd = _bd
        ut = _ut
        InitializeComponent()
        ' The colouring helper needs bd.conexion and the ut values, so it is built after those
        ' fields are assigned. InitializeComponent runs first so the controls exist when
        ' ColorearFormulario paints them.
        c = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        c.ColorearFormulario(Me)
        NombreDisco = ut.disco_num
        nombreProc = ut.proc

        ' Tests run in order and the first substring found wins. If none is found, fu keeps its
        ' default. For example, a connection string containing "321" gives MM/dd/yyyy, so the
        ' second of March is written as 03/02/yyyy.
        If UCase(bd.conexion.ConnectionString).Contains("123") Then
            fu = "yyyy/MM/dd HH:mm:ss"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("456") Then
            fu = "yyyy/dd/MM HH:mm:ss"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("103") Then
            fu = "dd/MM/yyyy HH:mm:ss"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("321") Then
            fu = "MM/dd/yyyy HH:mm:ss"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("654") Then
            fu = "dd/yyyy/MM HH:mm:ss"
        End If
    End Sub

    Private Sub frmParametros_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BackColor = c.ObtenerColor_Barras
        CargarDatos()

    End Sub

    Private Sub CargarDatos()
        InicializarDatos()
        Dim dr As DataTableReader

        ' Reads every row with a positive Id. The Select Case below keeps only Ids 1 to 4.
        dr = bd.ConsultaBD_DataTableReader("SELECT * FROM Empresa_FacturacionElec WHERE Id>0")

        While dr.Read
            ' A null Id becomes -1, which matches no Case, so that row is skipped. Ids above 4 are
            ' skipped the same way.
            Select Case CLng(IIf(IsDBNull(dr("Id")), -1, dr("Id")))
                Case 1
                    txtCodInicial.Text = dr("CodInicial")
                    ' Pads the number to eight digits, for example 42 becomes "00000042". CLng
                    ' strips the zeros again when the row is saved.
                    txtNroInicial.Text = Format(dr("NroInicial"), "00000000")
                    txtCantidadFac.Text = dr("CantidadFac")

                Case 2
                    txtCodInicial2.Text = dr("CodInicial")
                    txtNroInicial2.Text = Format(dr("NroInicial"), "00000000")
                    txtCantidadFac2.Text = dr("CantidadFac")

                Case 3
                    txtCodInicial3.Text = dr("CodInicial")
                    txtNroInicial3.Text = Format(dr("NroInicial"), "00000000")
                    txtCantidadFac3.Text = dr("CantidadFac")

                Case 4
                    txtCodInicial4.Text = dr("CodInicial")
                    txtNroInicial4.Text = Format(dr("NroInicial"), "00000000")
                    txtCantidadFac4.Text = dr("CantidadFac")

            End Select
        End While

        ' Closes the reader after the loop has used up every row.
        dr.Close()

    End Sub
    ''' <summary>
    ''' Clears only the first set of boxes. The other three sets keep their text unless a row read
    ''' by CargarDatos overwrites them.
    ''' </summary>
    Private Sub InicializarDatos()
        txtCodInicial.Text = ""
        txtNroInicial.Text = ""
        txtCantidadFac.Text = ""

    End Sub
    ''' <summary>
    ''' Deletes row 1 first, so a set with any blank box leaves no row 1 at all. Otherwise it
    ''' inserts NroInicial into both NroInicial and NroFinal. Single quotes in the code are doubled,
    ''' so they are stored literally. CLng raises an error for text that is not numeric or that
    ''' exceeds the Long range.
    ''' </summary>
    Private Sub GrabarDatos1()
        Dim reg As Integer
        reg = bd.GrabacionBD("DELETE FROM Empresa_FacturacionElec WHERE Id=1")

        If Len(txtCodInicial.Text) > 0 And Len(txtNroInicial.Text) > 0 And Len(txtCantidadFac.Text) > 0 Then
            reg = bd.GrabacionBD("INSERT INTO Empresa_FacturacionElec (Id,CodInicial,NroInicial,NroFinal,CantidadFac,FechaModif) " &
                                 "VALUES(1,'" & Replace(txtCodInicial.Text, "'", "''") & "'," & CStr(CLng(txtNroInicial.Text)) & "," &
                                  CStr(CLng(txtNroInicial.Text)) & "," & CStr(CLng(txtCantidadFac.Text)) & ",'" & Date.Now.ToString(fu, System.Globalization.CultureInfo.InvariantCulture) & "')")

        End If

    End Sub
    ''' <summary>
    ''' Same delete-then-insert for Id 2, using the second set of boxes.
    ''' </summary>
    Private Sub GrabarDatos2()
        Dim reg As Integer
        bd.GrabacionBD("DELETE FROM Empresa_FacturacionElec WHERE Id=2")

        If Len(txtCodInicial2.Text) > 0 And Len(txtNroInicial2.Text) > 0 And Len(txtCantidadFac2.Text) > 0 Then
            reg = bd.GrabacionBD("INSERT INTO Empresa_FacturacionElec (Id,CodInicial,NroInicial,NroFinal,CantidadFac,FechaModif) " &
                                 "VALUES(2,'" & Replace(txtCodInicial2.Text, "'", "''") & "'," & CStr(CLng(txtNroInicial2.Text)) & "," &
                                  CStr(CLng(txtNroInicial2.Text)) & "," & CStr(CLng(txtCantidadFac2.Text)) & ",'" & Date.Now.ToString(fu, System.Globalization.CultureInfo.InvariantCulture) & "')")

        End If
    End Sub
    ''' <summary>
    ''' Same delete-then-insert for Id 3, using the third set of boxes.
    ''' </summary>
    Private Sub GrabarDatos3()
        Dim reg As Integer
        reg = bd.GrabacionBD("DELETE FROM Empresa_FacturacionElec WHERE Id=3")

        If Len(txtCodInicial3.Text) > 0 And Len(txtNroInicial3.Text) > 0 And Len(txtCantidadFac3.Text) > 0 Then
            bd.GrabacionBD("INSERT INTO Empresa_FacturacionElec (Id,CodInicial,NroInicial,NroFinal,CantidadFac,FechaModif) " &
                                 "VALUES(3,'" & Replace(txtCodInicial3.Text, "'", "''") & "'," & CStr(CLng(txtNroInicial3.Text)) & "," &
                                  CStr(CLng(txtNroInicial3.Text)) & "," & CStr(CLng(txtCantidadFac3.Text)) & ",'" & Date.Now.ToString(fu, System.Globalization.CultureInfo.InvariantCulture) & "')")

        End If
    End Sub
    ''' <summary>
    ''' Same delete-then-insert for Id 4, using the fourth set of boxes.
    ''' </summary>
    Private Sub GrabarDatos4()
        Dim reg As Integer
        reg = bd.GrabacionBD("DELETE FROM Empresa_FacturacionElec WHERE Id=4")

        If Len(txtCodInicial4.Text) > 0 And Len(txtNroInicial4.Text) > 0 And Len(txtCantidadFac4.Text) > 0 Then
            bd.GrabacionBD("INSERT INTO Empresa_FacturacionElec (Id,CodInicial,NroInicial,NroFinal,CantidadFac,FechaModif) " &
                                 "VALUES(4,'" & Replace(txtCodInicial4.Text, "'", "''") & "'," & CStr(CLng(txtNroInicial4.Text)) & "," &
                                  CStr(CLng(txtNroInicial4.Text)) & "," & CStr(CLng(txtCantidadFac4.Text)) & ",'" & Date.Now.ToString(fu, System.Globalization.CultureInfo.InvariantCulture) & "')")

        End If
    End Sub

    Private Sub bt_salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_salir.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Saves the four rows in Id order, reloads them into the boxes and then closes the form.
    ''' </summary>
    Private Sub bt_aceptar_Click(sender As Object, e As EventArgs) Handles bt_aceptar.Click
        GrabarDatos1()
        GrabarDatos2()
        GrabarDatos3()
        GrabarDatos4()
        CargarDatos()
        Close()
    End Sub
    ''' <summary>
    ''' Checks the sets in order and shows a message for the first set that has an empty box,
    ''' returning False. It returns True only when all twelve boxes hold text.
    ''' </summary>
    Function ComprobarDatos() As Boolean
        Dim MsgBoxResult1 As MsgBoxResult
        If Len(txtCodInicial.Text) = 0 Or
            Len(txtNroInicial.Text) = 0 Or
            Len(txtCantidadFac.Text) = 0 Then


            MsgBoxResult1 = MsgBox("Error, el código no puede estar vacío", MsgBoxStyle.OkOnly)
            Return False
        End If
        If Len(txtCodInicial2.Text) = 0 Or
           Len(txtNroInicial2.Text) = 0 Or
           Len(txtCantidadFac2.Text) = 0 Then


            MsgBoxResult1 = MsgBox("Error, el código no puede estar vacío", MsgBoxStyle.OkOnly)
            Return False
        End If

        If Len(txtCodInicial3.Text) = 0 Or
           Len(txtNroInicial3.Text) = 0 Or
           Len(txtCantidadFac3.Text) = 0 Then


            MsgBoxResult1 = MsgBox("Error, el código no puede estar vacío", MsgBoxStyle.OkOnly)
            Return False
        End If

        If Len(txtCodInicial4.Text) = 0 Or
           Len(txtNroInicial4.Text) = 0 Or
           Len(txtCantidadFac4.Text) = 0 Then


            MsgBoxResult1 = MsgBox("Error, el código no puede estar vacío", MsgBoxStyle.OkOnly)
            Return False
        End If



        Return True
    End Function


    Private Sub txts_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            txtNroInicial.GotFocus, txtCodInicial.GotFocus, txtCantidadFac.GotFocus, txtNroInicial2.GotFocus, txtCodInicial2.GotFocus, txtCantidadFac2.GotFocus, txtNroInicial3.GotFocus, txtCodInicial3.GotFocus, txtCantidadFac3.GotFocus, txtNroInicial4.GotFocus, txtCodInicial4.GotFocus, txtCantidadFac4.GotFocus

        ' sender is typed as Object, so BackColor and SelectAll are resolved late. Every control
        ' listed in Handles is a text box that has both members.
        sender.BackColor = c.ObtenerColor_Foco
        sender.SelectAll()

    End Sub

    Private Sub txts_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    txtNroInicial.LostFocus, txtCodInicial.LostFocus, txtCantidadFac.LostFocus, txtNroInicial2.LostFocus, txtCodInicial2.LostFocus, txtCantidadFac2.LostFocus, txtNroInicial3.LostFocus, txtCodInicial3.LostFocus, txtCantidadFac3.LostFocus, txtNroInicial4.LostFocus, txtCodInicial4.LostFocus, txtCantidadFac4.LostFocus
        ' Restores the normal text-box colour that replaced the focus colour.
        sender.BackColor = c.ObtenercolorTextBox

    End Sub

    ''' <summary>
    ''' Only the number and count boxes are hooked here. The code boxes accept any character.
    ''' </summary>
    Private Sub txts_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    txtNroInicial.KeyPress, txtCantidadFac.KeyPress, txtNroInicial2.KeyPress, txtCantidadFac2.KeyPress, txtNroInicial3.KeyPress, txtCantidadFac3.KeyPress, txtNroInicial4.KeyPress, txtCantidadFac4.KeyPress
        Dim validacion As New Comprobaciones.Comprobaciones

        ' The character returned by textoSoloNumeros replaces the typed key before the box
        ' receives it.
        e.KeyChar = validacion.textoSoloNumeros(e.KeyChar) ' Solo se admite Numeros

    End Sub
End Class
