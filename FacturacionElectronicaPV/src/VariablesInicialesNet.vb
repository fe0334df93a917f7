Imports System.Management

' The machine data the licence check sends (CompruebaAz): the processor id, read through WMI.
' Where WMI can't be had (Mono, Linux) the id stays empty.
Public Class VariablesInicialesNet
    Public Function localizarProcesador(ByRef processorId As String) As String
        Try
            Using buscador As New ManagementObjectSearcher("SELECT ProcessorId FROM Win32_Processor")
                For Each procesador As ManagementObject In buscador.Get()
                    processorId = CStr(If(procesador("ProcessorId"), ""))
                    Exit For
                Next
            End Using
        Catch ex As Exception
            processorId = ""
        End Try
        Return processorId
    End Function
End Class
