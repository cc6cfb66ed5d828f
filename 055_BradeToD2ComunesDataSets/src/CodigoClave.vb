''' <summary>
''' Listas de códigos de clave (con la "C" delante) que se tratan juntas en un depósito.
''' </summary>
Public Class CodigoClave

    ''' <summary>
    ''' Claves cuyo valor entra en el hash de la clave de versión (C8081220): identificación de la
    ''' sociedad, fechas de los ejercicios y clave de letras.
    ''' </summary>
    Public Shared Function DameCodigosHashClaveVersion() As List(Of String)
        Return New List(Of String) From {"C1010", "C1020", "C1101", "C1102", "C11019", "C11029", "C8081010"}
    End Function

    ''' <summary>
    ''' Claves que lleva el código 2D (C8081210) del depósito.
    ''' </summary>
    Public Shared Function DameCodigosClaveDel2D() As List(Of String)
        Return New List(Of String) From {"C1010", "C1020", "C11011", "C11012", "C11013", "C11021", "C11022", "C11023", "C8081010"}
    End Function

    ''' <summary>
    ''' Como la anterior; con cuentas consolidadas (C8080857/C8080858) se añaden esas dos claves y
    ''' desde el ejercicio 2019 la clave de versión.
    ''' </summary>
    Public Shared Function DameCodigosClaveDel2D(ByVal conConsolidadas As Boolean, ByVal ejercicio As Integer) As List(Of String)
        Dim codigos As List(Of String) = DameCodigosClaveDel2D()
        If conConsolidadas Then
            codigos.Add("C8080857")
            codigos.Add("C8080858")
        End If
        If ejercicio >= 2019 Then
            codigos.Add("C8081220")
        End If
        Return codigos
    End Function

    ''' <summary>
    ''' Documento de cada sociedad de las tablas III del titular real (capital y derechos de voto):
    ''' sexta columna de las 40 filas que empiezan en C8230201 y C8232001, de 10 en 10.
    ''' </summary>
    Public Shared Function DameCodigosClaveTablasIIITR() As List(Of String)
        Dim codigos As New List(Of String)
        For Each primera As Integer In {8230201, 8232001}
            For fila As Integer = 0 To 39
                codigos.Add("C" & (primera + fila * 10 + 5).ToString)
            Next
        Next
        Return codigos
    End Function

End Class
