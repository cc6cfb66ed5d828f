Imports System.Drawing
Imports System.IO
Imports iTextSharp.text.pdf

Namespace Global.Galvelor.GARRATRA.PDF.PdfImage

    ''' <summary>
    ''' Saca como imágenes los XObject de imagen de una página PDF, también los de los formularios
    ''' (XObject Form) que la página dibuja. JPEG (DCTDecode) se lee tal cual; el resto se descomprime
    ''' y se lee como gris o RGB de 8 bits, o blanco y negro de 1 bit.
    ''' </summary>
    Public Class ExtraccionImagenes

        ''' <summary>
        ''' Images come back in the order of the XObject dictionary keys, with a form's images at
        ''' the point where the form appears. Unsupported images are left out.
        ''' </summary>
        Public Shared Function ExtraerImagenesPagina(ByVal pagina As PdfDictionary, ByVal reader As PdfReader) As List(Of Image)
            Dim imagenes As New List(Of Image)
            ' GetPdfObject resolves indirect references. A page without a Resources dictionary
            ' yields an empty list.
            AñadirImagenes(TryCast(PdfReader.GetPdfObject(pagina.Get(PdfName.Resources)), PdfDictionary), imagenes)
            Return imagenes
        End Function

        Private Shared Sub AñadirImagenes(ByVal recursos As PdfDictionary, ByVal imagenes As List(Of Image))
            If recursos Is Nothing Then Return
            Dim xobjetos As PdfDictionary = TryCast(PdfReader.GetPdfObject(recursos.Get(PdfName.Xobject)), PdfDictionary)
            ' Resources without an XObject dictionary add nothing.
            If xobjetos Is Nothing Then Return
            For Each nombre As PdfName In xobjetos.Keys
                Dim flujo As PrStream = TryCast(PdfReader.GetPdfObject(xobjetos.Get(nombre)), PrStream)
                ' Entries that are not streams are skipped.
                If flujo Is Nothing Then Continue For
                Dim subtipo As PdfObject = PdfReader.GetPdfObject(flujo.Get(PdfName.Subtype))
                If PdfName.Image.Equals(subtipo) Then
                    Dim img As Image = LeerImagen(flujo)
                    If img IsNot Nothing Then imagenes.Add(img)
                ElseIf PdfName.Form.Equals(subtipo) Then
                    ' A form's images come from its own Resources dictionary, walked the same way.
                    AñadirImagenes(TryCast(PdfReader.GetPdfObject(flujo.Get(PdfName.Resources)), PdfDictionary), imagenes)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns Nothing for pixel layouts that this code does not read.
        ''' </summary>
        Private Shared Function LeerImagen(ByVal flujo As PrStream) As Image
            Dim filtro As PdfObject = PdfReader.GetPdfObject(flujo.Get(PdfName.Filter))
            Dim esJpeg As Boolean = PdfName.Dctdecode.Equals(filtro)
            ' Filter may be a single name or an array; DCTDecode anywhere in the array makes the
            ' image count as JPEG.
            If TypeOf filtro Is PdfArray Then
                For Each f As PdfObject In DirectCast(filtro, PdfArray).ArrayList
                    If PdfName.Dctdecode.Equals(PdfReader.GetPdfObject(f)) Then esJpeg = True
                Next
            End If
            If esJpeg Then
                ' The raw, still-encoded stream bytes are given to Image.FromStream.
                Return Image.FromStream(New MemoryStream(PdfReader.GetStreamBytesRaw(flujo)))
            End If

            Dim ancho As Integer = DirectCast(PdfReader.GetPdfObject(flujo.Get(PdfName.Width)), PdfNumber).IntValue
            Dim alto As Integer = DirectCast(PdfReader.GetPdfObject(flujo.Get(PdfName.Height)), PdfNumber).IntValue
            Dim bpc As PdfNumber = TryCast(PdfReader.GetPdfObject(flujo.Get(PdfName.Bitspercomponent)), PdfNumber)
            ' A missing BitsPerComponent is taken as 1.
            Dim bits As Integer = If(bpc Is Nothing, 1, bpc.IntValue)
            ' Only the DeviceRGB name gives three components; any other colour space value is read
            ' as one component.
            Dim componentes As Integer = If(PdfName.Devicergb.Equals(PdfReader.GetPdfObject(flujo.Get(PdfName.Colorspace))), 3, 1)
            ' Accepts 8-bit gray or RGB and 1-bit single-component data. A 16-bit image or a 1-bit
            ' RGB image returns Nothing.
            If Not (bits = 8 OrElse (bits = 1 AndAlso componentes = 1)) Then Return Nothing

            ' Unlike the JPEG path, these bytes have the stream filters decoded.
            Dim datos As Byte() = PdfReader.GetStreamBytes(flujo)
            ' Rows are rounded up to whole bytes. A 10-pixel 1-bit row takes (10+7)\8 = 2 bytes,
            ' and a 10-pixel RGB row takes (240+7)\8 = 30 bytes.
            Dim bytesFila As Integer = (ancho * componentes * bits + 7) \ 8
            ' Short data returns Nothing rather than failing with an index error in the loop.
            If datos.Length < bytesFila * alto Then Return Nothing
            Dim bmp As New Bitmap(ancho, alto)
            For y As Integer = 0 To alto - 1
                For x As Integer = 0 To ancho - 1
                    Dim color As Color
                    If bits = 1 Then
                        ' Bits are read high bit first: x = 10 uses byte 1 of the row and mask
                        ' &H80 >> 2 = &H20. A set bit is white.
                        Dim blanco As Boolean = (datos(y * bytesFila + x \ 8) And (&H80 >> (x Mod 8))) <> 0
                        color = If(blanco, Color.White, Color.Black)
                    ElseIf componentes = 3 Then
                        Dim p As Integer = y * bytesFila + x * 3
                        color = Color.FromArgb(datos(p), datos(p + 1), datos(p + 2))
                    Else
                        Dim g As Integer = datos(y * bytesFila + x)
                        color = Color.FromArgb(g, g, g)
                    End If
                    bmp.SetPixel(x, y, color)
                Next
            Next
            Return bmp
        End Function

    End Class

End Namespace
