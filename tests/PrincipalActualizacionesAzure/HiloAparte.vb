Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Mono's WCF leaves a TransactionScope on the thread that opens a ChannelFactory or a ServiceHost and completes
''' it on Close; from then on every SQLite connection opened on that thread throws "The current TransactionScope
''' is already complete". Tests that use WCF run it on a thread of their own, so later tests can open databases.
''' </summary>
Friend Module HiloAparte
    Friend Sub EnHiloAparte(accion As Action)
        Dim fallo As Exception = Nothing
        Dim hilo As New Thread(Sub()
                                   Try
                                       accion()
                                   Catch ex As Exception
                                       fallo = ex
                                   End Try
                               End Sub)
        hilo.Start()
        hilo.Join()
        If fallo IsNot Nothing Then ExceptionDispatchInfo.Capture(fallo).Throw()
    End Sub
End Module
