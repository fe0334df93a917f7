' Shared module for a point-of-sale invoicing program, holding global flags and helpers: tax
' arithmetic, choosing a database file and OLE DB provider by probing the startup folder, and a
' set of configuration lookups. Each lookup builds query text from Encriptacion.DesencriptarMD5,
' runs it through ConsultaBD_DataTableReader on the ConexionNet passed in, and reads only the
' first row. Some lookups also write module state: EsPeruChile sets ActivadoBoletas and
' EsDobleNumeracion sets Doblenumeracion. Code that reads those flags therefore depends on those
' functions having run first, and nothing here sets either flag back to False. traducirTexto and
' insertaPalabraIdiomaTablaConfig work together so that a text with no translation row is recorded
' the first time it is looked up.
Imports System.Data.OleDb
Imports ComprobacionQR

Module Principal

    Public Const tipo_Factura As String = "FACTURA"
    Public Const tipo_Boleta As String = "BOLETA"

    ''' <summary>
    ''' Module-wide connection; nothing in this module assigns or opens it. CargarIdiomaSeleccionado
    ''' declares its own parameter with the same name, which hides this field inside that method.
    ''' </summary>
    Public con As OleDbConnection
    ''' <summary>
    ''' Only EsDobleNumeracion sets this, to True, and only when its query returns a row. It stays
    ''' False until that call and is never cleared here.
    ''' </summary>
    Public Doblenumeracion As Boolean = False

    'BOLETAS
    Public ActivadoBoletas As Boolean = False

    Public bd As ConexionNet
    ''' <summary>
    ''' Both values are decrypted once, during module initialization, and do not change afterwards.
    ''' QuitarBotonesConfiguracion takes its program type as a parameter, which hides this field
    ''' inside that method.
    ''' </summary>
    Public tipo_programa As String = Encriptacion.DesencriptarMD5("6kvRe5D0hOSPn3GLZu53dQ==")
    Public Tipo_Venta_Parametro As String = Encriptacion.DesencriptarMD5("HM+8YH8P+p8DRgqCUjDIeQ==")

    Public bdGarravio As Boolean = False


    ''' <summary>
    ''' Only ObtenerNombreBD writes these two fields. They stay empty strings if none of the probed
    ''' files exists.
    ''' </summary>
    Private BD_Provedor As String = ""
    Private BD_Nombre As String = ""
    Public disco_num, procesador As String
    Public tam As RedimensionarNet

    ''' <summary>
    ''' Trunca a 3 decimales
    ''' </summary>
    ''' <param name="numero"></param>
    ''' <returns></returns>
    Public Function TruncarAtresDecimales(ByVal numero As Double) As Double
        ' Cuts toward zero rather than rounding, at the third decimal. For example, 2.34567
        ' becomes 2345.67, then 2345, then 2.345. A negative input such as -2.34567 gives -2.345,
        ' not -2.346.
        Return Math.Truncate(numero * 1000) / 1000
    End Function

    ''' <summary>
    ''' Returns only the tax portion, in the same units as base. tipoImpuesto is a percentage. With
    ''' rate 21, an included base of 121 yields 21, and an excluded base of 100 also yields 21. A
    ''' rate of 0 yields 0 in both branches.
    ''' </summary>
    Public Function ObtenerValorImpuesto(ByVal [impuestoIncluido] As Boolean, ByVal [base] As Double, ByVal [tipoImpuesto] As Double) As Double
        Dim valor = 0.0
        If [impuestoIncluido] Then
            ' The base here is a gross amount. Net is gross / (1 + rate/100), and the tax is gross
            ' minus net: 121 - 121/1.21 = 121 - 100 = 21.
            valor = [base] - ([base] / (1 + ([tipoImpuesto] / 100)))
        Else
            ' The base here is net, so the tax is just the rate applied to it: 100 * 0.21 = 21.
            valor = [base] * ([tipoImpuesto] / 100)
        End If

        Return valor
    End Function

#Region "Proceso de conexión a la Base de datos"

    ''' <summary>
    ''' Devuelve el nombre de la BD en función del fichero existente
    ''' </summary>
    ''' <remarks>
    ''' 24/11/2016
    ''' </remarks>
    Public Sub ObtenerNombreBD()

        ' Files are checked in a fixed order and the first one found wins. If several of these
        ' files sit in the startup folder, the earliest branch decides. If none exists, BD_Nombre
        ' and BD_Provedor keep their previous values.
        If IO.File.Exists(Application.StartupPath & "\Enova.Accde") Then
            BD_Nombre = "Enova"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\ETMINIMINI.Accde") Then
            BD_Nombre = "ETMINIMINI"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\MINIMINIMargen.Accde") Then
            BD_Nombre = "MINIMINIMargen"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\ETEnova.Accde") Then
            BD_Nombre = "ETEnova"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\COCINA.Accde") Then
            BD_Nombre = "COCINA"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_06") Then
            BD_Nombre = "BD_06"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_07") Then
            BD_Nombre = "BD_07"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_08") Then
            BD_Nombre = "BD_08"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_09") Then
            BD_Nombre = "BD_09"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_10") Then
            BD_Nombre = "BD_10"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_11") Then
            BD_Nombre = "BD_11"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_12") Then
            BD_Nombre = "BD_12"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_13") Then
            BD_Nombre = "BD_13"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_14") Then
            BD_Nombre = "BD_14"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_15") Then
            BD_Nombre = "BD_15"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_16") Then
            BD_Nombre = "BD_16"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_17") Then
            BD_Nombre = "BD_17"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_18") Then
            BD_Nombre = "BD_18"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_19") Then
            BD_Nombre = "BD_19"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_20") Then
            BD_Nombre = "BD_20"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_21") Then
            BD_Nombre = "BD_21"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_22") Then
            BD_Nombre = "BD_22"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_23") Then
            BD_Nombre = "BD_23"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_24") Then
            BD_Nombre = "BD_24"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_25") Then
            BD_Nombre = "BD_25"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_26") Then
            BD_Nombre = "BD_26"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_27") Then
            BD_Nombre = "BD_27"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_28") Then
            BD_Nombre = "BD_28"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_29") Then
            BD_Nombre = "BD_29"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_30") Then
            BD_Nombre = "BD_30"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_31") Then
            BD_Nombre = "BD_31"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_32") Then
            BD_Nombre = "BD_32"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_33") Then
            BD_Nombre = "BD_33"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_34") Then
            BD_Nombre = "BD_34"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_35") Then
            BD_Nombre = "BD_35"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_36") Then
            BD_Nombre = "BD_36"
            BD_Provedor = "Microsoft.ACE.OLEDB.12.0"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_37") Then
            ' The provider changes by range. The first five named files and BD_06 through BD_36
            ' use the ACE 12.0 provider. BD_37 through BD_42 use PROVEEDOR_OLEDB_2, and BD_43
            ' through BD_51 use PROVEEDOR_OLEDB_3.
            BD_Nombre = "BD_37"
            BD_Provedor = "PROVEEDOR_OLEDB_2"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_38") Then
            BD_Nombre = "BD_38"
            BD_Provedor = "PROVEEDOR_OLEDB_2"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_39") Then
            BD_Nombre = "BD_39"
            BD_Provedor = "PROVEEDOR_OLEDB_2"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_40") Then
            BD_Nombre = "BD_40"
            BD_Provedor = "PROVEEDOR_OLEDB_2"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_41") Then
            BD_Nombre = "BD_41"
            BD_Provedor = "PROVEEDOR_OLEDB_2"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_42") Then
            BD_Nombre = "BD_42"
            BD_Provedor = "PROVEEDOR_OLEDB_2"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_43") Then
            BD_Nombre = "BD_43"
            BD_Provedor = "PROVEEDOR_OLEDB_3"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_44") Then
            BD_Nombre = "BD_44"
            BD_Provedor = "PROVEEDOR_OLEDB_3"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_45") Then
            BD_Nombre = "BD_45"
            BD_Provedor = "PROVEEDOR_OLEDB_3"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_46") Then
            BD_Nombre = "BD_46"
            BD_Provedor = "PROVEEDOR_OLEDB_3"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_47") Then
            BD_Nombre = "BD_47"
            BD_Provedor = "PROVEEDOR_OLEDB_3"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_48") Then
            BD_Nombre = "BD_48"
            BD_Provedor = "PROVEEDOR_OLEDB_3"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_49") Then
            BD_Nombre = "BD_49"
            BD_Provedor = "PROVEEDOR_OLEDB_3"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_50") Then
            BD_Nombre = "BD_50"
            BD_Provedor = "PROVEEDOR_OLEDB_3"
        ElseIf IO.File.Exists(Application.StartupPath & "\FICHERO_BD_51") Then
            BD_Nombre = "BD_51"
            BD_Provedor = "PROVEEDOR_OLEDB_3"
        End If

    End Sub


#End Region

#Region "Traductor"

    ''' <summary>
    ''' Translates the given form's controls through IdiomasNet.TraducirFormulario, using the
    ''' connection passed in.
    ''' </summary>
    Public Sub CargarIdiomaSeleccionado(ByVal form As Form,
                                            ByVal con As OleDbConnection,
                                            ByVal traductor As IdiomasNet,
                                            ByVal idioma As String)


        ' Spanish is the language the forms are built in. For it, no translator is created and the
        ' form is left as it is. The test is an exact comparison against that literal text.
        If idioma <> "Español" Then

            ' A new IdiomasNet is created on every call, whatever traductor holds. Because the
            ' parameter is ByVal, the caller's variable is not replaced.
            traductor = New IdiomasNet

            traductor.TraducirFormulario(con, form)

        End If

    End Sub

#End Region

#Region "Factura copia"

    ''' <summary>
    ''' Compprueba si en la tabla Configuracion el parametro DESCRIPCION es igual a --> FACTURA COPIA
    ''' </summary>
    ''' <returns></returns>
    Friend Function habilitarFacturaCopia(ByVal bd As ConexionNet) As Boolean

        ' Returns True only when a column of the first row equals a decrypted constant. An empty
        ' result returns False.
        Dim sSelect As String = Encriptacion.DesencriptarMD5("Wv44haLZUtHZvk96MebeLDko4NLgupi1xMtTuF6DsT2myjDcNdWKAarZ12NbeYv9")
        Dim tablaF_Copia As DataTableReader = bd.ConsultaBD_DataTableReader(sSelect)

        If tablaF_Copia.Read Then
            Return IIf(tablaF_Copia(Encriptacion.DesencriptarMD5("/0aA/ZfFe9W4EBZApEgpiw==")) = Encriptacion.DesencriptarMD5("1ruybOEK9oGCDrfssTFRAw=="), True, False)
        Else
            Return False
        End If

    End Function

#End Region

#Region "generados QR"

    ''' <summary>
    ''' Comprueba el parametro de configuración para saber si están habilitados los QR en las 
    ''' facturas / boletas / documentos --> bolean
    ''' </summary>
    ''' <param name="bd"></param>
    ''' <returns></returns>
    Public Function MostrarCodQR(ByVal bd As ConexionNet) As Boolean

        Dim retorno As Boolean = False
        ' Only the existence of a row matters; no column value is read. The query's own filter
        ' therefore decides whether QR codes are enabled.
        Dim sSelect As String = Encriptacion.DesencriptarMD5("Wv44haLZUtGQJalqgVh0PN1Wwr3faQPsQy7rGFeSHR3/0rTr/aDrpaF1hlP5aMkGv8+eP2+9QgA=")

        Dim tablaQR As DataTableReader = bd.ConsultaBD_DataTableReader(sSelect)
        If tablaQR.Read Then
            retorno = True
        End If

        ' The result is copied into retorno before the reader is closed, so closing has no effect
        ' on the returned value.
        tablaQR.Close()

        Return retorno

    End Function

    ''' <summary>
    ''' Obtiene la url que aparecerá en el QR  --> string
    ''' </summary>
    Public Function ObtenerUrlQR(ByVal bd As ConexionNet) As String

        Dim retorno As String = ""
        Dim url_qr As DataTableReader = bd.ConsultaBD_DataTableReader(Encriptacion.DesencriptarMD5("Wv44haLZUtGQJalqgVh0PHi17pnsL06QW/SIOXT7tppAj9Z9lzmjsDUrVOB+rJ/f+yzlbur5uQ8="))

        ' Without a row, or with a DBNull value, the result is an empty string. Callers should
        ' treat an empty string as no URL configured.
        If url_qr.Read Then
            'consulta el parámetro de configuración que de url usará a la hora de generar el QR
            retorno = IIf(IsDBNull(url_qr(Encriptacion.DesencriptarMD5("/0aA/ZfFe9W4EBZApEgpiw=="))), "", url_qr(Encriptacion.DesencriptarMD5("/0aA/ZfFe9W4EBZApEgpiw==")))
        End If

        Return retorno

    End Function

