Imports System.IO
Imports Galvelor.GARRATRA.Zip
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports iTextSharp.text.pdf

Public Class clsAcuseRecibo

    ''' <summary>
    ''' Builds the acknowledgement PDF from the embedded template and returns its bytes. Every
    ''' call stamps the current date and time.
    ''' </summary>
    Public Shared Function GenerarAcuseRecibo(ByVal idCuest As IDInstCuest, ByVal nombreFicheroDat As String, ByVal listaDocs As List(Of String)) As Byte()
        Dim esCbt As Boolean = (idCuest.COD_TIPO_CUESTIONARIO = "CBT")
        Dim listaCamposValores As New Dictionary(Of String, String)
        Dim cEjercicio As String = idCuest.COD_EJERCICIO.ToString
        Dim pdfOrigen As Byte()

        ' The "CBT" type uses the CBT template, and its period also carries the quarter, e.g.
        ' year 2024, quarter 3 gives "2024-T3". Any other type uses the CBA template with the
        ' year alone.
        If esCbt Then
            pdfOrigen = My.Resources.AcuseReciboCBT
            cEjercicio = cEjercicio & "-T" & idCuest.COD_TRIMESTRE.ToString
        Else
            pdfOrigen = My.Resources.AcuseReciboCBA
        End If

        Dim fecha As String = DateTime.Now.ToString("dd/MM/yyyy")
        Dim hora As String = DateTime.Now.ToString("HH:mm:ss")

        ' Only the file name of the data file is kept. The documents are appended as given,
        ' e.g. "a.dat" plus {"b.pdf","c.pdf"} gives "a.dat," + line feed + "b.pdf, c.pdf".
        ' With no documents the result is just "a.dat".
        Dim ficheros As String = Path.GetFileName(nombreFicheroDat)
        If listaDocs.Count > 0 Then
            ficheros += "," & vbLf
        End If
        For pos As Integer = 0 To listaDocs.Count - 1
            Dim documento As String = listaDocs(pos)
            ficheros += documento & If(pos < listaDocs.Count - 1, ", ", "")
        Next


        ' These keys must match the form field names in both template PDFs.
        listaCamposValores.Add("cEjercicio", cEjercicio)
        listaCamposValores.Add("cFecha", fecha)
        listaCamposValores.Add("cHora", hora)
        listaCamposValores.Add("cFicheros", ficheros)

        Return ModificarCampos(pdfOrigen, listaCamposValores)
    End Function


    Private Shared Function ModificarCampos(ByVal pdfModficar As Byte(), ByVal campoValor As Dictionary(Of String, String)) As Byte()

        'abrimos un pdf para lectura.
        Dim reader As PdfReader = New PdfReader(pdfModficar)

        'abrimos un stream (flujo) para rellenarlo con los contenidos del pdf
        Dim pdfContent As MemoryStream = New MemoryStream()
        pdfContent.SetLength(0)

        'enlazamos los dos flujos que se acaban de crear
        Dim stamper As PdfStamper = New PdfStamper(reader, pdfContent, (ChrW(0)), True)

        'obtenemos referencia a los campos del pdf
        Dim form As AcroFields = stamper.AcroFields

        'Recorremos los pares campo-valor pasados como parámetros
        For Each registro As KeyValuePair(Of String, String) In campoValor

            Dim campo As String = registro.Key
            Dim valor As String = registro.Value


            form.SetField(campo, valor)
            ' Field flag 1 is ReadOnly, so the stamped values cannot be edited in the viewer.
            form.SetFieldProperty(campo, "setfflags", PdfFormField.FF_READ_ONLY, Nothing)
            ' Rebuilds the field appearance so the new value is shown.
            form.RegenerateField(campo)
        Next registro

        'indicamos como quedará el documento
        stamper.FormFlattening = False 'dejamos el pdf con los campos editables

        'se debe cerrar el reader y el stamper
        stamper.Close()
        ' The stamper must be closed before ToArray, or the output stream is incomplete.
        reader.Close()

        Return pdfContent.ToArray()
    End Function
End Class
