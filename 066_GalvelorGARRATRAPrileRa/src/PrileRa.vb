' Base class that turns text into a string of "1" (black) and "0" (white) modules, and saves or
' prints a barcode image. A subclass's codificar override calls CB_GALVELOR once per symbol.
' CB_GALVELOR expands one width pattern into modules, then asks the subclass's tamanyoCB_GALVELOR
' override to accept the length. imprimir stores its choice of image and resets the page counters
' before starting the job. The PrintPage handler reads those fields while the job runs.
Imports System.Drawing.Printing

Public MustInherit Class PrileRa

    ' === Tipus que es poden cridar de cara a fora ===
    Public Enum subTipo
        A
        B
        C
    End Enum

    ' === Tipus que es poden cridar de cara a dins de la pròpia classe ===
    Protected MustOverride Function codificar(ByVal codi_cs As String, ByVal subTipus As subTipo, ByRef textoCodificado As String) As Boolean
    Protected MustOverride Function tamanyoCB_GALVELOR(ByVal nb As String, ByVal index As String) As Boolean


    ''' <summary>
    ''' _NumImpresion counts pages drawn in the current job, and PrintPage stops once it reaches
    ''' _LastImpresion. imprimir sets them to 0 and 1, so each job prints one page.
    ''' </summary>
    Private _NumImpresion As Integer = 0
    Private _LastImpresion As Integer = 0

    Private _imagen As Image = Nothing
    Public ReadOnly Property imagen() As Image
        Get
            Return _imagen
        End Get
    End Property

    Private _imagenSoloCB As Image
    Private PageSetupDialog1 As New PageSetupDialog
    Private WithEvents m_PrintDocument As New PrintDocument

    ''' <summary>
    ''' Returns False instead of throwing when the chosen image is Nothing or when Image.Save fails.
    ''' </summary>
    Public Function salvar(ByVal fileName As String, ByVal conTextoOrig As Boolean) As Boolean
        Try

            If conTextoOrig Then

                If _imagen Is Nothing Then Return False
                _imagen.Save(fileName)

            Else

                If _imagenSoloCB Is Nothing Then Return False
                _imagenSoloCB.Save(fileName)
            End If


        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Public Sub imprimir(ByVal conTextoOrig As Boolean)

        If _imagen Is Nothing Then Return
        Dim dialeg1 As New PrintDialog
        dialeg1.AllowCurrentPage = True
        dialeg1.ShowHelp = False

        If dialeg1.ShowDialog = DialogResult.OK Then
            '--- Definim impressora elegida: ---
            m_PrintDocument.PrinterSettings = dialeg1.PrinterSettings

            dialeg1.Document = m_PrintDocument

            _NumImpresion = 0
            _LastImpresion = 1

            m_PrintDocument.DocumentName = _LastImpresion

            '--- Passem dades a PageSetupDialog1: ---
            With PageSetupDialog1
                .Document = m_PrintDocument
                .PageSettings = m_PrintDocument.DefaultPageSettings
                .PageSettings.PrinterSettings.Duplex = dialeg1.PrinterSettings.Duplex
                .PageSettings.PrinterSettings = dialeg1.PrinterSettings
            End With

            '--- Agafem dades de l'impressora: ---
            m_PrintDocument.PrinterSettings = PageSetupDialog1.PrinterSettings
            dialeg1.Document.PrinterSettings = PageSetupDialog1.PrinterSettings


            ' This must be stored before Print, because the WithEvents PrintPage handler reads it
            ' during the print call to pick the image.
            _conTextoOrig = conTextoOrig
            'Per teniu acces a l'event se fa amb el WithEvents, i esta lligat al seguent event:
            dialeg1.Document.Print()
        End If
    End Sub

    Private _conTextoOrig As Boolean
    Private Const _NEGRO As String = "1"
    Private Const _BLANCO As String = "0"

    ''' <summary>
    ''' Each digit of csa(index) is a run length: runs at odd 1-based positions add "1" and runs at
    ''' even positions add "0". An entry "213" gives "110111". An index outside csa returns False
    ''' with nb empty. Otherwise tamanyoCB_GALVELOR decides, and nb keeps the built string either
    ''' way.
    ''' </summary>
    Protected Function CB_GALVELOR(ByVal index As Integer, ByVal csa() As String, ByRef nb As String) As Boolean
        nb = ""

        If index < 0 OrElse index >= csa.Length Then Return False
        Dim digitoBinario As String = csa(index)

        For i As Integer = 1 To digitoBinario.Length()
            Dim dat As Integer = Char.GetNumericValue(digitoBinario(i - 1))
            For j = 1 To dat
                If i Mod 2 <> 0 Then nb &= _NEGRO Else nb &= _BLANCO
            Next
        Next


        If Not tamanyoCB_GALVELOR(nb, index) Then Return False

        Return True
    End Function


    ''' <summary>
    ''' In portrait the image is centred across the paper width and its top sits at one third of the
    ''' paper height. In landscape it sits at one third of the width and is centred vertically using
    ''' the image width. For a portrait paper 850 by 1100 and an image 300 wide, x = 275 and y =
    ''' 366.67, rounded to 367.
    ''' </summary>
    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDocument.PrintPage
        Dim imagenIMP As Image
        If _conTextoOrig Then
            imagenIMP = _imagen
        Else
            imagenIMP = _imagenSoloCB
        End If

        Dim inmXIMP As Integer
        Dim inmYIMP As Integer

        With m_PrintDocument.DefaultPageSettings
            If Not m_PrintDocument.DefaultPageSettings.Landscape Then
                inmXIMP = (.PaperSize.Width - imagenIMP.Width) / 2
                inmYIMP = .PaperSize.Height / 3
            Else
                inmXIMP = .PaperSize.Width / 3
                inmYIMP = (.PaperSize.Height - imagenIMP.Width) / 2
            End If
        End With

        e.HasMorePages = True
        e.Graphics.DrawImage(imagenIMP, inmXIMP, inmYIMP)

        _NumImpresion += 1
        ' HasMorePages starts True and is cleared once the counter reaches the last page or the
        ' page is cancelled, which ends the job.
        If _NumImpresion >= _LastImpresion Then
            e.HasMorePages = False
        End If
        If e.Cancel Then
            e.HasMorePages = False
        End If
    End Sub


End Class
