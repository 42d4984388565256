' Host of the eSocial service's stand-in (ServicoESocial in ../ESocialSClientX.vb) that ./start.sh runs beside the
' program: serves the lot reception at the address given, such as http://127.0.0.1:4307/, until it is ended.
Imports System.Threading
Imports ESocialSClientX

Module Programa

    Sub Main(ByVal args() As String)
        ServicoESocial.Iniciar(args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
