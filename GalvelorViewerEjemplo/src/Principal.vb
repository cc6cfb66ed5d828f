''' <summary>
''' Ejemplo de programa que aloja el visor: un formulario con el control que muestra las imágenes
''' de la carpeta dada en la línea de órdenes.
''' </summary>
Module Principal

    Sub Main(ByVal args As String())
        Dim frm As New Form With {.Text = "Galvelor Viewer", .Width = 1000, .Height = 700}
        Dim visor As New Galvelor.Viewer.BrivaTix.EvneniaImgViewer_UC With {.Dock = DockStyle.Fill}
        frm.Controls.Add(visor)
        AddHandler frm.Shown, Sub() If args.Length > 0 Then visor.LoadImg(args(0))
        Application.Run(frm)
    End Sub

End Module
