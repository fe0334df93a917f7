' Stand-in for the project's resources, whose .resx is not in the repository: each text the files
' read by name (SQL pieces, captions, translated words and the typed values of Idioma) returns the
' empty value of its type.

Namespace My.Resources

    ''' <summary>
    ''' Being a Module, its members are shared and reachable unqualified inside My.Resources. Each
    ''' property reads no resource file and returns the same constant on every read, whatever the
    ''' current culture.
    ''' </summary>
    Friend Module Resources
        Friend ReadOnly Property cantidad As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property cierre_stock As String
            Get
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' Conversión and Convertir are separate members. VB names are case-insensitive but not
        ''' accent-insensitive, so callers must keep the accent to reach this one.
        ''' </summary>
        Friend ReadOnly Property Conversión As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Convertir As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Detalles As String
            Get
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' The three donde_codigo properties are separate members that return the same text, so a
        ''' caller joining any of them into a query gets identical pieces.
        ''' </summary>
        Friend ReadOnly Property donde_codigo As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property donde_codigo_igual As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property donde_codigo_producto As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Duplicar As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Eliminación As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Eliminar As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Espacio As String
            Get
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' Because VB names ignore case, Resources.Fecha and Resources.fecha both reach this
        ''' property.
        ''' </summary>
        Friend ReadOnly Property fecha As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property idempleado As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property idvehiculo As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Impresión As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Imprimir As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Modificación As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Modificar As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Prevision_Duplicar As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Prevision_Prevision As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Prevision_Vales As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property PrevisionPresupuesto As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property PrevisionPrevision As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property producto As String
            Get
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' The numbered variant is a separate member. Both return the same text, so choosing one
        ''' over the other changes nothing a caller can see.
        ''' </summary>
        Friend ReadOnly Property recuperar_cliente_empleado_hacer_prevision As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property recuperar_cliente_empleado_hacer_prevision2 As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property recuperar_servicios_aleraciones As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property stock As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property stock_igual As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property y_cliente As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property y_tienda As String
            Get
                Return ""
            End Get
        End Property
    End Module

    ''' <summary>
    ''' Holds typed values as well as texts. Each property returns its type's default: text for the
    ''' String members, False for Boolean, 0 for numbers and the null character for Char.
    ''' </summary>
    Friend Module Idioma
        Friend ReadOnly Property Base2 As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property baseImponible As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property borrar As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Codigo As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property colImporteEntrada As String
            Get
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' Column4 and Column5 are texts read by their grid-column names, and both return the same
        ''' value.
        ''' </summary>
        Friend ReadOnly Property Column4 As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Column5 As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property cuotaIvaDetalle As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property CuotaTotal As String
            Get
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' D_Boolean_False and D_Boolean_True both return False, so a caller testing either one
        ''' takes the same branch.
        ''' </summary>
        Friend ReadOnly Property D_Boolean_False As Boolean
            Get
                Return False
            End Get
        End Property
        Friend ReadOnly Property D_Boolean_True As Boolean
            Get
                Return False
            End Get
        End Property
        ''' <summary>
        ''' Nothing converted to Char is the character with code 0, Char's default value.
        ''' </summary>
        Friend ReadOnly Property D_Char_CR As Char
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' D_Double_0 and D_Double_1 both return 0.0, whatever their suffix.
        ''' </summary>
        Friend ReadOnly Property D_Double_0 As Double
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property D_Double_1 As Double
            Get
                Return 0
            End Get
        End Property
        ''' <summary>
        ''' Every integer property from here down to D_Integer_Neg_1 returns 0. The number in a name
        ''' does not reach the value a caller gets.
        ''' </summary>
        Friend ReadOnly Property D_Integer_0 As Integer
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property D_Integer_1 As Integer
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property D_Integer_10 As Integer
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property D_Integer_2 As Integer
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property D_Integer_3 As Integer
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property D_Integer_4 As Integer
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property D_Integer_40 As Integer
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property D_Integer_5 As Integer
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property D_Integer_6 As Integer
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property D_Integer_80 As Integer
            Get
                Return 0
            End Get
        End Property
        ''' <summary>
        ''' This also returns 0, not a negative number, so a caller comparing against it treats any
        ''' negative value as below it.
        ''' </summary>
        Friend ReadOnly Property D_Integer_Neg_1 As Integer
            Get
                Return 0
            End Get
        End Property
        Friend ReadOnly Property Empleado As String
            Get
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' The frmOrdenTrabajo_ texts are grouped by that prefix and each returns the same text as
        ''' the rest of this module's String members.
        ''' </summary>
        Friend ReadOnly Property frmOrdenTrabajo_compruebaFactura As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_ElvalorEmpleado As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_espacio As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_EstadoInicial As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_Facturaexiste As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_importeAplazado As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_importeBruto As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_importeCobrado As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_ImporteDescontado As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_ImporteDescontadoDetalle As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_punto As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_SiExisteFactura As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_sinDescuento As String
            Get
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' TopMost, TopMost2 and TopMost3 are three String members with the same value, so callers
        ''' that pick among them get identical text.
        ''' </summary>
        Friend ReadOnly Property frmOrdenTrabajo_TopMost As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_TopMost2 As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_TopMost3 As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property frmOrdenTrabajo_UltimaFactura As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property importeBruto As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property importeDescuentoAcumulado As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property PendienteAlbaran As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property PendienteCobrar As String
            Get
                Return ""
            End Get
        End Property
        Friend ReadOnly Property Porcentaje As String
            Get
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' Like every String member of Idioma, this returns the same text on each read. A caller
        ''' that compares it with a stored value sees the same result every time.
        ''' </summary>
        Friend ReadOnly Property TipoRegimenEquivalencia As String
            Get
                Return ""
            End Get
        End Property
    End Module

End Namespace
