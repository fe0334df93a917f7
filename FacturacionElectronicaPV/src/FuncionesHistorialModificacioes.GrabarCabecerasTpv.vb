Imports CapaNegocio

Partial Public Module FuncionesHistorialModificacioes

#Region "USADAS EN TPV"
    ''' <summary>
    ''' Copies the stored header of sale NumVenta from OMOVCABE into OMODCABE_TPV as a credit-note
    ''' header, stamping numAbono and NumFacturaAbono over the source values.
    ''' </summary>
    Public Sub GrabarCabecera_Modificacion_tpv(bd As ConexionNet, identificador As String, numAbono As Long, NumVenta As Long,
                                               formaPago As Long, EntregaTarjeta As Double, NumFacturaAbono As Long, esBOleta As Boolean, Optional esAbono As Boolean = False)
        Dim sql As String
        Dim strInsert As String

        '********************INTRODUCIMOS EN  OHTCABEC**************************************************

        sql = "select * FROM OMOVCABE WHERE IDENTIFICADOR='" & NumVenta & "'"


        ' NumVenta is matched as quoted text against IDENTIFICADOR. Only the first row is copied;
        ' with no row nothing is inserted, and the reader is still closed below.
        Dim c_resultado As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If c_resultado.Read Then

            ' Each fragment is a COLUMN=value pair ending in a comma, including the last one; text
            ' columns go through TextoSql inside quotes, while numeric ones are joined unquoted.
            strInsert = "NUM_ABONO=" & numAbono & ","
            strInsert += "EDOC_PRF=" & NumFacturaAbono & ","
            strInsert += "EDOC_NUM=" & c_resultado.Item("EDOC_NUM") & ","
            strInsert += "COD_EMPRE=" & c_resultado.Item("COD_EMPRE") & ","
            ' A null is stored as 0 here and in ENVIO_FACT, ENV_SORIAN and MARCA; the other copied
            ' columns get no null substitution.
            strInsert += "ACEP_FACT=" & IIf(IsDBNull(c_resultado.Item("ACEP_FACT")), 0, c_resultado.Item("ACEP_FACT")) & ","
            strInsert += "ENVIO_FACT=" & IIf(IsDBNull(c_resultado.Item("ENVIO_FACT")), 0, c_resultado.Item("ENVIO_FACT")) & ","
            strInsert += "NIF_CLIENT='" & TextoSql(c_resultado.Item("NIF_CLIENT")) & "',"
            strInsert += "ENV_SORIAN=" & IIf(IsDBNull(c_resultado.Item("ENV_SORIAN")), 0, c_resultado.Item("ENV_SORIAN")) & ","
            strInsert += "DIRECCION='" & TextoSql(c_resultado.Item("DIRECCION")) & "',"
            strInsert += "MARCA=" & IIf(IsDBNull(c_resultado.Item("MARCA")), 0, c_resultado.Item("MARCA")) & ","
            ' FECHA is joined with the default date-to-text conversion, and its time part is
            ' copied again as HORA_CREAC in HH:mm form, e.g. 14:05.
            strInsert += "FECHA='" & c_resultado.Item("FECHA") & "',"
            strInsert += "LOCALIDAD='" & TextoSql(c_resultado.Item("LOCALIDAD")) & "',"
            strInsert += "COD_POSTAL='" & TextoSql(c_resultado.Item("COD_POSTAL")) & "',"
            strInsert += "HORA_CREAC='" & Format(c_resultado.Item("FECHA"), "HH:mm") & "',"
            strInsert += "REFERENCIA='" & TextoSql(c_resultado.Item("REFERENCIA")) & "',"
            strInsert += "COD_VENTA ='" & TextoSql(c_resultado.Item("COD_VENTA")) & "',"

            ' Kept only when -1, the Visual Basic True; any other value becomes 0. CLIENTE follows
            ' the same rule.
            strInsert += "SABADO=" & IIf(c_resultado.Item("SABADO") = -1, -1, 0) & ","
            ' Credit notes keep the stored OPERACION; other changes take OPERACION from
            ' OPERAC_ORI.
            If esAbono Then
                strInsert += "OPERACION='" & TextoSql(c_resultado.Item("OPERACION")) & "',"
            Else
                strInsert += "OPERACION='" & TextoSql(c_resultado.Item("OPERAC_ORI")) & "',"
            End If

            strInsert += "TERMINAL='" & TextoSql(c_resultado.Item("TERMINAL")) & "',"
            strInsert += "CLIENTE=" & IIf(c_resultado.Item("CLIENTE") = -1, -1, 0) & ","
            strInsert += "ID_CLIENTE='" & TextoSql(c_resultado.Item("ID_CLIENTE")) & "',"
            strInsert += "EMPRESA=" & c_resultado.Item("EMPRESA") & ","
            ' CIF_EMPRES and PRESUPUEST are fixed at empty text and 0, whatever the source row
            ' holds.
            strInsert += "CIF_EMPRES='',"
            strInsert += "PRESUPUEST=0,"

            ' A Boolean joined into a string becomes the word True or False, unquoted.
            strInsert += "ESBOLETA=" & esBOleta & ","

            bd.Insert_BD_Local("OMODCABE_TPV", strInsert, "", False, "")

        End If
        ' Closed on both paths, since the read result only guards the insert.
        c_resultado.Close()

    End Sub
#End Region

