Imports System.Security.Cryptography
Imports System.ServiceModel
Imports ThoughtWorks.QRCode.Codec
Imports BotonAyuda
Imports FirmaXadesNet
Imports System.Data.OleDb
Imports Newtonsoft
Imports System.Web.HttpUtility
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.Win32
Imports ComunicacionProsegur
Imports Prosegur
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing

Partial Public Module FuncionesComunes


    ''' <summary>
    ''' 22/11/2023 Metodo que recibe el nombre de un tipo fiscal y devuelve su codigo
    ''' 27/11/2023 Añadidos codigos 43 y 44.
    ''' </summary>
    ''' <param name="nombre"></param>
    ''' <returns></returns>
    Public Function ObtenerCodigoPorNombre(nombre As String) As Integer
        ' FUndión para obtener el equivalente código facturar e en base al nombre de la operación.
        If String.IsNullOrWhiteSpace(nombre) Then
            ' A null, empty or blank name returns -1, the same value as an unknown name, so
            ' callers must read -1 as "no code".
            Return -1
        End If

        ' Normalizamos el nombre para facilitar la coincidencia
        Dim nombreNormalizado As String = nombre.Trim.ToUpperInvariant.Replace("é", String.Empty)

        ' Names match exactly once trimmed and upper-cased with the invariant culture. For
        ' example, " venta web " gives 19, but "VENTA  WEB" with two inner spaces gives -1.
        ' "ORDEN", "ORDEN TRABAJO" and "ORDEN CONSUMO" are separate whole-name cases, not prefixes
        ' of each other.
        Select Case nombreNormalizado
            Case "DONACION"
                Return 60
            Case "COTIZACION"
                Return 61
            Case "PRECONTEO"
                Return 62
            Case "FACTURA COMPRA"
                Return 63
            Case "NOTA DE ENTREGA"
                Return 64
            Case "ALBARAN"
                Return 65
            Case "ORDEN CONSUMO"
                Return 66
            Case "PRESUPUESTO CLIENTE"
                Return 67
            Case "PRESUPUESTO DETALLADO F"
                Return 68
            Case "TPV"
                Return 20
            Case "VENTA"
                Return 22
            Case "RECIBO"
                Return 86
            Case "ORDEN"
                Return 94
            Case "PRESUPUESTO"
                Return 96
            Case "PEDIDO"
                Return 95
            Case "SOLICITUD"
                Return 99
            Case "ORDEN TRABAJO"
                Return 98
            Case "CONSUMO PRODUCTO"
                Return 100
            Case "RESTAURANTE"
                Return 50
            Case "HOTEL"
                Return 51
            Case "BAR"
                Return 52
            Case "ASADERO"
                Return 53
            Case "COMPROBANTE CUENTA"
                Return 54
            Case "CUOTAS SOCIOS"
                Return 55
            Case "GUARDARROPA"
                Return 56
            Case "DESPIECE"
                Return 57
            Case "VENTA BILLETES"
                Return 14
            Case "FONDO"
                Return 59
            Case "VENTA EFECTIVO"
                Return 89
            Case "BONO CONSUMICION"
                Return 90
            Case "MATRICULA"
                Return 97
            Case "MATRICULA CONDUCTORES"
                Return 69
            Case "SUBASTADOR"
                Return 70
            Case "ALQUILER"
                Return 71
            Case "ALIMENTACION"
                Return 72
            Case "CONTRATO PRIVADO"
                Return 73
            Case "COMPRA PRIVADA"
                Return 74
            Case "VENTA FORMATO"
                Return 75
            Case "PRESTAMOS"
                Return 76
            Case "ENTRADA ALMACEN"
                Return 77
            Case "GASTO"
                Return 78
            Case "RECIBO PRESTECS"
                Return 79
            Case "VENTA DESEMPEÑO"
                Return 87
            Case "VENTA PRODUCTO"
                Return 88
            Case "PEDIDO DE LABORATORIO"
                Return 58
            Case "VENTA WEB"
                Return 19
            Case "MOVIMIENTO CAJA"
                Return 18
            Case "EXENTO"
                Return 25
            Case "ANULADO"
                Return 26
            Case "CARTA"
                Return 27
            Case "PROFORMA"
                Return 28
            Case "PEDIDO DE COMPRA"
                Return 29
            Case "VENTA MOVIL"
                Return 43
            Case "FACTURA BU"
                Return 44
            Case "GASTO PREVISION"
                Return 45
            Case "DEVOLUCION COMPRA"
                Return 46
            Case "PRESUPUESTO COMPRA"
                Return 91
            Case "PEDIDO INTERNO", ""
                Return 92

            ' Any name not listed, including a known name with a different spacing, maps to -1.
            Case Else
                Return -1
        End Select
    End Function

    ''' <summary>
    ''' Función para comprobar las bases imponibles para realizar un tiket de hostelería (incluir recargo de equivalencia)
    ''' </summary>
    ''' <param name="bd"></param>
    ''' <param name="esCanarias"></param>
    ''' <param name="esMelilla"></param>
    ''' <returns></returns>
    Public Function comprobarImpuestosHosteleria(bd As ConexionNet, Optional esCanarias As Boolean = False, Optional esMelilla As Boolean = False) As Boolean
        ' This starts as True, so an empty conf_iva table passes the check.
        Dim resultado As Boolean = True
        ' UNION drops repeated values, so each distinct rate is checked once. The second SELECT
        ' adds the surcharge, so a row with cuotaSII 10 and recargoEquiv 1.4 is checked both as 10
        ' and as 11.4.
        Dim consultaImpuesto As String = "SELECT cuotaSII AS Impuesto FROM conf_iva union SELECT cuotaSII + recargoEquiv as Impuesto FROM conf_iva "
        Dim impTmp As Double
        Dim dataReader As DataTableReader = bd.ConsultaBD_DataTableReader(consultaImpuesto)
        While dataReader.Read()
            impTmp = dataReader("Impuesto")
            resultado = ComprobarImpuesto(bd, impTmp, esCanarias, esMelilla)
            ' The loop stops at the first rate not allowed for the region, so the function returns
            ' False.
            If resultado = False Then
                Exit While
            End If
        End While
        dataReader.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Función para comprobar las bases imponibles para realizar una factura 
    ''' </summary>
    ''' <param name="bd"></param>
    ''' <param name="esCanarias"></param>
    ''' <returns></returns>
    Public Function comprobarImpuestosFacturacion(bd As ConexionNet, Optional esCanarias As Boolean = False, Optional esMelilla As Boolean = False) As Boolean
        Dim resultado As Boolean = True
        ' In a UNION the WHERE applies only to the SELECT it follows. Here every base rate is
        ' checked, but surcharge sums are checked only for rows with devuelveImpuesto = 0.
        Dim consultaImpuesto As String = "(SELECT cuotaSII AS Impuesto FROM conf_iva union SELECT cuotaSII + recargoEquiv as Impuesto FROM conf_iva  where devuelveImpuesto = 0 )"
        Dim impTmp As Double
        Dim dataReader As DataTableReader = bd.ConsultaBD_DataTableReader(consultaImpuesto)

        While dataReader.Read()
            impTmp = dataReader("Impuesto")
            resultado = ComprobarImpuesto(bd, impTmp, esCanarias, esMelilla)
            If resultado = False Then
                Exit While
            End If
        End While

        ' This pass checks every base rate again. It adds the surcharge sums of rows with
        ' devuelveImpuesto = 1 that have neither Canary nor Melilla perception set.
        consultaImpuesto = "(SELECT cuotaSII AS Impuesto FROM conf_iva union SELECT cuotaSII + recargoEquiv as Impuesto FROM conf_iva where devuelveImpuesto = 1 and percepcioncanarias = 0 and percepcionmelilla =0 )"
        dataReader = bd.ConsultaBD_DataTableReader(consultaImpuesto)
        Dim Existeneselementos As Boolean = False
        While resultado AndAlso dataReader.Read()
            impTmp = dataReader("Impuesto")
            resultado = ComprobarImpuesto(bd, impTmp, esCanarias, esMelilla)
            If resultado = False Then
                Exit While
            End If
        End While

        Return resultado
    End Function

    ''' <summary>
    ''' Función para comprobar las bases imponibles para realizar una factura 
    ''' </summary>
    ''' <param name="bd"></param>
    ''' <param name="esCanarias"></param>
    ''' <returns></returns>
    Public Function comprobarImpuestosTPV(bd As ConexionNet, tipo_programa As String, Optional esCanarias As Boolean = False, Optional esMelilla As Boolean = False) As Boolean
        Dim resultado As Boolean = True
        Dim impTmp As Double
        Dim dataReader As DataTableReader
        Dim consultaImpuesto As String
        ' The program type is upper-cased and then matched with Contains. Any name containing
        ' HOTEL, RESTAURANTE, ASADERO or BAR takes the first branch, and one containing
        ' GUARDARROPA or DESPIECE takes the second.
        tipo_programa = UCase(tipo_programa)

        'compruebo los impuestos decremento, simplificada.
        consultaImpuesto = "SELECT cuotaSII AS Impuesto FROM conf_iva union SELECT cuotaSII + recargoEquiv as Impuesto FROM conf_iva "
        ' This first pass checks every base rate and every rate plus surcharge, whatever the
        ' flags. Program types matching neither branch get only this pass.
        dataReader = bd.ConsultaBD_DataTableReader(consultaImpuesto)
        'comprobamos el importe completo.
        While dataReader.Read()
            impTmp = dataReader("Impuesto")
            resultado = ComprobarImpuesto(bd, impTmp, esCanarias, esMelilla)
            If resultado = False Then
                ' Returning here skips the later queries, so the first rate not allowed decides
                ' the result.
                Return resultado 'salimos directamente, para que los impuestos se corrijan.
            End If
        End While

        'Comprobamos los impuestos de compra y otros impuestos que no se devuelve su base. 
        If tipo_programa.ToUpper.Contains("HOTEL") Or tipo_programa.ToUpper.Contains("RESTAURANTE") Or tipo_programa.ToUpper.Contains("ASADERO") Or tipo_programa.ToUpper.Contains("BAR") Then
            'correspondiente con las otras lineas dónde no se devuelve el importe.
            consultaImpuesto = "(SELECT cuotaSII AS Impuesto FROM conf_iva WHERE devuelveimpuesto = 0 union SELECT cuotaSII + recargoEquiv as Impuesto FROM conf_iva where devuelveImpuesto = 0)"
            ' Unlike the invoicing check, both halves of this UNION are filtered. Only rows with
            ' devuelveImpuesto = 0 are checked, with and without surcharge.
            dataReader = bd.ConsultaBD_DataTableReader(consultaImpuesto)
            Dim Existeneselementos As Boolean = False
            While dataReader.Read()
                impTmp = dataReader("Impuesto")
                resultado = ComprobarImpuesto(bd, impTmp, esCanarias, esMelilla)
                If resultado = False Then
                    Return resultado 'salimos directamente, para que los impuestos se corrijan.
                End If
            End While

            ' Both halves are limited to rows with devuelveImpuesto = 1 and no Canary or Melilla
            ' perception. Rows with a perception flag set are checked only in the first pass.
            consultaImpuesto = "(SELECT cuotaSII AS Impuesto FROM conf_iva WHERE devuelveimpuesto = 1 and percepcioncanarias = 0 and percepcionmelilla =0 union SELECT cuotaSII + recargoEquiv as Impuesto FROM conf_iva where  ( devuelveImpuesto = 1 and percepcioncanarias = 0 and percepcionmelilla =0) )"
            dataReader = bd.ConsultaBD_DataTableReader(consultaImpuesto)
            While dataReader.Read()
                impTmp = dataReader("Impuesto")
                resultado = ComprobarImpuesto(bd, impTmp, esCanarias, esMelilla)
                If resultado = False Then
                    Return resultado 'salimos directamente, para que los impuestos se corrijan.
                End If
            End While

        ElseIf tipo_programa.ToUpper.Contains("GUARDARROPA") Or tipo_programa.ToUpper.Contains("DESPIECE") Then
            'añadimos los recargos de equivalencia a los ingresos
            consultaImpuesto = "(SELECT cuotaSII AS Impuesto FROM conf_iva WHERE devuelveimpuesto = 0 union SELECT cuotaSII + recargoEquiv as Impuesto FROM conf_iva where devuelveImpuesto = 0 )"
            ' These are the same two queries as in the hospitality branch, so both kinds of
            ' program validate the same rate sets.
            dataReader = bd.ConsultaBD_DataTableReader(consultaImpuesto)
            Dim Existeneselementos As Boolean = False
            While dataReader.Read()
                impTmp = dataReader("Impuesto")
                resultado = FuncionesComunes.ComprobarImpuesto(bd, impTmp, esCanarias, esMelilla)
                If resultado = False Then
                    Return resultado 'salimos directamente, para que los impuestos se corrijan.
                End If
            End While

            consultaImpuesto = "(SELECT cuotaSII AS Impuesto FROM conf_iva WHERE devuelveimpuesto = 1 and percepcioncanarias = 0 and percepcionmelilla =0 union SELECT cuotaSII + recargoEquiv as Impuesto FROM conf_iva where  ( devuelveImpuesto = 1 and percepcioncanarias = 0 and percepcionmelilla =0) )"
            dataReader = bd.ConsultaBD_DataTableReader(consultaImpuesto)
            Existeneselementos = False
            While dataReader.Read()
                impTmp = dataReader("Impuesto")
                resultado = FuncionesComunes.ComprobarImpuesto(bd, impTmp, esCanarias, esMelilla)
                If resultado = False Then
                    Return resultado 'salimos directamente, para que los impuestos se corrijan.
                End If
            End While

        Else 'Si tienen más programas que utilizan la compra?
        End If
        'retorno el valor.
        Return resultado
    End Function

    ''' <summary>
    ''' Función para comprobar que la lista de impuestos de una ubicación contiene como argumento impTmp.
    ''' </summary>
    ''' <param name="bd"></param>
    ''' <param name="impTmp"></param>
    ''' <param name="esCanarias"></param>
    ''' <returns></returns>
    Public Function ComprobarImpuesto(bd As ConexionNet, impTmp As Double, Optional esCanarias As Boolean = False) As Boolean
        Dim resultado As Boolean = True
        ' ES is kept when neither flag is set and there is no VeriFactu consent.
        Dim ubicacion As String = "ES"
        ' The Canary flag wins and skips the VeriFactu lookup. This overload has no Melilla flag,
        ' so EM can only come from ObtenerUbicacion.
        If esCanarias Then
            ubicacion = "IC"
        Else
            'Comprobamos si el cliente tiene VeriFactu
            If ExisteConsentimientoVeriFactu(bd) Then
                ubicacion = ObtenerUbicacion(bd)
            End If
        End If

        Return ComprobarListaDeImpuestos(impTmp, ubicacion)
    End Function

    ''' <summary>
    ''' Función para comprobar que la lista de impuestos de una ubicación contiene como argumento impTmp.
    ''' </summary>
    ''' <param name="bd"></param>
    ''' <param name="impTmp"></param>
    ''' <param name="esCanarias"></param>
    ''' <param name="esMelilla"></param>
    ''' <returns></returns>
    Public Function ComprobarImpuesto(bd As ConexionNet, impTmp As Double, esCanarias As Boolean, esMelilla As Boolean) As Boolean
        Dim resultado As Boolean = True
        Dim ubicacion As String = "ES"
        ' Canarias is tested before Melilla, so if both flags are True the rates are checked
        ' against IC.
        If esCanarias Then
            ubicacion = "IC"
        ElseIf esMelilla Then
            ubicacion = "EM"
        Else
            'Comprobamos si el cliente tiene VeriFactu
            If ExisteConsentimientoVeriFactu(bd) Then
                ubicacion = ObtenerUbicacion(bd)
            End If
        End If

        Return ComprobarListaDeImpuestos(impTmp, ubicacion)
    End Function
End Module
