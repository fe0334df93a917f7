' Recomputes one credit-note header's stored totals: it reads Base1, Iva1 and Total for the given
' IdAbono, folds the tax into the base when tax was not included, and writes all three values
' back.
Imports System.Management
Imports FacturacionElectronicaPV.ComprobacionQR
Imports System.Net.Http
Imports Newtonsoft.Json

Partial Public Module FuncionesHistorialModificacioes

#Region "ABONOS"
    Public Sub ModificarTotalesCabeceraAbono_Facturacion(ByVal bd As ConexionNet, ByVal numAbono As Long, ByVal impuestoIncluido As Boolean)
        Dim sql As String = "Select Base1,Iva1,Total from HIST_CabeceraAbonos WHERE IdAbono=" & numAbono
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            Dim baseImp As Double = 0
            Dim totalIva As Double = 0
            If Not IsDBNull(reader("Base1")) Then baseImp = reader("Base1")
            If Not IsDBNull(reader("Iva1")) Then totalIva = reader("Iva1")
            ' When tax is excluded, the base absorbs the tax: Base1 100 and Iva1 21 become Base1
            ' 121, and Iva1 stays 21.
            If Not impuestoIncluido Then baseImp += totalIva

            Dim sqlUpdate As String = ""
            ' Invariant culture writes 121.5 rather than 121,5 whatever the machine locale.
            sqlUpdate = "Base1=" & baseImp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            sqlUpdate += "Iva1=" & totalIva.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' Total is written back unchanged, or as 0 when null.
            sqlUpdate = sqlUpdate & "Total=" & Convert.ToString(IIf(IsDBNull(reader("Total")), 0, reader("Total")), System.Globalization.CultureInfo.InvariantCulture) & ","
            bd.Update_BD_Local("HIST_CabeceraAbonos", sqlUpdate, "", False, "IdAbono=" & numAbono, False, "", "", "", -1)
        End If
        ' If no row matches IdAbono, nothing is updated.
        reader.Close()
    End Sub
#End Region

End Module
