Imports BradeTo.D2.Comunes.Formularios
''' <summary>Este formulario muestra por pantalla un fichero Excel
''' </summary>
Public Class VisorExcel
    Inherits ComunesForms
#Region "Controles"
#End Region

#Region "Atributos"
    Private m_xlsArchivoExcel As String
    Private m_dstClaves As DSTClavesNoImportadas
    Private m_strClaves As String()
    Private m_strValores As String()
    Private m_strDescripciones As String()
#End Region

#Region "Constructores"
    Public Sub New()
        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Inicializaciones del código de usuario.
        m_dstClaves = New DSTClavesNoImportadas
    End Sub
#End Region

#Region "Métodos generador automáticos por VS2005"
#End Region

#Region "Métodos Públicos"
   ''' <summary>Metodo para poner el fichero excel en el visor</summary>
   '''  <param name="xlsArchivoExcel">Fichero excel</param>
   Public Sub SetArchivoExcel(ByVal xlsArchivoExcel As String)
      ' Opened only in Load, so set this before the form is shown.
      m_xlsArchivoExcel = xlsArchivoExcel
   End Sub
   ''' <summary>Metodo para poner las claves no importadas en el grid</summary>
   ''' <param name="strClaves">Array de claves</param>
   ''' <param name="strValores">Array de valores</param>
   ''' <param name="strDescripciones">Array de descripciones</param>
   Public Sub SetClavesNoImportadas(ByVal strClaves As String(), ByVal strValores As String(), ByVal strDescripciones As String())
      ' Load reads these arrays, so call this before the form is shown.
      m_strClaves = strClaves
      m_strValores = strValores
      m_strDescripciones = strDescripciones
   End Sub

#End Region

#Region "Metodos Privados"
   ''' <summary>Metodo de inicializacion del formulario</summary>
   Private Sub VisorExcel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      ' Inicializaciones del código de usuario.
      Try
         ' With no keys set the grid stays empty, but the file is still opened.
         If m_strClaves IsNot Nothing Then
            ' Values and descriptions are read at the same index as the key, so both arrays need
            ' at least as many items as m_strClaves. Otherwise the exception skips binding the
            ' grid and opening the file.
            For i As Integer = 0 To m_strClaves.Length - 1
               Dim filaAux As DSTClavesNoImportadas.CLAVES_NO_IMPORTADASRow = m_dstClaves.CLAVES_NO_IMPORTADAS.NewCLAVES_NO_IMPORTADASRow()
               filaAux.CODIGO = m_strClaves(i)
               filaAux.VALOR = m_strValores(i)
               filaAux.DESCRIPCION = m_strDescripciones(i)
               m_dstClaves.CLAVES_NO_IMPORTADAS.AddCLAVES_NO_IMPORTADASRow(filaAux)
            Next

            dataGrid.AutoGenerateColumns = False
            dataGrid.DataSource = m_dstClaves.CLAVES_NO_IMPORTADAS
         End If

         ' Inicializaciones del control Excel.
         ActiveXExcel.Open(m_xlsArchivoExcel)
      Catch exc As Exception
         ' Se muestra el error para que el formulario no quede vacio sin aviso
         MessageBox.Show(exc.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

#End Region
End Class