#End Region

#Region "Quitar Botones"
    Public Sub QuitarBotonesConfiguracion(ByVal tipo_programa As String, ByVal panelbotones As Panel)

        ' The panel can only be hidden by this method, never shown again. For any other program
        ' type, its current visibility is left as it is.
        If tipo_programa.Contains(Encriptacion.DesencriptarMD5("GCKmjcq4XKq1upk0aVUmMQ==")) Then
            panelbotones.Visible = False
        End If

    End Sub
#End Region

#Region "Mostrar Boton Brico"

    ''' <summary>
    ''' No return type is declared, so the result is typed Object. Its value is always the String
    ''' retorno, which is empty unless a row supplies a non-empty value.
    ''' </summary>
    Public Function ObtenerComprobanteFiscal(ByVal bd As ConexionNet)

        Dim retorno As String = ""
        Dim sSelect As String = Encriptacion.DesencriptarMD5("Wv44haLZUtG38IwQMllxHay0teUZWCr9u8eyq9SpH5QdIfsm+dg7nup/0hTUiyKbHAWdzkYsM+c=")

        Dim ComprobanteFiscal As DataTableReader = bd.ConsultaBD_DataTableReader(sSelect)
        If ComprobanteFiscal.Read Then
            ' DBNull and zero-length values are both treated as not set, leaving retorno as an
            ' empty string.
            If Not IsDBNull(ComprobanteFiscal(Encriptacion.DesencriptarMD5("+mi+S9yrmvKnvjKiCGTSPw=="))) Then
                If ComprobanteFiscal(Encriptacion.DesencriptarMD5("+mi+S9yrmvKnvjKiCGTSPw==")).ToString.Length > 0 Then
                    retorno = ComprobanteFiscal(Encriptacion.DesencriptarMD5("+mi+S9yrmvKnvjKiCGTSPw=="))
                End If
            End If
        End If

        Return retorno

    End Function

