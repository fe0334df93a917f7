' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build calls EditarPresupuestoLocal (36 names).
' - nothing in the build calls historico_paretoClick (5 names).
' - btnEliminar_Click_1: they run only for the document groups whose names are hidden texts (empty), so
'   never (3 names: CancelarAnticipos, ConpagosYanticiposHabilitarcontroles, LimpiarDatosReparacion).
' - nothing in the build calls RestaurarIndices (2 names: M_Campo, M_Recuperar_lastIndex_TRAT_IMPORT).

Partial Class frmHistoricoTalleres

    Private nombre_cliente As Object
    ''' <summary>
    ''' Each of these functions ignores its arguments and returns Nothing. ParamArray lets a caller
    ''' pass any number of values of any type, or none, so every call shape the callers use compiles
    ''' against the same signature.
    ''' </summary>
    Private Function CancelarAnticipos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConpagosYanticiposHabilitarcontroles(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LimpiarDatosReparacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function M_Campo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function M_Recuperar_lastIndex_TRAT_IMPORT(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' BD_BODY, BD_PRIVA, BD_REPA and BD_SERVI nest a Tablas class so that qualified reads such as
    ''' BD_BODY.Tablas.Ventas.TABLA_VENTAS resolve. Their members differ: BD_REPA has no
    ''' Servicio_Ventas, and only BD_BODY has tabla_servicio_ventas.
    ''' </summary>
    Friend Class BD_BODY
        Friend Class Tablas
            Friend Class Servicio_Ventas
                ''' <summary>
                ''' A Shared ReadOnly field with no initializer can be assigned only in a Shared
                ''' constructor, and these classes have none. Every read of these fields therefore
                ''' gives Nothing.
                ''' </summary>
                Public Shared ReadOnly numero_venta As Object
                Public Shared ReadOnly tabla_servicio_ventas As Object
            End Class
            Friend Class Ventas
                Public Shared ReadOnly TABLA_VENTAS As Object
            End Class
        End Class
    End Class
    Friend Class BD_PRIVA
        Friend Class Tablas
            Friend Class Servicio_Ventas
                Public Shared ReadOnly numero_venta As Object
            End Class
            Friend Class Ventas
                Public Shared ReadOnly TABLA_VENTAS As Object
            End Class
        End Class
    End Class
    Friend Class BD_REPA
        Friend Class Tablas
            Friend Class Ventas
                Public Shared ReadOnly TABLA_VENTAS As Object
            End Class
        End Class
    End Class
    Friend Class BD_SERVI
        Friend Class Tablas
            Friend Class Servicio_Ventas
                Public Shared ReadOnly numero_venta As Object
            End Class
            Friend Class Ventas
                Public Shared ReadOnly TABLA_VENTAS As Object
            End Class
        End Class
    End Class
    ''' <summary>
    ''' Codigos groups its fields by nested class, so a reader writes, for example,
    ''' Codigos.OpcionesMenu.HIST_PRESUPUESTO. Every field here is typed Object, so any member
    ''' access or comparison made on one is resolved late, at run time, rather than checked when
    ''' compiling.
    ''' </summary>
    Friend Class Codigos
        Friend Class BBDD
            Public Shared ReadOnly BODY_SHOP As Object
            Public Shared ReadOnly PRIVADO As Object
            Public Shared ReadOnly REPARACIONES As Object
            Public Shared ReadOnly SEPARADOR_VALOR As Object
            Public Shared ReadOnly SERVIDOR As Object
            Public Shared ReadOnly TALLERES As Object
        End Class
        Friend Class ColumnasGrid
            Public Shared ReadOnly NUMERO_PRESUPUESTO As Object
        End Class
        Friend Class Directorios
            Public Shared ReadOnly BODY_SHOP_VENTAS As Object
            Public Shared ReadOnly PRIVADO_VENTAS As Object
            Public Shared ReadOnly REPARACIONES_VENTAS As Object
            Public Shared ReadOnly SERVIDOR_VENTAS As Object
        End Class
        Friend Class FC_Incidencias
            Public Shared ReadOnly ID_PRESUPUESTO_VENTAS As Object
        End Class
        Friend Class OpcionesMenu
            Public Shared ReadOnly HIST_BODY_SHOP As Object
            Public Shared ReadOnly HIST_PRESUPUESTO As Object
            Public Shared ReadOnly HIST_PRIVADO As Object
            Public Shared ReadOnly HIST_REPARACIONES As Object
            Public Shared ReadOnly HIST_SERVIDOR As Object
        End Class
        Friend Class Servicio
            Public Shared ReadOnly tabla As Object
        End Class
    End Class
    ''' <summary>
    ''' s_punto's fields are read one at a time by name, for example s_punto.matricula. Like the
    ''' fields above, each of them is Shared, ReadOnly and has no initializer.
    ''' </summary>
    Friend Class s_punto
        Public Shared ReadOnly color As Object
        Public Shared ReadOnly combustible As Object
        Public Shared ReadOnly fecha_entrada As Object
        Public Shared ReadOnly km As Object
        Public Shared ReadOnly marca As Object
        Public Shared ReadOnly matricula As Object
        Public Shared ReadOnly modelo As Object
        Public Shared ReadOnly modo_entrada As Object
        Public Shared ReadOnly observaciones As Object
        Public Shared ReadOnly telefono_cliente As Object
        Public Shared ReadOnly vin As Object
    End Class

End Class
