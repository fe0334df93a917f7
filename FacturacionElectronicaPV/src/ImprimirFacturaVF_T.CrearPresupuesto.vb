' Builds a quote ("Presupuesto") for an existing customer invoice by copying its data into the
' facturasrectificadas table and then showing a report. CrearPresupuesto reads the invoice header
' and the customer through _conexion, then turns each invoice line into a new row filled with
' header, customer and company values. The new rows are inserted through _connFRAP. _conexion2
' first locks the tables and afterwards writes translated column captions into every row. The
' class fields holding company text, series and flags must be set before the call, because each
' new row takes its values from them.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing
Imports ComprobacionQR
Imports System.Threading
Imports System.Data.OleDb

Partial Public Class ImprimirFacturaVF_T


#Region "Declaraciones"
    ''' <summary>
    ''' Connection used for the reads and for looking up the translated captions.
    ''' </summary>
    Dim _conexion As ConexionNet
    ''' <summary>
    ''' Connection that takes the table lock and runs the caption updates, kept apart from the read
    ''' connection.
    ''' </summary>
    Dim _conexion2 As ConexionNet
    ''' <summary>
    ''' Company and document values that CrearPresupuesto copies into each row. letra also decides
    ''' how the RFC fields are built.
    ''' </summary>
    Dim empresanombre, empresa, cabecera, identificador, pie, cadena, serie, letra As String
    ''' <summary>
    ''' When True, each row keeps the line's real quantity with unit "UD". Otherwise the quantity
    ''' column holds unitario plus suplido and the unit is left blank.
    ''' </summary>
    Dim libre As Boolean
    ''' <summary>
    ''' OleDb connection behind the adapter that inserts the new rows.
    ''' </summary>
    Dim _connFRAP As OleDbConnection

    ''' <summary>
    ''' numero is joined directly into the SQL text, so it must be the numeric invoice number. If no
    ''' header matches, the join on facturascli returns no lines and no rows are inserted.
    ''' </summary>
    Public Sub CrearPresupuesto(numero As Long)
        Dim sqltext As String = ""
        ' Write-locks every table this method reads or writes, so no other session can change them
        ' while the quote is built.
        _conexion2.GrabacionBD("LOCK TABLES facturasrectificadas WRITE, facturascli WRITE, lineasfrasrectificadas WRITE , lineasfrascli WRITE, historicohemosimpreso WRITE, clientes write, vencimientos write")


        Dim DT As New DataTable
        ' The adapter loads the existing rows so the DataTable gets the real schema. Update later
        ' inserts only the rows added here, because loaded rows stay Unchanged.
        Dim DA As New OleDbDataAdapter("Select * from facturasrectificadas", _connFRAP)
        Dim cb As New OleDbCommandBuilder(DA)
        ' With True, the generated INSERT uses column names as parameter names.
        DA.InsertCommand = cb.GetInsertCommand(True)
        DA.Fill(DT)

        Dim pfecha As DateTime
        Dim psuplido As Double
        Dim pnom1, pdomicilio, ptelefono1, ppoblacion, pprovincia, pcodpostal As String
        pnom1 = ""
        pdomicilio = ""
        ptelefono1 = ""
        ppoblacion = ""
        pprovincia = ""
        pcodpostal = ""

        sqltext = "select * from facturascli where numero=" & numero
        Dim FacCli As DataTableReader = _conexion.ConsultaBD_DataTableReader(sqltext)
        If FacCli.Read Then
            pfecha = FacCli("fecha")

            ' The header's COMISION value becomes the suplido of every row. A database null counts
            ' as 0.
            If IsDBNull(FacCli("COMISION")) Then
                psuplido = 0
            Else
                psuplido = FacCli("COMISION")
            End If


            ' The customer is looked up only for a positive code. Otherwise all customer fields
            ' stay empty strings.
            If FacCli("codcliente") > 0 Then
                sqltext = "select * from clientes where codigo=" & FacCli("codcliente")
                ' The reader variable is reused for the customer record. The header values it
                ' needs have already been copied.
                FacCli = _conexion.ConsultaBD_DataTableReader(sqltext)

                If FacCli.Read Then

                    pnom1 = FacCli("razonso") & " " & FacCli("nombre")
                    pdomicilio = IIf(IsDBNull(FacCli("domicilio")), "", FacCli("domicilio"))
                    ptelefono1 = IIf(IsDBNull(FacCli("telefon1")), "", FacCli("telefon1"))
                    ppoblacion = IIf(IsDBNull(FacCli("PUEBLO")), "", FacCli("PUEBLO"))
                    pprovincia = IIf(IsDBNull(FacCli("provincia")), "", FacCli("provincia"))
                    pcodpostal = IIf(IsDBNull(FacCli("postal")), "", FacCli("postal"))
                End If
            End If


        End If
        sqltext = "select lineasfrascli.* from lineasfrascli, facturascli where facturascli.numero=lineasfrascli.numero and lineasfrascli.numero=" & numero
        FacCli = _conexion.ConsultaBD_DataTableReader(sqltext)
        Do While FacCli.Read
            Dim newrowFC As DataRow = DT.NewRow()
            newrowFC("CODEMPRESA") = empresa
            ' With letra "B" and identificador "123" this gives "B-123". With an empty letra it
            ' gives just "123".
            newrowFC("RFC") = IIf(letra <> "", letra & "-" & identificador, identificador)
            newrowFC("RFC_ISSUER") = IIf(letra <> "", letra & "-", "ABCD010101AB1")
            newrowFC("fcRET") = cabecera
            newrowFC("PIE") = pie
            newrowFC("tipodoc") = cadena
            newrowFC("cliente") = pnom1
            newrowFC("serie") = "Serie " & serie
            newrowFC("TEL1") = ptelefono1
            newrowFC("concepto") = "-"
            newrowFC("NIF") = "-"
            ' The address, postal code, town and province go into the banco, agencia and
            ' bank_account columns. The report reads them from those columns.
            newrowFC("banco") = pdomicilio
            newrowFC("agencia") = pcodpostal
            newrowFC("bank_account") = ppoblacion
            newrowFC("bank_account2") = pprovincia
            newrowFC("fecha") = pfecha
            newrowFC("numero") = numero
            newrowFC("idfactura") = FacCli("idfactura")
            newrowFC("tipodocumento") = FacCli("tipodocumento")
            newrowFC("comision") = FacCli("COMISION")
            newrowFC("idtipodocumento") = FacCli("idtipodocumento")
            newrowFC("suplido") = psuplido
            newrowFC("unitario") = FacCli("unitario")

            If libre Then
                newrowFC("cantidad") = FacCli("cantidad")
                newrowFC("unidad") = "UD"
            Else
                ' Example: unitario 10 and suplido 2.5 give cantidad 12.5.
                newrowFC("cantidad") = FacCli("unitario") + FacCli("suplido")
                newrowFC("unidad") = ""
            End If
            newrowFC("total") = FacCli("total")
            newrowFC("nombre") = empresanombre
            DT.Rows.Add(newrowFC)
        Loop

        ' Sends the new rows to the database as INSERTs in one call, after the loop has finished.
        DA.Update(DT)
        ' The translated caption has each single quote doubled so it stays inside the SQL string.
        ' With no WHERE clause, each of these updates sets the caption on every row in the table.
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_fecha = '" & Replace(Principal.traducirTexto(_conexion, "Fecha"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_numero = '" & Replace(Principal.traducirTexto(_conexion, "Numero"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_cliente = '" & Replace(Principal.traducirTexto(_conexion, "Cliente"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_domicilio = '" & Replace(Principal.traducirTexto(_conexion, "Domicilio"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_telefono = '" & Replace(Principal.traducirTexto(_conexion, "Telefono"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_poblacion = '" & Replace(Principal.traducirTexto(_conexion, "Poblacion"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_provincia = '" & Replace(Principal.traducirTexto(_conexion, "Provincia"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_codpostal = '" & Replace(Principal.traducirTexto(_conexion, "Codigo postal"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_concepto = '" & Replace(Principal.traducirTexto(_conexion, "Concepto"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_cantidad = '" & Replace(Principal.traducirTexto(_conexion, "Cantidad"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_unidad = '" & Replace(Principal.traducirTexto(_conexion, "Unidad"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_unitario = '" & Replace(Principal.traducirTexto(_conexion, "Precio"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_total = '" & Replace(Principal.traducirTexto(_conexion, "Importe"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_base = '" & Replace(Principal.traducirTexto(_conexion, "Base imponible"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_iva = '" & Replace(Principal.traducirTexto(_conexion, "IVA"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_re = '" & Replace(Principal.traducirTexto(_conexion, "Recargo"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_retencion = '" & Replace(Principal.traducirTexto(_conexion, "Retencion"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_suplido = '" & Replace(Principal.traducirTexto(_conexion, "Suplidos"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_totalfactura = '" & Replace(Principal.traducirTexto(_conexion, "Total"), "'", "''") & "'")
        _conexion2.GrabacionBD("UPDATE facturasrectificadas SET lit_documento = '" & Replace(Principal.traducirTexto(_conexion, "Presupuesto"), "'", "''") & "'")
        ' Runs after all inserts and caption updates, so the report sees the finished rows.
        MostrarInforme("Presupuesto")
    End Sub

#End Region

End Class