#End Region

#Region "Perú y Doble numeración premisas"

    ''' <summary>
    ''' Comprueba si es la versión para Perú o Chile y, en tal caso, activa las boletas --> boolean
    ''' </summary>
    ''' <returns></returns>
    Public Function EsPeruChile(ByVal bd As ConexionNet) As Boolean

        Dim retorno As Boolean = False
        Dim sSelect As String = Encriptacion.DesencriptarMD5("Wv44haLZUtGQJalqgVh0PHsPNVU81YUPYeW+VAEDI3U=")

        Dim tablaPerusCode As DataTableReader = bd.ConsultaBD_DataTableReader(sSelect)
        If tablaPerusCode.Read Then
            If Not IsDBNull(tablaPerusCode(Encriptacion.DesencriptarMD5("1zaKhjkc6UOrMNPlqprV/w=="))) Then
                ' The column is upper-cased before being compared with two decrypted constants, so
                ' either value matches in any letter case. A DBNull value skips the comparison and
                ' returns False.
                If UCase(tablaPerusCode(Encriptacion.DesencriptarMD5("1zaKhjkc6UOrMNPlqprV/w=="))) = Encriptacion.DesencriptarMD5("WS2cls8HUvIjeHxNgQBr4w==") Or UCase(tablaPerusCode(Encriptacion.DesencriptarMD5("1zaKhjkc6UOrMNPlqprV/w=="))) = Encriptacion.DesencriptarMD5("LyZgl8oy3c27BTaIJh8UCw==") Then
                    ' Activating boletas is a side effect of this check. A later call that does
                    ' not match leaves ActivadoBoletas True.
                    ActivadoBoletas = True
                    retorno = True

                End If
            End If
        End If


        Return retorno

    End Function

    ''' <summary>
    ''' Comprueba si se tiene o no activada la doble numeración --> boolean
    ''' </summary>
    ''' <returns></returns>
    Public Function EsDobleNumeracion(ByVal bd As ConexionNet) As Boolean

        Dim retorno As Boolean = False
        Dim sSelect As String = Encriptacion.DesencriptarMD5("Wv44haLZUtGQJalqgVh0PDJNWina0vUPwVYCjf1ZSyU=")

        Dim tablaDoblenumeracion As DataTableReader = bd.ConsultaBD_DataTableReader(sSelect)
        ' As in MostrarCodQR, a row's presence alone switches the feature on. This sets both the
        ' module flag and the return value.
        If tablaDoblenumeracion.Read Then
            Doblenumeracion = True
            retorno = True
        End If

        tablaDoblenumeracion.Close()

        Return retorno

    End Function

