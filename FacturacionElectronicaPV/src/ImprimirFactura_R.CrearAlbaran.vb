' Builds the delivery-note rows for a ticket and saves them to the Albaran_Alvatec table.
' CrearAlbaran first reads the ticket header from Configuracion_Per_Flotas to get the date, the
' total and the trip vehicle. It then looks up that vehicle's company, driver and plates in
' Vehiculos. Each line in Configuracion_RPV_Flotas becomes one new row, filled from those values
' and from the class fields set beforehand. All inserts run inside a transaction opened through
' BD_Alvatec, which is rolled back if any step throws.
Imports System.Data.OleDb

Imports System.Net.NetworkInformation
Imports System.Management
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports FirmaXadesNet
Imports Newtonsoft.Json



Partial Public Class ImprimirFactura_R

#Region "Atributos"
    ''' <summary>
    ''' Connection wrapper that receives the begin and rollback statements that frame the inserts.
    ''' </summary>
    Dim BD_Alvatec As ConexionNet
    Dim NumeroTicket As String
    Dim NombreEmpresa As String
    Dim IdentificacionFiscal As String
    Dim Opcion As String
    Dim Direccion As String
    Dim NumeroReferencia As String
    Dim EmpleadoNombre As String
    Dim PermitirEditar As Boolean
    ''' <summary>
    ''' Connection the adapter uses to load and update Albaran_Alvatec.
    ''' </summary>
    Private OleDBConnAlbaran As OleDbConnection
#End Region

