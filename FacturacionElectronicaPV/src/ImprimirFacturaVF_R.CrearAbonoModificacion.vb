' Builds the data for printing the document identified by numero. It reads the document header,
' the customer and the line rows through c_BD, then adds one row per line to the table opened
' through BD_Access, with the company, customer and totals fields repeated on every row. When the
' VeriFactu flag is set, it also records an online or offline marker, looks up a situation text
' and link for FacturaOrigenID, and saves that link as a QR image beside the executable. It ends
' by handing over to FacturaSimplificadaCrearAbonoSimplificado for the chosen paper format.
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing
Partial Public Class ImprimirFacturaVF_R

    ''' <summary>
    ''' Connection for every read query in this file and for ObtenerComprobanteFiscal and
    ''' VeriFactuModoOnline; it must be assigned before CrearAbonoModificacion runs.
    ''' </summary>
    Dim c_BD As ConexionNet
    ''' <summary>
    ''' Second connection, used here only for GrabacionBD at the start and for each Update_BD_Local
    ''' call on the CABECERAPIEFacREG resource table.
    ''' </summary>
    Dim c_BD_Externa As ConexionNet
    ''' <summary>
    ''' Copied unchanged into every row that CrearAbonoModificacion adds.
    ''' </summary>
    Dim CAE As String
    ''' <summary>
    ''' Company values copied into each added row, each into its own column.
    ''' </summary>
    Dim CIFEmpresa, NombreEmpresa, CPEmpresa, POBEmpresa, PROVEmpresa As String
    Dim TlfEmpresa As String
    ''' <summary>
    ''' When not empty, it is written in front of the company name and into its own column; when
    ''' empty, the name stands alone and that column gets a fixed resource text.
    ''' </summary>
    Dim DirTPV As String
    Dim DivisionDecimales As Boolean
    ''' <summary>
    ''' Access connection on which the adapter loads the existing rows and then inserts the new
    ''' ones.
    ''' </summary>
    Private BD_Access As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' When true, the situation lookup, the online/offline marker and the QR image step run after
    ''' the rows are inserted.
    ''' </summary>
    Private ActivadoFacturaEmitidaVeriFactu As Boolean

    ''' <summary>
    ''' tipoFolio chooses the argument for the final hand-off; it defaults to "A4" and is uppercased
    ''' before it is compared.
    ''' </summary>
    Sub CrearAbonoModificacion(numero As Long, Optional tipoFolio As String = "A4")

        ' Read once up front, so every added row carries the same value.
        Dim ComprobanteFiscal As String = ObtenerComprobanteFiscal(c_BD)
        Dim consultaMySQL As String = ""


        ' Runs before any read, so the queries below see its effect.
        c_BD_Externa.GrabacionBD(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO18)

        Dim dtrConsultaMysql As System.Data.DataTableReader

        Dim CabeceraPieDataSet As New System.Data.DataTable
        ' The command builder derives the INSERT from the adapter's SELECT; passing True makes the
        ' generated parameters use the column names.
        Dim dataAdapter As New System.Data.OleDb.OleDbDataAdapter(My.Resources.Resource.SELECTFROMCabeceraPieFacREG, BD_Access)
        Dim cmdBuilder As System.Data.OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(dataAdapter)
        dataAdapter.InsertCommand = cmdBuilder.GetInsertCommand(True)
        ' Filling first gives the table its columns for NewRow; rows loaded here stay Unchanged,
        ' so the later Update inserts only the rows this method adds.
        dataAdapter.Fill(CabeceraPieDataSet)

        Dim FechaHora As Date
        Dim ImporteFacturas As Double

        Dim remarks As String = ""
        ' Starts from a resource default; the loop keeps the last non-null value it reads, so with
        ' several rows the final one wins.
        Dim CorreoCliente As String = My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO19

        consultaMySQL = My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO20 & My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO21

        dtrConsultaMysql = c_BD.ConsultaBD_DataTableReader(consultaMySQL)
        Do While dtrConsultaMysql.Read
            If IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO85)) = False Then
                CorreoCliente = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO85)
            End If
        Loop

        Dim AlbaranCliente As String = ""
        Dim CodigoSolicitante As String = ""
        Dim DescSolicitante As String = ""
        Dim CodigoComercial As String = ""
        Dim DescComercial As String = ""
        Dim NombreCliente As String = ""
        Dim NifCliente As String = ""
        Dim DireccionCliente As String = ""
        Dim ZonaCliente As String = ""
        Dim PoblacionCliente As String = ""
        Dim CodigoPostalCliente As String = ""
        Dim FacturaOrigenID As Long = -1

        ' Header query for the document. If it returns no row, FechaHora keeps the default Date,
        ' ImporteFacturas stays 0 and every customer field stays empty.
        consultaMySQL = My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO86 & numero
        dtrConsultaMysql = c_BD.ConsultaBD_DataTableReader(consultaMySQL)
        If dtrConsultaMysql.Read Then
            FechaHora = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO87)
            ' A null total is stored as 0, so the totals column always gets a number.
            If IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO16)) Then
                ImporteFacturas = 0
            Else
                ImporteFacturas = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO16)
            End If

            If IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO61)) = False Then
                FacturaOrigenID = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO61)
            End If
            ' The customer lookup runs only when this column is greater than zero. Otherwise all
            ' customer fields stay empty strings and the rows still get added.
            If dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO62) > 0 Then
                ' The reader variable is replaced here, so no further header columns can be read
                ' after this point.
                consultaMySQL = My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO63 & dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO88)
                dtrConsultaMysql = c_BD.ConsultaBD_DataTableReader(consultaMySQL)
                If dtrConsultaMysql.Read Then
                    ' Joins two columns with the same resource text that gave CorreoCliente its
                    ' default.
                    NombreCliente = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO37) & My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO19 & dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO38)
                    NifCliente = IIf(IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO39)) = True, "", dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO39))
                    DireccionCliente = IIf(IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO40)) = True, "", dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO40))
                    ZonaCliente = IIf(IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO41)) = True, "", dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO41))
                    PoblacionCliente = IIf(IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO42)) = True, "", dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO42))
                    CodigoPostalCliente = IIf(IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO43)) = True, "", dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO43))
                    ' If the first description column is null or empty, the second column is used
                    ' instead.
                    DescSolicitante = IIf(IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO34)) = True, "", dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO34))
                    If DescSolicitante.Length = 0 Then
                        DescSolicitante = IIf(IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO44)) = True, "", dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO44))

                    End If
                    CodigoComercial = IIf(IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO35)) = True, "", dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO35))
                    DescComercial = IIf(IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO45)) = True, "", dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO45))
                    AlbaranCliente = IIf(IsDBNull(dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO46)) = True, "", dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO46))
                End If
            End If
        End If


        Dim DictAgrupadosPorIVA As New Dictionary(Of Double, Double)
        ' Each row of this line query becomes one added row. The header, customer and company
        ' values repeat on each row, and only the columns read from the reader change.
        consultaMySQL = My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO89 & numero
        dtrConsultaMysql = c_BD.ConsultaBD_DataTableReader(consultaMySQL)
        Do While dtrConsultaMysql.Read
            Dim fr = CabeceraPieDataSet.NewRow()

            fr.Item(My.Resources.Resource.VariableFRCOLeft104) = CIFEmpresa
            ' Example: with DirTPV non-empty, this column gets DirTPV, then the separator
            ' resource, then NombreEmpresa; with DirTPV empty, it gets NombreEmpresa alone.
            fr.Item(My.Resources.Resource.VariableFRCOLeft105) = IIf(DirTPV <> "", DirTPV & My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO13 & NombreEmpresa, NombreEmpresa)
            fr.Item(My.Resources.Resource.VariableFRCOLeft106) = IIf(DirTPV <> "", DirTPV & My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO13, My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO72)
            fr.Item(My.Resources.Resource.VariableFRCOLeft107) = CPEmpresa
            fr.Item(My.Resources.Resource.VariableFRCOLeft108) = POBEmpresa
            fr.Item(My.Resources.Resource.VariableFRCOLeft109) = PROVEmpresa


            fr.Item(My.Resources.Resource.VariableFRCOLeft119) = NombreCliente
            fr.Item(My.Resources.Resource.VariableFRCOLeft110) = My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO90 & TlfEmpresa
            fr.Item(My.Resources.Resource.VariableFRCOLeft121) = DireccionCliente
            fr.Item(My.Resources.Resource.VariableFRCOLeft111) = My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO91
            fr.Item(My.Resources.Resource.VariableFRCOLeft120) = NifCliente
            fr.Item(My.Resources.Resource.VariableFRCOLeft123) = CodigoPostalCliente
            fr.Item(My.Resources.Resource.VariableFRCOLeft122) = ZonaCliente
            fr.Item(My.Resources.Resource.VariableFRCOLeft124) = PoblacionCliente


            fr.Item(My.Resources.Resource.VariableFRCOLeft112) = CodigoComercial
            fr.Item(My.Resources.Resource.VariableFRCOLeft116) = AlbaranCliente
            fr.Item(My.Resources.Resource.VariableFRCOLeft113) = DescComercial


            fr.Item(My.Resources.Resource.VariableFRCOLeft51) = FechaHora


            fr.Item(My.Resources.Resource.VariableFRCOLeft101) = numero


            fr.Item(My.Resources.Resource.VariableFRCOLeft125) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO54)

            fr.Item(My.Resources.Resource.VariableFRCOLeft44) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO14)


            fr.Item(My.Resources.Resource.VariableFRCOLeft126) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO16)
            fr.Item(My.Resources.Resource.VariableFRCOLeft129) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO92)


            fr.Item(My.Resources.Resource.VariableFRCOLeft127) = ImporteFacturas

            ' Set first to the base column, then replaced by a sum when DivisionDecimales is
            ' false. Example: with values 10 and 2.1 the column holds 10 when the flag is true and
            ' 12.1 when it is false.
            fr.Item(My.Resources.Resource.VariableFRCOLeft75) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO47)

            If Not DivisionDecimales Then
                fr.Item(My.Resources.Resource.VariableFRCOLeft75) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO47) + dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO27)
            End If

            fr.Item(My.Resources.Resource.VariableFRCOLeft56) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO27)

            ' The label column follows the same flag, so the amount and its label always match.
            If DivisionDecimales Then
                fr.Item(My.Resources.Resource.VariableFRCOLeft128) = My.Resources.Resource.FC_016
            Else
                fr.Item(My.Resources.Resource.VariableFRCOLeft128) = My.Resources.Resource.FC_026
            End If
            fr.Item(My.Resources.Resource.VariableFRCOLeft83) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO28)


            fr.Item(My.Resources.Resource.VariableFRCOLeft95) = CAE
            fr.Item(My.Resources.Resource.VariableFRCOLeft98) = ComprobanteFiscal
            fr.Item(My.Resources.Resource.VariableFRCOLeft100) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO71)
            fr.Item(My.Resources.Resource.VariableFRCOLeft102) = DescSolicitante
            fr.Item(My.Resources.Resource.VariableFRCOLeft103) = CodigoSolicitante

            fr.Item(My.Resources.Resource.VariableFRCOLeft31) = remarks


            fr.Item(My.Resources.Resource.VariableFRCOLeft132) = CorreoCliente
            fr.Item(My.Resources.Resource.VariableFRCOLeft133) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO93)
            fr.Item(My.Resources.Resource.VariableFRCOLeft65) = dtrConsultaMysql(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO55)
            ' Rows only enter the DataTable here. Nothing reaches the database until the Update
            ' call after the loop.
            CabeceraPieDataSet.Rows.Add(fr)

        Loop
        dtrConsultaMysql.Close()
        ' Sends the added rows through the generated InsertCommand. It comes after the reader
        ' closes, and before the Update_BD_Local calls below so they act on rows already written.
        dataAdapter.Update(CabeceraPieDataSet)

        If DictAgrupadosPorIVA.Count > 0 Then
            Dim strDictIVAs As String = ""
            For Each ListaIVAs In DictAgrupadosPorIVA
                strDictIVAs = strDictIVAs & My.Resources.Resource.FC_006 & ListaIVAs.Key & My.Resources.Resource.FC_014 & ListaIVAs.Value & My.Resources.Resource.ListaAjustes3
            Next
            c_BD_Externa.Update_BD_Local(My.Resources.Resource.CABECERAPIEFacREG, My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO17 & strDictIVAs & My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO94, "", False, "", False, "", "", "", -1)
        End If


        Dim DescripcionSituacion As String = ""
        Dim EnlaceSituacion As String = ""
        If ActivadoFacturaEmitidaVeriFactu Then
            ' Reads the situation text and link for FacturaOrigenID. If no row comes back, both
            ' stay empty and no QR image is made.
            Dim dtrDescripcionSituacion As System.Data.DataTableReader = c_BD.ConsultaBD_DataTableReader(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO73 & FacturaOrigenID)
            If dtrDescripcionSituacion.Read Then
                DescripcionSituacion = IIf(IsDBNull(dtrDescripcionSituacion(My.Resources.Resource.VariableFRCOLeft104)) = True, "", dtrDescripcionSituacion(My.Resources.Resource.VariableFRCOLeft104))
                EnlaceSituacion = IIf(IsDBNull(dtrDescripcionSituacion(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO74)) = True, "", dtrDescripcionSituacion(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO74))
            End If
            dtrDescripcionSituacion.Close()

            ' Writes one of two resource statements, chosen by whether VeriFactu works online;
            ' this runs whether or not a link was found.
            If VeriFactuModoOnline(c_BD) Then
                c_BD_Externa.Update_BD_Local(My.Resources.Resource.CABECERAPIEFacREG, My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO76, "", False, "", False, "", "", "", -1)
            Else
                c_BD_Externa.Update_BD_Local(My.Resources.Resource.CABECERAPIEFacREG, My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO77, "", False, "", False, "", "", "", -1)
            End If

            Dim AnchoImagenQR As Single = 30
            Dim strCodigoQR As String = EnlaceSituacion
            ' The QR step runs only when a link was read.
            If strCodigoQR.Length > 0 Then
                Dim colbackqr As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb()
                Dim colForeqr As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb()
                Dim encoder As New QRCodeEncoder
                ' Byte mode with UTF-8 encoding, so any character in the link can be encoded; the
                ' module size is 3 and the colours are black on white.
                encoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                encoder.QRCodeScale = Int32.Parse(3)
                encoder.QRCodeVersion = 0

                encoder.QRCodeBackgroundColor = Drawing.Color.FromArgb(colbackqr)
                encoder.QRCodeForegroundColor = Drawing.Color.FromArgb(colForeqr)

                Try
                    ' Encode, save and the follow-up update share one Try. A failure at any point
                    ' skips the rest, so the database update runs only after the PNG has been
                    ' saved.
                    Dim img As Image = encoder.Encode(strCodigoQR, System.Text.Encoding.UTF8)
                    AnchoImagenQR = img.Height
                    img.Save(Application.StartupPath & My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO78, System.Drawing.Imaging.ImageFormat.Png)
                    img.Dispose()
                    ' The statement is built around Application.StartupPath, the same folder where
                    ' the image was just saved.
                    c_BD_Externa.Update_BD_Local(My.Resources.Resource.CABECERAPIEFacREG, My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO79 & Application.StartupPath & My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO80, "", False, "", False, "", "", "", -1)

                Catch ex As Exception
                    ' The error is only shown to the user; the method then goes on to the final
                    ' hand-off without an image.
                    MessageBox.Show(ex.Message)

                End Try
            End If
        End If

        ' Only tipoFolio is uppercased, and the resource values are compared as stored. Any value
        ' matching neither resource, including the "A4" default unless it matches one, takes the
        ' last branch.
        If tipoFolio.ToUpper() = My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO81 Then
            FacturaSimplificadaCrearAbonoSimplificado(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO82)
        ElseIf tipoFolio.ToUpper() = My.Resources.Resource.VariableFRCOLeft26 Then
            FacturaSimplificadaCrearAbonoSimplificado(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO83)
        Else
            FacturaSimplificadaCrearAbonoSimplificado(My.Resources.Resource.UPDATES_EN_BD_DeNube_LEIDO84)
        End If

    End Sub

End Class
