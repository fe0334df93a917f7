Imports System.Reflection
Imports System.Runtime.Serialization
Imports FacturacionElectronicaPV

''' <summary>004's receipt printer ImprimirVF_R: the predefined ticket layout it stores.</summary>
Public Class ImprimirVFRPruebas

    ''' <summary>The printer without its constructor, which reads the printer set-up through hidden queries; only its connection is set.</summary>
    Private Shared Function Impresora(ByVal bd As BaseDatosPrueba) As ImprimirVF_R
        ' The instance is created without running any constructor, so every field stays at its
        ' default until set through reflection.
        Dim imp = DirectCast(FormatterServices.GetUninitializedObject(GetType(ImprimirVF_R)), ImprimirVF_R)
        ' ConsultaBD, the connection the layout builder queries, is the only field set.
        GetType(ImprimirVF_R).GetField("ConsultaBD", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(imp, New ConexionNet(bd.Conexion))
        Return imp
    End Function

    <Fact>
    Public Sub ElDisenoPredefinidoGuardaUnaFilaPorLinea()
        Using bd As New BaseDatosPrueba()
            ' The test creates both tables, and DatosImpresionTicket starts empty.
            bd.Ejecutar("CREATE TABLE ConfiguracionEmpresa (Nombre_Razon_Social TEXT, Direccion1 TEXT, Telefono1 TEXT, Telefono2 TEXT, Correo_Empresa TEXT, RNC TEXT)")
            bd.Ejecutar("CREATE TABLE DatosImpresionTicket (nLinea INTEGER, cNombreEmpresa TEXT, cDetalle_Encabezado1 TEXT, cDetalle_Encabezado2 TEXT, cDetalle_Encabezado3 TEXT, " &
                        "nPosDERIzq_Encabezado1 INTEGER, nPosDERIzq_Encabezado2 INTEGER, nPosDERIzq_Encabezado3 INTEGER)")
            ' The doubled quote escapes the apostrophe in SQL, so the stored address must read
            ' back with a single one.
            bd.Ejecutar("INSERT INTO ConfiguracionEmpresa VALUES ('Bar Pepe', 'C/ de l''Hospital 3', '910000001', '910000002', 'bar@pepe.es', 'B12345674')")
            Dim imp = Impresora(bd)
            imp.CrearDiseñoTicketPredefinido()
            ' Rebuilding the layout replaces its rows: lines 0 to 16, once each.
            imp.CrearDiseñoTicketPredefinido()
            ' Two builds yield 17 rows numbered 0 to 16. Appending instead of replacing would have
            ' given 34.
            Assert.Equal("17 0 16", CStr(bd.Valor("SELECT COUNT(*) & ' ' & MIN(nLinea) & ' ' & MAX(nLinea) FROM DatosImpresionTicket")))
            Assert.Equal("C/ de l'Hospital 3", bd.Valor("SELECT cNombreEmpresa FROM DatosImpresionTicket WHERE nLinea = 1"))
            ' The second layout line holds the two phone numbers, in cNombreEmpresa and
            ' cDetalle_Encabezado1.
            Assert.Equal("910000001|910000002", bd.Valor("SELECT cNombreEmpresa & '|' & cDetalle_Encabezado1 FROM DatosImpresionTicket WHERE nLinea = 2"))
            Assert.Equal("DETALLE DE TICKET", bd.Valor("SELECT cNombreEmpresa FROM DatosImpresionTicket WHERE nLinea = 5"))
        End Using
    End Sub
End Class
