' Stand-in for the installation settings library (namespace BRINETRO) of another of the maker's
' programs, which is not in this repository. 041's first-install window (frmPrimeraInstalacion) reads
' from it the program folder, the company name and colour, and the two set-up programs it launches
' (configuration and company data), and keeps a marker file for each set-up once it has run. The set-up
' programs are not here: their names are empty, so launching them fails. The markers are real files in
' the program folder.

''' <summary>The program folder, the company and the company set-up program.</summary>
Public Class Empresa
    Public Shared ReadOnly Property rutaAplicacion As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property
    Public Shared empresaExe As String = ""
    ''' <summary>The marker file kept once the company set-up has run.</summary>
    Public Shared defectoEn As String = "empresa.defecto"
    Public Shared Empresa As String = ""
End Class

''' <summary>The configuration set-up program.</summary>
Public Class Configuracion
    Public Shared configuracionExe As String = ""
End Class

Public Class configuracionConsultar
    ''' <summary>The marker file kept once the configuration set-up has run.</summary>
    Public Shared defectoEn As String = "configuracion.defecto"
End Class

Public Class consultas
    ''' <summary>Keeps the marker file that says a set-up has run.</summary>
    Public Shared Sub guardarenOpcion(ByVal ruta As String)
        IO.File.WriteAllText(ruta, Date.Now.ToString("s"))
    End Sub

    ''' <summary>True once the configuration set-up has run (its marker file is there).</summary>
    Public Shared Function defectoConfig() As Boolean
        Return IO.File.Exists(Empresa.rutaAplicacion & configuracionConsultar.defectoEn)
    End Function
End Class

Public Class Constantes
    ''' <summary>The colour scheme of the installation; none chosen.</summary>
    Public Shared colorDefecto As String = ""
End Class
