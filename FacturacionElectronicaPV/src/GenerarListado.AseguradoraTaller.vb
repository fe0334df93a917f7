' Reads insurer and workshop settings from the database for the listing generator. Each function
' builds a SQL string, opens a DataTableReader through a ConexionNet connection, reads at most the
' first row, maps database nulls to an empty string or zero, then closes the reader before
' returning. Most functions use the shared conexion field, which must be assigned before they run.
' ObtenertipoFacturaTaller and ObtenerRegTaller take the connection as a parameter instead.
' CargarDatosAseguradora stores its results in class-level fields rather than returning them.
Imports FacturacionElectronicaPV.ModeloDatosFactura
Imports System.Drawing.Printing
Partial Public Class GenerarListado

    Dim conexion As ConexionNet


    Function cagrarClausulaRecepcion() As String
        Dim x As String = ""
        Dim consulta As String = "SELECT firmesc FROM VARIOS WHERE CODVARIO = 21 and CODIDIOMA = 0"
        Dim lector As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            ' Only the first row is read, so with several matches the rest are ignored.
            x = IIf(IsDBNull(lector.Item("firmesc")), "", lector.Item("firmesc"))
        End If
        lector.Close()
        Return x
    End Function

    Function obtnerNombreAseguradora(codigo As Long) As String
        Dim x As String = ""
        Dim consulta As String = "SELECT nombranc FROM aseguradora1 WHERE codcliabo =" & codigo
        Dim lector As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            x = IIf(IsDBNull(lector.Item("nombranc")), "", lector.Item("nombranc"))
        End If
        lector.Close()
        Return x
    End Function

    Dim NombreAseguradora As String
    Dim CorreoAseguradora As String
    Dim IBANAseguradora As String
    Dim BicAseguradora As String
    Dim CifAseguradora As String
    Dim DireccionAseguradora As String
    Dim CPAseguradora As String
    Dim CiudadAseguradora As String

    '-- buscar datos aseguradora
    Function CargarDatosAseguradora(codSeguro As Integer) As Boolean
        ' Returns True only when a row is found. With no row the fields below are left untouched
        ' and keep any values from an earlier call.
        Dim Resultado As Boolean = False
        Dim Consulta As String = "SELECT NOMBRANC,NOMBEANC,iban1anc,bic1anc,iban2anc,bic2anc,cpanc,poblaanc FROM ASEGURADORA1 WHERE codcliabo=" & codSeguro
        Dim Lector As DataTableReader = conexion.ConsultaBD_DataTableReader(Consulta)
        If Lector.Read Then
            NombreAseguradora = IIf(IsDBNull(Lector("NOMBRANC")), "", Lector("NOMBRANC"))
            CorreoAseguradora = IIf(IsDBNull(Lector("NOMBEANC")), "", Lector("NOMBEANC"))
            IBANAseguradora = IIf(IsDBNull(Lector("iban1anc")), "", Lector("iban1anc"))
            BicAseguradora = IIf(IsDBNull(Lector("bic1anc")), "", Lector("bic1anc"))
            CifAseguradora = IIf(IsDBNull(Lector("iban2anc")), "", Lector("iban2anc"))
            DireccionAseguradora = IIf(IsDBNull(Lector("bic2anc")), "", Lector("bic2anc"))
            CPAseguradora = IIf(IsDBNull(Lector("cpanc")), "", Lector("cpanc"))
            CiudadAseguradora = IIf(IsDBNull(Lector("poblaanc")), "", Lector("poblaanc"))
            Resultado = True
        End If
        Lector.Close()
        Return Resultado
    End Function

    Function ObtenertipoFacturaTaller(bd As ConexionNet, tabla As String, numero As Long) As Integer
        Dim resultado As Integer = 0
        ' The table name comes from the caller, so the same lookup serves any table that has
        ' tiponum1px and codcliabo columns.
        Dim consulta As String = "SELECT tiponum1px FROM " & tabla & " WHERE codcliabo =" & numero
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            ' Both a missing row and a null column give 0, so the caller cannot tell them apart.
            resultado = IIf(IsDBNull(lector("tiponum1px")), 0, lector("tiponum1px"))
        End If
        lector.Close()
        Return resultado
    End Function

    Function ObtenerRegTaller(bd As ConexionNet) As String
        Dim registro As String = ""
        ' The filter is fixed, so this always reads the same single record.
        Dim consulta As String = "SELECT razonmdx FROM MOVIMIENTOS WHERE INDICONTA = 1 AND TIPOMOD = 1 AND NUMMOD = 1"
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            registro = IIf(IsDBNull(lector("razonmdx")), "", lector("razonmdx"))
        End If
        lector.Close()
        Return registro
    End Function


    Public Function UsarDatosEnvio() As Boolean
        Dim Resultado As Boolean = False
        Dim Consulta As String = "select * from clausulaftx where CLAVEFTX=12"
        Dim Lector As DataTableReader = conexion.ConsultaBD_DataTableReader(Consulta)
        ' Only the presence of a row matters here; none of its columns are read.
        If Lector.Read Then
            Resultado = True
        End If
        Lector.Close()

        Return Resultado
    End Function

End Class
