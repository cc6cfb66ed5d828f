Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Parallel runs are disabled for the assembly above because these helpers search
''' Application.OpenForms, which lists every open form in the process, so concurrent tests would
''' answer each other's dialogs.
''' </summary>
Public Class MensajeTests

    ''' <summary>
    ''' Pulsa el botón indicado del primer Mensaje abierto en cuanto aparece.
    ''' </summary>
    Friend Shared Function Pulsar(ByVal boton As String) As Timer
        ' A Windows Forms Timer ticks on the UI thread through the message loop, which the modal
        ' Mensaje keeps running, so the Tick fires while the call under test is still blocked.
        Dim t As New Timer With {.Interval = 50}
        Dim intentos As Integer = 0
        AddHandler t.Tick, Sub()
                               ' Si no aparece el Mensaje (p. ej. sale el MessageBox de reserva) se cierra lo abierto.
                               intentos += 1
                               ' More than 100 ticks at 50 ms is about five seconds; the open
                               ' forms are copied into a list first because closing a form removes
                               ' it from OpenForms during the loop.
                               If intentos > 100 Then
                                   t.Stop()
                                   For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
                                       f.Close()
                                   Next
                               End If
                               For Each f As Form In Application.OpenForms
                                   If TypeOf f Is Mensaje AndAlso f.Visible Then
                                       t.Stop()
                                       ' The timer is stopped before clicking so no later Tick
                                       ' presses a button on another Mensaje; Find searches nested
                                       ' controls and takes the first match by name.
                                       CType(f.Controls.Find(boton, True)(0), Boton).PerformClick()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub LaPreguntaDevuelveElBotonPulsado()
        Using Pulsar("cmdNo")
            Assert.Equal(Mensaje.Respuesta.No, Mensaje.MostrarPregunta("¿Seguro?", "Prueba", Mensaje.Respuesta.Si, False, Nothing))
        End Using
        Using Pulsar("cmdCancelar")
            ' Passing True as the fourth argument gives the dialog a cmdCancelar button to press,
            ' and the result is Cancelar.
            Assert.Equal(Mensaje.Respuesta.Cancelar, Mensaje.MostrarPregunta("¿Seguro?", "Prueba", Mensaje.Respuesta.Si, True, Nothing))
        End Using
        Using Pulsar("cmdSi")
            Assert.Equal(Mensaje.Respuesta.Si, Mensaje.MostrarPregunta("¿Seguro?", "Prueba", Mensaje.Botones.SiNo, False, Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub LosAvisosSeCierranConAceptar()
        Using Pulsar("cmdAceptar")
            Mensaje.MostrarInformacion("Hecho", Nothing)
        End Using
        Using Pulsar("cmdAceptar")
            Mensaje.MostrarError(New InvalidOperationException("fallo"), Nothing)
        End Using
    End Sub
End Class