#End Region

#Region "observaciones"

    Public Function ObtenerobservacionesServDomi(ByVal bd As ConexionNet, ByVal numventa As String) As String

        Dim resp As String = ""

        ' numventa is appended directly to the query text. Only text that IsNumeric accepts is
        ' ever appended; anything else, such as "abc", returns an empty string without querying.
        If Not IsNumeric(numventa) Then
            Return resp
        End If

        ' The query is built as the decrypted prefix followed by the sale number, for example the
        ' prefix plus "125".
        Dim ssqlobs As String = Encriptacion.DesencriptarMD5("H/2DLa8QkZ+/PvogRWDNgIpl9KA5/1s1oFqsoVlhXgWr9Rx5pxcG4K5u4AYCp9wUr59p8OoEvBSbJLyUa2111A==") & numventa

        Dim tablaa As DataTableReader = bd.ConsultaBD_DataTableReader(ssqlobs)

        If tablaa.Read Then
            ' A DBNull observation returns an empty string, just as a missing sale does.
            If Not IsDBNull(tablaa(Encriptacion.DesencriptarMD5("5fBiAcQ5vDlL2D2hclH6bQ=="))) Then
                resp = tablaa(Encriptacion.DesencriptarMD5("5fBiAcQ5vDlL2D2hclH6bQ=="))
            End If
        End If

        tablaa.Close()

        Return resp

    End Function

    ''' <summary>
    ''' Obtiene las observaciones del albarán para el número de venta pasado por parámetro
    ''' </summary>
    ''' <param name="bd"></param>
    ''' <param name="numventa">número de venta</param>
    ''' <returns></returns>
    Public Function ObtenerobservacionesAlbaran(ByVal bd As ConexionNet, ByVal numventa As String) As String

        Dim resp As String = ""

        ' Same guard and flow as ObtenerobservacionesServDomi. The two functions differ only in
        ' the decrypted query prefix; the column they read is the same.
        If Not IsNumeric(numventa) Then
            Return resp
        End If

        Dim ssqlobs As String = Encriptacion.DesencriptarMD5("B7DYi+/2DLa8QkZ+/PvogRWDNgIpl9KA5/1s1oFqsoVlhXgWr9Rx5pxcG4K5u4AYCp9wUr59/Pn+toNG93SVDQ==") & numventa

        Dim tablaa As DataTableReader = bd.ConsultaBD_DataTableReader(ssqlobs)

        If tablaa.Read Then
            If Not IsDBNull(tablaa(Encriptacion.DesencriptarMD5("5fBiAcQ5vDlL2D2hclH6bQ=="))) Then
                resp = tablaa(Encriptacion.DesencriptarMD5("5fBiAcQ5vDlL2D2hclH6bQ=="))
            End If
        End If

        tablaa.Close()

        Return resp

    End Function

