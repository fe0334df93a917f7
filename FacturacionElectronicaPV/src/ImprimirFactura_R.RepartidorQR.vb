Imports A.c8bc10cb5d25b7161c1a6f181b2f5607a
Partial Public Class ImprimirFactura_R

    ''' <summary>
    ''' Returns an empty string when codRepartidor is zero or negative, which skips the query, or
    ''' when no row matches. Only the first row is read.
    ''' </summary>
    Function ObtenerNomRepartidor(ByVal bd As ConexionNet, ByVal codRepartidor As Long) As String
        Dim desEmplDespacho As String = ""
        If codRepartidor > 0 Then
            Dim vSqlEmplDesp As String = c2116125bdef47f9f4bdc5304693b00c1(98303) & codRepartidor
            Dim objResul As DataTableReader = bd.ConsultaBD_DataTableReader(vSqlEmplDesp)
            If objResul.Read Then
                Dim unir As String = ""
                ' The Length check comes before Substring(0, 1), which would throw on an empty
                ' string. A null or empty column leaves unir empty, so only the first column is
                ' returned.
                If Not IsDBNull(objResul(c2116125bdef47f9f4bdc5304693b00c1(16134))) Then
                    If objResul(c2116125bdef47f9f4bdc5304693b00c1(16134)).ToString.Length > 0 Then
                        unir = c2116125bdef47f9f4bdc5304693b00c1(12931) & objResul(c2116125bdef47f9f4bdc5304693b00c1(16134)).Substring(0, 1)
                    End If
                End If

                ' The first column is read without a null check, and the fixed text with the
                ' initial is appended after it.
                desEmplDespacho = objResul(c2116125bdef47f9f4bdc5304693b00c1(12995)) & unir
            End If
            objResul.Close()
        End If

        Return desEmplDespacho
    End Function

    Function ObtenerobservacionesServDomi(ByVal bd As ConexionNet, ByVal numventa As String) As String
        Dim Observaciones As String = ""
        Dim vSqlEmplDesp As String = c2116125bdef47f9f4bdc5304693b00c1(98431) & numventa
        Dim objResul As DataTableReader = bd.ConsultaBD_DataTableReader(vSqlEmplDesp)
        ' Only the first row is read. A missing row or a null column gives an empty string.
        If objResul.Read Then
            If Not IsDBNull(objResul(c2116125bdef47f9f4bdc5304693b00c1(58654))) Then
                Observaciones = objResul(c2116125bdef47f9f4bdc5304693b00c1(58654))
            End If

        End If
        objResul.Close()

        Return Observaciones
    End Function

    Function MostrarCodQR(ByVal bd As ConexionNet) As Boolean
        Dim Observaciones As Boolean = False
        Dim vSqlEmplDesp As String = c2116125bdef47f9f4bdc5304693b00c1(46030)
        Dim objResul As DataTableReader = bd.ConsultaBD_DataTableReader(vSqlEmplDesp)
        ' True only when the query returns at least one row. No column of that row is read.
        If objResul.Read Then
            Observaciones = True
        End If
        objResul.Close()

        Return Observaciones
    End Function

    Function ObtenerUrlQR(ByVal bd As ConexionNet) As String
        Dim urlQR As String = ""
        Dim vSqlEmplDesp As DataTableReader = bd.ConsultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(46147))
        ' The first row's column, or an empty string when it is null or no row exists.
        If vSqlEmplDesp.Read Then
            urlQR = IIf(IsDBNull(vSqlEmplDesp(c2116125bdef47f9f4bdc5304693b00c1(457))), "", vSqlEmplDesp(c2116125bdef47f9f4bdc5304693b00c1(457)))
        End If
        vSqlEmplDesp.Close()
        Return urlQR
    End Function

End Class
