Imports System.Reflection
Imports System.Runtime.Serialization
Imports FacturacionElectronicaPV

''' <summary>The report builders of 004 (GenerarListado, GenerarListadoVF): the rows they hand the report, from a test database.</summary>
Public Class ListadosPVPruebas

    ''' <summary>A report builder on the test database; its constructor reads the company set-up, not needed here.</summary>
    Private Shared Function Generador(Of T)(bd As BaseDatosPrueba, ParamArray campos As Object()) As T
        Dim g = FormatterServices.GetUninitializedObject(GetType(T))
        For i = 0 To campos.Length - 1 Step 2
            GetType(T).GetField(CStr(campos(i)), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).SetValue(g, campos(i + 1))
        Next
        Return DirectCast(g, T)
    End Function

    Private Shared Sub Ejecutar(bd As BaseDatosPrueba, ParamArray sentencias As String())
        For Each sentencia In sentencias
            bd.Ejecutar(sentencia)
        Next
    End Sub

    <Fact>
    Public Sub LaFacturaFueraDeLaSituacion15ListaSusPagos()
        Using bd As New BaseDatosPrueba()
            Ejecutar(bd, "DROP TABLE ventas", "DROP TABLE pagos", "DROP TABLE Clientes",
                     "CREATE TABLE VTFAC (NUMERO INTEGER, CLIENTE INTEGER, CODIGO TEXT, DENOMINACION TEXT, CANTIDAD DOUBLE, PRECIO DOUBLE, CUOTA DOUBLE, PORCENTAJE_IVA DOUBLE, IMPORTE DOUBLE, DESCUENTO DOUBLE, MATRICULA_MEDICO TEXT, NOMBRE_MEDICO TEXT, COLEGIADO TEXT, EMPLEADO TEXT, NUMCOLEGIADO TEXT, CODEMPLEADO TEXT, NOMBREEMPLEADO TEXT, NUMERO_LINEA INTEGER, UNIDADES DOUBLE, PRECIO_UNIDAD DOUBLE, IMPORTE_LINEA DOUBLE)",
                     "CREATE TABLE CAFAC (NUMERO INTEGER, CLIENTE INTEGER, KILOMETROS DOUBLE, HORAS DOUBLE, DESCUENTO DOUBLE, PENDIENTE DOUBLE, FECHA DATETIME, BONIFICADO INTEGER, CONDICIONES TEXT, USUARIO TEXT, DESCRIPCION TEXT, MODELO TEXT, CHASIS TEXT, FECHA_OPERACION DATETIME, OBSERVACIONES TEXT)",
                     "CREATE TABLE CLIENTES (CLIENTE INTEGER, RAZON_SOCIAL TEXT, NIF TEXT, TELEFONO TEXT, DVDIRE TEXT, DVPOBL TEXT, DVCDPO TEXT, DVPROV TEXT, DVPAIS TEXT)",
                     "CREATE TABLE VENTAS (VENTA_NUMERO INTEGER, venta_situacion INTEGER)",
                     "CREATE TABLE PAGOS (PAGOS_NUME INTEGER, FECHA DATETIME, IMPORTE DOUBLE, FORMA_PAGO TEXT, VARIOS_PAGOS TEXT)",
                     "INSERT INTO VENTAS VALUES (7, 1)",
                     "INSERT INTO PAGOS VALUES (7, #2024-03-01#, 30, 'Efectivo', 'False')")
            Dim listado = Generador(Of GenerarListado)(bd, "bd", New ConexionNet(bd.Conexion), "esPresupuesto", False, "NumeroVentaImprimir", 7L,
                                                       "listaObservaciones", New List(Of DatosListados))
            listado.CrearListadoPresupuesto()
            Assert.Contains(listado.listaObservaciones, Function(o) o.Texto1.Contains("Importe: 30 - Efectivo"))
        End Using
    End Sub

End Class
