' Builds the plain-text headers of two workshop tickets, one for the customer collecting a repair
' and one for the workshop job, as lines joined with vbNewLine. Each function writes a centered
' title, then the company name, address, two phones and e-mail, each read from ConfEmpresa by its
' own key, then the pickup date, customer and phone. Each company line goes through GenerarLinea
' with its own group of NumericConstants values, so the two tickets can format the same stored
' data differently. The job header also inserts the workshop name, and both headers end with two
' separator lines.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms

Imports ConexionBD
Imports Configuracion
Imports FacturacionElectronicaPV
Imports Utilidades
Imports Lookups
Partial Public Class Imprimir
    ''' <summary>
    ''' Returns the collection header. numCaracteres is the width used for centering and for the
    ''' final separator, and numVenta is only handed on to GenerarLinea.
    ''' </summary>
    Private Function CrearCabeceraTicketResguardoArreglo(numCaracteres As Integer, numVenta As Long, fechaRecogida As Date, cliente As String, telefono As String) As String
        Dim ticket As String
        Dim drNombre As DataTableReader
        Dim drTemp As DataTableReader
        'Obtenemos el nombre de la empresa y lo centramos
        Dim empresa As String
        ticket = TextoCentro("RECOGIDA DE ARREGLO", numCaracteres) & vbNewLine
        drNombre = _database.ConsultaBD_DataTableReader("SELECT Valor FROM ConfEmpresa WHERE Clave='nombre'")
        ' Every row with key 'nombre' adds its own centered line, so two such rows give two name
        ' lines; a row whose text is blank after trimming adds nothing.
        While drNombre.Read()
            empresa = TextoCentro(drNombre("Valor"), numCaracteres)
            If Trim(empresa).Length > 0 Then ticket &= empresa & vbNewLine
        End While
        ' A blank line always separates the name block from the contact lines, even when no name
        ' was written.
        ticket &= vbNewLine
        'Agregamos direccion
        drTemp = _database.ConsultaBD_DataTableReader("SELECT Valor FROM ConfEmpresa WHERE Clave='direccion'")
        ' Only the first row is read. A missing row or a NULL value skips the address completely,
        ' with no empty line left behind.
        If drTemp.Read() Then
            If IsDBNull(drTemp("Valor")) Then
            Else
                ' The first NumericConstants value is passed as is, and the next four become flags
                ' by comparing them with zero. Each field below uses its own set of five values
                ' with the same pattern.
                Dim linea As String = GenerarLinea(drTemp("Valor"), numVenta, NumericConstants.GetValue(31416), NumericConstants.GetValue(31420) <> 0, NumericConstants.GetValue(31424) <> 0, NumericConstants.GetValue(31428) <> 0, NumericConstants.GetValue(31432) <> 0)
                ' GenerarLinea may return blank text, in which case the line is dropped rather
                ' than printed empty.
                If linea.Trim().Length > 0 Then ticket &= linea & vbNewLine
            End If
        End If
        'Agregamos Telefono(Telefono 1)
        drTemp = _database.ConsultaBD_DataTableReader("SELECT Valor FROM ConfEmpresa WHERE Clave='telefono'")
        If drTemp.Read() Then
            If IsDBNull(drTemp("Valor")) Then
            Else
                Dim linea As String = GenerarLinea(drTemp("Valor"), numVenta, NumericConstants.GetValue(31444), NumericConstants.GetValue(31448) <> 0, NumericConstants.GetValue(31452) <> 0, NumericConstants.GetValue(31456) <> 0, NumericConstants.GetValue(31460) <> 0)
                If linea.Trim().Length > 0 Then ticket &= linea & vbNewLine
            End If
        End If
        'Agregamos Telefono 2(Telefono1)
        drTemp = _database.ConsultaBD_DataTableReader("SELECT Valor FROM ConfEmpresa WHERE Clave='telefono2'")
        If drTemp.Read() Then
            If IsDBNull(drTemp("Valor")) Then
            Else
                Dim linea As String = GenerarLinea(drTemp("Valor"), numVenta, NumericConstants.GetValue(31472), NumericConstants.GetValue(31476) <> 0, NumericConstants.GetValue(31480) <> 0, NumericConstants.GetValue(31484) <> 0, NumericConstants.GetValue(31488) <> 0)
                If linea.Trim().Length > 0 Then ticket &= linea & vbNewLine
            End If
        End If
        'Agregamos Correo
        drTemp = _database.ConsultaBD_DataTableReader("SELECT Valor FROM ConfEmpresa WHERE Clave='correo'")
        If drTemp.Read() Then
            If IsDBNull(drTemp("Valor")) Then
            Else
                Dim linea As String = GenerarLinea(drTemp("Valor"), numVenta, NumericConstants.GetValue(31500), NumericConstants.GetValue(31504) <> 0, NumericConstants.GetValue(31508) <> 0, NumericConstants.GetValue(31512) <> 0, NumericConstants.GetValue(31516) <> 0)
                If linea.Trim().Length > 0 Then ticket &= linea & vbNewLine
            End If
        End If
        'Agregamos fecha de recogida
        ticket &= "FECHA RECOGIDA:	" & fechaRecogida.ToShortDateString & vbNewLine
        'Agregamos nombre de cliente
        ticket &= "CLIENTE:	" & cliente & vbNewLine
        'Agregamos numero de telefono
        ticket &= "TELEFONO:	" & telefono & vbNewLine
        ' The fixed 40-dash line is printed whatever the width, and CrearGuiones then adds a
        ' second separator sized to numCaracteres.
        ticket &= "----------------------------------------" & vbNewLine
        ticket &= CrearGuiones(numCaracteres) & vbNewLine
        Return ticket
    End Function
    ''' <summary>
    ''' Same layout as the collection header, but with the title "DEBE ENTREGAR A" and a separate
    ''' set of NumericConstants values for each company field; nomTaller is used only in the final
    ''' substitution.
    ''' </summary>
    Private Function CrearCabeceraTrabajoTaller(numCaracteres As Integer, numVenta As Long, fechaRecogida As Date, cliente As String, telefono As String, nomTaller As String) As String
        Dim ticket As String
        Dim drNombre As DataTableReader
        Dim drTemp As DataTableReader
        'Obtenemos el nombre de la empresa y lo centramos
        Dim empresa As String
        ticket = TextoCentro("DEBE ENTREGAR A", numCaracteres) & vbNewLine
        drNombre = _database.ConsultaBD_DataTableReader("SELECT Valor FROM ConfEmpresa WHERE Clave='nombre'")
        While drNombre.Read()
            empresa = TextoCentro(drNombre("Valor"), numCaracteres)
            If Trim(empresa).Length > 0 Then ticket &= empresa & vbNewLine
        End While
        ticket &= vbNewLine
        'Agregamos direccion
        drTemp = _database.ConsultaBD_DataTableReader("SELECT Valor FROM ConfEmpresa WHERE Clave='direccion'")
        If drTemp.Read() Then
            If IsDBNull(drTemp("Valor")) Then
            Else
                ' Uses this ticket's own address values, distinct from those of the collection
                ' header, so the same stored address can print differently.
                Dim linea As String = GenerarLinea(drTemp("Valor"), numVenta, NumericConstants.GetValue(31532), NumericConstants.GetValue(31536) <> 0, NumericConstants.GetValue(31540) <> 0, NumericConstants.GetValue(31544) <> 0, NumericConstants.GetValue(31548) <> 0)
                If linea.Trim().Length > 0 Then ticket &= linea & vbNewLine
            End If
        End If
        'Agregamos Telefono(Telefono 1)
        drTemp = _database.ConsultaBD_DataTableReader("SELECT Valor FROM ConfEmpresa WHERE Clave='telefono'")
        If drTemp.Read() Then
            If IsDBNull(drTemp("Valor")) Then
            Else
                Dim linea As String = GenerarLinea(drTemp("Valor"), numVenta, NumericConstants.GetValue(31560), NumericConstants.GetValue(31564) <> 0, NumericConstants.GetValue(31568) <> 0, NumericConstants.GetValue(31572) <> 0, NumericConstants.GetValue(31576) <> 0)
                If linea.Trim().Length > 0 Then ticket &= linea & vbNewLine
            End If
        End If
        'Agregamos Telefono 2(Telefono1)
        drTemp = _database.ConsultaBD_DataTableReader("SELECT Valor FROM ConfEmpresa WHERE Clave='telefono2'")
        If drTemp.Read() Then
            If IsDBNull(drTemp("Valor")) Then
            Else
                Dim linea As String = GenerarLinea(drTemp("Valor"), numVenta, NumericConstants.GetValue(31588), NumericConstants.GetValue(31592) <> 0, NumericConstants.GetValue(31596) <> 0, NumericConstants.GetValue(31600) <> 0, NumericConstants.GetValue(31604) <> 0)
                If linea.Trim().Length > 0 Then ticket &= linea & vbNewLine
            End If
        End If
        'Agregamos Correo
        drTemp = _database.ConsultaBD_DataTableReader("SELECT Valor FROM ConfEmpresa WHERE Clave='correo'")
        If drTemp.Read() Then
            If IsDBNull(drTemp("Valor")) Then
            Else
                Dim linea As String = GenerarLinea(drTemp("Valor"), numVenta, NumericConstants.GetValue(31616), NumericConstants.GetValue(31620) <> 0, NumericConstants.GetValue(31624) <> 0, NumericConstants.GetValue(31628) <> 0, NumericConstants.GetValue(31632) <> 0)
                If linea.Trim().Length > 0 Then ticket &= linea & vbNewLine
            End If
        End If
        'Agregamos fecha de recogida
        ticket &= "FECHA RECOGIDA:	" & fechaRecogida.ToShortDateString & vbNewLine
        'Agregamos nombre de cliente
        ticket &= "CLIENTE:	" & cliente & vbNewLine
        'Agregamos numero de telefono
        ticket &= "TELEFONO:	" & telefono & vbNewLine
        ' Runs after all lines are built and turns every " ENTREGA " bounded by spaces anywhere in
        ' the ticket, company lines included, into " ENTREGAR EN: " plus the workshop name. The
        ' title is left unchanged because in "ENTREGAR" the match is followed by R, not a space.
        ' If nothing matches, nomTaller never appears.
        ticket = Replace(ticket, " ENTREGA ", " ENTREGAR EN: " & nomTaller & " ")
        ticket &= "----------------------------------------" & vbNewLine
        ticket &= CrearGuiones(numCaracteres) & vbNewLine
        Return ticket
    End Function

End Class
