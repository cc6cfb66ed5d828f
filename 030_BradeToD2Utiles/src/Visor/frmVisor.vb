Imports System.IO
Imports System.Drawing.Imaging

Namespace Global.BradeTo.D2.Visor

''' <summary>
''' Visor de imágenes de los documentos adjuntos (JPG, TIFF de una o varias páginas, o las páginas
''' JPEG sacadas de un TIFF), con paso de página y ajuste a la ventana.
''' </summary>
Public Class frmVisor

    Private ReadOnly paginas As New List(Of Image)
    Private paginaActual As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Muestra el fichero de imagen; un TIFF de varias páginas se ve página a página.
    ''' </summary>
    Public Shared Sub VisualizarImagen(ByVal fichero As String)
        Using frm As New frmVisor
            frm.Text = "Visor - " & Path.GetFileName(fichero)
            Using original As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(fichero)))
                Dim numPaginas As Integer = original.GetFrameCount(FrameDimension.Page)
                For i As Integer = 0 To numPaginas - 1
                    original.SelectActiveFrame(FrameDimension.Page, i)
                    frm.paginas.Add(New Bitmap(original))
                Next
            End Using
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Muestra una imagen por página, cada una con el contenido de su fichero (JPEG...).
    ''' </summary>
    Public Shared Sub VisualizarImagen(ByVal imagenes As Byte()())
        Using frm As New frmVisor
            frm.Text = "Visor"
            For Each imagen As Byte() In imagenes
                frm.paginas.Add(Image.FromStream(New MemoryStream(imagen)))
            Next
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub MostrarPagina(ByVal pagina As Integer)
        If paginas.Count = 0 Then Return
        paginaActual = Math.Max(0, Math.Min(pagina, paginas.Count - 1))
        picImagen.Image = paginas(paginaActual)
        lblPagina.Text = "Página " & (paginaActual + 1) & " de " & paginas.Count
        btnAnterior.Enabled = paginaActual > 0
        btnSiguiente.Enabled = paginaActual < paginas.Count - 1
    End Sub

    Private Sub frmVisor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        MostrarPagina(0)
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAnterior.Click
        MostrarPagina(paginaActual - 1)
    End Sub

    Private Sub btnSiguiente_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSiguiente.Click
        MostrarPagina(paginaActual + 1)
    End Sub

    Private Sub frmVisor_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        picImagen.Image = Nothing
        For Each pagina As Image In paginas
            pagina.Dispose()
        Next
    End Sub

End Class
End Namespace
