' Fills grid_Facturas with invoices from Facturas_F whose FechaFactura falls between dpDesde and
' dpHasta inclusive, leaving out rows whose ESTADO is 'ANULADA'. Two methods read through a
' DataTableReader from bd and add grid rows one by one, taking a per-invoice amount from
' FuncionesModificacionFacturas.ObtenerDatosFacturaRectificativaTemp_F. The third binds the grid
' to ds_Facturas, filled by an OleDbDataAdapter on con. All three write their SQL into the shared
' cadenaSQL field, call FormatearGrid once loading ends, and then center the header text of every
' column except four.
Imports System.Data.OleDb
Imports System.Drawing
Imports System.ServiceModel
Imports System.Security.Cryptography.X509Certificates
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Imports System.Security.Cryptography.Xml
Imports FirmaXadesNet.Utils
Imports System.Security.Cryptography
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json

Partial Public Class frmEnvioFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared SQL text, rebuilt from scratch at the start of every load method.
    ''' </summary>
    Dim cadenaSQL As String
    ''' <summary>
    ''' Must already hold a DataSet before CargarFacturas runs, since that method calls Reset on it
    ''' directly.
    ''' </summary>
    Dim ds_Facturas As DataSet
    ''' <summary>
    ''' Only passed on to ObtenerDatosFacturaRectificativaTemp_F; the SQL queries here exclude
    ''' 'ANULADA' rows whatever its value.
    ''' </summary>
    Dim incluirAnuladas As Boolean

    ''' <summary>
    ''' Dates are placed between # delimiters with the month first, so 5 March becomes 03/05
    ''' followed by the year.
    ''' </summary>
    Friend strDateFormat As String = "MM/dd/yyyy"

    Private Sub CargarFacturasSimplifCompleta()

        ' Both ends of the date range are inclusive (>= and <=).
        cadenaSQL = "SELECT *, [FechaFactura] as Col1 FROM Facturas_F " &
                    "WHERE [FechaFactura]>=#" & Format(dpDesde.Value, strDateFormat) & "# AND [FechaFactura]<=#" & Format(dpHasta.Value, strDateFormat) & "#"

        cadenaSQL &= " AND ESTADO<>'ANULADA'"

        ' The reader is walked forward once and closed right after the loop.
        Dim dtrFacturas As DataTableReader = bd.ConsultaBD_DataTableReader(cadenaSQL)

        Dim Tipo_Factura As String
        Dim ImporteFin As Double
        Dim DatosF_F As Double
        Dim NumRectAuxiliar As Double

        While dtrFacturas.Read
            ' Rows.Add returns the index of the new row, and every cell below is addressed through
            ' it; rows are appended to whatever the grid already holds.
            Dim dr As Integer = grid_Facturas.Rows.Add
            grid_Facturas.Rows(dr).Cells("ID").Value = dtrFacturas.Item("ID")

            ' A DBNull value becomes an empty string, so these cells never hold DBNull; IIf
            ' evaluates both branches, which does no harm here.
            grid_Facturas.Rows(dr).Cells("Num_Factura").Value = (IIf(IsDBNull(dtrFacturas.Item("Num_Factura")) = True, "", dtrFacturas.Item("Num_Factura")))
            grid_Facturas.Rows(dr).Cells("Factura_Ampliada").Value = (IIf(IsDBNull(dtrFacturas.Item("Factura_Ampliada")) = True, "", dtrFacturas.Item("Factura_Ampliada")))
            grid_Facturas.Rows(dr).Cells("Factura_Ampliada2").Value = (IIf(IsDBNull(dtrFacturas.Item("Factura_Ampliada2")) = True, "", dtrFacturas.Item("Factura_Ampliada2")))


            Tipo_Factura = IIf(IsDBNull(dtrFacturas.Item("Tipo_Factura")) = True, "", dtrFacturas.Item("Tipo_Factura"))

            grid_Facturas.Rows(dr).DefaultCellStyle.BackColor = Color.LightYellow
            grid_Facturas.Rows(dr).Cells("Tipo_Factura").Value = Tipo_Factura

            ImporteFin = 0.0
            NumRectAuxiliar = 0.0

            ' ImporteFin and NumRectAuxiliar are zeroed before each call, but DatosF_F is not, so
            ' the call receives the previous row's result. The returned value goes to
            ' ImporteFacturaFin and ImporteFin goes to NumRect.
            DatosF_F = FuncionesModificacionFacturas.ObtenerDatosFacturaRectificativaTemp_F(bd, dtrFacturas.Item("ID"), ImporteFin, DatosF_F, NumRectAuxiliar, incluirAnuladas)


            grid_Facturas.Rows(dr).Cells("Restablecer").Value = (IIf(IsDBNull(dtrFacturas.Item("Restablecer")) = True, "", dtrFacturas.Item("Restablecer")))
            grid_Facturas.Rows(dr).Cells("Matricula").Value = (IIf(IsDBNull(dtrFacturas.Item("Matricula")) = True, "", dtrFacturas.Item("Matricula")))
            grid_Facturas.Rows(dr).Cells("FSel").Value = (IIf(IsDBNull(dtrFacturas.Item("FSel")) = True, "", dtrFacturas.Item("FSel")))
            grid_Facturas.Rows(dr).Cells("ImporteFacturaFin").Value = DatosF_F
            grid_Facturas.Rows(dr).Cells("NumRect").Value = ImporteFin
            ' Every row gets the same fixed Strfecha text.
            grid_Facturas.Rows(dr).Cells("Strfecha").Value = "01/01/1970"
            grid_Facturas.Rows(dr).Cells("Col1").Value = dtrFacturas.Item("ID")
            ' Visibility is set on each pass of the loop, so with no rows read it stays as it was;
            ' this variant shows ID and hides ID_Simplificada.
            grid_Facturas.Columns("ID").Visible = True
            grid_Facturas.Columns("ID_Simplificada").Visible = False
        End While

        dtrFacturas.Close()
        ' Runs after all rows are added, so whatever formatting it applies covers the loaded data.
        FormatearGrid()

        Dim Total As Double = 0.0
        Dim NumFacMarcadas As Double = 0.0


        ' Header centering is skipped for Num_Factura, Factura_Ampliada2, Tipo_Factura and FSel,
        ' which keep their current alignment.
        For Each column As DataGridViewColumn In grid_Facturas.Columns

            'Ponemos el centrado de columnas
            If grid_Facturas.Columns("Num_Factura").Index = column.Index Or
                grid_Facturas.Columns("Factura_Ampliada2").Index = column.Index Or
                    grid_Facturas.Columns("Tipo_Factura").Index = column.Index Or
                        grid_Facturas.Columns("FSel").Index = column.Index Then
                Continue For
            End If


            column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        For Each fila As DataGridViewRow In grid_Facturas.Rows
            ' Every row in the grid is reset to "No", including rows that were there before this
            ' call.
            fila.Cells("Sel").Value = "No"
        Next

    End Sub

    ''' <summary>
    ''' Same load as CargarFacturasSimplifCompleta, except that it also copies ID into IDFactura,
    ''' hides ID and shows ID_Simplificada.
    ''' </summary>
    Private Sub CargarFacturasSimplif()

        cadenaSQL = "SELECT *, [FechaFactura] as Col1 FROM Facturas_F " &
                    "WHERE [FechaFactura]>=#" & Format(dpDesde.Value, strDateFormat) & "# AND [FechaFactura]<=#" & Format(dpHasta.Value, strDateFormat) & "#"

        cadenaSQL &= " AND ESTADO<>'ANULADA'"

        Dim dtrFacturas As DataTableReader = bd.ConsultaBD_DataTableReader(cadenaSQL)

        Dim Tipo_Factura As String
        Dim ImporteFin As Double
        Dim DatosF_F As Double
        Dim NumRectAuxiliar As Double

        While dtrFacturas.Read

            Dim dr As Integer = grid_Facturas.Rows.Add
            grid_Facturas.Rows(dr).Cells("ID").Value = dtrFacturas.Item("ID")
            grid_Facturas.Rows(dr).Cells("IDFactura").Value = dtrFacturas.Item("ID")
            grid_Facturas.Rows(dr).Cells("Num_Factura").Value = (IIf(IsDBNull(dtrFacturas.Item("Num_Factura")) = True, "", dtrFacturas.Item("Num_Factura")))
            grid_Facturas.Rows(dr).Cells("Factura_Ampliada").Value = (IIf(IsDBNull(dtrFacturas.Item("Factura_Ampliada")) = True, "", dtrFacturas.Item("Factura_Ampliada")))
            grid_Facturas.Rows(dr).Cells("Factura_Ampliada2").Value = (IIf(IsDBNull(dtrFacturas.Item("Factura_Ampliada2")) = True, "", dtrFacturas.Item("Factura_Ampliada2")))


            Tipo_Factura = (IIf(IsDBNull(dtrFacturas.Item("Tipo_Factura")) = True, "", dtrFacturas.Item("Tipo_Factura")))


            grid_Facturas.Rows(dr).DefaultCellStyle.BackColor = Color.LightYellow

            ImporteFin = 0.0
            NumRectAuxiliar = 0.0

            ' Same amount lookup as the other variant; DatosF_F again carries over from the
            ' previous row.
            DatosF_F = FuncionesModificacionFacturas.ObtenerDatosFacturaRectificativaTemp_F(bd, dtrFacturas.Item("ID"), ImporteFin, DatosF_F, NumRectAuxiliar, incluirAnuladas)


            grid_Facturas.Rows(dr).Cells("Tipo_Factura").Value = (IIf(IsDBNull(dtrFacturas.Item("Tipo_Factura")) = True, "", dtrFacturas.Item("Tipo_Factura")))
            grid_Facturas.Rows(dr).Cells("Restablecer").Value = (IIf(IsDBNull(dtrFacturas.Item("Restablecer")) = True, "", dtrFacturas.Item("Restablecer")))
            grid_Facturas.Rows(dr).Cells("Matricula").Value = (IIf(IsDBNull(dtrFacturas.Item("Matricula")) = True, "", dtrFacturas.Item("Matricula")))
            grid_Facturas.Rows(dr).Cells("FSel").Value = (IIf(IsDBNull(dtrFacturas.Item("FSel")) = True, "", dtrFacturas.Item("FSel")))
            grid_Facturas.Rows(dr).Cells("ImporteFacturaFin").Value = DatosF_F
            grid_Facturas.Rows(dr).Cells("NumRect").Value = ImporteFin
            grid_Facturas.Rows(dr).Cells("Strfecha").Value = "01/01/1970"
            grid_Facturas.Rows(dr).Cells("Col1").Value = dtrFacturas.Item("ID")
            grid_Facturas.Columns("ID").Visible = False
            ' These visibility settings are the reverse of CargarFacturasSimplifCompleta's; with
            ' no rows read they stay unchanged.
            grid_Facturas.Columns("ID_Simplificada").Visible = True

        End While

        dtrFacturas.Close()
        FormatearGrid()

        Dim Total As Double = 0.0
        Dim NumFacMarcadas As Double = 0.0


        For Each column As DataGridViewColumn In grid_Facturas.Columns

            'Ponemos el centrado de columnas
            If grid_Facturas.Columns("Num_Factura").Index = column.Index Or
            grid_Facturas.Columns("Factura_Ampliada2").Index = column.Index Or
                grid_Facturas.Columns("Tipo_Factura").Index = column.Index Or
                    grid_Facturas.Columns("FSel").Index = column.Index Then
                Continue For
            End If


            column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        For Each fila As DataGridViewRow In grid_Facturas.Rows
            ' Marks every row, old or new, as not selected.
            fila.Cells("Sel").Value = "No"
        Next

    End Sub


    ''' <summary>
    ''' Data-bound variant: no per-row amounts are computed, and the grid's columns come straight
    ''' from Facturas_F.
    ''' </summary>
    Private Sub CargarFacturas()

        cadenaSQL = "SELECT * FROM Facturas_F " &
                    "WHERE [FechaFactura]>=#" & Format(dpDesde.Value, strDateFormat) & "# AND [FechaFactura]<=#" & Format(dpHasta.Value, strDateFormat) & "# AND ESTADO<>'ANULADA'"

        ' Fill opens con if it is closed and returns it to its earlier state afterwards.
        Dim da_Facturas As New OleDb.OleDbDataAdapter(cadenaSQL, con)

        ' Reset drops the tables from earlier loads, so Fill builds a fresh "Facturas" table
        ' instead of merging into the old one.
        ds_Facturas.Reset()

        da_Facturas.Fill(ds_Facturas, "Facturas")

        ' Binding makes the table the grid's row source, in place of the row-by-row filling used
        ' by the other two methods.
        grid_Facturas.DataSource = ds_Facturas.Tables("Facturas")

        FormatearGrid()

        ' Applies the same header centering, with the same four exceptions, to the bound columns.
        For Each column As DataGridViewColumn In grid_Facturas.Columns

            'Ponemos el centrado de columnas
            If grid_Facturas.Columns("Num_Factura").Index = column.Index Or
                grid_Facturas.Columns("Factura_Ampliada2").Index = column.Index Or
                    grid_Facturas.Columns("Tipo_Factura").Index = column.Index Or
                        grid_Facturas.Columns("FSel").Index = column.Index Then
                Continue For
            End If

            column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

    End Sub

End Class
