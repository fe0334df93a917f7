Imports System.Reflection
Imports System.Runtime.Serialization
Imports FacturacionElectronicaPV

''' <summary>The report builders of 004 (GenerarListado, GenerarListadoVF): the rows they hand the report, from a test database.</summary>
Public Class ListadosPVPruebas

    ''' <summary>A report builder on the test database; its constructor reads the company set-up, not needed here.</summary>
    Private Shared Function Generador(Of T)(ParamArray campos As Object()) As T
        ' The instance is created without its constructor, so its fields stay at their defaults
        ' until set below.
        Dim g = FormatterServices.GetUninitializedObject(GetType(T))
        ' campos alternates field name and value, so the loop steps by two and the count must be
        ' even.
        For i = 0 To campos.Length - 1 Step 2
            ' The lookup covers public and non-public instance fields. A wrong name makes GetField
            ' return Nothing, and SetValue then throws.
            GetType(T).GetField(CStr(campos(i)), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).SetValue(g, campos(i + 1))
        Next
        Return DirectCast(g, T)
    End Function

    ''' <summary>
    ''' Statements run in the order given, so a DROP comes before the CREATE of the same name.
    ''' </summary>
    Private Shared Sub Ejecutar(bd As BaseDatosPrueba, ParamArray sentencias As String())
        For Each sentencia In sentencias
            bd.Ejecutar(sentencia)
        Next
    End Sub

    <Fact>
    Public Sub LaFacturaFueraDeLaSituacion15ListaSusPagos()
        Using bd As New BaseDatosPrueba()
            ' The tables ventas, pagos and Clientes are dropped and recreated with the columns the
            ' quote listing reads.
            Ejecutar(bd, "DROP TABLE ventas", "DROP TABLE pagos", "DROP TABLE Clientes",
                     "CREATE TABLE VTFAC (NUMERO INTEGER, CLIENTE INTEGER, CODIGO TEXT, DENOMINACION TEXT, CANTIDAD DOUBLE, PRECIO DOUBLE, CUOTA DOUBLE, PORCENTAJE_IVA DOUBLE, IMPORTE DOUBLE, DESCUENTO DOUBLE, MATRICULA_MEDICO TEXT, NOMBRE_MEDICO TEXT, COLEGIADO TEXT, EMPLEADO TEXT, NUMCOLEGIADO TEXT, CODEMPLEADO TEXT, NOMBREEMPLEADO TEXT, NUMERO_LINEA INTEGER, UNIDADES DOUBLE, PRECIO_UNIDAD DOUBLE, IMPORTE_LINEA DOUBLE)",
                     "CREATE TABLE CAFAC (NUMERO INTEGER, CLIENTE INTEGER, KILOMETROS DOUBLE, HORAS DOUBLE, DESCUENTO DOUBLE, PENDIENTE DOUBLE, FECHA DATETIME, BONIFICADO INTEGER, CONDICIONES TEXT, USUARIO TEXT, DESCRIPCION TEXT, MODELO TEXT, CHASIS TEXT, FECHA_OPERACION DATETIME, OBSERVACIONES TEXT)",
                     "CREATE TABLE CLIENTES (CLIENTE INTEGER, RAZON_SOCIAL TEXT, NIF TEXT, TELEFONO TEXT, DVDIRE TEXT, DVPOBL TEXT, DVCDPO TEXT, DVPROV TEXT, DVPAIS TEXT)",
                     "CREATE TABLE VENTAS (VENTA_NUMERO INTEGER, venta_situacion INTEGER)",
                     "CREATE TABLE PAGOS (PAGOS_NUME INTEGER, FECHA DATETIME, IMPORTE DOUBLE, FORMA_PAGO TEXT, VARIOS_PAGOS TEXT)",
                     "INSERT INTO VENTAS VALUES (7, 1)",
                     "INSERT INTO PAGOS VALUES (7, #2024-03-01#, 30, 'Efectivo', 'False')")
            ' The builder gets connection bd, no budget, sale 7, and an empty observation list to
            ' fill.
            Dim listado = Generador(Of GenerarListado)("bd", New ConexionNet(bd.Conexion), "esPresupuesto", False, "NumeroVentaImprimir", 7L,
                                                   "listaObservaciones", New List(Of DatosListados))
            listado.CrearListadoPresupuesto()
            ' Sale 7 has situation 1, not 15, and its single cash payment of 30 must appear among
            ' the observations.
            Assert.Contains(listado.listaObservaciones, Function(o) o.Texto1.Contains("Importe: 30 - Efectivo"))
        End Using
    End Sub

    <Fact>
    Public Sub LaOrdenDeTrabajoDeDistribucionNoReescribeLosImportes()
        Using bd As New BaseDatosPrueba()
            Ejecutar(bd, "CREATE TABLE GAS_LINEAS_ALB_VENTAS_TMP (NUMERO_VENTA INTEGER, CODIGO_ARTICULO TEXT, DESCRIP_ARTBASE TEXT, USUARIO_CONSUMO TEXT, CENTRO_COSTE TEXT, NUMERO_PEDIDOCLI INTEGER, FECHA_ENTREGA DATETIME, FECHALISTOPREP DATETIME, NUMERO_ENTREGAS INTEGER, NUMERO_ENTREGAS_ACT INTEGER, PORCENTAJE_IVA DOUBLE, TIPO_VENTA TEXT, NUMERO_ALBCLI INTEGER)",
                     "CREATE TABLE GAS_VENTAS_TMP (NUMERO_VENTA INTEGER, OBSERVACIONES TEXT, NOMBRE_AGENTE TEXT, ALMACEN_DISTRIBUCION TEXT, FECHA_ENTREGA DATETIME, NUMERO_PEDIDOCLI INTEGER, FECHALISTOPREP DATETIME, DATOS_DISTRIBUCION INTEGER)",
                     "CREATE TABLE GAS_LINEAS_PEDIDOS_CLI (ID_LINEA INTEGER, NUMERO_VENTA INTEGER, LINEA TEXT, CODIGO_ARTICULO TEXT, PORCENTAJE_IVA DOUBLE, USUARIO_CONSUMO TEXT, CENTRO_COSTE TEXT, DEPARTAMENTO TEXT, IMPORTE_EUROS DOUBLE)",
                     "CREATE TABLE LINEAS_PEDIDOS_CLI (ID_LINEA INTEGER, IMPORTE_EUROS DOUBLE)",
                     "INSERT INTO GAS_LINEAS_ALB_VENTAS_TMP (NUMERO_VENTA, CODIGO_ARTICULO, PORCENTAJE_IVA) VALUES (7, 'A1', 5)",
                     "INSERT INTO GAS_LINEAS_PEDIDOS_CLI (ID_LINEA, NUMERO_VENTA, LINEA, CODIGO_ARTICULO, PORCENTAJE_IVA, IMPORTE_EUROS) VALUES (1, 7, '1', 'A1', 2, 100)",
                     "INSERT INTO LINEAS_PEDIDOS_CLI VALUES (1, 100)")
            ' In this builder the connection field is also bd, and the budget range is 7 to 7.
            Dim listado = Generador(Of GenerarListadoVF)("bd", New ConexionNet(bd.Conexion), "NumeroVentaImprimir", 7L, "primerPresupuesto", 7, "ultimoPresupuesto", 7)
            ' Each print lists the line amount less its rate times the summed rate (100 - 2 * 5), and stores nothing.
            For vez = 1 To 2
                ' Building twice shows the amount is computed from stored values each time. If 90
                ' were written back, the second pass would give 90 - 2 * 5 = 80.
                listado.CrearListadoOrdenTrabajoDistribucion()
                Assert.Equal(90.0, listado.listaResultado.Single().Numerico7)
            Next
            ' Both order-line tables still hold the original 100.
            Assert.Equal(100.0, CDbl(bd.Valor("SELECT IMPORTE_EUROS FROM LINEAS_PEDIDOS_CLI")))
            Assert.Equal(100.0, CDbl(bd.Valor("SELECT IMPORTE_EUROS FROM GAS_LINEAS_PEDIDOS_CLI")))
        End Using
    End Sub

    <Fact>
    Public Sub LaDistribucionPorTiendasNoDescuentaElStock()
        Using bd As New BaseDatosPrueba()
            ' The LC line (sale 7, quantity 50, reference R1) and the distribution row (quantity
            ' 2, stock 300) share reference R1 and company 1.
            Ejecutar(bd, "CREATE TABLE LC (numventa INTEGER, codigo TEXT, cantidad DOUBLE, referencia TEXT, codigo_envase INTEGER, codigo_cesta INTEGER, codempresa INTEGER, codalmacen INTEGER, precio_neto DOUBLE, unidades DOUBLE, linea INTEGER, referencia_pedido TEXT)",
                     "CREATE TABLE PC (numventa INTEGER, fecha DATETIME, observaciones TEXT, fecha_entrega DATETIME, codempresa INTEGER, codalmacen INTEGER)",
                     "CREATE TABLE ORDEN_DISTRIBUCION (codigo INTEGER, codempresa INTEGER, codigo_tienda TEXT, referencia TEXT, cantidad DOUBLE, direccion TEXT, poblacion TEXT, provincia TEXT, stock DOUBLE)",
                     "INSERT INTO LC (numventa, cantidad, referencia, codempresa, codalmacen) VALUES (7, 50, 'R1', 1, 1)",
                     "INSERT INTO ORDEN_DISTRIBUCION VALUES (1, 1, 'T1', 'R1', 2, 'Calle', 'Pueblo', 'Provincia', 300)")
            ' This builder's connection field is ObjEnlace_BD. Company 1 and warehouse 1 match the
            ' LC line.
            Dim listado = Generador(Of GenerarListado)("ObjEnlace_BD", New ConexionNet(bd.Conexion), "NumeroVentaImprimir", 7L, "codigo_empresa_bus", 1, "codigo_almacen_bus", 1)
            ' Each print lists the stock left after the destination's share (300 - 2 * 50), and stores nothing.
            For vez = 1 To 2
                ' If stock were written down to 200, the second run would show 200 - 2 * 50 = 100.
                listado.CrearListadoOrdenTrabajoDistribucion()
                Assert.Equal(200.0, listado.listaResultado.Single().Numerico7)
            Next
            ' Stock stays at 300 after both runs.
            Assert.Equal(300.0, CDbl(bd.Valor("SELECT stock FROM ORDEN_DISTRIBUCION")))
        End Using
    End Sub

End Class
