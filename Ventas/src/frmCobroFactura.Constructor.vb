' Builds the payment form for an invoice, budget or repair sale. The constructor copies its
' arguments into fields, then creates the designer controls, rescales and colours them, and
' finally sets titles, labels and control visibility from the sale type, the collect flag and the
' connection string. Fields are assigned first because the later steps read them. The form ends up
' topmost, with the amount owed already formatted.
Imports Utilidades.Utilidades1
Imports ConexionBD.ConexionBD
Imports System.ComponentModel
Imports FormasPago
Imports Ventas_Clientes
Imports Ventas.frmPantallaTactil
Imports PermisosEmpleado.PermisosEmpleado

Partial Public Class frmCobroFactura
    Inherits System.Windows.Forms.Form

    Dim _numFactura As Long
    Dim _email As String
    Dim _bd As ConexionBD.ConexionBD
    Dim _ut As Utilidades.Utilidades1
    Dim _tipoVenta As String = "FACTURA"
    Dim _modificando As Boolean

    'Requerido por el Diseñador de Windows Forms

    Dim _cobrar As Boolean
    Dim _numPedido As Long
    ''' <summary>
    ''' Stays -1, with an amount of 0, when the constructor is given no voucher.
    ''' </summary>
    Dim _numVale As Long
    Dim _importeVale As Double
    Dim _numValeGenerado As Long
    Dim _importeValeGenerado As Double
    Dim _recuperado As Boolean
    ''' <summary>
    ''' Stays -1 when the constructor is given no credit note.
    ''' </summary>
    Dim _numAbono As Long
    Dim _puedeAbonarCliente As Boolean
    Dim _puedeAbonarNumAbono As Boolean

    Public Sub New(_bd As ConexionBD.ConexionBD,
                   _ut As Utilidades.Utilidades1,
                   _tipoVenta As String,
                   _numFactura As Long,
                   _email As String,
                   _codCliente As Long,
                   _importe As Double,
                   _empAcceso As PermisosEmpleado.PermisosEmpleado,
                   Optional _cobrar As Boolean = True,
                   Optional _numAbono As Long = -1,
                   Optional _modificando As Boolean = False,
                   Optional _numVale As Integer = -1,
                   Optional _importeVale As Double = 0
                   )

        Me._ut = _ut
        terminal = _ut.terminal
        Me._numFactura = _numFactura
        Me._numAbono = _numAbono

        Me._tipoVenta = _tipoVenta

        Me._bd = _bd
        Me._codCliente = _codCliente
        Me._email = _email
        Me._cobrar = _cobrar

        empAcceso = _empAcceso
        Me._modificando = _modificando ' Modificamos el estado de abonos

        Me._numVale = _numVale
        Me._importeVale = _importeVale

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Redimensionar según la resolución de pantalla actual
        Dim cambiar_res As New Redimensionar.Redimensionar
        ' Scales the form from its designed size to the primary screen's working area, so it must
        ' run after InitializeComponent has created the controls.
        cambiar_res.CambiarTamaño(Me,
                                  Me.Width,
                                  Me.Height,
                                  Screen.PrimaryScreen.WorkingArea.Width,
                                  Screen.PrimaryScreen.WorkingArea.Height)

        ' Colouring reads the open connection plus the disk number and proc value held by _ut.
        Dim claseColorear As New Redimensionar.Colorear(_bd.conexion, _ut.disco_num, _ut.proc)
        claseColorear.ColorearFormulario(Me)

        lblTitulo.Text = "Cobro de Factura número: " & _numFactura

        If _tipoVenta = "PRESUPUESTO" Then
            lblTitulo.Text = "Cobro de Factura Presupuesto número: " & _numFactura
            ' RadioButton3 takes RadioButton2's place and RadioButton2 is hidden, so the visible
            ' choices become Proformas and RadioButton3.
            RadioButton3.Location = RadioButton2.Location
            optTicket.Checked = False
            optFactura.Visible = False
            RadioButton1.Checked = True
            RadioButton1.Text = "Proformas"
            RadioButton2.Visible = False
            RadioButton3.Visible = True
        End If
        'for reparar factuas
        If _tipoVenta = "REPARACION" Then
            lblTitulo.Text = "Cobro de Factura Reparación número: " & _numFactura
            Me.Text = "Repararcion"
        End If
        ' This runs after the type-specific titles and overwrites them: with the default _cobrar
        ' True, a PRESUPUESTO title becomes the customer order title and REPARACION gets the
        ' pending invoice title, though Me.Text stays Repararcion.
        If _cobrar = True Then
            lblTitulo.Text = "Cobro de Pedido de cliente número: " & _numFactura
            If _tipoVenta = "REPARACION" Then lblTitulo.Text = "Cobro de Pendiente de Factura número: " & _numFactura
            Label5.Text = "Ventas sin Cliente"
            Label9.Text = "Ready for Pickup"
        Else
            lblDeuda.Text = "Saldo Pendiente"
        End If

        If _modificando Then
            ' Only FACTURA and PRESUPUESTO lose the exit button while modifying; REPARACION keeps
            ' it.
            If _tipoVenta = "FACTURA" Or
               _tipoVenta = "PRESUPUESTO" Then
                cmdSalir.Visible = False
            End If
        End If

        ' Color Area de Vales
        If UCase((_bd.conexion.ConnectionString)).Contains("INTERNO") Then
            ' Branches are tested in order and the first substring match wins, case-insensitively
            ' through UCase/LCase. A connection string containing both INTERNO and centro takes
            ' only this branch, so estructCliente and client 16 are not set.
            _colorVale = "INTERNO"
            txtVale.BackColor = Color.FromArgb(40, 180, 180)

        ElseIf UCase((_bd.conexion.ConnectionString)).Contains("PUNTACANA") Then
            _colorVale = "PUNTACANA"
            txtVale.BackColor = Color.FromArgb(235, 171, 112)

        ElseIf LCase((_bd.conexion.ConnectionString)).Contains("europa") Or
                LCase((_bd.conexion.ConnectionString)).Contains("centro") Or
                LCase((_bd.conexion.ConnectionString)).Contains("ares") Then
            _colorVale = "INTERNO"
            txtVale.BackColor = Color.FromArgb(245, 209, 149)

            estructCliente = True

            ' Only this branch preselects a fixed client for the sale.
            NombreClienteCodigo = "16" ' codigo de cliente
            ClienteSeleccionado = NombreClienteCodigo

        ElseIf UCase((_bd.conexion.ConnectionString)).Contains("ANAMARU") Then
            ' ANAMARU keeps the default txtVale colour.
            _colorVale = "ANAMARU"
        End If

        ' No digit grouping and no parentheses for negatives: with numDecimales 2, an amount of
        ' 1234.5 shows as 1234.50.
        txtTotalDeuda.Text = FormatNumber(_importe, numDecimales, TriState.UseDefault, TriState.False, TriState.False)

        Me.TopMost = True
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The null check skips disposal when no components container exists; base Dispose
            ' still runs in Finally if components.Dispose throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
