' Builds a sample PDF with iTextSharp through shared state: one Document, one PdfWriter bound to a
' file stream, and cb, the writer's direct content. CreaAnnotations is the public entry. It opens
' the document, sets cb, adds a single text field through CrearTextBox, then closes the document,
' which writes the file. The private helpers each add annotations or form fields to the same
' writer, and those that draw appearances rely on cb, which only CreaAnnotations sets.
' CanviarImatge and LeerFormulario work on their own instead: they read existing PDFs and stamp
' modified copies to new files.
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Public Class SytaRioAnnotations

    ''' <summary>
    ''' Stays Nothing until CreaAnnotations runs, so any helper that calls cb.CreateAppearance has
    ''' to run after that point.
    ''' </summary>
    Private Shared cb As PdfContentByte
    ''' <summary>
    ''' At 72 points per inch the page is 432 by 792 points. Rectangle coordinates in this class are
    ''' in points from the bottom-left corner, so y values near 780 sit at the top.
    ''' </summary>
    Private Shared document As Document = New Document(New Rectangle(6.0F * 72, 11.0F * 72))
    ''' <summary>
    ''' Created during type initialization, so FileMode.Create empties or creates the output file as
    ''' soon as the class is first touched, before any content is added.
    ''' </summary>
    Private Shared writer As PdfWriter = PdfWriter.GetInstance(document, New FileStream("C:\Proves\Prova.pdf", FileMode.Create))

    ''' <summary>
    ''' Adds seven sticky-note text annotations in two columns, at x 50 and x 100, with rows 80
    ''' points apart. The Boolean argument sets whether each note starts open, and it alternates
    ''' between False and True. The last argument names the icon.
    ''' </summary>
    Private Shared Sub CrearAnotacions()
        writer.AddAnnotation(PdfAnnotation.CreateText(writer, New Rectangle(50, 780, 70, 800), "Comment", "...", False, "Comment"))
        writer.AddAnnotation(PdfAnnotation.CreateText(writer, New Rectangle(100, 780, 120, 800), "Help", "...", True, "Help"))
        writer.AddAnnotation(PdfAnnotation.CreateText(writer, New Rectangle(50, 700, 70, 720), "Insert", "...", False, "Insert"))
        writer.AddAnnotation(PdfAnnotation.CreateText(writer, New Rectangle(100, 700, 120, 720), "Key", "...", True, "Key"))
        writer.AddAnnotation(PdfAnnotation.CreateText(writer, New Rectangle(50, 620, 70, 640), "NewParagraph", "...", False, "NewParagraph"))
        writer.AddAnnotation(PdfAnnotation.CreateText(writer, New Rectangle(100, 620, 120, 640), "Note", "...", True, "Note"))
        writer.AddAnnotation(PdfAnnotation.CreateText(writer, New Rectangle(50, 540, 70, 560), "Paragraph", "...", False, "Paragraph"))


        ' Both are link annotations to a web address: the first is given a Uri and the second a
        ' plain string.
        Dim web As Annotation = New Annotation(250, 550, 350, 650, New Uri("http://www.lowagie.com/iText/"))
        Dim mail As Annotation = New Annotation(250, 400, 350, 500, "http://www.lowagie.com/iText")

        Dim external1 As Annotation = New Annotation(250, 250, 350, 350, 4)
        ' Here we only define the name of the destination.
        Dim external2 As Annotation = New Annotation(100, 550, 200, 650, "c:\tmp\PdfAnnotations.pdf", "mark")
        ' go to a page
        Dim external3 As Annotation = New Annotation(100, 400, 200, 500, "c:\tmp\PdfAnnotations.pdf", 2)
        ' Launch annotation for the executable, with parameters, operation and default directory
        ' all passed as Nothing.
        Dim execution As Annotation = New Annotation(100, 250, 200, 350, "C:\windows\notepad.exe", Nothing, Nothing, Nothing)

        ' Movie annotation that takes a file path, a MIME type and a Boolean.
        Dim movie As Annotation = New Annotation(100, 700, 200, 800, "c:\tmp\video.mpg", "video/mpeg", False)


        ' These Annotation elements go through document.Add, which requires the document to be
        ' open. The PdfAnnotation objects further down are handed directly to the writer instead.
        document.Add(web)
        document.Add(mail)
        document.Add(external1)
        document.Add(external2)
        document.Add(external3)
        document.Add(execution)
        document.Add(movie)

        ' Link annotations
        Dim javascript As PdfAnnotation = PdfAnnotation.CreateLink(writer, New Rectangle(200, 700, 300, 800), PdfAnnotation.HIGHLIGHT_INVERT, PdfAction.JavaScript("app.alert('Hello');" & vbCr, writer))
        ' Clicking this box runs the JavaScript action, which shows an alert. HIGHLIGHT_INVERT
        ' inverts the box while it is pressed.
        writer.AddAnnotation(javascript)
        ' Here we only define the name of the destination.
        Dim internal1 As PdfAnnotation = PdfAnnotation.CreateLink(writer, New Rectangle(200, 550, 300, 650), PdfAnnotation.HIGHLIGHT_OUTLINE, "top")
        ' The link stores only the destination name "top", and the viewer resolves that name when
        ' the link is clicked.
        writer.AddAnnotation(internal1)
        ' go to the first page
        Dim internal2 As PdfAnnotation = PdfAnnotation.CreateLink(writer, New Rectangle(200, 400, 300, 500), PdfAnnotation.HIGHLIGHT_PUSH, 1, New PdfDestination(PdfDestination.FIT))
        ' Jumps to page 1, with a FIT destination that scales the whole page to the window.
        writer.AddAnnotation(internal2)
    End Sub

    ''' <summary>
    ''' Reads the whole file into memory and embeds it as a file-attachment annotation. Because the
    ''' bytes are supplied, the file-path argument is Nothing and the last argument serves as the
    ''' shown name. A missing file makes ReadAllBytes throw before anything is added.
    ''' </summary>
    Private Shared Sub CrearAdjunt()
        Dim Filebytes As Byte()
        Filebytes = File.ReadAllBytes("c:\tmp\0000.jpg")
        ' Pdf File Attachments
        writer.AddAnnotation(PdfAnnotation.CreateFileAttachment(writer, New Rectangle(100, 650, 150, 700), "Prova d'adjunt", Filebytes, Nothing, "c:\tmp\0000.jpg"))
    End Sub

    ''' <summary>
    ''' The order matters here. The document must be open before content is added, cb must be set
    ''' before CrearTextBox draws its appearance, and Close flushes the PDF and releases the stream.
    ''' If CrearTextBox throws, the document stays open.
    ''' </summary>
    Public Shared Sub CreaAnnotations()
        document.Open()
        cb = writer.DirectContent

        ' Only this helper runs, so the output file holds just the one text field.
        Call CrearTextBox()

        document.Close()

    End Sub


    ''' <summary>
    ''' Scans every object of an existing PDF. When any stream is longer than 200000 bytes, page 1's
    ''' content is replaced through SetPageContent. The reader is then stamped with form flattening
    ''' into a new file.
    ''' </summary>
    Private Shared Sub CanviarImatge()

        Dim sizeMAX As Boolean
        Dim ImgBytes As Byte()
        Dim Pdfbytes As Byte()

        Pdfbytes = File.ReadAllBytes("c:\tmp\sssprova.pdf")
        Dim Reader2Bytes As Byte() = File.ReadAllBytes("c:\tmp\reader2.pdf")
        ImgBytes = File.ReadAllBytes("c:\tmp\0000.jpg")

        Dim iPdfObject As PdfObject
        Dim iPdfStream As iTextSharp.text.pdf.PdfStream


        Dim raf As RandomAccessFileOrArray = Nothing
        Dim reader As PdfReader = New PdfReader(Pdfbytes)
        Dim reader2 As PdfReader = New PdfReader(Reader2Bytes)

        raf = New RandomAccessFileOrArray(Pdfbytes)
        ' The scan and the stamper both use this reader, which is built over the same bytes
        ' through RandomAccessFileOrArray.
        reader = New PdfReader(raf, Nothing)


        iPdfStream = Nothing
        sizeMAX = True
        Dim i As Integer

        ' Walks object numbers 0 to XrefSize - 1. Free entries come back as Nothing, hence the
        ' check below.
        For i = 0 To reader.XrefSize - 1
            iPdfObject = reader.GetPdfObject(i)

            If (iPdfObject IsNot Nothing) AndAlso iPdfObject.IsStream() Then
                Dim stream As PRStream
                Try
                    ' PdfReader.GetPdfObject resolves indirect references. A stream that is not a
                    ' PRStream makes CType throw, and the empty Catch simply moves on to the next
                    ' object. A 250000-byte stream triggers the page-1 change no matter which page
                    ' it belongs to.
                    stream = CType(PdfReader.GetPdfObject(iPdfObject), PRStream)
                    If stream.Length > 200000 Then
                        reader.SetPageContent(1, Nothing)
                    End If

                Catch ex As Exception
                End Try
            End If
        Next

        Dim stamper As PdfStamper
        stamper = New PdfStamper(reader, New FileStream("C:\tmp\sssprova2.pdf", FileMode.Create))
        ' Flattening merges the field appearances into the page content, so the output has no
        ' editable fields. Close writes the file and closes the stream.
        stamper.FormFlattening = True
        stamper.Close()

    End Sub


    ''' <summary>
    ''' Reads the field names and values of an existing form. It then stamps a copy in which field
    ''' "5864" gets a new value, an embedded Times font at size 6, and a rebuilt appearance.
    ''' </summary>
    Private Shared Sub LeerFormulario()
        Dim myReader As PdfReader = New PdfReader("C:\Galvelor\EvneniaEPdf\Pdf\DefinidorProva.pdf")
        Dim myAcroFields As AcroFields
        myAcroFields = myReader.AcroFields
        Dim myNameedHash As Hashtable
        myNameedHash = myAcroFields.Fields


        Dim myItem As String = Nothing
        Dim myEnum As IEnumerator
        ' The keys come from a Hashtable, so the order in which fields are visited is not defined.
        myEnum = myNameedHash.Keys.GetEnumerator()

        Dim myStamper As PdfStamper
        Dim myAcroField2 As AcroFields
        Dim bf As BaseFont
        Dim myField As String

        Do While myEnum.MoveNext()

            myItem = CStr(myEnum.Current)
            myField = myAcroFields.GetField(myItem)
            Select Case myField
                Case CStr(AcroFields.FIELD_TYPE_CHECKBOX)
                Case CStr(AcroFields.FIELD_TYPE_COMBO)
                    Continue Do
                Case CStr(AcroFields.FIELD_TYPE_LIST)
                    Continue Do
                Case CStr(AcroFields.FIELD_TYPE_NONE)
                    Continue Do
                Case CStr(AcroFields.FIELD_TYPE_PUSHBUTTON)
                    Continue Do
                Case CStr(AcroFields.FIELD_TYPE_RADIOBUTTON)
                    Continue Do
                Case CStr(AcroFields.FIELD_TYPE_SIGNATURE)
                    Continue Do
                Case CStr(AcroFields.FIELD_TYPE_TEXT)
            End Select

        Loop

        ' The stamper reuses myReader, so the source file is left unchanged and the result goes to
        ' a new file.
        myStamper = New PdfStamper(myReader, New FileStream("C:\Galvelor\EvneniaEPdf\Pdf\DefModificat2.pdf", FileMode.Create))
        myAcroField2 = myStamper.AcroFields
        myAcroField2.SetField("5864", "Concepto 1 cambiado")

        ' IDENTITY_H with EMBEDDED embeds the TrueType font with Unicode encoding. The font file
        ' must exist at that path, or CreateFont throws.
        bf = BaseFont.CreateFont("c:\windows\fonts\times.ttf", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
        myAcroField2.SetFieldProperty("5864", "textfont", bf, Nothing)
        myAcroField2.SetFieldProperty("5864", "textsize", 6, Nothing)
        ' SetFieldProperty only changes the font and size recorded for the field. RegenerateField
        ' redraws its appearance, so the new value is shown with them, and for that reason it must
        ' come after both.
        myAcroField2.RegenerateField("5864")
        myStamper.Close()
    End Sub

    ''' <summary>
    ''' Builds an editable combo box with four options, selecting index 0, which matches the
    ''' "Angles" value set below. The 80 by 60 appearance gets a gray outline inset 1 point. The
    ''' same appearance serves as both normal and rollover, so hovering changes nothing.
    ''' </summary>
    Private Shared Sub crearComboBox()
        Dim languages As String() = New String() {"Angles", "Frances", "Catala", "Vasc"}
        Dim appearance As PdfAppearance = cb.CreateAppearance(80, 60)
        appearance.SetColorFill(Color.GRAY)
        appearance.SetColorStroke(Color.LIGHT_GRAY)
        appearance.Rectangle(1, 1, 78, 58)
        appearance.Stroke()
        Dim field As PdfFormField = PdfFormField.CreateCombo(writer, True, languages, 0)

        field.SetWidget(New Rectangle(40, 780, 120, 800), PdfAnnotation.HIGHLIGHT_NONE)
        field.FieldName = "languageCombo"

        field.SetAppearance(PdfAnnotation.APPEARANCE_NORMAL, appearance)
        field.SetAppearance(PdfAnnotation.APPEARANCE_ROLLOVER, appearance)
        field.ValueAsString = "Angles"
        writer.AddAnnotation(field)
    End Sub


    ''' <summary>
    ''' TextField generates the appearances from the colors and sizes set on it. It builds both a
    ''' combo with two choices and a list with eight choices.
    ''' </summary>
    Private Shared Sub CrearCombo2()
        Dim field As TextField = New TextField(writer, New Rectangle(240, 780, 290, 800), "comboLanguage")
        field.BackgroundColor = Color.LIGHT_GRAY
        field.BorderColor = Color.GRAY
        field.BorderWidth = 2
        field.FontSize = 10
        field.BorderStyle = PdfBorderDictionary.STYLE_SOLID
        field.Choices = New String() {"Angles", "Frances"}
        writer.AddAnnotation(field.GetComboField())

        Dim listF As TextField = New TextField(writer, New Rectangle(300, 740, 400, 800), "listLanguage")
        listF.BackgroundColor = Color.LIGHT_GRAY
        listF.BorderColor = Color.GRAY
        listF.BorderWidth = 2
        listF.BorderStyle = PdfBorderDictionary.STYLE_DASHED
        listF.FontSize = 10
        listF.Choices = New String() {"a", "b", "c", "d", "e", "f", "g", "h"}
        ' The choice index starts at 0, so 4 preselects "e".
        listF.ChoiceSelection = 4

        writer.AddAnnotation(listF.GetListField())
    End Sub
    ''' <summary>
    ''' A text field with the COMB option splits its box into MaxCharacterLength equal cells, one
    ''' character per cell. The box is 160 points wide, so each cell is 16 points. "11111111 A" is
    ''' ten characters, space included, and fills every cell.
    ''' </summary>
    Private Shared Sub CrearTextboxDni()
        Dim textDNI As TextField = New TextField(writer, New Rectangle(140, 690, 300, 710), "Concepto2")
        textDNI.MaxCharacterLength = 10

        textDNI.Options = TextField.COMB
        textDNI.BorderColor = Color.BLUE
        textDNI.Text = "11111111 A"
        writer.AddAnnotation(textDNI.GetTextField())

    End Sub
    Private Shared Sub createCheckbox()
        ' A VB array bound of 2 gives three slots, and only slots 0 and 1 are filled.
        Dim appearances As PdfAppearance() = New PdfAppearance(2) {}
        appearances(0) = cb.CreateAppearance(20, 20)
        appearances(0).SetColorFill(Color.BLUE)
        appearances(0).Fill()
        appearances(1) = cb.CreateAppearance(20, 20)
        appearances(1).SetColorFill(Color.WHITE)
        appearances(1).Fill()

        Dim field As PdfFormField = PdfFormField.CreateCheckBox(writer)
        field.SetWidget(New Rectangle(140, 690, 300, 710), PdfAnnotation.HIGHLIGHT_PUSH)
        field.FieldName = "preova"
        field.ValueAsName = "On"
        field.AppearanceState = "On"
        ' The Off state draws the blue fill and the On state the white fill. Value and appearance
        ' state are both "On", so the box starts checked.
        field.SetAppearance(PdfAnnotation.APPEARANCE_NORMAL, "Off", appearances(0))
        field.SetAppearance(PdfAnnotation.APPEARANCE_NORMAL, "On", appearances(1))
        writer.AddAnnotation(field)
    End Sub
    ''' <summary>
    ''' PushbuttonField draws the button from its text and colors. Its field gets a JavaScript
    ''' action that runs this.showButtonState() when the button is clicked.
    ''' </summary>
    Private Shared Sub CrearPushButton()
        Dim button As PushbuttonField = New PushbuttonField(writer, New Rectangle(40, 650, 150, 680), "pushAction")
        button.BackgroundColor = Color.LIGHT_GRAY
        button.BorderColor = Color.BLACK
        button.Text = "Push"
        button.TextColor = Color.GRAY
        button.ScaleIcon = PushbuttonField.SCALE_ICON_ALWAYS
        button.Layout = PushbuttonField.LAYOUT_ICON_LEFT_LABEL_RIGHT
        Dim field As PdfFormField = button.Field
        field.Action = PdfAction.JavaScript("this.showButtonState()", writer)
        writer.AddAnnotation(field)
    End Sub


    Private Shared Sub CrearRadioButtons()
        'PushButtons have to have an appearance
        'Adding the radiobuttons is done in a separate method
        Dim normal As PdfAppearance = cb.CreateAppearance(100, 50)

        ' The normal, rollover and down appearances share the same 90 by 40 inset rectangle and
        ' differ only in fill color: gray, red and blue.
        normal.SetColorFill(Color.GRAY)
        normal.Rectangle(5, 5, 90, 40)
        normal.Fill()

        Dim rollover As PdfAppearance = cb.CreateAppearance(100, 50)
        rollover.SetColorFill(Color.RED)
        rollover.Rectangle(5, 5, 90, 40)
        rollover.Fill()

        Dim down As PdfAppearance = cb.CreateAppearance(100, 50)
        down.SetColorFill(Color.BLUE)
        down.Rectangle(5, 5, 90, 40)
        down.Fill()

        Dim button As PdfFormField = PdfFormField.CreatePushButton(writer)
        button.FieldName = "PushAction"
        button.SetAppearance(PdfAnnotation.APPEARANCE_NORMAL, normal)
        button.SetAppearance(PdfAnnotation.APPEARANCE_ROLLOVER, rollover)
        button.SetAppearance(PdfAnnotation.APPEARANCE_DOWN, down)
        button.SetWidget(New Rectangle(40, 650, 150, 680), PdfAnnotation.HIGHLIGHT_PUSH)

        Dim appearances As PdfAppearance() = New PdfAppearance(2) {}
        appearances = New PdfAppearance(2) {}
        ' The off look is a circle of radius 9 centered in the 20 by 20 box. The on look adds a
        ' filled dot of radius 3 at the same center.
        appearances(0) = cb.CreateAppearance(20, 20)
        appearances(0).Circle(10, 10, 9)
        appearances(0).Stroke()
        appearances(1) = cb.CreateAppearance(20, 20)
        appearances(1).Circle(10, 10, 9)
        appearances(1).Stroke()
        appearances(1).Circle(10, 10, 3)
        appearances(1).FillStroke()

        Dim languages As String() = New String() {"Angles", "Frances", "Catala"}
        ' The True argument means a selected button is not turned off when clicked again. The
        ' group value is set to the first language, matching the one kid created checked.
        Dim group As PdfFormField = PdfFormField.CreateRadioButton(writer, True)
        group.FieldName = "Idioma"
        group.ValueAsName = languages(0)
        For i As Integer = 0 To languages.Length - 1
            ' Rows step down 40 points, with each button 18 points tall: i = 0 spans y 788 to 806,
            ' i = 1 spans 748 to 766, and i = 2 spans 708 to 726.
            Dim r As Rectangle = New Rectangle(40, 806 - i * 40, 60, 788 - i * 40)
            addRadioButton(writer, r, group, languages(i), appearances, i = 0)
        Next
        ' The group is added after all kids are attached, so the radio buttons are written
        ' together with it.
        writer.AddAnnotation(group)
    End Sub


    ''' <summary>
    ''' Builds a text field at a low level: the field dictionary, a default appearance string, then
    ''' a hand-drawn normal appearance. The Courier standard font uses CP1252 and is not embedded.
    ''' </summary>
    Private Shared Sub CrearTextBox()
        Dim fuenteTexto As String = BaseFont.COURIER

        Dim cod As String = "Texto de prova"
        Dim field As PdfFormField
        Dim fontForm As BaseFont

        fontForm = BaseFont.CreateFont(fuenteTexto, BaseFont.CP1252, False)
        ' Not multiline, not a password field, and a maximum length of 0, which means no limit.
        field = PdfFormField.CreateTextField(writer, False, False, 0)
        field.SetWidget(New Rectangle(40, 780, 360, 810), PdfAnnotation.HIGHLIGHT_INVERT)
        ' FLAGS_PRINT makes the field appear when the page is printed.
        field.Flags = PdfAnnotation.FLAGS_PRINT
        field.FieldName = "Concepto3"
        field.ValueAsString = cod
        ' Value and default are the same, so resetting the form restores this text.
        field.DefaultValueAsString = cod
        field.BorderStyle = New PdfBorderDictionary(2, PdfBorderDictionary.STYLE_SOLID)
        field.SetPage()

        Dim ap As PdfAppearance = cb.CreateAppearance(320, 30)
        Dim apt As PdfAppearance
        ' The duplicate is used only to set the font and size for the default appearance string,
        ' which viewers use when they redraw the text after an edit. Nothing is drawn into ap by
        ' this step.
        apt = ap.Duplicate
        apt.SetFontAndSize(fontForm, 12)

        field.DefaultAppearanceString = apt

        ' SaveState and RestoreState keep the blue 2-point stroke and the gray fill from carrying
        ' over to the text. The rectangle starts 1 point in and is 318 by 28 inside the 320 by 30
        ' appearance.
        ap.SaveState()
        ap.SetColorStroke(Color.BLUE)
        ap.SetLineWidth(2)
        ap.SetColorFill(Color.GRAY)
        ap.Rectangle(1, 1, 318, 28)

        ap.FillStroke()
        ap.RestoreState()

        ' The variable-text block marks the part a viewer replaces when the value changes, and the
        ' clip keeps the text inside the border.
        ap.BeginVariableText()
        ap.SaveState()
        ap.Rectangle(2, 2, 318, 28)
        ap.Clip()
        ap.NewPath()
        ap.BeginText()
        ap.SetFontAndSize(fontForm, 12)
        ' The baseline sits 4 points from the left and 11 points up from the bottom of the
        ' 30-point-high box.
        ap.SetTextMatrix(4, 11)
        ap.ShowText(cod)
        ap.EndText()
        ap.RestoreState()
        ap.EndVariableText()

        field.SetAppearance(PdfAnnotation.APPEARANCE_NORMAL, ap)

        writer.AddAnnotation(field)
    End Sub

    ''' <summary>
    ''' TextField version of a text field, named "5864", the same name LeerFormulario edits. It uses
    ''' a bold-oblique Helvetica in CP1250, an inset border and spell-checking turned off.
    ''' </summary>
    Private Shared Sub CrearTextBoxAlternatiu()
        Dim textF1 As TextField = New TextField(writer, New Rectangle(40, 720, 360, 750), "5864")
        textF1.BackgroundColor = Color.LIGHT_GRAY
        textF1.BorderColor = Color.BLUE

        textF1.BorderWidth = 2
        textF1.BorderStyle = PdfBorderDictionary.STYLE_INSET
        textF1.Font = BaseFont.CreateFont(BaseFont.HELVETICA_BOLDOBLIQUE, BaseFont.CP1250, False)
        textF1.Options = TextField.DO_NOT_SPELL_CHECK
        writer.AddAnnotation(textF1.GetTextField())
    End Sub

    ''' <summary>
    ''' Creates one check-style kid named after its on value, with Checked set from eson, and
    ''' attaches its field to the radio group. The group, not the kid, is what reaches the writer.
    ''' </summary>
    Private Shared Sub addRadioButton(writer As PdfWriter, rect As Rectangle, radio As PdfFormField, name As String, onOff As PdfAppearance(), eson As Boolean)
        Dim kid As RadioCheckField = New RadioCheckField(writer, rect, Nothing, name)
        kid.CheckType = RadioCheckField.TYPE_CHECK
        kid.Checked = eson
        radio.AddKid(kid.RadioField)
    End Sub


End Class
