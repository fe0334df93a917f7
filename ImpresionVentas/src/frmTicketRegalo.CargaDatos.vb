' Loads a sale's detail lines into a grid for this form, after colouring, sizing and placing the
' form. lanzarPrincipal builds the controls, sets TipoPrograma from the connection string, and
' only then calls ObtenerDatosDetalle, which reads TipoPrograma, yaCerrada and esBoleta to build
' its query. ObtenerDescTallaColorXCodigo and obtenerNombreBD are standalone lookups that nothing
' here calls.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmTicketRegalo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls exist only after InitializeComponent runs here. The result depends on numVenta,
    ''' tamaño and posicion as they stand when this is called.
    ''' </summary>
    Public Sub lanzarPrincipal()
        Me.InitializeComponent()
        ' Black is the default. Only the first and third branches below replace it with the colour
        ' from colorearForm.
        Me.colorletralabel = Color.Black
        Dim colorearForm As New Redimensionar.Colorear(Database.conexion, Utilities.disco_num, Utilities.proc)
        colorearForm.ColorearFormulario(Me)
        ' The first matching branch wins. If none match, TipoPrograma keeps its previous value.
        If UCase(Database.conexion.ConnectionString).Contains(Lookups.StringTable.GetString(858)) Then
            TipoPrograma = Lookups.StringTable.GetString(899)
            Me.colorletralabel = colorearForm.Obtenercolorletra

        ElseIf UCase(Database.conexion.ConnectionString).Contains(Lookups.StringTable.GetString(928)) Then
            TipoPrograma = Lookups.StringTable.GetString(975)
        ElseIf LCase(Database.conexion.ConnectionString).Contains(Lookups.StringTable.GetString(7052)) Or LCase(Database.conexion.ConnectionString).Contains(Lookups.StringTable.GetString(7061)) Or LCase(Database.conexion.ConnectionString).Contains(Lookups.StringTable.GetString(7116)) Then
            TipoPrograma = Lookups.StringTable.GetString(899)
            Me.colorletralabel = colorearForm.Obtenercolorletra
        End If
        Dim r As New Redimensionar.Redimensionar
        ' Scales the controls from the form's current size to the size held in tamaño.
        r.CambiarTamaño(Me, Me.Width, Me.Height, Me.tamaño.Width, Me.tamaño.Height)

        Me.Location = Me.posicion
        ' Keeps the button's border colour as it is once colouring has been applied.
        Me.colorMarcoBoton = Me.cmdImprimir.FlatAppearance.BorderColor


        ' Runs last because the query built inside depends on the TipoPrograma value set above.
        ObtenerDatosDetalle(Me.numVenta, Me.grid_Detalles)

    End Sub


    Private Function ObtenerDescTallaColorXCodigo(ByVal bd As ConexionBD.ConexionBD, ByVal codpadre As Long, ByVal codhijo As String) As String
        Dim cad As String
        cad = ""

        Dim sentenciaSQL As String
        ' Both codes are placed directly into the query text.
        sentenciaSQL = Lookups.StringTable.GetString(9947) & codpadre & Lookups.StringTable.GetString(10455) & codhijo & Lookups.StringTable.GetString(2966)


        Dim lector As DataTableReader
        lector = bd.ConsultaBD_DataTableReader(sentenciaSQL)
        ' Only the first row is read. With no rows, the empty string is returned.
        If lector.Read Then
            cad = lector(Lookups.StringTable.GetString(10530)) & Lookups.StringTable.GetString(10563) & lector(Lookups.StringTable.GetString(10570))
        End If

        Return cad

    End Function

    Public Function obtenerNombreBD() As String
        Dim cad As String
        cad = ""

        ' Takes the second piece of the data source's file name. A name without the separator
        ' yields a one-element array, so index 1 throws.
        cad = Split(Path.GetFileName(Connection.DataSource), Lookups.StringTable.GetString(10583))(1)

        Return UCase(cad)
    End Function

    Private Sub ObtenerDatosDetalle(ByVal ventaNumero As Long, ByVal grid As DataGridView)

        Dim tabla As String

        ' esBoleta is consulted only when yaCerrada is true, so three table names are possible.
        tabla = Lookups.StringTable.GetString(10586)
        If yaCerrada Then
            tabla = Lookups.StringTable.GetString(10627)
            If esBoleta Then
                tabla = Lookups.StringTable.GetString(10658)
            End If


        End If


        Dim SentenciaSQL As String

        SentenciaSQL = Lookups.StringTable.GetString(10687) & tabla & Lookups.StringTable.GetString(10716) & ventaNumero

        ' The extra clause is appended only for these two TipoPrograma values.
        If TipoPrograma = Lookups.StringTable.GetString(10759) Or TipoPrograma = Lookups.StringTable.GetString(10780) Then

            SentenciaSQL = SentenciaSQL & Lookups.StringTable.GetString(10799)
        End If


        Dim lector As DataTableReader
        lector = Database.ConsultaBD_DataTableReader(SentenciaSQL)

        Dim cont As Integer
        Do While lector.Read

            grid.Rows.Add()

            ' Index of the last row, used to fill the row just added.
            cont = grid.Rows.Count - 1

            grid.Rows(cont).Cells(Lookups.StringTable.GetString(10838)).Value = lector(Lookups.StringTable.GetString(10861))
            grid.Rows(cont).Cells(Lookups.StringTable.GetString(10876)).Value = lector(Lookups.StringTable.GetString(10899))
            grid.Rows(cont).Cells(Lookups.StringTable.GetString(10922)).Value = lector(Lookups.StringTable.GetString(10955))
            ' This column is always left blank rather than read from the query.
            grid.Rows(cont).Cells(Lookups.StringTable.GetString(10984)).Value = ""
            grid.Rows(cont).Cells(Lookups.StringTable.GetString(11017)).Value = lector(Lookups.StringTable.GetString(11044))
            grid.Rows(cont).Cells(Lookups.StringTable.GetString(11061)).Value = lector(Lookups.StringTable.GetString(11074))
            ' The sale number comes from the parameter, not from the query result.
            grid.Rows(cont).Cells(Lookups.StringTable.GetString(11087)).Value = ventaNumero
            grid.Rows(cont).Cells(Lookups.StringTable.GetString(11110)).Value = lector(Lookups.StringTable.GetString(11141))

        Loop

    End Sub

End Class
