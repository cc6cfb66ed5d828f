' Fills the AcroForm fields of a PDF held in memory from a list of name/value pairs and returns
' the new PDF bytes. AfegirClauValor runs two stamping passes. In the first, ObtenerNomConcepto
' writes each value into a field and its numbered copies, and rebuilds checkboxes as read-only
' crosses. The PDF is then reread, and ObtenerCampRO marks the same text fields read-only. The
' stamper field is shared state: AfegirClauValor must set it before ObtenerNomConcepto,
' CrearTextField or CrearCheckField use its writer.
Option Strict On
Option Explicit On
Option Infer Off

Imports iTextSharp.text.pdf
Imports System.IO
Imports iTextSharp.text
Imports Galvelor.SytaRio.Estructuras


Public Class SytaRioForms

#Region "Estructures"

  ''' <summary>
  ''' Font kinds for CrearBaseFont; ARIAL is served there by the built-in Helvetica font.
  ''' </summary>
  Private Enum eTipofuente
    ARIAL
    COURIER
    TIMES_ROMAN
    SYMBOL
  End Enum

  ''' <summary>
  ''' Font last created by one of the CrearFont methods; each call replaces it.
  ''' </summary>
  Private _bf As BaseFont
  ''' <summary>
  ''' First-pass stamper set by AfegirClauValor; the fields that ObtenerNomConcepto and the Crear
  ''' helpers build belong to its writer, so they work only while it is open.
  ''' </summary>
  Private stamper As PdfStamper

#Region "Privades"
  ''' <summary>
  ''' Field rectangle in whole PDF units: X and Xtr hold the left and right edges, and Y and Ytr
  ''' take the upper and lower y read from GetFieldPositions.
  ''' </summary>
  Private Structure EvneniaCoordenadasRect
    Dim X As Integer
    Dim Y As Integer
    Dim Xtr As Integer
    Dim Ytr As Integer
  End Structure

#End Region