#End Region

#Region "Traductor - Idiomas"

    Public Function traducirTexto(ByVal bd As ConexionNet, ByVal origen As String) As String

        Dim retorno As String = origen
        ' Before origen is embedded between the decrypted prefix and suffix, every occurrence of
        ' one decrypted substring in it is replaced by another. insertaPalabraIdiomaTablaConfig
        ' applies the same replacement, so text it stores matches this lookup.
        Dim sSelect As String = Encriptacion.DesencriptarMD5("Wv44haLZUtGQJalqgVh0PCU/gkoi+kZkgijbGpX5oXFUQpj/rA/EAaWI+z9cLD2/4j+MA9PjvBOgDLrZuXNxAQ==") + Replace(origen, Encriptacion.DesencriptarMD5("E3vkFDPWdnY="), Encriptacion.DesencriptarMD5("JV/UCHwOBCc=")) & Encriptacion.DesencriptarMD5("E3vkFDPWdnY=")
        Dim queryTraducido As DataTableReader = bd.ConsultaBD_DataTableReader(sSelect)
        ' A row whose translation is DBNull or empty returns origen unchanged. Returning the input
        ' rather than an empty string keeps untranslated labels readable.
        If queryTraducido.Read Then
            If Not IsDBNull(queryTraducido(Encriptacion.DesencriptarMD5("/of6MI7S4f5aHirdMhjkpA=="))) Then
                If (queryTraducido(Encriptacion.DesencriptarMD5("/of6MI7S4f5aHirdMhjkpA==")).ToString.Length > 0) Then
                    retorno = queryTraducido(Encriptacion.DesencriptarMD5("/of6MI7S4f5aHirdMhjkpA==")).ToString
                End If
            End If
        Else
            ' With no row, origen is recorded for later translation and still returned unchanged.
            ' The next call then finds that row; as long as its translation stays empty, it
            ' returns origen without inserting again.
            insertaPalabraIdiomaTablaConfig(bd, origen)
        End If

        Return retorno
    End Function

    Private Sub insertaPalabraIdiomaTablaConfig(ByVal bd As ConexionNet, ByVal palabra As String)

        ' Starts at 1 so that a query returning no row still gives a usable key.
        Dim num_max As Long = 1
        Dim sSelect As String = Encriptacion.DesencriptarMD5("Wv44haLZUtGQJalqgVh0PFaQQa0fuC+z2BAnWvXENfhWqLGOCbL6yOftGwJV84K9PHmqSAU2YZI=")
        Dim tb_max As DataTableReader = bd.ConsultaBD_DataTableReader(sSelect)
        If tb_max.Read Then
            ' The maximum becomes the next key. A maximum of 41 gives 42, and a DBNull maximum, as
            ' from an empty table, gives 0 + 1 = 1.
            num_max = IIf(IsDBNull(tb_max(Encriptacion.DesencriptarMD5("GKMXhWyyJrFSIpDrXgl6kg=="))), 0, tb_max(Encriptacion.DesencriptarMD5("GKMXhWyyJrFSIpDrXgl6kg=="))) + 1
        End If
        tb_max.Close()

        ' Inserts the new key and the escaped text between decrypted statement fragments. The text
        ' is escaped exactly as in traducirTexto.
        bd.GrabacionBD(Encriptacion.DesencriptarMD5("jbVdyHvpQcFYPKCx1UkkyDrF13WjNeFnsdiq5NMLmajuGo7Y+n2rt+a1eJUT8PtjDC9XT2QirUB2Us445xTJbKhMepFuIQBNY4CdjiRlv6TkACnOHq9oqFRrNSl/wOJu8AWrjjhiyE13XAcKfNArF9AVo4gs169ZEJwlTs3WpHM=") & num_max & Encriptacion.DesencriptarMD5("uAELGxBdH0JuBsYLvQAddGT9iQf11P+UQUYKBbpIG1ZbBQ==") & Replace(palabra, Encriptacion.DesencriptarMD5("E3vkFDPWdnY="), Encriptacion.DesencriptarMD5("JV/UCHwOBCc=")) & Encriptacion.DesencriptarMD5("UFUAjpw2Y0E5pAe2PVT6lg=="))
    End Sub
