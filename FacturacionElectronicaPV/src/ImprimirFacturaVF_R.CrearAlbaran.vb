' Builds the printable rows for one invoice number and then starts printing. The single method
' first runs a catalog statement on the auxiliary connection and loads the working table through
' an adapter. It then reads the invoice header and, when a header field is positive, a second
' record with party details. Each detail line becomes one new row that mixes header values, class
' fields and its own columns. The new rows are inserted in one update, and printing starts after
' that. Every SQL text and column name comes from SIP.DatosSistema.Mensajes.Mensaje lookups.
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Imaging

Partial Public Class ImprimirFacturaVF_R

    ''' <summary>
    ''' Shared fields of the partial class. CrearAlbaran only reads them, and none is assigned in
    ''' this file, so they must hold their values before it runs.
    ''' </summary>
    Dim DbConexion As ConexionNet
    Dim DbConexionAux As ConexionNet
    Dim DatoTarjeta As String
    Dim Empresa As String
    Dim PREfijo As String
    Dim Legalizacion As String
    Dim NumeroResolucion As String
    Dim PREfijoE As String
    Dim ANOPLANILLACAJA As String
    Dim mTipoResolucion As String
    Dim FacturaElectronica As Boolean

    ''' <summary>
    ''' Connection used by the adapter in CrearAlbaran. It must be set first, and Fill opens and
    ''' closes it if it is closed.
    ''' </summary>
    Dim conec As OleDb.OleDbConnection

    ''' <summary>
    ''' Takes the invoice number, writes one row per detail line to the table behind the adapter,
    ''' then prints. The number is concatenated into each query; as a Long it needs no quoting.
    ''' </summary>
    Public Sub CrearAlbaran(ByVal numero As Long)

        ' Fetched once and copied into every row written below.
        Dim Comprobante As String = ObtenerComprobanteFiscal(DbConexion)
        Dim sql As String = ""
        ' Runs a catalog statement on the auxiliary connection before the working table is loaded.
        DbConexionAux.GrabacionBD(SIP.DatosSistema.Mensajes.Mensaje(68893))
        Dim dr As DataTableReader

        Dim dt As New DataTable()
        ' The command builder derives the insert command from this select. GetInsertCommand(True)
        ' names parameters after the columns. Fill supplies the schema that NewRow needs.
        Dim adap As New OleDbDataAdapter(SIP.DatosSistema.Mensajes.Mensaje(68934), conec)
        Dim comando As New OleDbCommandBuilder(adap)
        adap.InsertCommand = comando.GetInsertCommand(True)
        adap.Fill(dt)


        Dim FechaFactura As Date
        Dim SubtotalServicio As Double
        Dim Proveedor As String = ""
        Dim Cliente As String = ""
        Dim LatitudAgencia As String = ""
        Dim LatitudCliente As String = ""
        Dim ProveedorDireccion As String = ""
        Dim ProveedorTelefono As String = ""
        Dim ProveedorCiudad As String = ""
        Dim ProveedorPais As String = ""

        sql = SIP.DatosSistema.Mensajes.Mensaje(96254) & numero
        dr = DbConexion.ConsultaBD_DataTableReader(sql)
        ' With no header row, FechaFactura keeps the default Date and the party strings stay
        ' empty. Detail rows are still written.
        If dr.Read Then
            FechaFactura = dr.Item(SIP.DatosSistema.Mensajes.Mensaje(10909))
            ' A null subtotal becomes 0 so the later row assignment gets a number.
            If IsDBNull(dr.Item(SIP.DatosSistema.Mensajes.Mensaje(14081))) Then
                SubtotalServicio = 0
            Else
                SubtotalServicio = dr.Item(SIP.DatosSistema.Mensajes.Mensaje(14081))
            End If


            ' The second lookup runs only when this header field is greater than zero. Otherwise
            ' all party values stay empty strings.
            If dr.Item(SIP.DatosSistema.Mensajes.Mensaje(49052)) > 0 Then
                sql = SIP.DatosSistema.Mensajes.Mensaje(96402) & dr.Item(SIP.DatosSistema.Mensajes.Mensaje(10920))
                ' Reusing dr drops the header reader, so header values must be captured above
                ' first.
                dr = DbConexion.ConsultaBD_DataTableReader(sql)
                If dr.Read Then
                    Proveedor = dr.Item(SIP.DatosSistema.Mensajes.Mensaje(12995)) & SIP.DatosSistema.Mensajes.Mensaje(12931) & dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16134))
                    ' Each null column maps to an empty string, so the rows get text rather than
                    ' DBNull.
                    LatitudAgencia = IIf(IsDBNull(dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16177))), "", dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16177)))
                    LatitudCliente = IIf(IsDBNull(dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16127))), "", dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16127)))
                    ProveedorDireccion = IIf(IsDBNull(dr.Item(SIP.DatosSistema.Mensajes.Mensaje(18121))), "", dr.Item(SIP.DatosSistema.Mensajes.Mensaje(18121)))
                    ProveedorTelefono = IIf(IsDBNull(dr.Item(SIP.DatosSistema.Mensajes.Mensaje(18140))), "", dr.Item(SIP.DatosSistema.Mensajes.Mensaje(18140)))
                    ProveedorCiudad = IIf(IsDBNull(dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16172))), "", dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16172)))
                    ProveedorPais = IIf(IsDBNull(dr.Item(SIP.DatosSistema.Mensajes.Mensaje(96944))), "", dr.Item(SIP.DatosSistema.Mensajes.Mensaje(96944)))
                    Cliente = IIf(IsDBNull(dr.Item(SIP.DatosSistema.Mensajes.Mensaje(96963))), "", dr.Item(SIP.DatosSistema.Mensajes.Mensaje(96963)))
                End If
            End If
        End If


        sql = SIP.DatosSistema.Mensajes.Mensaje(96990) & numero
        dr = DbConexion.ConsultaBD_DataTableReader(sql)

        ' Zero detail lines means nothing is inserted, but printing below still runs.
        Do While dr.Read

            Dim row As DataRow = dt.NewRow

            row.Item(SIP.DatosSistema.Mensajes.Mensaje(15034)) = Empresa
            ' With mTipoResolucion "A" this gives "A" plus the separator plus NumeroResolucion.
            ' When it is empty, only NumeroResolucion is used.
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(11144)) = IIf(mTipoResolucion <> "", mTipoResolucion & SIP.DatosSistema.Mensajes.Mensaje(93279) & NumeroResolucion, NumeroResolucion)
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93284)) = IIf(mTipoResolucion <> "", mTipoResolucion & SIP.DatosSistema.Mensajes.Mensaje(93279), SIP.DatosSistema.Mensajes.Mensaje(93299))
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(11131)) = PREfijo
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(11236)) = PREfijoE
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93312)) = Legalizacion
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93325)) = Proveedor
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93338)) = SIP.DatosSistema.Mensajes.Mensaje(93353) & ANOPLANILLACAJA
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93364)) = LatitudCliente
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93379)) = SIP.DatosSistema.Mensajes.Mensaje(37910)
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93394)) = LatitudAgencia

            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93409)) = ProveedorCiudad
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93424)) = ProveedorDireccion
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93439)) = ProveedorTelefono

            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93454)) = FechaFactura
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(70509)) = numero
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93482)) = dr.Item(SIP.DatosSistema.Mensajes.Mensaje(58086))
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(73573)) = dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16209))
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93495)) = dr.Item(SIP.DatosSistema.Mensajes.Mensaje(14081))
            ' Line amount is the product of two detail columns, for example 3 × 2500 = 7500.
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93514)) = dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16243)) * dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16209))
            ' The header subtotal is repeated on every line.
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93535)) = SubtotalServicio
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(70541)) = dr.Item(SIP.DatosSistema.Mensajes.Mensaje(93556))
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(70560)) = dr.Item(SIP.DatosSistema.Mensajes.Mensaje(10979))

            ' The label text depends only on the FacturaElectronica flag.
            If FacturaElectronica Then
                row.Item(SIP.DatosSistema.Mensajes.Mensaje(93569)) = SIP.DatosSistema.Mensajes.Mensaje(93584)
            Else
                row.Item(SIP.DatosSistema.Mensajes.Mensaje(93569)) = SIP.DatosSistema.Mensajes.Mensaje(93609)

            End If
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93640)) = dr.Item(SIP.DatosSistema.Mensajes.Mensaje(14896))
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93659)) = DatoTarjeta
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93674)) = Comprobante
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93687)) = FObtenerTIPOVEHICULOAgencia(dr.Item(SIP.DatosSistema.Mensajes.Mensaje(16196)), dr.Item(SIP.DatosSistema.Mensajes.Mensaje(58065)))
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93700)) = ProveedorPais
            row.Item(SIP.DatosSistema.Mensajes.Mensaje(93715)) = Cliente
            dt.Rows.Add(row)
        Loop

        ' Only rows added in the loop have Added state, so only they are inserted. The loaded rows
        ' stay Unchanged. An exception here stops the method before printing.
        adap.Update(dt)

        ' Runs after the insert so the printed output can find the new rows.
        RealizarImpresionFactura(SIP.DatosSistema.Mensajes.Mensaje(97101))

    End Sub

End Class
