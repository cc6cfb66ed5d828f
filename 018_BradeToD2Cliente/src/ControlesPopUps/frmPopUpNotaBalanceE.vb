' Builds a note about off-balance-sheet commitments from a fixed template and five edit fields,
' then stores the finished note and the field values back into the questionnaire. Loading fills
' the edits from IdCuest, so IdCuest should be set before the form is shown. Each change to one of
' the five edits rebuilds the filled template into textoPrevio. Accepting appends the text of
' editClave35006 to that result, writes it to editClave35000 and passes the panel values back to
' IdCuest.
Imports BradeTo.D2.Depuracion.Formularios.GestorDepuracion
Imports BradeTo.D2.Depuracion.Formularios.GestorVisualizacion
Imports Galvelor.GARRATRA.Utiles
Imports BradeTo.D2.Depuracion.Interfaz

Namespace ControlesPopUps
Public Class frmPopUpNotaBalanceE

#Region " Propiedades"


    ''' <summary>
    ''' Questionnaire whose values are loaded into the panel's edits on Load and read back from them
    ''' on Accept.
    ''' </summary>
    Dim _idCuest As InfoCuest

    Public Property IdCuest() As InfoCuest
        Get
            Return _idCuest
        End Get
        Set(ByVal value As InfoCuest)
            _idCuest = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Each placeholder #1# to #5# is replaced by the text of editClave35001 to editClave35005 in
    ''' the same order.
    ''' </summary>
    Dim textoNotaOriginal As String = "El importe global de los compromisos financieros, garantías o contingencias que no figuran en el balance es de #1# euros, siendo su naturaleza #2# y las garantías reales proporcionadas, en su caso, son las siguientes #3#. Dentro de dicho importe global, los compromisos existentes en materia de pensiones es de #4# euros. Así mismo, los compromisos con respecto a empresas ligadas o asociadas ascienden a #5#"
    Dim textoPrevio As String

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Se Asigna el texto de la nota en el Edit correspondiente a la Clave del texto
        editClave35000.Text = DameTextoDefinitivo()

        'Se Pasan los valores de los cuestionarios
        clsUtilPopup.RecuperarValoresCamposEdits(_idCuest, pnlClaves)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPopUpActivos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        clsUtilPopup.InicializarCamposEdits(_idCuest, pnlClaves)
        ReemplazarTexto(textoNotaOriginal, "#1#", editClave35001.Text)
        ' Fills textoPrevio once at load, so Accept has a note even if no edit is changed.
        ReemplazarTextos()
    End Sub

    Private Sub btnGenerarTextoDefinitvo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Function DameTextoDefinitivo() As String
        ' For example, a filled template "…son las siguientes .....…" plus an extra text "Ninguna"
        ' gives the template, a line break, then "Ninguna".
        Return textoPrevio & vbNewLine & editClave35006.Text
    End Function

    Private Function ReemplazarTexto(ByVal textoOriginal As String, ByVal textoReemplazar As String, ByVal textoPoner As String) As String
        ' An empty field shows as "....." in the note, so an empty editClave35004 turns "#4#" into
        ' ".....".
        If textoPoner = "" Then textoPoner = "....."
        Return textoOriginal.Replace(textoReemplazar, textoPoner)
    End Function

    Private Sub ReemplazarTextos()
        Dim textoReemplzado As String

        ' The note is always rebuilt from the untouched template, so earlier replacements never
        ' block later edits.
        textoReemplzado = ReemplazarTexto(textoNotaOriginal, "#1#", editClave35001.Text)
        textoReemplzado = ReemplazarTexto(textoReemplzado, "#2#", editClave35002.Text)
        textoReemplzado = ReemplazarTexto(textoReemplzado, "#3#", editClave35003.Text)
        textoReemplzado = ReemplazarTexto(textoReemplzado, "#4#", editClave35004.Text)
        textoReemplzado = ReemplazarTexto(textoReemplzado, "#5#", editClave35005.Text)

        textoPrevio = textoReemplzado
    End Sub

    Private Sub editClave35001_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editClave35001.TextChanged
        ' All five TextChanged handlers rebuild the whole note, whichever field changed.
        ReemplazarTextos()
    End Sub

    Private Sub editClave35002_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editClave35002.TextChanged
        ReemplazarTextos()
    End Sub

    Private Sub editClave35003_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editClave35003.TextChanged
        ReemplazarTextos()
    End Sub

    Private Sub editClave35004_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editClave35004.TextChanged
        ReemplazarTextos()
    End Sub

    Private Sub editClave35005_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editClave35005.TextChanged
        ReemplazarTextos()
    End Sub


End Class
End Namespace
