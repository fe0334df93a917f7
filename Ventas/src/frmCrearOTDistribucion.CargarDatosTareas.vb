' Loads the saved distribution record of one production order into the form and can delete it
' again. Cargar_Datos queries PRODUCCION_DISTRIBUCION by order type, idProduccion and the client
' and store held by cBD. It then fills the chosen employee, phase and date from the first row, or
' sets idProduccion to -1. Eliminar_Tareas deletes the record by ID; for PRODUCCION and MONTAJE it
' first runs Add_Tareas, which posts each phase row's quantity as delivered.
Imports ConexionBD

Partial Public Class frmCrearOTDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both queries take cBD.idCliente and cBD.tienda as extra filters.
    ''' </summary>
    Private cBD As ConexionBD.ConexionBD
    Private sTipo As String
    Private idProduccion As Long
    Friend IDEMPLEADOS_SELECCIONADOS As Long
    Friend IDFASE_SELECCIONADA As Long
    ''' <summary>
    ''' The loop in Cargar_Datos casts each item's Valor to Principal.Empleado.
    ''' </summary>
    Private lTrabajadores As List(Of Object)


    Private Sub Cargar_Datos()

        Dim sOT As String = ""
        ' Turns the upper-case type code into the mixed-case text compared with TIPO_OT.
        Select Case sTipo
            Case "DISEÑO"
                sOT = "Diseño"
            Case "PRODUCCION"
                sOT = "Producción"
            Case "MONTAJE"
                sOT = "Montaje"
            Case "MANTENIMIENTO"
                sOT = "Mantenimiento"
            Case "RETIRADA"
                sOT = "Retirada"
        End Select

        Dim sqlDatos As String = "SELECT * From PRODUCCION_DISTRIBUCION WHERE TIPO_OT='" & sOT & "'  AND PRODUCCION = " & idProduccion

        ' The store filter is added only when a client is set; idCliente 5 with tienda 0 adds just
        ' CLIENTE_ID = 5.
        If cBD.idCliente > 0 Then
            sqlDatos = sqlDatos & " AND CLIENTE_ID = " & cBD.idCliente
            If cBD.tienda > 0 Then
                sqlDatos = sqlDatos & " AND TIENDA = " & cBD.tienda
            End If
        End If

        Dim rDatos As DataTableReader = cBD.ConsultaBD_DataTableReader(sqlDatos)
        ' Only the first matching row is read.
        If rDatos.Read Then
            IDEMPLEADOS_SELECCIONADOS = rDatos("EMPLEADO_ASIGNADO")
            IDFASE_SELECCIONADA = rDatos("Fase")

            If IDFASE_SELECCIONADA > 0 Then
                ' The worker is matched by comparing each employee's codigo with the assigned
                ' employee read from the row. With no match, Valor and the label keep their previous state.
                For Each ptFase As PanelTactil.ObjetoPanel In lTrabajadores
                    Dim fa As Principal.Empleado = CType(ptFase.Valor, Principal.Empleado)
                    If fa.codigo = IDEMPLEADOS_SELECCIONADOS Then

                        Valor = fa

                        lblEmpSeleccionados.Visible = True
                        ' Shows the name, a space, the surname's first letter and a period; with
                        ' no surname it shows just the name.
                        lblEmpSeleccionados.Text = If(String.IsNullOrEmpty(fa.apellidos), fa.nombre, fa.nombre & " " & fa.apellidos.Substring(0, 1) & ".")
                        cmdGuardar.Visible = True

                    End If
                Next
            End If

            dtpFecha.Value = rDatos("FECHA")

            ' These loads run after the row has filled the employee, phase and date.
            Cargar_FechasFinPreviastas()
            Cargar_Tareas()

            cmdGuardar.Visible = True
        Else
            ' With no matching row, later deletes use ID -1.
            idProduccion = -1
        End If

    End Sub

    ''' <summary>
    ''' Reads the phase rows of the order and posts each row's quantity to the
    ''' PRODUCCION_DISTRIBUCION row with the same article and order.
    ''' </summary>
    Private Sub Add_Tareas(idProduccion As Long)

        Dim sOT As String = ""
        ' Only PRODUCCION and MONTAJE set sOT, the two types from which Eliminar_Tareas calls this
        ' method.
        Select Case sTipo
            Case "PRODUCCION"
                sOT = "PRODUCCION"
            Case "MONTAJE"
                sOT = "MONTAJE"
        End Select

        Dim sqlDatos As String = "SELECT * From PRODUCCION_FASES_DISTRIBUCION WHERE TIPO_OT='" & sOT & "'  AND PRODUCCION = " & idProduccion

        If cBD.idCliente > 0 Then
            sqlDatos = sqlDatos & " AND CLIENTE_ID = " & cBD.idCliente
            If cBD.tienda > 0 Then
                sqlDatos = sqlDatos & " AND TIENDA = " & cBD.tienda
            End If
        End If

        Dim rDatos As DataTableReader = cBD.ConsultaBD_DataTableReader(sqlDatos)
        Do While rDatos.Read

            ' Each phase row raises CANTIDAD_ENTREGADO by the row's own quantity and lowers
            ' CANTIDAD by the same amount. For example, CANTIDAD 3 adds 3.
            cBD.Update_BD_Local("PRODUCCION_DISTRIBUCION", "CANTIDAD_ENTREGADO=CANTIDAD_ENTREGADO+ " & rDatos("CANTIDAD") & ",CANTIDAD=CANTIDAD-" & rDatos("CANTIDAD"), "ARTICULO = " & rDatos("article_id") & " AND PRODUCCION = " & idProduccion)

        Loop
    End Sub

    ''' <summary>
    ''' Returns True when the delete throws and False otherwise.
    ''' </summary>
    Private Function Eliminar_Tareas() As Boolean
        Dim bRecargar As Boolean = False
        Dim sOT As String = ""

        ' The type code doubles as the table name for the delete.
        Select Case sTipo
            Case "DISEÑO"
                sOT = "DISEÑO"
            Case "PRODUCCION"
                sOT = "PRODUCCION"
                Add_Tareas(idProduccion)
            Case "MONTAJE"
                sOT = "MONTAJE"
                Add_Tareas(idProduccion)
            Case "RETIRADA"
                sOT = "RETIRADA"
        End Select

        Try

            cBD.Delete_BD_Local(sOT, "ID = " & idProduccion)

        Catch ex As Exception
            bRecargar = True
        End Try

        Return bRecargar
    End Function

End Class
