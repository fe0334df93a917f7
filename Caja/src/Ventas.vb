Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.CompilerServices
Imports Utilidades.Cadenas


Partial Public Class Venta

#Region "VENTAS PAUSADAS"

    ''' <summary>
    ''' Builds one string from the row's cells, each placed after its own text resource and followed
    ''' by resource 3434. The string is written to the local store for the current sale, as an
    ''' insert when bPausada is set and as an update otherwise. In both cases, if VentaYaCerrada
    ''' reports the sale as closed, an incidence is raised that names the closing id, the row's cell
    ''' 16198 and its cell 15804.
    ''' </summary>
    Private Sub SaveSaleRow(ByVal cBD As ConexionBD.ConexionBD, ByVal dgvrFila As DataGridViewRow, ByVal bPausada As Boolean)
        Dim sinsert_venta_local As String = ""
        sinsert_venta_local = Lookup.TextResources.GetText(61918) & CStr(Lookup.AppState.NumVentaActual) & Lookup.TextResources.GetText(3434)
        sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(52180) & dgvrFila.Cells(Lookup.TextResources.GetText(16344)).Value & Lookup.TextResources.GetText(3434)
        sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(61943) & dgvrFila.Cells(Lookup.TextResources.GetText(16367)).Value & Lookup.TextResources.GetText(3434)
        ' The 16198 cell has the resource 61994 text removed only when cell 16167 equals resource
        ' 61964. The comparison mode comes from a constant.
        If Operators.ConditionalCompareObjectEqual(dgvrFila.Cells(Lookup.TextResources.GetText(16167)).Value, Lookup.TextResources.GetText(61964), Lookup.IntConstants.GetInt(31528) <> 0) Then
            sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(61969) & Replace(CStr(dgvrFila.Cells(Lookup.TextResources.GetText(16198)).Value), Lookup.TextResources.GetText(61994), "", Lookup.IntConstants.GetInt(31532), Lookup.IntConstants.GetInt(31536), CType(Lookup.IntConstants.GetInt(31540), CompareMethod)) & Lookup.TextResources.GetText(3434)
        Else
            sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(61969) & dgvrFila.Cells(Lookup.TextResources.GetText(16198)).Value & Lookup.TextResources.GetText(3434)
        End If
        sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(61999) & dgvrFila.Cells(Lookup.TextResources.GetText(16254)).Value & Lookup.TextResources.GetText(3434)
        ' These four cells pass through CDbl, so a DBNull or non-numeric value throws here, before
        ' anything is written.
        sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(21214) & CStr(CDbl(dgvrFila.Cells(Lookup.TextResources.GetText(15804)).Value)) & Lookup.TextResources.GetText(3434)
        sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(12414) & CStr(CDbl(dgvrFila.Cells(Lookup.TextResources.GetText(16294)).Value)) & Lookup.TextResources.GetText(3434)
        sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(21118) & CStr(CDbl(dgvrFila.Cells(Lookup.TextResources.GetText(16221)).Value)) & Lookup.TextResources.GetText(3434)
        sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(21229) & CStr(CDbl(dgvrFila.Cells(Lookup.TextResources.GetText(16460)).Value)) & Lookup.TextResources.GetText(3434)
        sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(21265) & dgvrFila.Cells(Lookup.TextResources.GetText(16386)).Value & Lookup.TextResources.GetText(3434)
        sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(21357) & dgvrFila.Cells(Lookup.TextResources.GetText(16167)).Value & Lookup.TextResources.GetText(3434)
        sinsert_venta_local = sinsert_venta_local & Lookup.TextResources.GetText(12097) & dgvrFila.Cells(Lookup.TextResources.GetText(45768)).Value & Lookup.TextResources.GetText(3434)
        If bPausada Then
            cBD.Insert_BD_Local(Lookup.TextResources.GetText(39635), sinsert_venta_local, "")
            ' The closing id in the incidence text is whatever nIdCierre holds after
            ' VentaYaCerrada returns.
            Dim nIdCierre As Long = Lookup.IntConstants.GetInt(31544)
            If VentaYaCerrada(cBD, Lookup.AppState.NumVentaActual, nIdCierre) Then
                ' Five slots are filled at constant indexes, then joined by String.Concat, with
                ' cell 15804 appended after them.
                Dim sPartes As String() = Lookup.StringArrayFactory.CreateArray(Lookup.IntConstants.GetInt(31552))
                sPartes(Lookup.IntConstants.GetInt(31556)) = Lookup.TextResources.GetText(62078)
                sPartes(Lookup.IntConstants.GetInt(31560)) = CStr(nIdCierre)
                sPartes(Lookup.IntConstants.GetInt(31564)) = Lookup.TextResources.GetText(62117)
                ' The same removal of resource 61994 as in the string above, but applied whatever
                ' cell 16167 holds.
                sPartes(Lookup.IntConstants.GetInt(31568)) = Replace(CStr(dgvrFila.Cells(Lookup.TextResources.GetText(16198)).Value), Lookup.TextResources.GetText(61994), "", Lookup.IntConstants.GetInt(31572), Lookup.IntConstants.GetInt(31576), CType(Lookup.IntConstants.GetInt(31580), CompareMethod))
                sPartes(Lookup.IntConstants.GetInt(31584)) = Lookup.TextResources.GetText(62190)
                cBD.GenerarIncidencia(Lookup.TextResources.GetText(62018), Lookup.TextResources.GetText(62049) & CStr(nIdCierre), "", "", CStr(Lookup.IntConstants.GetInt(31548)), Lookup.AppState.CurrentEmployeeId, String.Concat(sPartes) & dgvrFila.Cells(Lookup.TextResources.GetText(15804)).Value)
            End If
        Else
            ' The update is matched on the current sale number together with the row's cell 45768,
            ' the last value placed in the string.
            cBD.Update_BD_Local(Lookup.TextResources.GetText(39635), sinsert_venta_local, Lookup.TextResources.GetText(12562) & CStr(Lookup.AppState.NumVentaActual) & Lookup.TextResources.GetText(62245) & dgvrFila.Cells(Lookup.TextResources.GetText(45768)).Value)
            Dim nIdCierre As Long = Lookup.IntConstants.GetInt(31588)
            If VentaYaCerrada(cBD, Lookup.AppState.NumVentaActual, nIdCierre) Then
                Dim sPartes As String() = Lookup.StringArrayFactory.CreateArray(Lookup.IntConstants.GetInt(31596))
                sPartes(Lookup.IntConstants.GetInt(31600)) = Lookup.TextResources.GetText(62078)
                sPartes(Lookup.IntConstants.GetInt(31604)) = CStr(nIdCierre)
                ' This branch differs from the insert branch's incidence only in this middle text,
                ' so the message shows whether the row was inserted or updated.
                sPartes(Lookup.IntConstants.GetInt(31608)) = Lookup.TextResources.GetText(62274)
                sPartes(Lookup.IntConstants.GetInt(31612)) = Replace(CStr(dgvrFila.Cells(Lookup.TextResources.GetText(16198)).Value), Lookup.TextResources.GetText(61994), "", Lookup.IntConstants.GetInt(31616), Lookup.IntConstants.GetInt(31620), CType(Lookup.IntConstants.GetInt(31624), CompareMethod))
                sPartes(Lookup.IntConstants.GetInt(31628)) = Lookup.TextResources.GetText(62190)
                cBD.GenerarIncidencia(Lookup.TextResources.GetText(62018), Lookup.TextResources.GetText(62049) & CStr(nIdCierre), "", "", CStr(Lookup.IntConstants.GetInt(31592)), Lookup.AppState.CurrentEmployeeId, String.Concat(sPartes) & dgvrFila.Cells(Lookup.TextResources.GetText(15804)).Value)
            End If
        End If
    End Sub

#End Region

End Class
