' Wraps an existing HttpContent so that, while the body is written out, a callback gets a running
' byte count after each chunk. Both classes copy the wrapped content's headers when built. They
' stream it in 8192-byte chunks in SerializeToStreamAsync, report its length through
' TryComputeLength, and dispose it along with themselves. The first passes a CancellationToken to
' each read and write; the second has no token.
#Region "Imports"

Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Threading

#End Region

''' <summary>
''' Descarga un fichero reportando el progreso
''' </summary>
''' <remarks></remarks>
Friend Class ProgressReportingStreamContent : Inherits HttpContent

#Region "Declaraciones"

    Private _originalContent As HttpContent

    ''' <summary>
    ''' After each written chunk, receives the bytes written so far, the total or -1, the
    ''' constructor's upload flag, and True only on the first call of a serialization.
    ''' </summary>
    Private _progressCallback As Action(Of Long, Long, Boolean, Boolean)

    ''' <summary>
    ''' Passed to each ReadAsync and WriteAsync; once it is cancelled, the pending call throws
    ''' OperationCanceledException and the copy stops.
    ''' </summary>
    Private _cancellationtoken As CancellationToken = Nothing

    ''' <summary>
    ''' The copy itself does not read this field; it is only handed back to the callback as its
    ''' third argument.
    ''' </summary>
    Private _essubida As Boolean

#End Region

#Region "Constructores"

    Public Sub New(originalContent As HttpContent, ByVal progressCallback As Action(Of Long, Long, Boolean, Boolean), ByVal EsSubida As Boolean, ByVal cancellationToken As CancellationToken)
        If originalContent Is Nothing Then Throw New ArgumentNullException("originalContent")
        If progressCallback Is Nothing Then Throw New ArgumentNullException("progressCallback")

        _originalContent = originalContent
        _progressCallback = progressCallback
        _essubida = EsSubida
        _cancellationtoken = cancellationToken

        ' Headers are copied without validation, so the wrapped content's headers, including its
        ' length, also appear on this object.
        For Each h In _originalContent.Headers
            Me.Headers.TryAddWithoutValidation(h.Key, h.Value)
        Next
    End Sub

#End Region

#Region "Métodos"

    Protected Overrides Async Function SerializeToStreamAsync(stream As IO.Stream, context As TransportContext) As Task

        Dim buffer As Byte()
        Dim size As Long
        ' Content-Length when known, else -1, which the callback has to treat as an unknown total.
        size = If(Headers.ContentLength.HasValue, Headers.ContentLength.Value, -1)

        Dim uploaded As Long = 0
        buffer = New [Byte](8191) {}
        ' A local flag, not the _essubida field. If the reads fill the buffer, a 20000-byte body
        ' arrives as 8192, 8192 and 3616 bytes. The callbacks then get (8192, 20000, _essubida,
        ' True), (16384, 20000, _essubida, False) and (20000, 20000, _essubida, False).
        Dim essubida As Boolean = True
        Using inStream = Await _originalContent.ReadAsStreamAsync()
            Dim length As Integer
            Do
                length = Await inStream.ReadAsync(buffer, 0, buffer.Length, _cancellationtoken)
                ' A read of 0 bytes ends the copy, so an empty body never calls the callback.
                If length = 0 Then Exit Do
                Await stream.WriteAsync(buffer, 0, length, _cancellationtoken)
                uploaded += length
                _progressCallback?.Invoke(uploaded, size, _essubida, essubida)
                essubida = False
            Loop
        End Using
    End Function

    ''' <summary>
    ''' Returning False with -1 when the wrapped content has no known length lets the HTTP stack
    ''' send the body without a Content-Length.
    ''' </summary>
    Protected Overrides Function TryComputeLength(ByRef length As Long) As Boolean
        If _originalContent.Headers.ContentLength.HasValue Then
            length = _originalContent.Headers.ContentLength.Value
            Return True
        Else
            length = -1
            Return False
        End If
    End Function

    ''' <summary>
    ''' The wrapped content is released only on explicit disposal.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then _originalContent.Dispose()
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class

''' <summary>
''' Descarga un fichero reportando el progreso
''' </summary>
''' <remarks></remarks>
Friend Class ProgressReportingStreamContent2 : Inherits HttpContent

#Region "Declaraciones"

    Private _originalContent As HttpContent

    Private _progressCallback As Action(Of Long, Long, Boolean, Boolean)

    Private _essubida As Boolean

#End Region

#Region "Constructores"

    Public Sub New(originalContent As HttpContent, ByVal progressCallback As Action(Of Long, Long, Boolean, Boolean), ByVal EsSubida As Boolean)
        If originalContent Is Nothing Then Throw New ArgumentNullException("originalContent")
        If progressCallback Is Nothing Then Throw New ArgumentNullException("progressCallback")

        _originalContent = originalContent
        _progressCallback = progressCallback
        _essubida = EsSubida

        For Each h In _originalContent.Headers
            Me.Headers.TryAddWithoutValidation(h.Key, h.Value)
        Next
    End Sub

#End Region

#Region "Métodos"

    Protected Overrides Async Function SerializeToStreamAsync(stream As IO.Stream, context As TransportContext) As Task

        Dim buffer As Byte()
        Dim size As Long
        size = If(Headers.ContentLength.HasValue, Headers.ContentLength.Value, -1)

        Dim uploaded As Long = 0
        buffer = New [Byte](8191) {}
        Dim essubida As Boolean = True
        Using inStream = Await _originalContent.ReadAsStreamAsync()
            Dim length As Integer
            Do
                ' With no token, a transfer in progress ends only at the end of the stream or on
                ' an exception.
                length = Await inStream.ReadAsync(buffer, 0, buffer.Length)
                If length = 0 Then Exit Do
                Await stream.WriteAsync(buffer, 0, length)
                uploaded += length
                _progressCallback?.Invoke(uploaded, size, _essubida, essubida)
                essubida = False
            Loop
        End Using
    End Function

    Protected Overrides Function TryComputeLength(ByRef length As Long) As Boolean
        If _originalContent.Headers.ContentLength.HasValue Then
            length = _originalContent.Headers.ContentLength.Value
            Return True
        Else
            length = -1
            Return False
        End If
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then _originalContent.Dispose()
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
