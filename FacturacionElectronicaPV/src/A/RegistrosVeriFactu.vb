Imports FacturacionElectronicaPV
Imports FacturacionElectronicaPV.FuncionesComunes

Namespace Global.A
''' <summary>
''' Shared helpers that all take an open ConexionNet, and each one closes every reader it opens
''' before it returns. No state is kept here except the VeriFactu values that CargarDatosVeriFactu
''' assigns.
''' </summary>
Module RegistrosVeriFactu


    ''' <summary>
    ''' Returns True as soon as the query yields at least one row. The query text embeds 2 when
    ''' esRectificativa is True and 1 otherwise, and documento is appended directly at the end. For
    ''' example, a rectificativa with documento "A15" ends the text with the fragment, then 2, then
    ''' the next fragment, then A15.
    ''' </summary>
    Public Function ExisteRegistro(ByVal conexion As ConexionNet, ByVal documento As String, ByVal esRectificativa As Boolean) As Boolean
        Dim filtro = ""
        Dim existe = False
        Dim consulta As String = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(285507) & IIf(esRectificativa, 2, 1) & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(192004) & documento
        If filtro.Length > 0 Then
            If filtro = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(11677) Then
                consulta = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(285630) & IIf(esRectificativa, 2, 1) & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(192004) & documento
            End If
        End If
        ' Only the first Read matters. Rows beyond the first are ignored, and the reader is closed
        ' before returning so the connection can be reused.
        Dim lector = conexion.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            existe = True
        End If
        lector.Close()

        Return existe

    End Function

    ''' <summary>
    ''' Builds the same query text as ExisteRegistro and returns True when at least one row comes
    ''' back.
    ''' </summary>
    Public Function ExisteRegistroTipo(ByVal conexion As ConexionNet, ByVal documento As String, ByVal esRectificativa As Boolean) As Boolean
        Dim existe = False
        Dim consulta As String = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(285507) & IIf(esRectificativa, 2, 1) & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(192004) & documento
        Dim lector = conexion.ConsultaBD_DataTableReader(consulta)
        If lector.Read() Then
            existe = True
        End If
        lector.Close()

        Return existe

    End Function

    ''' <summary>
    ''' The result is the number of rows from two separate queries added together. For example, 3
    ''' rows from the first and 2 from the second give 5. Each row is counted by reading it, not by
    ''' a count column.
    ''' </summary>
    Public Function ContarPendientes(ByVal conexion As ConexionNet) As Integer
        Dim total = 0

        Dim consulta = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(285727)
        Dim lector = conexion.ConsultaBD_DataTableReader(consulta)
        While lector.Read()
            total += 1
        End While
        ' The first reader must be closed before the variable is reused for the second query.
        lector.Close()

        consulta = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(285977)
        lector = conexion.ConsultaBD_DataTableReader(consulta)
        While lector.Read()
            total += 1
        End While
        lector.Close()

        Return total

    End Function

    ''' <summary>
    ''' Adds one row whose text holds idFactura, a type code and idRegistro, each followed by the
    ''' same closing fragment. The code is 1 for a normal invoice and 2 for a rectificativa, the
    ''' same mapping the two Exists functions use. It writes to the same target as
    ''' RegistrarMovimiento and MarcarProcesado.
    ''' </summary>
    Public Sub InsertarRegistro(ByVal conexion As ConexionNet, ByVal esRectificativa As Boolean, ByVal idFactura As Long, ByVal idRegistro As Long)
        Dim sql = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(189872)
        sql &= c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(280790) & idFactura & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
        sql &= c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(280811) & IIf(esRectificativa = False, 1, 2) & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)

        sql &= c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16098) & idRegistro & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)

        conexion.Insert_BD_Local(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(286261), sql, "", False, "")
    End Sub

    ''' <summary>
    ''' Returns the stored counter for a fixed key and saves the next value. If the stored value is
    ''' 7, it returns 7 and writes 8. With no row yet, it inserts a row holding 2 and returns 1, so
    ''' the next call returns 2.
    ''' </summary>
    Public Function ObtenerSiguienteContador(ByVal conexion As ConexionNet) As Long
        Dim contador As Long = 1
        Dim clave = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(286296)
        Dim lector = conexion.ConsultaBD_DataTableReader(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(11445) & clave & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(886))
        If lector.Read() Then
            ' The column value is converted to Long on assignment. It is read before the update so
            ' the caller gets the value as it was before it was incremented.
            contador = lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3265))
            conexion.Update_BD_Local(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(217480), c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(224679) & (contador + 1) & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307), "", False, c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(286349) & clave & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(886), False, "", "", "", -1)
        Else
            ' This path runs only when the key has no row. contador is still 1 here, so the
            ' inserted value is 2.
            conexion.Insert_BD_Local(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(217480), c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108113) & clave & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(286370) & (contador + 1) & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307), "", False, "")
        End If
        lector.Close()
        Return contador
    End Function

    ''' <summary>
    ''' Performs two writes for one movement: a statement run through GrabacionBD, then a row
    ''' inserted into the same target that InsertarRegistro uses. The type code here is 3 for a
    ''' normal invoice and 4 for a rectificativa, which keeps these rows apart from
    ''' InsertarRegistro's 1 and 2.
    ''' </summary>
    Public Sub RegistrarMovimiento(ByVal conexion As ConexionNet, ByVal idDocumento As Long, ByVal idFactura As Long, ByVal idRegistro As Long, Optional ByVal esRectificativa As Boolean = False)
        conexion.GrabacionBD(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(286385) & idDocumento & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) & idFactura & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) & idRegistro & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) & IIf(esRectificativa = False, 3, 4) & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(286575))

        Dim sql = ""
        sql = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(189872)
        ' Unlike InsertarRegistro, this row also carries idDocumento ahead of idFactura.
        sql &= c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12393) & idDocumento & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
        sql &= c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(280790) & idFactura & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
        sql &= c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(280811) & IIf(esRectificativa = False, 3, 4) & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
        sql &= c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16098) & idRegistro & c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)

        conexion.Insert_BD_Local(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(286261), sql, "", False, "")

    End Sub

    ''' <summary>
    ''' Applies a fixed update text only to the rows matched by the idRegistro condition. Nothing
    ''' here checks whether any row matched.
    ''' </summary>
    Public Sub MarcarProcesado(ByVal conexion As ConexionNet, ByVal idRegistro As Long)
        Dim sql = ""
        sql = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16054)
        sql &= c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16073)
        Dim condicion = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16098) & idRegistro
        conexion.Update_BD_Local(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(286261), sql, "", False, condicion, False, "", "", "", -1)
    End Sub

    ''' <summary>
    ''' Copies the first row of the configuration query into the VeriFactu variables used elsewhere.
    ''' Any DBNull column becomes an empty string. If the query returns no row, every variable keeps
    ''' its previous value.
    ''' </summary>
    Public Sub CargarDatosVeriFactu(ByVal conexion As ConexionNet)
        Dim consulta = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(286584)
        Dim lector = conexion.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            NombrecertificadoVeriFactu = IIf(IsDBNull(lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13221))), "", lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13221)))
            claveCertificadoVeriFactu = IIf(IsDBNull(lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13256))), "", lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13256)))
            RazonVeriFactu = IIf(IsDBNull(lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12995))), "", lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12995)))
            dniVeriFactu = IIf(IsDBNull(lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13021))), "", lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13021)))
            ProvinciaVeriFactu = IIf(IsDBNull(lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13082))), "", lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13082)))
            CiudadVeriFactu = IIf(IsDBNull(lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13057))), "", lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13057)))
            tlfVeriFactu = IIf(IsDBNull(lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13139))), "", lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13139)))
            serieLocalVeriFactu = IIf(IsDBNull(lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13113))), "", lector(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13113)))

            ' A series longer than three characters runs a fixed update. For example, "ABCD"
            ' (length 4) triggers it and "ABC" does not. The in-memory serieLocalVeriFactu keeps
            ' the value that was just read.
            If serieLocalVeriFactu.Length > 3 Then
                conexion.Update_BD_Local(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(286663), c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(280832), "", False, "", False, "", "", "", -1)
            End If
        End If
        lector.Close()
    End Sub


    ''' <summary>
    ''' Returns True only when the first query returns a row and the two counting queries return at
    ''' least one row between them.
    ''' </summary>
    Public Function HayDatosVeriFactu(ByVal conexion As ConexionNet) As Boolean
        Dim hayDatos = False
        Dim lector = conexion.ConsultaBD_DataTableReader(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(282128))
        If lector.Read Then
            hayDatos = True
        End If
        lector.Close()

        ' These are the same two queries that ContarPendientes counts, tallied the same way.
        Dim cont As Integer = 0
        Dim consulta = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(285727)
        lector = conexion.ConsultaBD_DataTableReader(consulta)
        While lector.Read()
            cont += 1
        End While
        lector.Close()
        consulta = c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(285977)
        lector = conexion.ConsultaBD_DataTableReader(consulta)
        While lector.Read()
            cont += 1
        End While
        lector.Close()

        ' With zero pending rows, the result is forced to False even if the first query found a
        ' row. A fixed statement is also executed through GrabacionBD. For example, a row found
        ' and 0 pending gives False, while a row found and 1 pending gives True.
        If cont = 0 Then
            hayDatos = False
            conexion.GrabacionBD(c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(281920))
        End If

        Return hayDatos
    End Function

End Module
End Namespace
