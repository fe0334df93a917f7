' Shows the store's open sales as touch-panel buttons and returns the chosen sale through Valor.
' The constructor colors, resizes and positions the form, and Load then fills the panel from a
' query joining ventas with clientes. Clicking a sale button stores its code and closes with OK,
' while Salir closes with Cancel. Borrar re-runs the same query, deletes each listed sale not
' already closed, and rebuilds the list.
Imports CajaHelpers

Public Class frmVentasActivas

    Dim objEmpleado As AppState.CajaInfo
    Friend WithEvents objPanel_Venta As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Holds the selected sale code and stays 0 when the form is cancelled, so callers should check
    ''' DialogResult first.
    ''' </summary>
    Private lnValor As Long = 0

    Public Property Valor() As Long
        Get
            Return lnValor
        End Get
        Set(ByVal Value As Long)
            lnValor = Value
        End Set
    End Property

    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal _empleado As Object)

        objEmpleado = _empleado
        lanzarPrincipal(tamaño, posicion)

    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)

        InitializeComponent()

        Dim dc As Redimensionar.Colorear = New Redimensionar.Colorear(AppState.Database.conexion, AppState.color_fondo_formularios, AppState.color_fuente_formularios)
        Dim objRedimensionar As Redimensionar.Redimensionar
        dc.ColorearFormulario(Me)

        objRedimensionar = New Redimensionar.Redimensionar
        ' Scales the form and its controls from the designer size to the requested size; the
        ' position is applied afterwards.
        objRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

        Me.Top = posicion.Y
        Me.Left = posicion.X


    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmVentasActivas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Inicializar()
    End Sub

    Private Sub Inicializar()

        ' Colors cycle through 18 entries starting at index 9: the first sale gets k=9, and the
        ' tenth gets i=18, so k=0.
        Dim i As Integer = 9
        Dim k As Integer
        Dim sentencia As String = "select Ventas.codCliente, clientes.nombre, Ventas.comentarios, Ventas.codVenta from ventas, clientes where (clientes.codigo=ventas.codCliente) and (ventas.codTienda=" & Val(AppState.codTienda) & ") and cerrada=false;"
        Dim colorVenta As Color
        Dim nombre As String
        Dim comentario As String
        Dim lista As List(Of Object) = New List(Of Object)

        Dim leer As OleDb.OleDbDataReader = AppState.Database.ConsultaBD(sentencia)
        While leer.Read
            k = i Mod 18
            colorVenta = AppState.listaColores(k)
            nombre = ""
            ' The client name is used only when codVenta is positive; a null name becomes empty.
            If leer.Item(3) > 0 Then nombre = IIf(IsDBNull(leer.Item(1)), "", leer.Item(1))
            ' The label reads codCliente-comentarios-nombre, for example "5-nota-" when the name
            ' is empty.
            comentario = leer.Item(0) & "-" & leer.Item(2) & "-" & nombre
            Dim l As Long = 0
            ' l is only an output argument here; the prefix flags sales that VentaYaCerrada
            ' reports as closed.
            If AppState.ItemLookup.VentaYaCerrada(AppState.Database, leer.Item(3), l) Then comentario = "/(CERRADA)" & comentario
            ' The button's value is the sale, codVenta from column 3.
            objPanel_Venta = New PanelTactil.ObjetoPanel(leer.Item(3), comentario, "", AppState.color_texto_fondo_panel_1, AppState.color_texto_fondo_panel_2, colorVenta, AppState.color_texto_fondo_panel_3, "", True)
            AddHandler objPanel_Venta.ClickBoton, AddressOf clicVenta
            lista.Add(objPanel_Venta)
            i += 1
        End While
        leer.Close()

        ' The whole list is handed to the panel at once, after the reader is closed.
        panelVentasActivas.MostrarLista(lista)

    End Sub

    Private Sub clicVenta(ByVal sender As Object, ByVal obj As PanelTactil.ObjetoPanel)

        Dim p As PanelTactil.ObjetoPanel = New PanelTactil.ObjetoPanel
        p = obj
        ' The button's value is what the caller receives.
        Valor = p.Valor
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBorrar.Click

        Dim res As MsgBoxResult
        res = MsgBox("¿Borra la venta activa del cliente?", MsgBoxStyle.OkCancel, "ELIMINAR VENTA ACTIVA")

        If res = MsgBoxResult.Ok Then

            Dim actualizado As Boolean = False

            Dim emp As AppState.CajaInfo = objEmpleado
            ' Uses the same query as Inicializar, so Borrar acts on exactly the sales the panel
            ' lists.
            Dim sentencia As String = "select Ventas.codCliente, clientes.nombre, Ventas.comentarios, Ventas.codVenta from ventas, clientes where (clientes.codigo=ventas.codCliente) and (ventas.codTienda=" & Val(AppState.codTienda) & ") and cerrada=false;"

            Dim leer As OleDb.OleDbDataReader = AppState.Database.ConsultaBD(sentencia)
            While leer.Read

                Dim codigoTemp As Long = 0

                ' Closed sales are skipped; each remaining sale is deleted under the employee
                ' passed to the constructor.
                If AppState.ItemLookup.VentaYaCerrada(AppState.Database, leer.Item(3), codigoTemp) = False Then

                    AppState.ItemLookup.BorrarVentaTemporal(AppState.Database, leer.Item(3), AppState.codTienda, True, emp.codigo)

                    actualizado = True

                End If
            End While
            leer.Close()

            ' The panel is rebuilt only when at least one sale was deleted.
            If actualizado = True Then Inicializar()

        End If


    End Sub

End Class
