' Fills the "presupuestos" report table for one budget number and then prints the "Presupuesto"
' report. The budget header in Presupuesto_B supplies the date and the transport amount. Client
' delivery data is read only when that amount is positive. Each budget line from Presupuesto_L,
' joined to its client, becomes one new row that also carries the company fields held in this
' class. Those rows are saved through the adapter. After that, every label column in the table is
' overwritten with translated text, and then the report is printed.
Imports System.Data.OleDb
Imports ThoughtWorks.QRCode.Codec
Imports Microsoft.Reporting.WinForms
Imports System.Security.Cryptography.X509Certificates
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Runtime.CompilerServices
Imports System.Net.Http


Partial Public Class ImprimirFactura_T

    ''' <summary>
    ''' Used only for write statements here. Reads go through BD, which is declared elsewhere.
    ''' </summary>
    Private BDG As ConexionNet

    ''' <summary>
    ''' The company fields are read, not assigned, in this method, so they must hold their values
    ''' before CrearPresupuesto runs.
    ''' </summary>
    Private logoEmpresa As String
    Private nombreEmpresa As String
    Private nombreComercial As String
    Private telefonoEmpresa As String
    Private correoEmpresa As String
    Private cifEmpresa As String
    Private cuentaEmpresa As String
    Private tipoFacturacion As String


    ''' <summary>
    ''' Chooses how each row's Total and IvaReal are filled.
    ''' </summary>
    Private ivaReducido As Boolean


    Public Sub CrearPresupuesto(numero As Long)

        Dim consulta As String = ""
        Dim DR As DataTableReader


        BDG.GrabacionBD("Comprobar si existe la tabla de Presupuestos emitidos.")

        Dim Tabla As New DataTable
        ' Filling from "select *" gives the table every column of presupuestos, so NewRow exposes
        ' them all, and it also loads the rows already stored. The command builder derives the
        ' INSERT that DA.Update uses for the new rows.
        Dim DA As New System.Data.OleDb.OleDbDataAdapter("select * from presupuestos", Con)
        Dim CB As New System.Data.OleDb.OleDbCommandBuilder(DA)
        DA.InsertCommand = CB.GetInsertCommand(True)
        DA.Fill(Tabla)

        Dim DT_Fecha As Date
        Dim DB_ImporteEnvio As Double
        Dim DB_IvaEnvio As String = ""
        Dim DB_ReEnvio As String = ""
        Dim Cp_Poblacion As String = ""
        Dim DB_Provincia As String = ""
        Dim Tx_NumAlb As String = ""
        Dim DB_Poblacion As String = ""

        ' numero is a Long, so it is concatenated as a bare numeric literal.
        consulta = "Select Fecha, ImporteTrans, CP from Presupuesto_B where Numero = " & numero
        DR = BD.ConsultaBD_DataTableReader(consulta)

        ' If no header row exists, DT_Fecha keeps the default Date value and DB_ImporteEnvio stays
        ' 0, so no client data is fetched.
        If DR.Read() Then
            DT_Fecha = DR("Fecha")
            If IsDBNull(DR("ImporteTrans")) Then
                DB_ImporteEnvio = 0
            Else
                DB_ImporteEnvio = DR("ImporteTrans")
            End If

            ' When the transport amount is 0 or missing, the delivery fields stay as empty strings
            ' in every row.
            If DB_ImporteEnvio > 0 Then
                consulta = "Select TipoIVA, IVA, Provincia, CodPostal, porcentaje_re, ReEnvio, Poblacion from Cliente where CodigoCliente = " & DR("CP")
                DR = BD.ConsultaBD_DataTableReader(consulta)
                If DR.Read() Then
                    ' For example, TipoIVA 21 and IVA "X" give "21% X".
                    DB_IvaEnvio = DR("TipoIVA") & "% " & DR("IVA")

                    DB_Provincia = IIf(IsDBNull(DR("Provincia")), "", DR("Provincia"))
                    Cp_Poblacion = IIf(IsDBNull(DR("CodPostal")), "", DR("CodPostal"))
                    ' The porcentaje_re value ends up in the ALBARAN column.
                    Tx_NumAlb = IIf(IsDBNull(DR("porcentaje_re")), "", DR("porcentaje_re"))
                    DB_ReEnvio = IIf(IsDBNull(DR("ReEnvio")), "", DR("ReEnvio"))
                    DB_Poblacion = IIf(IsDBNull(DR("Poblacion")), "", DR("Poblacion"))

                End If

            End If
        End If

        ' The RIGHT JOIN keeps every budget line, even one without a matching client. In that case
        ' the client columns come back null.
        consulta = "SELECT * FROM (Cliente as C RIGHT JOIN Presupuesto_L as D on C.CodigoCliente = D.CP) WHERE Numero = " & numero
        DR = BD.ConsultaBD_DataTableReader(consulta)

        While DR.Read

            Dim filaNueva As DataRow = Tabla.NewRow()

            filaNueva.Item("LogoEmpresa") = logoEmpresa
            ' With nombreEmpresa "A" and nombreComercial "B" this gives "A B". With an empty
            ' nombreEmpresa it gives just "B".
            filaNueva.Item("NombreEmpresa") = IIf(nombreEmpresa <> "", nombreEmpresa & " " & nombreComercial, nombreComercial)
            filaNueva.Item("DireccionEmpresa") = IIf(nombreEmpresa <> "", nombreEmpresa & " ", "")
            filaNueva.Item("CifEmpresa") = cifEmpresa
            filaNueva.Item("CuentaEmpresa") = cuentaEmpresa
            filaNueva.Item("CorreoEmpresa") = correoEmpresa
            filaNueva.Item("IVA_ENVIO") = DB_IvaEnvio
            filaNueva.Item("TelefonoEmpresa") = "Tel. " & telefonoEmpresa
            filaNueva.Item("cp_ent") = Cp_Poblacion
            filaNueva.Item("CONDICIONES_Iva") = "CL_Comun66"
            filaNueva.Item("provincia_ent") = DB_Provincia
            filaNueva.Item("Poblacion") = DB_Poblacion
            filaNueva.Item("ALBARAN") = Tx_NumAlb
            filaNueva.Item("RE_ENVIO") = DB_ReEnvio
            filaNueva.Item("fecha_albaran") = DT_Fecha

            filaNueva.Item("numero") = numero
            filaNueva.Item("COMENTARIOS_ENT") = DR("Modalidad")
            filaNueva.Item("Codigo_box") = DR("Destino")
            filaNueva.Item("Importe") = DR("ImporteTrans")
            filaNueva.Item("Descripcion") = DR("Descripcion")

            filaNueva.Item("IMPORTE_ENVIO") = DB_ImporteEnvio
            filaNueva.Item("Precio") = DR("Precio")


            ' When ivaReducido is set, Total is the line's Importe and the VAT is labelled exempt.
            ' Otherwise Total is Precio plus IvaReal, for example 100 + 21 = 121.
            If (ivaReducido) Then
                filaNueva.Item("Total") = DR("Importe")
                filaNueva.Item("IvaReal") = "IVA EXENTO"
            Else
                filaNueva.Item("Total") = DR("Precio") + DR("IvaReal")
                filaNueva.Item("IvaReal") = "-"
            End If

            filaNueva.Item("Comision") = DR("Fraccion")
            filaNueva.Item("TipoFacturacion") = tipoFacturacion

            Tabla.Rows.Add(filaNueva)

        End While

        'Hay que escribir la tabla en la base de datos
        DA.Update(Tabla)

        ' These statements have no WHERE clause, so they set the label on every row of
        ' presupuestos, not only the rows just added. They run after DA.Update so that the new
        ' rows are included. Apostrophes in the translated text are doubled so the SQL literal
        ' stays valid: l'X becomes l''X.
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Entidad = '" & Replace(Principal.traducirTexto(BD, "Entidad Bancaria"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_PorceRe = '" & Replace(Principal.traducirTexto(BD, "Porce Re"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_PorceIva = '" & Replace(Principal.traducirTexto(BD, "Porce IVA"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Nombre = '" & Replace(Principal.traducirTexto(BD, "Nombre"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Direccion = '" & Replace(Principal.traducirTexto(BD, "Dirección"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_CP = '" & Replace(Principal.traducirTexto(BD, "CP"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Poblacion = '" & Replace(Principal.traducirTexto(BD, "Poblacion"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Provincia = '" & Replace(Principal.traducirTexto(BD, "Provincia"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Comercial = '" & Replace(Principal.traducirTexto(BD, "Comercial"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_TipoIva = '" & Replace(Principal.traducirTexto(BD, "TipoIva"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_CpEnt = '" & Replace(Principal.traducirTexto(BD, "Cp_ent"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_ProvinciaEnt = '" & Replace(Principal.traducirTexto(BD, "Provincia_ent"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_CodigoBox = '" & Replace(Principal.traducirTexto(BD, "Codigo_box"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Modalidad = '" & Replace(Principal.traducirTexto(BD, "Modalidad"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Cantidad = '" & Replace(Principal.traducirTexto(BD, "Cantidad"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Cobrado = '" & Replace(Principal.traducirTexto(BD, "Cobrado el "), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Concepto = '" & Replace(Principal.traducirTexto(BD, "Concepto"), "'", "''") & "'")
        BDG.GrabacionBD("UPDATE presupuestos SET Etiqueta_Total = '" & Replace(Principal.traducirTexto(BD, "Total"), "'", "''") & "'")

        ' Printing comes last, once the rows are stored and every label column holds its
        ' translated text.
        ImprimirInforme("Presupuesto")
    End Sub

End Class