#Region "USADAS EN P1"
    ''' <summary>
    ''' Builds a new omodcabe credit-note header from the arguments and the current clock rather
    ''' than from a stored sale; the employee name fills NOM_CLIENT and every payment and sending
    ''' flag starts at 0.
    ''' </summary>
    Public Sub Guardar_modificacion_cabecera_abono(bd As ConexionNet, numAbono As Long, num_factura As Long,
                                                   codCliente As Long, empleado As String, codEmpleado As String, ImpuestoIncluido As Boolean, Terminal As String)
        Dim Sql As String


        Dim fechaVenta As Date
        Dim Horaventa As Date


        fechaVenta = System.DateTime.Now.ToShortDateString()
        Horaventa = System.DateTime.Now.ToShortTimeString()

        '********************INTRODUCIMOS EN  OMOVCABE**************************************************
        Sql = ""
        Sql = Sql & "NUM_ABONO=" & numAbono & ","
        Sql = Sql & "EDOC_PRF=" & num_factura & ","
        ' Dates and times use the current culture's short formats, and each value calls Now
        ' separately, so the fields can differ if the clock crosses a minute or midnight between
        ' calls.
        Sql = Sql & "FECHA='" & System.DateTime.Now.ToShortDateString & "',"
        Sql = Sql & "FEC_VENREA='" & System.DateTime.Now.ToShortDateString & "',"
        Sql = Sql & "COD_CLIENT=" & codCliente & ","
        Sql = Sql & "NOM_CLIENT='" & TextoSql(empleado) & "',"
        Sql = Sql & "HORA_CREAC='" & System.DateTime.Now.ToShortTimeString & "',"
        Sql = Sql & "HORA_MODIF='" & System.DateTime.Now.ToShortTimeString & "',"
        Sql = Sql & "COD_USUARIO='" & TextoSql(codEmpleado) & "',"

        ' TOTALIMPUE receives the word True or False, unquoted.
        Sql = Sql & "TOTALIMPUE=" & ImpuestoIncluido & ","
        Sql = Sql & "TERMINAL='" & TextoSql(Terminal) & "',"
        Sql = Sql & "ES_TEMPORA=0,"
        Sql = Sql & "ENVIO_PRES=0,"
        Sql = Sql & "ENVIO_FACT=0,"
        Sql = Sql & "ENVIO_PEDI=0,"
        Sql = Sql & "ENVIO_CLIE=0,"
        Sql = Sql & "ENVIO_ALBA=0,"
        Sql = Sql & "CONTADO=0,"
        Sql = Sql & "A_CUENTA=0,"
        Sql = Sql & "TARJETA=0,"
        Sql = Sql & "ES_DEVOLUC=0,"
        Sql = Sql & "ENTRADECAY=0,"
        Sql = Sql & "SALIDADECA=0,"
        ' Every header written here uses series AV.
        Sql = Sql & "SERIE_PRFC='AV',"
        Sql = Sql & "GOOGLE=0,"

        Dim Identificador As String = ""

        bd.Insert_BD_Local("omodcabe", Sql, "", False, "")

    End Sub

    ''' <summary>
    ''' Same header as Guardar_modificacion_cabecera_abono, except that it records mesa in REST_MESA
    ''' and salon in REST_IDSALON and leaves out ENVIO_FACT, ENTRADECAY and SERIE_PRFC.
    ''' </summary>
    Public Sub Guardar_modificacion_cabecera_abono_restaurante(bd As ConexionNet, numAbono As Long, num_factura As Long,
                                                               codCliente As Long, empleado As String, codEmpleado As String, ImpuestoIncluido As Boolean, Terminal As String, mesa As Integer, salon As Integer)
        Dim Sql As String


        Dim fechaVenta As Date
        Dim Horaventa As Date


        fechaVenta = System.DateTime.Now.ToShortDateString()
        Horaventa = System.DateTime.Now.ToShortTimeString()

        '********************INTRODUCIMOS EN  OMOVCABE**************************************************
        Sql = ""
        Sql = Sql & "NUM_ABONO=" & numAbono & ","
        Sql = Sql & "EDOC_PRF=" & num_factura & ","
        Sql = Sql & "FECHA='" & System.DateTime.Now.ToShortDateString & "',"
        Sql = Sql & "FEC_VENREA='" & System.DateTime.Now.ToShortDateString & "',"
        Sql = Sql & "COD_CLIENT=" & codCliente & ","
        Sql = Sql & "NOM_CLIENT='" & TextoSql(empleado) & "',"
        Sql = Sql & "HORA_CREAC='" & System.DateTime.Now.ToShortTimeString & "',"
        Sql = Sql & "HORA_MODIF='" & System.DateTime.Now.ToShortTimeString & "',"
        Sql = Sql & "COD_USUARIO='" & TextoSql(codEmpleado) & "',"

        Sql = Sql & "TOTALIMPUE=" & ImpuestoIncluido & ","
        Sql = Sql & "TERMINAL='" & TextoSql(Terminal) & "',"
        Sql = Sql & "ES_TEMPORA=0,"
        Sql = Sql & "ENVIO_PRES=0,"
        Sql = Sql & "ENVIO_PEDI=0,"
        Sql = Sql & "ENVIO_CLIE=0,"
        Sql = Sql & "ENVIO_ALBA=0,"
        Sql = Sql & "CONTADO=0,"
        Sql = Sql & "A_CUENTA=0,"
        Sql = Sql & "TARJETA=0,"
        Sql = Sql & "ES_DEVOLUC=0,"
        ' mesa and salon are joined as plain integers, e.g. mesa 4 gives REST_MESA=4.
        Sql = Sql & "REST_MESA=" & mesa & ","
        Sql = Sql & "SALIDADECA=0,"
        Sql = Sql & "REST_IDSALON=" & salon & ","
        Sql = Sql & "GOOGLE=0,"

        Dim Identificador As String = ""

        bd.Insert_BD_Local("omodcabe", Sql, "", False, "")


    End Sub

#End Region

End Module
