Partial Public Module FuncionesHistorialModificacioes

    'Busca la última modificación de líneas de la factura
    'Si la encuentra, modifica la propiedad "precio" con los valores de la modificación y devuelve su número de modificación
    Function ObtenerNumUltimaModificacionYPrecio(ByVal bd As ConexionNet, ByVal numFactura As Long, ByRef precio As Double) As Long

        'Por defecto es una factura
        Dim numMod As Long = -1

        'Consulta para obtener el número de modificación y precio de la última modificación
        Dim strSelect As String = "Select Top 1 FPV_CMD_numModif, FPV_DatosLin_precioTot From FPV_DatosLin Where FPV_CMD_numFactura = " + CStr(numFactura) + " Order by FPV_CMD_numModif desc"

        ' Realizamos la consulta especificada
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strSelect)

        ' Only the first row is read; the descending order makes it the highest modification
        ' number. With no rows, -1 is returned and precio keeps the caller's value.
        If dr.Read Then
            numMod = dr!FPV_CMD_numModif
            precio = dr!FPV_DatosLin_precioTot
        End If

        ' Cerramos el DataTable
        dr.Close()

        Return numMod

    End Function

    'Busca el último documento de devolución de la factura
    'Si lo encuentra, modifica la propiedad "precio" con los valores de la modificación y devuelve su número de modificación
    Function ObtenerNumDevolucion(ByVal bd As ConexionNet, ByVal numFactura As Long, ByRef precio As Double) As Long

        'Por defecto es una factura
        Dim numMod As Long = -1

        'Consulta para obtener el número de modificación y precio de la última modificación
        Dim strSelect As String = "Select Top 1 FPV_DEV_numDevolucion, FPV_DatosLin_precioTot From FPV_DatosLin_Devolucion Where FPV_CMD_numFactura = " + CStr(numFactura) + " Order by FPV_DEV_numDevolucion desc"

        ' Realizamos la consulta especificada
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strSelect)

        ' With no devolution rows, -1 is returned and precio is left as the caller passed it.
        If dr.Read Then
            numMod = dr!FPV_DEV_numDevolucion
            precio = dr!FPV_DatosLin_precioTot
        End If

        ' Cerramos el DataTable
        dr.Close()

        Return numMod

    End Function

    'Busca la última factura rectificativa (abono) de la factura
    'Si la encuentra, devuelve su número
    Function ObtenerNumAbonoRectificativo(ByVal bd As ConexionNet, ByVal numFactura As Long, ByRef esBoleta As Boolean) As Long

        'Por defecto es una factura
        Dim num As Long = -1

        'Consulta para obtener el número de la última factura rectificativa
        Dim strSelect As String = "Select Top 1 FPV_DEV_numDevolucion, FPV_DatosLin_precioTot From FPV_DatosLin_Devolucion Where FPV_CMD_numFactura = " + CStr(numFactura) + " and FPV_CMD_esBoleta = " + CStr(esBoleta) + " Order by FPV_CMD_numModif desc"
        ' The connection string is upper-cased so these names match in any case. For them the
        ' query goes to a table in the CMD_BRIBEVEL database through a three-part name.
        If bd._conexion.ConnectionString.ToUpper.Contains("RENROREL") Or bd._conexion.ConnectionString.ToUpper.Contains("ELRATIX") Or bd._conexion.ConnectionString.ToUpper.Contains("IXLAVIK") Or bd._conexion.ConnectionString.ToUpper.Contains("TORTAFEN") Or bd._conexion.ConnectionString.ToUpper.Contains("OBRAVEL") Or bd._conexion.ConnectionString.ToUpper.Contains("GOURMET") Then
            Dim strTipoFactura As String = "FPV_DEV_numDevolucionB2B"
            ' A boleta reads FPV_DEV_numDevolucion; anything else reads the B2B column.
            If esBoleta Then
                strTipoFactura = "FPV_DEV_numDevolucion"
            End If
            strSelect = "Select Top 1 " + strTipoFactura + ", FPV_DatosLin_precioTot From CMD_BRIBEVEL..FPV_DatosLin_Devolucion_BRIBEVEL Where FPV_CMD_numFactura = " + CStr(numFactura) + " and FPV_CMD_esBoleta = " + CStr(esBoleta) + " Order by FPV_CMD_numModif desc"
        End If

        ' Realizamos la consulta especificada
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strSelect)

        ' With no rows, -1 is returned.
        If dr.Read Then
            num = dr.Item(0)
        End If

        ' Cerramos el DataTable
        dr.Close()

        Return num

    End Function

    ''' <summary>
    ''' Devuelve el nombre de la base de datos de la conexión
    ''' </summary>
    Function obtenerNombreBD(ByVal bd As ConexionNet) As String

        Dim nombreBD As String = ""
        ' Takes the file name of DataSource up to its first dot, e.g. "C:\Datos\Tienda.sdf" gives
        ' "Tienda".
        nombreBD = Split(System.IO.Path.GetFileName(bd._conexion.DataSource), ".")(0)

        ' For these connection strings the Database property is used instead of DataSource.
        If LCase(bd._conexion.ConnectionString).Contains("cmd_bribevel") Or LCase(bd._conexion.ConnectionString).Contains("cmd45_bribevel") Then
            nombreBD = bd._conexion.Database
        End If

        ' The name is always upper-cased, so callers should compare against upper-case names.
        Return UCase(nombreBD)

    End Function

End Module
