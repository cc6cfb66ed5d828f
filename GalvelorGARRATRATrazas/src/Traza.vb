Imports log4net

Namespace L4N

    ''' <summary>
    ''' Una operación trazada: la abre Registrador.RegistraInicio y la cierra Registrador.RegistraFin
    ''' con el Mensaje que le ponga quien la usa. SeRegistra dice si su registro (log4net) la escribe.
    ''' </summary>
    Public Class Traza
        Friend ReadOnly Log As ILog
        Friend ReadOnly Metodo As String
        Friend ReadOnly Cronometro As Stopwatch = Stopwatch.StartNew()
        Private ReadOnly _seRegistra As Boolean

        Public Property Mensaje As String

        Friend Sub New(ByVal log As ILog, ByVal metodo As String)
            Me.Log = log
            Me.Metodo = metodo
            _seRegistra = log.IsDebugEnabled
        End Sub

        Public ReadOnly Property SeRegistra As Boolean
            Get
                Return _seRegistra
            End Get
        End Property
    End Class

End Namespace
