Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Strings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Galvelor.alviLia.Visor.ClienteWinForms.Strings", GetType(Strings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Invalida la propiedad CurrentUICulture del subproceso actual para todas las
        '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Recursos .
        '''</summary>
        Friend Shared ReadOnly Property CampExplorer_TreeExplorer_RootNode_Text() As String
            Get
                Return ResourceManager.GetString("CampExplorer_TreeExplorer_RootNode_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Epigrafes de camp.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioLlista_ContextMenuStrip_MenuAjuda() As String
            Get
                Return ResourceManager.GetString("ControlEdicioLlista_ContextMenuStrip_MenuAjuda", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Copiar.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexte_cmdCopiar_Text() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexte_cmdCopiar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cortar.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexte_cmdCortar_Text() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexte_cmdCortar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Deshacer.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexte_cmdDeshacer_Text() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexte_cmdDeshacer_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Pegar.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexte_cmdPegar_Text() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexte_cmdPegar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Seleccionar todo.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexte_cmdSeleccionarTodo_Text() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexte_cmdSeleccionarTodo_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ayuda.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexte_ContextMenuStrip_MenuAjuda() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexte_ContextMenuStrip_MenuAjuda", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Copiar.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexteScrollable_cmdCopiar_Text() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexteScrollable_cmdCopiar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cortar.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexteScrollable_cmdCortar_Text() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexteScrollable_cmdCortar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Deshacer.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexteScrollable_cmdDeshacer_Text() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexteScrollable_cmdDeshacer_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Pegar.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexteScrollable_cmdPegar_Text() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexteScrollable_cmdPegar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Seleccionar todo.
        '''</summary>
        Friend Shared ReadOnly Property ControlEdicioTexteScrollable_cmdSeleccionarTodo_Text() As String
            Get
                Return ResourceManager.GetString("ControlEdicioTexteScrollable_cmdSeleccionarTodo_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Acceptar.
        '''</summary>
        Friend Shared ReadOnly Property frmAjudaCamp_btnAcceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_btnAcceptar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Modificar valor del camp.
        '''</summary>
        Friend Shared ReadOnly Property frmAjudaCamp_btnModificar_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_btnModificar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Sortir.
        '''</summary>
        Friend Shared ReadOnly Property frmAjudaCamp_btnSortir_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_btnSortir_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Camp.
        '''</summary>
        Friend Shared ReadOnly Property frmAjudaCamp_GroupBox1_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_GroupBox1_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Codi del camp ({0}).
        '''</summary>
        Friend Shared ReadOnly Property frmAjudaCamp_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label1_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tipus de validació:.
        '''</summary>
        Friend Shared ReadOnly Property frmAjudaCamp_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label2_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Valor per defecte:.
        '''</summary>
        Friend Shared ReadOnly Property frmAjudaCamp_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label3_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Aquest camp pertany a un epígraf de repetició. Aquí es mostra el rang vigent dins del qual es pot accedir al camp..
        '''</summary>
        Friend Shared ReadOnly Property frmAjudaCamp_Label4_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label4_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Rang de pàgines on és vàlid el camp: (pàgina actual: {0}, pàgina final Registre: {1}).
        '''</summary>
        Friend Shared ReadOnly Property frmAjudaCamp_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label5_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El camp no està actualment accessible perquè es troba fora del rang de pàgines en què és vàlid.
        '''</summary>
        Friend Shared ReadOnly Property frmAjudaCamp_lblRangNoValid_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_lblRangNoValid_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Acceptar.
        '''</summary>
        Friend Shared ReadOnly Property FrmAjudaEpigraf_btnAcceptar_Text() As String
            Get
                Return ResourceManager.GetString("FrmAjudaEpigraf_btnAcceptar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ajuda Epígraf.
        '''</summary>
        Friend Shared ReadOnly Property FrmAjudaEpigraf_Text() As String
            Get
                Return ResourceManager.GetString("FrmAjudaEpigraf_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Borrar.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_btnBack_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_btnBack_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Resetear.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_btnClear_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_btnClear_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Borrar Expresión.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_btnClearExpresion_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_btnClearExpresion_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Comentario.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_btnComentario_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_btnComentario_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Copiar.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_btnCopiar_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_btnCopiar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cancelar.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_btnEscape_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_btnEscape_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Historial.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_btnHistorial_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_btnHistorial_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Editar Asignación de Valor.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_btnListaClaves_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_btnListaClaves_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a OK.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_btnOk_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_btnOk_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Pegar.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_btnPegar_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_btnPegar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Comentario.
        '''</summary>
        Friend Shared ReadOnly Property frmCalc_lblComentario_Text() As String
            Get
                Return ResourceManager.GetString("frmCalc_lblComentario_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Copiar al portapapeles.
        '''</summary>
        Friend Shared ReadOnly Property frmClaves_btnCopiarValorClave_Text() As String
            Get
                Return ResourceManager.GetString("frmClaves_btnCopiarValorClave_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Clave.
        '''</summary>
        Friend Shared ReadOnly Property frmClaves_DataGridView1_Col0() As String
            Get
                Return ResourceManager.GetString("frmClaves_DataGridView1_Col0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Desc.
        '''</summary>
        Friend Shared ReadOnly Property frmClaves_DataGridView1_Col1() As String
            Get
                Return ResourceManager.GetString("frmClaves_DataGridView1_Col1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Valor.
        '''</summary>
        Friend Shared ReadOnly Property frmClaves_DataGridView1_Col2() As String
            Get
                Return ResourceManager.GetString("frmClaves_DataGridView1_Col2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Claves.
        '''</summary>
        Friend Shared ReadOnly Property frmClaves_Text() As String
            Get
                Return ResourceManager.GetString("frmClaves_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Acceptar.
        '''</summary>
        Friend Shared ReadOnly Property frmEditarComentario_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmEditarComentario_btnAceptar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Borrar Texto.
        '''</summary>
        Friend Shared ReadOnly Property frmEditarComentario_btnBorrarTexto_Text() As String
            Get
                Return ResourceManager.GetString("frmEditarComentario_btnBorrarTexto_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cancelar.
        '''</summary>
        Friend Shared ReadOnly Property frmEditarComentario_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmEditarComentario_btnCancelar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Titulo Editar Comentario.
        '''</summary>
        Friend Shared ReadOnly Property frmEditarComentario_Text() As String
            Get
                Return ResourceManager.GetString("frmEditarComentario_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Acceptar.
        '''</summary>
        Friend Shared ReadOnly Property frmEditarExpresion_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmEditarExpresion_btnAceptar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cancelar.
        '''</summary>
        Friend Shared ReadOnly Property frmEditarExpresion_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmEditarExpresion_btnCancelar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Editar Asignación de Valor.
        '''</summary>
        Friend Shared ReadOnly Property frmEditarExpresion_Text() As String
            Get
                Return ResourceManager.GetString("frmEditarExpresion_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Acceptar.
        '''</summary>
        Friend Shared ReadOnly Property frmHistorial_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmHistorial_btnAceptar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Borrar Todo.
        '''</summary>
        Friend Shared ReadOnly Property frmHistorial_btnBorrarTodo_Text() As String
            Get
                Return ResourceManager.GetString("frmHistorial_btnBorrarTodo_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cancelar.
        '''</summary>
        Friend Shared ReadOnly Property frmHistorial_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmHistorial_btnCancelar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Expresión.
        '''</summary>
        Friend Shared ReadOnly Property frmHistorial_DataGridView1_Col0() As String
            Get
                Return ResourceManager.GetString("frmHistorial_DataGridView1_Col0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Comentario.
        '''</summary>
        Friend Shared ReadOnly Property frmHistorial_DataGridView1_Col1() As String
            Get
                Return ResourceManager.GetString("frmHistorial_DataGridView1_Col1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Desglose.
        '''</summary>
        Friend Shared ReadOnly Property frmHistorial_DataGridView1_Col2() As String
            Get
                Return ResourceManager.GetString("frmHistorial_DataGridView1_Col2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Valor.
        '''</summary>
        Friend Shared ReadOnly Property frmHistorial_DataGridView1_Col3() As String
            Get
                Return ResourceManager.GetString("frmHistorial_DataGridView1_Col3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a img.
        '''</summary>
        Friend Shared ReadOnly Property frmHistorial_DataGridView1_Col4() As String
            Get
                Return ResourceManager.GetString("frmHistorial_DataGridView1_Col4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Valor Final.
        '''</summary>
        Friend Shared ReadOnly Property frmHistorial_lblValorFinal_Text() As String
            Get
                Return ResourceManager.GetString("frmHistorial_lblValorFinal_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Editar Historial.
        '''</summary>
        Friend Shared ReadOnly Property frmHistorial_Text() As String
            Get
                Return ResourceManager.GetString("frmHistorial_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ajuda Camps.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_AjudaCampsToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_AjudaCampsToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ajuda Epígraf.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_AjudaEpigrafToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_AjudaEpigrafToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ajuda.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_AjudaToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_AjudaToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ajustar Alçada.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_AjustarAlcadaToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_AjustarAlcadaToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ajustar Amplada.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_AjustarAmpladaToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_AjustarAmpladaToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a AnarA... .
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_AnarAToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_AnarAToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Anterior Página.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_AnteriorPaginaToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_AnteriorPaginaToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Augmentar Región.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_AugmentarRegioToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_AugmentarRegioToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Augmentar Zoom.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_AugmentarZoomToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_AugmentarZoomToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Copiar.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_CopiarToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_CopiarToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Decrementar Decimals.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_DecrementarDecimalsToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_DecrementarDecimalsToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Disminuir Zoom.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_DisminuirZoomToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_DisminuirZoomToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Dividir Horitzontal.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_DividirHoritzontalToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_DividirHoritzontalToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Dividir Vertical.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_DividirVerticalToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_DividirVerticalToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Edición.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_EdicioToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_EdicioToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Eliminar Decimals.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_EliminarDecimalsToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_EliminarDecimalsToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Enganxar.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_EnganxarToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_EnganxarToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Fitxer.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_FitxerToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_FitxerToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Imprimir Questionari en Blanc.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_ImpQuestionariBlancToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_ImpQuestionariBlancToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Imprimir Questionari .
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_ImpQuestionariToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_ImpQuestionariToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Imprimir :).
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_ImprimirToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_ImprimirToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Incrementar Decimals.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_IncrementarDecimalsToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_IncrementarDecimalsToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Marcar Camps Buits.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_MarcarCampsBuitsToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_MarcarCampsBuitsToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Marcar Valors Incorrectes.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_MarcarValorsIncorrectesToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_MarcarValorsIncorrectesToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Primera Página.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_PrimeraPaginaToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_PrimeraPaginaToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Questionari.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_QuestionariToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_QuestionariToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Siguiente Página.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_SeguentPaginaToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_SeguentPaginaToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tallar.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_TallarToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_TallarToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Última Página.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_UltimaPaginaToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_UltimaPaginaToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ver Epígrafes.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_VeureEpigrafsToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_VeureEpigrafsToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ver.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_VeureToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_VeureToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Vista Previa.
        '''</summary>
        Friend Shared ReadOnly Property MenuVisorStandard_VistaPreviaToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("MenuVisorStandard_VistaPreviaToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Recursos .
        '''</summary>
        Friend Shared ReadOnly Property PaginaExplorer_TreeExplorer_RootNode_Text() As String
            Get
                Return ResourceManager.GetString("PaginaExplorer_TreeExplorer_RootNode_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ayuda Epígraf.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnAjudaEpigraf_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnAjudaEpigraf_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ayuda de Epígrafe.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnAjudaEpigraf_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnAjudaEpigraf_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ajustar Alçada.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnAjustarAlcada_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnAjustarAlcada_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ajustar Alçada.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnAjustarAlcada_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnAjustarAlcada_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ajustar Amplada.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnAjustarAmplada_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnAjustarAmplada_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ajustar Amplada.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnAjustarAmplada_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnAjustarAmplada_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Allunyar.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnAllunyar_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnAllunyar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Allunyar.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnAllunyar_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnAllunyar_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Apropar.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnApropar_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnApropar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Apropar.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnApropar_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnApropar_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Mostrar Arbol.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnArbreMostrar_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnArbreMostrar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Mostrar Arbol.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnArbreMostrar_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnArbreMostrar_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ocultar Arbol.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnArbreOcultar_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnArbreOcultar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ocultar Arbol.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnArbreOcultar_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnArbreOcultar_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Calculadora.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnCalculadora_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnCalculadora_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Calculadora.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnCalculadora_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnCalculadora_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Copiar.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnCopiar_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnCopiar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Copiar.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnCopiar_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnCopiar_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Decrementar Decimals.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnDecNumDecimals_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnDecNumDecimals_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Decrementar Decimals.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnDecNumDecimals_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnDecNumDecimals_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Dividir Horitzontal.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnDividirHoritzontal_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnDividirHoritzontal_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Dividir Horitzontal.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnDividirHoritzontal_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnDividirHoritzontal_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Dividir Vertical.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnDividirVertical_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnDividirVertical_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Dividir Vertical.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnDividirVertical_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnDividirVertical_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Elimina Decimals.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnEliminarDecimals_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnEliminarDecimals_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Enganxar.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnEnganxar_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnEnganxar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Enganxar.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnEnganxar_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnEnganxar_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Imprimir.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnImprimir_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnImprimir_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Imprimir.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnImprimir_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnImprimir_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Imprimir Questionari .
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnImprimirVistaPrevia_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnImprimirVistaPrevia_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Imprimir Questionari en Blanc.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnImprimirVistaPrevia_TolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnImprimirVistaPrevia_TolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Incrementar Decimals.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnIncNumDecimals_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnIncNumDecimals_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Incrementar Decimals.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnIncNumDecimals_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnIncNumDecimals_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Marcar Camps Buits.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnMarcarCampsBuits_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnMarcarCampsBuits_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Marcar Camps Buits.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnMarcarCampsBuits_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnMarcarCampsBuits_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Marcar Camps Incorrectes.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnMarcarValorsIncorrectes_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnMarcarValorsIncorrectes_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Marcar Camps Incorrectes.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnMarcarValorsIncorrectes_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnMarcarValorsIncorrectes_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Anterior Página.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnPagAnterior_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnPagAnterior_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Anterior Página.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnPagAnterior_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnPagAnterior_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Primera Página.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnPagPrimera_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnPagPrimera_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Primera Página.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnPagPrimera_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnPagPrimera_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Siguiente Página.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnPagSeguent_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnPagSeguent_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Siguiente Página.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnPagSeguent_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnPagSeguent_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Última Página.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnPagUltima_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnPagUltima_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Última Página.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnPagUltima_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnPagUltima_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Region.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnRegio_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnRegio_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Región.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnRegio_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnRegio_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tallar.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnTallar_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnTallar_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tallar.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnTallar_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnTallar_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ToolTips.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btnToolTips_Text() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btnToolTips_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Toggle los ToolTips de ayuda.
        '''</summary>
        Friend Shared ReadOnly Property ToolBarVisorStandard_btToolTips_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToolBarVisorStandard_btToolTips_ToolTip", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