#End Region
  ''' <summary>
  ''' Returns one name/value pair per form field, in the order the field dictionary enumerates its
  ''' keys; a PDF without form fields gives an empty list.
  ''' </summary>
  Private Function ObtenirCampValor(ByVal Pdf As Byte()) As List(Of EvneniaCampoValor)
    Try

    Catch ex As Exception
      Throw
    End Try
    Dim reader As PdfReader = New PdfReader(Pdf)
    Dim form As AcroFields = reader.AcroFields
    Dim fields As System.util.INullValueDictionary(Of String, AcroFields.Item) = form.Fields
    Dim pecampo As String = Nothing
    Dim cv As List(Of EvneniaCampoValor) = New List(Of EvneniaCampoValor)
    Dim estructura As IEnumerator = fields.Keys.GetEnumerator
    While estructura.MoveNext
      pecampo = CStr(estructura.Current)
      Dim Elem As New EvneniaCampoValor
      With Elem
        .campo = pecampo
        .valor = form.GetField(pecampo)
        cv.Add(Elem)
      End With
    End While
    Return cv
  End Function

  ''' <summary>
  ''' Returns the value of field Camp, or an empty string when Camp is empty or the field has no
  ''' value.
  ''' </summary>
  Private Function ObtenirValor(ByVal Pdf As Byte(), ByVal Camp As String) As String
    Try
      Dim reader As PdfReader = New PdfReader(Pdf)
      Dim form As AcroFields = reader.AcroFields
      Dim fields As System.util.INullValueDictionary(Of String, AcroFields.Item) = form.Fields
      Dim pecampo As String = Camp
      Dim cv As New EvneniaCampoValor
      ' Len of Nothing is 0 in VB, so a null name also ends at the empty-string return.
      If Len(Camp) > 0 Then
        If Len(form.GetField(Camp)) > 0 Then
          Return form.GetField(pecampo)
        End If
      End If
      Return String.Empty
    Catch ex As Exception
      Throw
    End Try
  End Function

  '//Funció pr ficar la camps de texte de solo lectura una vez asignado el '//
  'valor en tiempo de ejecución
  Private Sub ObtenerCampRO(ByVal Concepte As String, ByVal valor As String, ByVal formModificado As AcroFields, ByVal NumpagActual As Integer)
    ' Second-pass helper: for the field named Concepte and each of its numbered copies, it sets
    ' the read-only flag on text fields only.
    Dim cont As Integer = 0
    Dim NomCampCheck As String = Concepte
    While Not formModificado.GetFieldItem(NomCampCheck) Is Nothing
      ' Type 4 is AcroFields.FIELD_TYPE_TEXT. "setfflags" with 1 adds the read-only field flag,
      ' and RegenerateField redraws the appearance; checkboxes were already made read-only in the
      ' first pass.
      Select Case formModificado.GetFieldType(NomCampCheck)
        Case 4
          formModificado.SetFieldProperty(NomCampCheck, "setfflags", 1, Nothing)
          formModificado.RegenerateField(NomCampCheck)
      End Select
      cont = cont + 1
      ' Copies are named Concepte & "A" & a four-digit counter. For "TOTAL" the loop visits TOTAL,
      ' TOTALA0001 and TOTALA0002, and stops at the first name not in the form, so a gap in the
      ' numbering hides any later copies.
      NomCampCheck = Concepte & "A" & cont.ToString.PadLeft(4, "0"c)
    End While
  End Sub

  ''' <summary>
  ''' First-pass helper: writes valor into the field named Concepte and into each numbered copy,
  ''' named as in ObtenerCampRO. A checkbox is removed and replaced by a new read-only cross
  ''' checkbox at the same place; any other field type gets valor as both its value and its display
  ''' text.
  ''' </summary>
  Private Sub ObtenerNomConcepto(ByVal Concepte As String, ByVal valor As String, ByVal formModificado As AcroFields, ByVal NumpagActual As Integer)
    Dim cont As Integer = 0
    Dim NomCampCheck As String = Concepte
    ' Sets _bf to Helvetica with code page 1250, because ARIAL maps to CrearFontHELVETICA.
    CrearBaseFont(eTipofuente.ARIAL)
    While Not formModificado.GetFieldItem(NomCampCheck) Is Nothing

      Dim unItem As AcroFields.Item
      Dim rect As EvneniaCoordenadasRect = New EvneniaCoordenadasRect
      ' GetFieldPositions gives five numbers per widget (page, llx, lly, urx, ury). Only the first
      ' widget's numbers are read, so a field with several widgets is rebuilt at its first one.
      Dim posicio() As Single = formModificado.GetFieldPositions(NomCampCheck)
      rect.X = CType(posicio(1), Integer)
      rect.Y = CType(posicio(4), Integer)
      rect.Xtr = CType(posicio(3), Integer)
      rect.Ytr = CType(posicio(2), Integer)
      unItem = formModificado.GetFieldItem(NomCampCheck)
      ' The page comes from the field's first widget and replaces the page number passed in.
      NumpagActual = CType(unItem.page.Item(0), Integer)
      Try
        Select Case formModificado.GetFieldType(NomCampCheck)
          ' Type 2 is AcroFields.FIELD_TYPE_CHECKBOX.
          Case 2
            'Creem el nou CheckBox del tipus que sigui
            Dim nouCB As New RadioCheckField(stamper.Writer, New Rectangle(CType(rect.X, Single), CType(rect.Y, Single), CType(rect.Xtr, Single), CType(rect.Ytr, Single)), NomCampCheck, "On")
            nouCB.CheckType = RadioCheckField.TYPE_CROSS
            ' valor must convert to Boolean, as "True" or "False" do; any other value is an error.
            nouCB.Checked = CType(valor, Boolean)
            nouCB.Options = 0
            nouCB.Options = PdfFormField.FF_READ_ONLY
            nouCB.BorderWidth = 0
            nouCB.FontSize = 10
            Dim campCB As PdfFormField = nouCB.CheckField
            ' The old field is removed before the new annotation is added, so the name appears
            ' only once in the form.
            formModificado.RemoveField(NomCampCheck)
            stamper.AddAnnotation(campCB, NumpagActual)
          Case Else
            formModificado.SetField(NomCampCheck, valor, valor)
        End Select
      Catch ex As Exception
        Throw
      End Try
      ' A checkbox rebuilt above is no longer among the form's fields and has nothing to regenerate.
      If formModificado.GetFieldItem(NomCampCheck) IsNot Nothing Then formModificado.RegenerateField(NomCampCheck)
      cont = cont + 1
      NomCampCheck = Concepte & "A" & cont.ToString.PadLeft(4, "0"c)
    End While
  End Sub

  ''' <summary>
  ''' Applies the layout used for generated text fields: no border, 7-point text, right or left
  ''' alignment, then the text. The multiline case replaces any options already set with
  ''' FF_MULTILINE alone.
  ''' </summary>
  Private Sub ModificarTextField(ByRef tf As TextField, _
                                 ByVal texto As String, _
                                 ByVal esMultilinea As Boolean, _
                                 ByVal alineacioDreta As Boolean)
    tf.BorderWidth = 0
    tf.FontSize = 7
    If alineacioDreta Then
      tf.Alignment = PdfFormField.Q_RIGHT
    Else
      tf.Alignment = PdfFormField.Q_LEFT
    End If

    If esMultilinea Then
      tf.Options = PdfFormField.FF_MULTILINE
    End If

    tf.Text = texto
  End Sub

  ''' <summary>
  ''' This builder and CrearCheckField need the stamper from AfegirClauValor to be open, because the
  ''' new field belongs to its writer.
  ''' </summary>
  Private Function CrearTextField(ByVal Rect As EvneniaCoordenadasRect, ByVal IdCamp As String) As TextField
    Return New TextField(stamper.Writer, New Rectangle(CType(Rect.X, Single), CType(Rect.Y, Single), CType(Rect.Xtr, Single), CType(Rect.Ytr, Single)), IdCamp)
  End Function

  Private Function CrearCheckField(ByVal Rect As EvneniaCoordenadasRect, ByVal IdCamp As String) As RadioCheckField
    Return New RadioCheckField(stamper.Writer, New Rectangle(CType(Rect.X, Single), CType(Rect.Y, Single), CType(Rect.Xtr, Single), CType(Rect.Ytr, Single)), IdCamp, "On")
  End Function

  ''' <summary>
  ''' Public entry point: returns a new PDF in which every pair whose campo is non-empty has been
  ''' filled in and locked.
  ''' </summary>
  Public Function AfegirClauValor(ByVal PdfModficar As Byte(), ByVal CampoValor As List(Of EvneniaCampoValor)) As Byte()
    Try
      Dim output As New MemoryStream()
      Dim raf As RandomAccessFileOrArray = Nothing
      Dim reader As PdfReader = Nothing

      raf = New RandomAccessFileOrArray(PdfModficar)
      reader = New PdfReader(raf, Nothing)
      ' Kept in the field so that ObtenerNomConcepto can add annotations through this stamper's
      ' writer.
      stamper = New PdfStamper(reader, output)

      Dim form As AcroFields = stamper.AcroFields
      For Each element As EvneniaCampoValor In CampoValor
        If Len(element.campo.ToString) > 0 Then ObtenerNomConcepto(element.campo.ToString, element.valor.ToString, form, 1)
      Next
      ' Closing writes the first-pass PDF into output; ToArray still works on a closed
      ' MemoryStream, so those bytes can be reread below.
      stamper.Close()

      '//Necesitem recarregar el bytearray pq apareix el error al generar el PDF
      '//'PdfTemplateImp.PdfReader.ReadPdf tries to read beyond EOF'.
      '// Segons site de iText: 'This is caused by an upgrade to iText 
      '//(from 4.1.x to 4.2.0 or from 4.2.x to 4.2.1 or higher ) and it is caused 
      '//by a problem in your source code: you closed the PdfReader instance!'
      '//SOLO EL CIERRO SI ES UN PDFREADER 

      Dim outputFinal As New MemoryStream()
      Dim readerFinal As PdfReader = Nothing
      Dim rafFinal As RandomAccessFileOrArray = Nothing
      rafFinal = New RandomAccessFileOrArray(output.ToArray)
      readerFinal = New PdfReader(rafFinal, Nothing)
      ' The second pass runs on the stamped result, so read-only flags are set on the fields as
      ' the first pass left them.
      Dim stamperFinal As New PdfStamper(readerFinal, outputFinal)
      form = stamperFinal.AcroFields
      For Each element As EvneniaCampoValor In CampoValor
        If Len(element.campo.ToString) > 0 Then ObtenerCampRO(element.campo.ToString, element.valor.ToString, form, 1)
      Next
      stamperFinal.Close()
      Return outputFinal.ToArray
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Chooses the font creator for the given kind; each branch overwrites _bf.
  ''' </summary>
  Private Sub CrearBaseFont(ByVal TipoFuenteRebuda As eTipofuente)
    Select Case TipoFuenteRebuda
      Case eTipofuente.ARIAL

        CrearFontHELVETICA()
      Case eTipofuente.COURIER

        CrearFontCOURIER()
      Case eTipofuente.SYMBOL
        CrearFontSYMBOL()
      Case eTipofuente.TIMES_ROMAN
        CrearFontTIMES_ROMAN()
    End Select
  End Sub

  Private Sub CrearFontARIAL()

    ' Loads Arial from the Windows fonts folder with Identity-H encoding and embeds it, so it
    ' works only where that file exists.
    _bf = BaseFont.CreateFont("C:\WINDOWS\Fonts\ARIAL.TTF", "Identity-H", True)

  End Sub

  Private Sub CrearFontCOURIER()

    ' Courier, Symbol and Times-Roman are built-in PDF fonts, created here with code page 1250 and
    ' not embedded.
    _bf = BaseFont.CreateFont(BaseFont.COURIER, BaseFont.CP1250, BaseFont.NOT_EMBEDDED)

  End Sub

  Private Sub CrearFontHELVETICA()

    _bf = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1250, BaseFont.EMBEDDED)

  End Sub

  Private Sub CrearFontSYMBOL()

    _bf = BaseFont.CreateFont(BaseFont.SYMBOL, BaseFont.CP1250, BaseFont.NOT_EMBEDDED)

  End Sub

  Private Sub CrearFontTIMES_ROMAN()

    _bf = BaseFont.CreateFont(BaseFont.TIMES_ROMAN, BaseFont.CP1250, BaseFont.NOT_EMBEDDED)

  End Sub

End Class
