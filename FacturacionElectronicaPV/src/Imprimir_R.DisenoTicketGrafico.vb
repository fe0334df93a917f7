' Builds and prints receipt tickets. One part fills a temporary layout table with company header
' rows and fixed footer text, another reads each printer's mode from the printer configuration,
' and another sends a graphic ticket to a Windows printer through PrintDocument.
' ImprimirTicket_Recibo_Grafico copies its arguments into class fields, and ImprimirTextoPD and
' the imprimirTicket page handler then read those fields, so they must be set before printing
' starts. The conexion and empresa fields must be assigned before any query here runs.
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports System.Management

Partial Public Class Imprimir_R

    ''' <summary>
    ''' These four fields are set per print job by ImprimirTicket_Recibo_Grafico; tag holds the
    ''' print mode as a string.
    ''' </summary>
    Dim tag As String
    Dim esRecibo As Boolean
    Dim impresora As String
    Dim espaciosTotales As Integer

    ''' <summary>
    ''' These hold the line count, header image path and "apagado" text passed in for the current
    ''' job, so the page handler can read them.
    ''' </summary>
    Private caso As String
    Private valor As String
    Private valor1 As String

    Private imagen As Image
    Private pathImpresora As String

    Private imagen1 As Image

    ''' <summary>
    ''' Shared by every query and insert in this class.
    ''' </summary>
    Dim conexion As ConexionNet

    Private estadoConexion As Integer

    Private temporizador As Timer
    ''' <summary>
    ''' Filters the printer configuration lookup in ObtenerModoImpresion.
    ''' </summary>
    Dim empresa As String


    ''' <summary>
    ''' Clears the temporary table and then inserts rows keyed 0 to 16 in layout order. Rows 0–4
    ''' come from the company record and are written only if that record exists; rows 5–16 are
    ''' always written.
    ''' </summary>
    Public Sub CrearDiseñoTicketPredefinido()

        conexion.Delete_BD_Local(cTablaTempTicket, "", False, "")

        Dim consulta As String
        Dim dtr As DataTableReader = conexion.ConsultaBD_DataTableReader(_Sentencia_Datos_Empresa)
        If (dtr.Read()) Then


            consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 0 & "," & cCampoValor
            ' Single quotes are doubled so the value stays inside the SQL string literal.
            consulta = consulta & cIntroducidoPor & Replace(dtr(cCampoNombreEmpresa) & "", "'", "''") & cFinCampo
            conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

            consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 1 & "," & cCampoValor
            ' A null address stores cCampoNulo rather than empty text, unlike the phone fields in
            ' the next row.
            consulta = consulta & cIntroducidoPor & IIf(IsDBNull(dtr(cCampoDireccion)), cCampoNulo, Replace(dtr(cCampoDireccion) & "", "'", "''")) & cFinCampo
            conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

            consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 2 & "," & cCampoValor
            ' The mobile and landline numbers are joined with cPuntoYComa into one row; either
            ' part is empty when its column is null.
            consulta = consulta & cIntroducidoPor & Replace(IIf(IsDBNull(dtr(cCampoMovilesAtencionCliente)), "", dtr(cCampoMovilesAtencionCliente)) & "", "'", "''") & cPuntoYComa & Replace(IIf(IsDBNull(dtr(cCampoFijo)), "", dtr(cCampoFijo)) & "", "'", "''") & cFinCampo
            conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

            consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 3 & "," & cCampoValor
            ' The NIF line starts with whatever concatenarEspacios returns.
            consulta = consulta & cIntroducidoPor & concatenarEspacios() & "N.I.F: " & Replace(IIf(IsDBNull(dtr(cCampoNIF)), "", dtr(cCampoNIF)) & "", "'", "''") & cFinCampo
            conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

            consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 4 & "," & cCampoValor
            consulta = consulta & cIntroducidoPor & "Telef.: " & IIf(IsDBNull(dtr(cCampoTelefono)), cCampoNulo, Replace(dtr(cCampoTelefono) & "", "'", "''")) & cFinCampo
            conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")


        End If

        ' The reader is closed before the fixed rows are written, so those rows do not depend on
        ' the company lookup.
        dtr.Close()

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 5 & "," & cCampoValor
        ' Row 5 has no text and acts as a blank separator.
        consulta = consulta & cIntroducidoPor & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 6 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "CONSULTAR DATOS DE SU RECIBO" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 7 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "MOSTRAR CÓDIGO QR" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 8 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "SEGÚN VERIFACTU" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 9 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "IDENTIFICADOR ÚNICO DE" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 10 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "OPERACIÓN" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 11 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "Al acudir al almacen debe" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 12 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "Al acudir al almacen debe" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 13 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "LA MISMA FORMA DE PAGO" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 14 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "Si es Tarjeta presentar su TICKET" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 15 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "DE PAGO y el recibo bancario de" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")

        consulta = "INSERT INTO " & cTablaTempTicket & " VALUES (" & 16 & "," & cCampoValor
        consulta = consulta & cIntroducidoPor & "la misma o su número bancario" & cFinCampo
        conexion.Insert_BD_Local(cTablaTempTicket, consulta, "", False, "")
    End Sub

    ''' <summary>
    ''' Returns 1 only when the configured mode is "ticket", compared case-insensitively. A missing
    ''' row, a null mode or any other text yields 2. For example, "Ticket" gives 1 and "recibo"
    ''' gives 2.
    ''' </summary>
    Public Function ObtenerModoImpresion(nombre As String) As Integer

        Dim modo As Integer = 2

        Dim modoImpresion As String = cRecibo
        ' Looks up the printer by name and company, with quotes doubled in both values.
        Dim SqlModo As String = "select impresora_modo, impresora_logo from config_impresoras where impresora_nombre = '" & Replace(nombre, "'", "''") & "' AND empresa = '" & Replace(empresa, "'", "''") & "'"
        Dim dtr As DataTableReader = conexion.ConsultaBD_DataTableReader(SqlModo)

        If dtr.Read Then

            modoImpresion = IIf(IsDBNull(dtr(cCampoImpresoraModo)), cRecibo, dtr(cCampoImpresoraModo))
        End If

        dtr.Close()

        If LCase(modoImpresion) = "ticket" Then
            modo = 1
        End If

        Return modo

    End Function
    ''' <summary>
    ''' Returns True when any empresa row's gln starts with the given prefix; the selected column
    ''' value itself is not read.
    ''' </summary>
    Public Function ObtenerDiseñoEcuador() As Boolean

        Dim bEcuador As Boolean = False

        Dim sql As String = "SELECT subTipoEmpresa FROM empresa where gln like '8422416%'"
        Dim dtr As DataTableReader = conexion.ConsultaBD_DataTableReader(sql)

        If dtr.Read Then
            bEcuador = True

        End If

        dtr.Close()

        Return bEcuador

    End Function
    ''' <summary>
    ''' With a printer name, it stores the job in fields, prints, and cuts only if a print path was
    ''' given. Without a name, it builds the ticket text at a fixed width of 35.
    ''' </summary>
    Friend Sub ImprimirTicket_Recibo_Grafico(nombreImpresora As String, espacios As Integer, pathImpresion As String, modoImpresion As Integer, numLineas As String, pathImagenCabecera As String, textoApagado As String, imagen1 As Image)
        Dim bEcuador As Boolean = EsDiseñoEcuador()
        If nombreImpresora.Length > 0 Then

            esRecibo = False
            ' The numeric mode is kept as text in tag for later readers.
            tag = CStr(modoImpresion)
            impresora = nombreImpresora
            espaciosTotales = espacios
            caso = numLineas
            valor = pathImagenCabecera
            valor1 = textoApagado
            imagen = imagen1
            pathImpresora = pathImpresion
            ImprimirTextoPD()
            If pathImpresion.Length > 0 Then
                CortarTicket(nombreImpresora, pathImpresion, "")
            End If

        Else

            ' The passed width is overridden here, and the last four numeric arguments are zero.
            espacios = 35
            Dim cImpresion As String = GenerarTextoTicket(espacios, modoImpresion, estadoConexion, numLineas, pathImagenCabecera, textoApagado, 0, 0, 0, 0)
            ' The two ESC sequences are appended only when the Ecuador design is not in use.
            If bEcuador = False Then
                cImpresion = cImpresion & ESC(128) & ESC(109)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Cuts the ticket using the printer and path stored by the last job, then stops temporizador,
    ''' which must already exist.
    ''' </summary>
    Private Sub Imprimir_Click(sender As Object, e As EventArgs)
        CortarTicket(impresora, pathImpresora, "")

        temporizador.Enabled = False
    End Sub

    ''' <summary>
    ''' Printers whose lowercased name contains cPDF are skipped silently. StandardPrintController
    ''' prints without showing a progress dialog.
    ''' </summary>
    Public Sub ImprimirTextoPD()

        If impresora.Length > 0 Then
            If LCase(impresora).Contains(cPDF) = False Then
                Dim Imprimir As New PrintDocument
                Imprimir.PrinterSettings.PrinterName = impresora
                Imprimir.PrintController = New StandardPrintController

                ' A custom paper source with a raw kind is set on the default page settings for
                ' every page of this job.
                Dim Papel As New PaperSource
                Papel.SourceName = "Forzar Avance"
                Papel.RawKind = 276
                Imprimir.DefaultPageSettings.PaperSource = Papel
                ' imprimirTicket draws the page from the fields set earlier.
                AddHandler Imprimir.PrintPage, AddressOf imprimirTicket
                Imprimir.Print()
                ' Print returns once the job has been spooled, so disposing here does not cut it
                ' short.
                Imprimir.Dispose()
            End If
        Else
            ' When the name is empty, only this message is shown and nothing is printed.
            MsgBox("No se ha introducido un nombre de impresora.", MsgBoxStyle.Information)
        End If

    End Sub

End Class
