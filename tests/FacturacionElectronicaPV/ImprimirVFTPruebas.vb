Imports System.Reflection
Imports System.Runtime.Serialization
Imports FacturacionElectronicaPV

''' <summary>The ticket printer's lookups of a sale's stored data.</summary>
Public Class ImprimirVFTPruebas

    <Fact>
    Public Sub LaTarjetaDeUnaFacturaFVSeLeeDeSuFila()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("CREATE TABLE TARJETASCLIENTEOCASIONAL (Factura INTEGER, NumTarjeta TEXT, NUMTARJ TEXT)")
            bd.Ejecutar("INSERT INTO TARJETASCLIENTEOCASIONAL VALUES (5, '4000111', NULL), (6, NULL, '4000222')")
            ' Its connection is not set up by its constructor, which reads the printer set-up.
            Dim ticket = DirectCast(FormatterServices.GetUninitializedObject(GetType(ImprimirVF_T)), ImprimirVF_T)
            GetType(ImprimirVF_T).GetField("NConexion", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(ticket, New ConexionNet(bd.Conexion))
            Dim tarjeta = GetType(ImprimirVF_T).GetMethod("GetTarjeta", BindingFlags.Instance Or BindingFlags.NonPublic)
            Assert.Equal("4000111", tarjeta.Invoke(ticket, {5L, "FV"}))
            ' With no card number stored, the row's other card column is taken.
            Assert.Equal("4000222", tarjeta.Invoke(ticket, {6L, "FV"}))
        End Using
    End Sub

End Class
