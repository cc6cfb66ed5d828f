Imports Galvelor.alviLia.Visor.Base
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System

'---------------------------
' Variable/Colección para almacenar las imágenes Tiff descomprimidas
' y su correspondiente índice en el total de imágenes Tiff
'---------------------------
Public Structure stImagenTiff

    Public nombre As String
    Public indice As Integer
    ''' <summary>
    ''' Copies of this structure share one byte array, which stays Nothing until assigned.
    ''' </summary>
    Public contenido() As Byte

End Structure