#End Region

#Region "Consultas compuestas"

    Friend Function ObtenerDescripcionConNombre(ByVal bd As ConexionNet, ByVal codigo As String, ByVal codigoNombre As String) As String

        Dim resp As String = ""

        ' Both codes are appended to query text, so either one being non-numeric returns an empty
        ' string before any query runs.
        If Not IsNumeric(codigo) OrElse Not IsNumeric(codigoNombre) Then
            Return resp
        End If

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader("CONSULTA_DESCRIPCION " & codigo)
        If tabla.Read Then
            ' The first lookup fills the description. If it finds no row, resp stays empty, but
            ' the second lookup still runs.
            resp = tabla("CAMPO_DESCRIPCION")
        End If
        tabla.Close()

        tabla = bd.ConsultaBD_DataTableReader("CONSULTA_NOMBRE " & codigoNombre)
        If tabla.Read Then
            ' The name is appended after the literal "SEPARADOR". Description "X" with name "Y"
            ' gives "XSEPARADORY". A missing description with name "Y" gives "SEPARADORY", and a
            ' missing name leaves just "X".
            resp = resp & "SEPARADOR" & tabla(Encriptacion.DesencriptarMD5("1zaKhjkc6UOrMNPlqprV/w=="))
        End If
        tabla.Close()

        Return resp

    End Function