#Region "Metodos"
    Public Sub CrearAlbaran(numero As Long)
        Dim TipoFactura As String
        Dim Consulta As String

        ' The fiscal voucher type is read once and stored in the Sello column of every row.
        TipoFactura = ObtenerComprobanteFiscal(BD)
        Consulta = ""

        'Cierre del ticket cobrabnse
        BD_Alvatec.GrabacionBD("Begin tran")
        Try
        Dim dtrAlbaran As DataTableReader

        Dim DtAlbaran As New DataTable
        ' The adapter loads the whole existing table, so only the rows added below are in the
        ' Added state, and Update inserts just those.
        Dim DaAlbaran As New OleDbDataAdapter("Select * from Albaran_Alvatec", OleDBConnAlbaran)
        Dim CMBAlbaran As New OleDbCommandBuilder(DaAlbaran)
        DaAlbaran.InsertCommand = CMBAlbaran.GetInsertCommand(True)
        DaAlbaran.Fill(DtAlbaran)
        Dim FechaAlbaran As Date
        Dim importeAlbaran As Double

        Dim VehiculoId As String = ""
        Dim ConductorId As String = ""
        Dim ConductorNombre As String = ""
        Dim MatriculaTrailer As String = ""
        Dim Matricula1 As String = ""
        Dim Matricula2 As String = ""
        Dim Matricula3 As String = ""
        Dim Matricula4 As String = ""

        'obtengo los datos del viaje
        Consulta = "Select * from Configuracion_Per_Flotas where NumTicket = " & numero
        dtrAlbaran = BD.ConsultaBD_DataTableReader(Consulta)
        ' If there is no header row, the date keeps its default value, the amount stays 0 and the
        ' vehicle fields stay empty, but the lines are still inserted.
        If dtrAlbaran.Read Then
            FechaAlbaran = dtrAlbaran("Fecha")
            If IsDBNull(dtrAlbaran("TotalTicket")) Then
                importeAlbaran = 0
            Else
                importeAlbaran = dtrAlbaran("TotalTicket")
            End If
            ' The vehicle lookup runs only for a positive vehicle id, and it replaces the header
            ' reader.
            If dtrAlbaran("Vehiculo_Viaje") > 0 Then
                Consulta = "Select * from Vehiculos where VehiculoId = " & dtrAlbaran("Vehiculo_Viaje")
                dtrAlbaran = BD.ConsultaBD_DataTableReader(Consulta)
                If dtrAlbaran.Read Then
                    ' Joins the company and company id, for example "3" and "15" give "3-15".
                    VehiculoId = dtrAlbaran("Empresa") & "-" & dtrAlbaran("EmpresaId")
                    ConductorId = IIf(IsDBNull(dtrAlbaran("Persona")), "", dtrAlbaran("Persona"))
                    ConductorNombre = IIf(IsDBNull(dtrAlbaran("Conductor")), "", dtrAlbaran("Conductor"))
                    MatriculaTrailer = IIf(IsDBNull(dtrAlbaran("MatriculaTrailer")), "", dtrAlbaran("MatriculaTrailer"))
                    Matricula1 = IIf(IsDBNull(dtrAlbaran("Matricula")), "", dtrAlbaran("Matricula"))
                    Matricula2 = IIf(IsDBNull(dtrAlbaran("Matricula2")), "", dtrAlbaran("Matricula2"))
                    Matricula3 = IIf(IsDBNull(dtrAlbaran("Matricula3")), "", dtrAlbaran("Matricula3"))
                    Matricula4 = IIf(IsDBNull(dtrAlbaran("Matricula4")), "", dtrAlbaran("Matricula4"))
                End If
            End If

        End If

        'obtengo las lineas del ticket para imprimir

        Consulta = "Select * from Configuracion_RPV_Flotas where NumTicket = " & numero

        dtrAlbaran = BD.ConsultaBD_DataTableReader(Consulta)
        While dtrAlbaran.Read
            Dim drNew As DataRow = DtAlbaran.NewRow
            drNew("CodigoTienda") = NumeroTicket
            ' With NumeroReferencia "R1" and Opcion "A", the number is "R1_A" and the series is
            ' "R1_". With an empty reference, they are "A" and "".
            drNew("NumeroAlbaran") = IIf(NumeroReferencia <> "", NumeroReferencia + "_" + Opcion, Opcion)
            drNew("Serie") = IIf(NumeroReferencia <> "", NumeroReferencia + "_", "")
            drNew("CodigoCliente") = IdentificacionFiscal
            drNew("NombreCliente") = NombreEmpresa
            drNew("Telefono") = Telefono
            drNew("CodigoTransportista") = VehiculoId
            drNew("DireccionCliente") = "Ejemplo" + Direccion
            drNew("NombreTransportista") = ConductorNombre
            drNew("RecepcionCliente") = ""
            drNew("CodigoConductor") = ConductorId
            drNew("Matricula2") = Matricula2
            drNew("MatriculaTrailer") = MatriculaTrailer
            drNew("Matricula") = Matricula1
            drNew("FechaEmision") = FechaAlbaran
            drNew("Numero") = numero
            drNew("Vehiculo") = dtrAlbaran("VehiculoId")
            drNew("Litros") = dtrAlbaran("Litros")
            drNew("TienePago") = dtrAlbaran("TotalTicket")
            ' Line amount is the unit price times the litres, for example 1.5 × 40 = 60.
            ' ImporteTotal repeats the header total on every line.
            drNew("Precio") = dtrAlbaran("PVP_Unitario") * dtrAlbaran("Litros")
            drNew("ImporteTotal") = importeAlbaran
            drNew("Kilometros") = dtrAlbaran("KM")
            drNew("Implicado") = dtrAlbaran("Implicado")
            ' The edit permission is stored as the text "editar" or as an empty string.
            If PermitirEditar Then
                drNew("Permitir_Editar") = "editar"
            Else
                drNew("Permitir_Editar") = ""
            End If
            drNew("DescripcionArticulo") = dtrAlbaran("ArticuloNom")
            drNew("CONDUCTOR") = EmpleadoNombre
            drNew("Sello") = TipoFactura
            ' Each row gets an image built from the article id and its EAN code.
            drNew("Imagen") = ObtenerImagenEAN(CLng(dtrAlbaran("ArticuloId")), CStr(dtrAlbaran("CodigoEAN")))
            drNew("Matricula3") = Matricula3
            drNew("Matricula4") = Matricula4
            DtAlbaran.Rows.Add(drNew)

        End While


        DaAlbaran.Update(DtAlbaran)

        GrabacionBD("commit tran")
        Catch
            ' Undoes the transaction, then rethrows so the caller still sees the original
            ' exception.
            BD_Alvatec.GrabacionBD("rollback tran")
            Throw
        End Try


    End Sub


#End Region

End Class
