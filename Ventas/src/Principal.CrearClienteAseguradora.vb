' Finds or creates a client record matching an insurer ("aseguradora") and returns its client
' code. The function reads one insurer row, copies its fields into local strings, and looks for an
' existing client first by tax ID and then by name. If neither search finds one, it computes the
' next free client code and inserts a new client built from the insurer's data. It runs each query
' in turn on the ConexionBD connection passed in, closing each reader before the next query
' starts.
Imports ConexionBD
Imports System.Drawing.Printing

Public Module Principal


    ''' <summary>
    ''' Returns 0 when no insurer has the given code or its name is blank. Otherwise it returns the
    ''' code of a matching client, or of a newly inserted one.
    ''' </summary>
    Public Function CrearClienteAseguradora(bd As ConexionBD.ConexionBD, codigoAseguradora As Integer) As Integer
        ' Stays 0 until a lookup finds a client or a new one is inserted, so the later "<= 0"
        ' checks mean "no client yet".
        Dim codigoCliente As Integer = 0

        Dim nombreFiscal As String = ""
        Dim nifcif As String = ""
        Dim direccion As String = ""
        Dim cp As String = ""
        Dim poblacion As String = ""
        Dim provincia As String = ""
        Dim comunidad As String = ""
        Dim pais As String = ""
        Dim contacto1 As String = ""
        Dim moviles As String = ""
        Dim fax As String = ""
        Dim telefonos As String = ""
        Dim emails As String = ""
        Dim observaciones As String = ""
        Dim nombre As String = ""
        Dim recargo_equivalencia As String = ""
        Dim fecha_nac As String = ""
        Dim comentarios_ficha As String = ""
        Dim fechaalta As String = ""
        Dim url As String = ""
        Dim transportista As String = ""
        Dim referencia As String = ""
        Dim codigoExterno As String = ""

        ' The code is an Integer joined straight into the SQL, so it needs no quotes. Only the
        ' first row returned is read.
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT nombre, contacto1, direccion, codpostal, poblacion, provincia, comunidad, pais, nif, telefono_moviles, fax, telefono, emails, observaciones, nombre, recargo_equivalencia, fecha_nacimiento, comentarios_ficha, fechaalta, url, transportista, referencia, codigo_externo FROM Aseguradoras WHERE codigo = " & codigoAseguradora)

        ' With no matching insurer the reader is closed and 0 is returned before any client lookup
        ' or insert.
        If dtr.Read = False Then
            dtr.Close()
            Return 0
        End If

        ' Every column is read the same way: DBNull becomes "" and any other value is converted to
        ' text and trimmed. A name of "  Mapfre " is stored as "Mapfre".
        nombreFiscal = If(IsDBNull(dtr("nombre")), "", dtr("nombre").ToString.Trim)
        nifcif = If(IsDBNull(dtr("nif")), "", dtr("nif").ToString.Trim)
        direccion = If(IsDBNull(dtr("direccion")), "", dtr("direccion").ToString.Trim)
        cp = If(IsDBNull(dtr("codpostal")), "", dtr("codpostal").ToString.Trim)
        poblacion = If(IsDBNull(dtr("poblacion")), "", dtr("poblacion").ToString.Trim)
        provincia = If(IsDBNull(dtr("provincia")), "", dtr("provincia").ToString.Trim)
        comunidad = If(IsDBNull(dtr("comunidad")), "", dtr("comunidad").ToString.Trim)
        pais = If(IsDBNull(dtr("pais")), "", dtr("pais").ToString.Trim)
        contacto1 = If(IsDBNull(dtr("contacto1")), "", dtr("contacto1").ToString.Trim)
        moviles = If(IsDBNull(dtr("telefono_moviles")), "", dtr("telefono_moviles").ToString.Trim)
        fax = If(IsDBNull(dtr("fax")), "", dtr("fax").ToString.Trim)
        telefonos = If(IsDBNull(dtr("telefono")), "", dtr("telefono").ToString.Trim)
        emails = If(IsDBNull(dtr("emails")), "", dtr("emails").ToString.Trim)
        observaciones = If(IsDBNull(dtr("observaciones")), "", dtr("observaciones").ToString.Trim)
        ' nombre and nombreFiscal both read the same "nombre" column, so they always hold the same
        ' text.
        nombre = If(IsDBNull(dtr("nombre")), "", dtr("nombre").ToString.Trim)
        recargo_equivalencia = If(IsDBNull(dtr("recargo_equivalencia")), "", dtr("recargo_equivalencia").ToString.Trim)
        fecha_nac = If(IsDBNull(dtr("fecha_nacimiento")), "", dtr("fecha_nacimiento").ToString.Trim)
        comentarios_ficha = If(IsDBNull(dtr("comentarios_ficha")), "", dtr("comentarios_ficha").ToString.Trim)
        fechaalta = If(IsDBNull(dtr("fechaalta")), "", dtr("fechaalta").ToString.Trim)
        url = If(IsDBNull(dtr("url")), "", dtr("url").ToString.Trim)
        transportista = If(IsDBNull(dtr("transportista")), "", dtr("transportista").ToString.Trim)
        referencia = If(IsDBNull(dtr("referencia")), "", dtr("referencia").ToString.Trim)
        codigoExterno = If(IsDBNull(dtr("codigo_externo")), "", dtr("codigo_externo").ToString.Trim)

        ' The reader is closed before the client queries run on the same connection.
        dtr.Close()

        ' A name that is blank after trimming ends the function here, so no client is looked up or
        ' created.
        If nombreFiscal = "" Then Return 0

        If nifcif <> "" Then   ' Comprobamos si existe el cliente por el CIF 
            Dim sql As String = "SELECT coditem FROM clientes WHERE nif = '" & nifcif.Replace("'", "''") & "' ORDER BY coditem DESC"
            Dim dtrCli As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
            ' Because rows are sorted by coditem descending, the highest code wins when several
            ' clients share a NIF. With codes 12 and 40 for one NIF, 40 is returned.
            If dtrCli.Read Then codigoCliente = CLng(dtrCli("coditem"))
            dtrCli.Close()
        End If

        If codigoCliente <= 0 Then ' Comprobamos si existe el cliente por el nombre fiscal
            ' The insurer's name is matched against both the fiscal and the plain client name. As
            ' before, the highest matching coditem is taken.
            Dim sql As String = "SELECT coditem FROM clientes WHERE nombrefiscal = '" & nombreFiscal.Replace("'", "''") & "' OR nombre = '" & nombreFiscal.Replace("'", "''") & "' ORDER BY coditem DESC"
            Dim dtrCli As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
            If dtrCli.Read Then codigoCliente = CLng(dtrCli("coditem"))
            dtrCli.Close()
        End If

        If codigoCliente <= 0 Then 'No hemos encontrado ningun cliente. Damos de alta uno
            'Alta del cliente
            Dim maxCodigo As Long = 1
            ' The new code is MAX + 1, so a highest code of 1057 gives 1058. If MAX returns no row
            ' or NULL, maxCodigo stays 1.
            Dim maxCod As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT MAX(coditem) AS maximo FROM clientes")
            If maxCod.Read = True Then
                If Not IsDBNull(maxCod("maximo")) Then
                    maxCodigo = CLng(maxCod("maximo")) + 1
                End If
            End If
            maxCod.Close()

            Dim query As String = ""
            ' The new code is written as a quoted literal even though it is numeric.
            query &= "INSERT INTO clientes SET coditem = '" & maxCodigo & "'"
            ' Quotes are doubled here, as in the lookups, so the stored name matches the text
            ' used in the lookups.
            query &= ", nombrefiscal = '" & nombreFiscal.Replace("'", "''") & "'"
            query &= ", nombrecomercial = '" & nombreFiscal.Replace("'", "''") & "'"

            ' Empty fields are left out of the SET list, so those columns get whatever the table
            ' assigns by default. Here and below, single quotes are removed rather than doubled,
            ' so "O'Neil" is stored as "ONeil".
            If nifcif <> "" Then query &= ", nif = '" & nifcif.Replace("'", "") & "'"
            If direccion <> "" Then query &= ", direccion = '" & direccion.Replace("'", "") & "'"
            If telefonos <> "" Then query &= ", telefono = '" & telefonos.Replace("'", "") & "'"
            If fax <> "" Then query &= ", fax = '" & fax.Replace("'", "") & "'"
            If comentarios_ficha <> "" Then query &= ", comentarios_ficha = '" & comentarios_ficha.Replace("'", "") & "'"
            If contacto1 <> "" Then query &= ", contacto1 = '" & contacto1.Replace("'", "") & "'"
            If cp <> "" Then query &= ", codpostal = '" & cp.Replace("'", "") & "'"
            If poblacion <> "" Then query &= ", poblacion = '" & poblacion.Replace("'", "") & "'"
            If provincia <> "" Then query &= ", provincia = '" & provincia.Replace("'", "") & "'"
            If comunidad <> "" Then query &= ", comunidad = '" & comunidad.Replace("'", "") & "'"
            If pais <> "" Then query &= ", pais = '" & pais.Replace("'", "") & "'"
            ' The shipping address columns repeat the postal code, town, province, region and
            ' country used for the main address.
            If cp <> "" Then query &= ", codpostal_envio = '" & cp.Replace("'", "") & "'"
            If poblacion <> "" Then query &= ", poblacion_envio = '" & poblacion.Replace("'", "") & "'"
            If provincia <> "" Then query &= ", provincia_envio = '" & provincia.Replace("'", "") & "'"
            If comunidad <> "" Then query &= ", comunidad_envio = '" & comunidad.Replace("'", "") & "'"
            If pais <> "" Then query &= ", pais_envio = '" & pais.Replace("'", "") & "'"
            If fecha_nac <> "" Then query &= ", fecha_nacimiento = '" & fecha_nac.Replace("'", "") & "'"
            If moviles <> "" Then query &= ", telefono_moviles = '" & moviles.Replace("'", "") & "'"
            If emails <> "" Then query &= ", emails = '" & emails.Replace("'", "") & "'"
            If observaciones <> "" Then query &= ", observaciones = '" & observaciones.Replace("'", "") & "'"
            ' Because nombre equals nombreFiscal, this sets the plain name to the fiscal name with
            ' its quotes removed.
            If nombre <> "" Then query &= ", nombre = '" & nombre.Replace("'", "") & "'"
            If recargo_equivalencia <> "" Then query &= ", recargo_equivalencia = '" & recargo_equivalencia.Replace("'", "") & "'"
            If fechaalta <> "" Then query &= ", fechaalta = '" & fechaalta.Replace("'", "") & "'"
            If url <> "" Then query &= ", url = '" & url.Replace("'", "") & "'"
            If transportista <> "" Then query &= ", transportista = '" & transportista.Replace("'", "") & "'"
            If referencia <> "" Then query &= ", referencia = '" & referencia.Replace("'", "") & "'"
            If codigoExterno <> "" Then query &= ", codigo_externo = '" & codigoExterno.Replace("'", "") & "'"

            ' Every client created here gets the business type 'Particular' and today's date as
            ' its creation date.
            query &= ", tiponegocio = 'Particular'"
            ' ToShortDateString follows the current culture's short date pattern, so the stored
            ' text depends on the machine's regional settings.
            query &= ", fechacreacion = '" & DateTime.Now.ToShortDateString & "'"
            ' The insert targets the "ventas" database through the connection's local insert
            ' method.
            Dim idCliente As Integer = bd.Insert_BD_Local("ventas", query, "")

            ' The code returned is the maxCodigo computed before the insert, not the value
            ' returned by the insert call.
            codigoCliente = maxCodigo
        End If
        ' Returns the client found by tax ID or name, or the newly inserted one.
        Return codigoCliente
    End Function

End Module