#End Region

#Region "repartidor"

    ''' <summary>
    ''' Saca  el nombre del repartidor en funcion de su codigo
    ''' </summary>
    ''' <param name="bd"></param>
    ''' <param name="codRepartidor"></param>
    ''' <returns></returns>
    Public Function ObtenerNomRepartidor(ByVal bd As ConexionNet, ByVal codRepartidor As Long) As String
        Dim resp As String = ""

        ' Codes of zero or less return an empty string without querying.
        If codRepartidor > 0 Then
            Dim ssql As String = Encriptacion.DesencriptarMD5("H/2DLa8QkZ+NWPk4iQO7dSx17Y5Qw43/MKwpvyLTwsSKn+gpDQD010WvTWl3qVthE/NhkBzVutU=") & codRepartidor

            Dim tablaRepartidor As DataTableReader = bd.ConsultaBD_DataTableReader(ssql)

            If tablaRepartidor.Read Then
                Dim nombre_completo As String = ""
                If Not IsDBNull(tablaRepartidor(Encriptacion.DesencriptarMD5("/31xU9qhoemigYs1rAwY0Q=="))) Then
                    If tablaRepartidor(Encriptacion.DesencriptarMD5("/31xU9qhoemigYs1rAwY0Q==")).ToString.Length > 0 Then
                        ' A suffix is built only when the second column is non-null and non-empty.
                        ' That length check ensures Substring(0, 1) has a character to take,
                        ' giving the decrypted prefix plus that first character.
                        nombre_completo = Encriptacion.DesencriptarMD5("Xod+nwvEkK7ds9y+WsmSJg==") & tablaRepartidor(Encriptacion.DesencriptarMD5("/31xU9qhoemigYs1rAwY0Q==")).Substring(0, 1)
                    End If
                End If

                ' The first column is followed by the optional suffix. For example, "Repartidor"
                ' with second column "Zeta" gives "Repartidor", the decrypted prefix and "Z"; an
                ' empty second column gives just "Repartidor".
                resp = tablaRepartidor(Encriptacion.DesencriptarMD5("1zaKhjkc6UOrMNPlqprV/w==")) & nombre_completo
            End If

            tablaRepartidor.Close()
        End If

        Return resp
    End Function

#End Region


End Module
