' Sets up the import form. The constructor stores its arguments, builds the controls and titles
' the form, then fits it to the primary screen's working area and colors it.
Imports System.Data.OleDb

Partial Public Class frmImportacion
    Inherits System.Windows.Forms.Form

    Public Sub New(con As OleDb.OleDbConnection, archivoOrigen As String, tablaDestino As String, _ut As Utilidades.Utilidades1)
        Me._connection = con
        Me._databasePath = archivoOrigen
        Me._targetTable = tablaDestino
        Me._utilidades = _ut
        InitializeComponent()
        ' Must run after InitializeComponent, which creates lblTitulo.
        lblTitulo.Text = App.Resources.StringTable.ReadEncodedString(12091) + tablaDestino

        'REDIMENSIONAMOS
        Dim redimensionador As New Redimensionar.Redimensionar
        ' Scales the form from its designed size to the working area.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        'COLOREAMOS
        Dim colores As New Redimensionar.Colorear(con, _utilidades.disco_num, _utilidades.proc)
        colores.ColorearFormulario(Me)
    End Sub
End Class
