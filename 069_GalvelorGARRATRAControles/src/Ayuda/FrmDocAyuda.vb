' Builds an editable help document for a grid, or for a grid group with its buttons and detail
' panel, and keeps it as an XML file. MostrarDocAyuda loads the file, or creates an empty RAIZ
' document, and then walks the supplied controls. For each element of interest it gets or creates
' an XML node and adds a text editor whose Tag points to that node. Every edit is written straight
' into the in-memory XmlDocument, so that document is the model. Aceptar saves it to disk and
' Cancelar discards it. The "Generar" buttons fill descriptions from Catalan templates, shaped by
' the gender, apostrophe and noun settings stored under RAIZ.
Imports Galvelor.GARRATRA.Controles.Rejilla
Imports Galvelor.GARRATRA.Controles.RejillaDetalle
Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.TextBoxes

Imports System.Xml
Imports System.IO

Namespace Ayuda

	''' <summary>
	''' Modal editor form. Each editor, panel and header is added to pnlContenido with BringToFront.
	''' Top- and Left-docked controls are laid out from the back of the z-order, so bringing each
	''' new control to the front stacks them in creation order, top to bottom or left to right. With
	''' the same rule, a Fill editor added after a Right-docked button takes only the space the
	''' button leaves.
	''' </summary>
	Public Class FrmDocAyuda

		''' <summary>
		''' Element names of the document's global settings under the RAIZ root.
		''' </summary>
		Private Const RAIZ As String = "RAIZ"
		Private Const APOSTROF As String = "APOSTROF"
		Private Const MASCULI As String = "MASCULI"
		Private Const SINGULAR As String = "SINGULAR"
		Private Const PLURAL As String = "PLURAL"

		''' <summary>
		''' Element names of the top-level sections under RAIZ.
		''' </summary>
		Private Const INTRO As String = "INTRO"
		Private Const TITULO As String = "TITULO"
		Private Const COLUMNAS As String = "COLUMNAS"
		Private Const BOTONES As String = "BOTONES"
		Private Const PANEL_DETALLE As String = "PANEL_DETALLE"

		''' <summary>
		''' Child element names written for each documented column, button or control.
		''' </summary>
		Private Const NOMBRE As String = "NOMBRE"
		Private Const ORDEN As String = "ORDEN"
		Private Const DESC As String = "DESC"
		Private Const LONGITUD As String = "LONGITUD"
		Private Const OBLIG As String = "OBLIG"
		Private Const TIPO As String = "TIPO"
		Private Const DOMINIO As String = "DOMINIO"
		Private Const EDITABLE_EN_INSERCION As String = "EDITABLE_EN_INSERCION"
		Private Const EDITABLE_EN_MODIFICACION As String = "EDITABLE_EN_MODIFICACION"
		Private Const EDITABLE_EN_MODIFICACION_MULTIPLE As String = "EDITABLE_EN_MODIFICACION_MULTIPLE"

		''' <summary>
		''' Wrapper element that holds the help of the controls inside a TabPage or GroupBox.
		''' </summary>
		Private Const CONTROLES As String = "CONTROLES"

		''' <summary>
		''' Path of the help file, used for loading, saving, and as the starting folder of the
		''' import and search dialogs.
		''' </summary>
		Private FicheroDocXml As String
		''' <summary>
		''' Live model of the help. Created again on every MostrarDocAyuda call and replaced
		''' wholesale by ImportarClic.
		''' </summary>
		Private XmlDoc As XmlDocument

		''' <summary>
		''' Only stores the path. The XML is not read until a MostrarDocAyuda overload runs.
		''' </summary>
		Public Sub New(ByVal pathXML As String)
			InitializeComponent()
			Me.FicheroDocXml = pathXML
			Me.Text = "Ayuda: " & pathXML
		End Sub

		''' <summary>
		''' Every lookup of the settings and sections goes through this path, so a loaded file must
		''' have RAIZ as its root element.
		''' </summary>
		Private Function NodoRaiz() As XmlNode
			Return Me.XmlDoc.SelectSingleNode(RAIZ)
		End Function

		''' <summary>
		''' Documents a single grid: the settings bar, then the introduction, the title and one
		''' block per allowed column. Blocks until the dialog closes.
		''' </summary>
		Public Sub MostrarDocAyuda(ByVal rejilla As Galvelor.GARRATRA.Controles.Rejilla.Rejilla _
		 , ByVal owner As IWin32Window)

			Me.XmlDoc = New XmlDocument
			' With no resolver, Load does not fetch external DTDs or entities named in the file.
			Me.XmlDoc.XmlResolver = Nothing

			' An existing file is reused. AgregarNodo then finds its nodes instead of creating
			' them, so text saved earlier reappears in the editors.
			If File.Exists(Me.FicheroDocXml) Then
				Me.XmlDoc.Load(FicheroDocXml)
			Else
				' InsertBefore with a Nothing reference node appends, so in this empty document
				' the declaration comes first and the RAIZ element follows it.
				Dim xmlDec As XmlDeclaration = Me.XmlDoc.CreateXmlDeclaration("1.0", "utf-8", Nothing)
				Dim elem As XmlElement = Me.XmlDoc.CreateElement(RAIZ)
				Me.XmlDoc.InsertBefore(xmlDec, Me.XmlDoc.DocumentElement)
				Me.XmlDoc.AppendChild(elem)
			End If

			' Must run before any Generar handler can fire, because those handlers read APOSTROF,
			' MASCULI, SINGULAR and PLURAL with SelectSingleNode and no null check.
			AfegirPropietatsElement()
			' The grid section must be built before the detail section. GenerarDescControlClick
			' copies text from the "pnlColumna"/"txtDesc" editors created here.
			Me.AgregarRejilla(rejilla)

			Me.WindowState = FormWindowState.Maximized
			Me.ShowDialog(owner)

		End Sub

		''' <summary>
		''' Same load-or-create sequence as the single-grid overload. It then also documents the
		''' group's button panel and detail panel, in that order below the grid section.
		''' </summary>
		Public Sub MostrarDocAyuda(ByVal rejillaGrupo As Galvelor.GARRATRA.Controles.RejillaDetalle.RejillaGrupo _
		 , ByVal owner As IWin32Window)

			Me.XmlDoc = New XmlDocument
			Me.XmlDoc.XmlResolver = Nothing

			If File.Exists(Me.FicheroDocXml) Then
				Me.XmlDoc.Load(FicheroDocXml)
			Else
				Dim xmlDec As XmlDeclaration = Me.XmlDoc.CreateXmlDeclaration("1.0", "utf-8", Nothing)
				Dim elem As XmlElement = Me.XmlDoc.CreateElement(RAIZ)
				Me.XmlDoc.InsertBefore(xmlDec, Me.XmlDoc.DocumentElement)
				Me.XmlDoc.AppendChild(elem)
			End If

			AfegirPropietatsElement()
			' Builds the column editors first, so detail controls bound to a column can later copy
			' the column description.
			Me.AgregarRejilla(rejillaGrupo.Rejilla)
			Me.AgregarAyudaBotones(rejillaGrupo.PanelBotones)
			Me.AgregarAyudaDetalle(rejillaGrupo.PanelDetalle)

			Me.WindowState = FormWindowState.Maximized
			Me.ShowDialog(owner)

		End Sub

		''' <summary>
		''' Creates the four settings nodes and a 40-pixel bar holding the gender and apostrophe
		''' checkboxes, the singular and plural noun editors, and the Importar button. The bar is
		''' brought to front last, so it docks below any content added earlier and above everything
		''' added later.
		''' </summary>
		Private Sub AfegirPropietatsElement()

			' Gets or creates the settings nodes without a value, so values already saved in the
			' file are kept.
			Dim nodoApostrof As XmlNode = Me.AgregarNodo(Me.NodoRaiz(), APOSTROF)
			Dim nodoMasculi As XmlNode = Me.AgregarNodo(Me.NodoRaiz(), MASCULI)

			Dim nodoSingular As XmlNode = Me.AgregarNodo(Me.NodoRaiz(), SINGULAR)
			Dim nodoPlural As XmlNode = Me.AgregarNodo(Me.NodoRaiz(), PLURAL)

			Dim pnlAcciones As New Panel
			pnlAcciones.Dock = DockStyle.Top
			pnlAcciones.BorderStyle = BorderStyle.FixedSingle
			pnlAcciones.Padding = New Padding(10, 0, 0, 0)
			pnlAcciones.Height = 40

			Dim chkApostrof As New CheckBox

			chkApostrof = Me.AgregarCheck(nodoApostrof, "chkApostrof", "Apostrof")
			chkApostrof.Dock = DockStyle.Left
			pnlAcciones.Controls.Add(chkApostrof)
			chkApostrof.BringToFront()

			Dim chkMasculi As New CheckBox
			chkMasculi = Me.AgregarCheck(nodoMasculi, "chkMasculi", "Masculi")
			chkMasculi.Dock = DockStyle.Left
			pnlAcciones.Controls.Add(chkMasculi)
			chkMasculi.BringToFront()

			Dim txtSingular As TextoCadena = Me.AgregarEditor(nodoSingular, "txtSingular", "Singular:")
			txtSingular.Width = 100
			txtSingular.Dock = DockStyle.Left
			pnlAcciones.Controls.Add(txtSingular)
			txtSingular.BringToFront()

			Dim txtPlural As TextoCadena = Me.AgregarEditor(nodoPlural, "txtPlural", "Plural:")
			txtPlural.Width = 100
			txtPlural.Dock = DockStyle.Left
			pnlAcciones.Controls.Add(txtPlural)
			txtPlural.BringToFront()

			Dim btnImportar As New Button
			btnImportar.Text = "Importar"
			btnImportar.Name = "btnImportar"
			btnImportar.Width = 100
			btnImportar.Dock = DockStyle.Left
			pnlAcciones.Controls.Add(btnImportar)
			btnImportar.BringToFront()
			' Importar swaps the whole document for another file rather than merging it.
			AddHandler btnImportar.Click, AddressOf ImportarClic


			Me.pnlContenido.Controls.Add(pnlAcciones)
			pnlAcciones.BringToFront()

		End Sub

		''' <summary>
		''' Loads the chosen file, writes it over FicheroDocXml at once and closes the form. The
		''' current editors stay bound to nodes of the old document, so nothing typed before the
		''' import is saved. A malformed file only shows the XmlException message and leaves the
		''' document as it was.
		''' </summary>
		Private Sub ImportarClic(ByVal sender As System.Object, ByVal e As System.EventArgs)

			Dim openFD As New Windows.Forms.OpenFileDialog
			openFD.InitialDirectory = Path.GetDirectoryName(FicheroDocXml)
			If openFD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

				Dim docImportado As New XmlDocument
				docImportado.XmlResolver = Nothing
				Try
					docImportado.Load(openFD.FileName)
				Catch ex As XmlException
					MsgBox(ex.Message)
					Return
				End Try
				Me.XmlDoc = docImportado
				Me.XmlDoc.Save(Me.FicheroDocXml)
				Me.Close()

			End If

		End Sub

		''' <summary>
		''' Adds the "Rejilla" header, the multiline introduction editor and, for each
		''' non-prohibited column, a panel holding a name editor, a Buscar button, an optional
		''' Generar button and a description editor. Focus starts on the introduction editor.
		''' </summary>
		Private Sub AgregarRejilla(ByVal rej As Galvelor.GARRATRA.Controles.Rejilla.Rejilla)

			Me.AgregarLabelTitulo("Rejilla")

			Dim nodoIntro As XmlNode = Me.AgregarNodo(Me.NodoRaiz(), INTRO)

			' The title is rewritten from the grid's TituloRejilla on every opening and has no
			' editor. The introduction and the columns keep their stored content.
			Me.AgregarNodo(Me.NodoRaiz(), TITULO, rej.Propiedades.TituloRejilla)
			Dim nodoColumnas As XmlNode = Me.AgregarNodo(Me.NodoRaiz(), COLUMNAS)

			Dim txtIntro As TextoCadena = Me.AgregarEditor(nodoIntro, "txtIntro", "Introducción")
			txtIntro.Multilinea = True
			txtIntro.Height = 100
			txtIntro.Dock = DockStyle.Top
			Me.pnlContenido.Controls.Add(txtIntro)
			txtIntro.BringToFront()
			txtIntro.Select()
			txtIntro.Focus()

			' Columns are documented in the order DameColumnas returns them, and each becomes a
			' child element named after the column.
			Dim cols() As IColumna = rej.DameColumnas

			For Each c As IColumna In cols

				' Prohibited columns get neither a node nor a panel, so Buscar or Generar requests
				' that refer to them find no "pnlColumna" panel.
				If c.Prohibida = False Then

					' The column name is used both as an element name and as the SelectSingleNode
					' XPath, so it must be a valid XML name.
					Dim nodoColumnaActual As XmlNode = Me.AgregarNodo(nodoColumnas, c.Nombre)

					Dim nodoColumnaNombre As XmlNode = Me.AgregarNodo(nodoColumnaActual, NOMBRE)
					Dim nodoColumnaDesc As XmlNode = Me.AgregarNodo(nodoColumnaActual, DESC)

					Dim pnlColumna As New Panel
					pnlColumna.Name = "pnlColumna" + c.Nombre
					pnlColumna.Dock = DockStyle.Top
					pnlColumna.Height = 50

					Dim txtNomColActual As TextoCadena
					txtNomColActual = Me.AgregarEditor(nodoColumnaNombre, "txtNom" + c.Nombre, "Nombre columna '" + c.Nombre + "':")
					txtNomColActual.Width = 200
					txtNomColActual.Dock = DockStyle.Left
					' An empty stored name is filled with the normalized column header. The
					' handler is already attached, so this default is also written into the NOMBRE
					' node.
					If nodoColumnaNombre.InnerText = "" Then
						txtNomColActual.Text = Util.NormalizarCabecera(c.Nombre)
					Else
						txtNomColActual.Text = nodoColumnaNombre.InnerText
					End If
					pnlColumna.Controls.Add(txtNomColActual)
					txtNomColActual.BringToFront()

					Dim btnBuscar As New Button
					btnBuscar.Name = "btnBuscar" + c.Nombre
					btnBuscar.Text = "Buscar"
					btnBuscar.Tag = c
					btnBuscar.Dock = DockStyle.Right
					pnlColumna.Controls.Add(btnBuscar)
					btnBuscar.BringToFront()
					AddHandler btnBuscar.Click, AddressOf BuscarDescColumnaClick

					' Only these two audit columns have a fixed description template, in
					' GenerarDescColumnaClick.
					If c.Nombre = "USUARI_MODIFICACIO" Or c.Nombre = "DATA_MODIFICACIO" Then
						Dim btnAutoGen As New Button
						btnAutoGen.Name = "btnAutGen" + c.Nombre
						btnAutoGen.Text = "Generar"
						btnAutoGen.Tag = c
						btnAutoGen.Dock = DockStyle.Right
						pnlColumna.Controls.Add(btnAutoGen)
						btnAutoGen.BringToFront()
						AddHandler btnAutoGen.Click, AddressOf GenerarDescColumnaClick
					End If


					Dim txtDesc As TextoCadena = Me.AgregarEditor(nodoColumnaDesc, "txtDesc" + c.Nombre, "Descripción columna '" + c.Nombre + "':")
					txtDesc.Multilinea = True
					txtDesc.Dock = DockStyle.Fill
					pnlColumna.Controls.Add(txtDesc)
					txtDesc.BringToFront()

					Me.pnlContenido.Controls.Add(pnlColumna)
					pnlColumna.BringToFront()

				End If
			Next

		End Sub

		''' <summary>
		''' Asks FrmSeleccionAyuda for a description of the same column name, searching from the
		''' help file's folder. A non-empty answer replaces the column's description editor text,
		''' and through TextoCambiado it also replaces the DESC node. Any failure is shown in a
		''' message box.
		''' </summary>
		Private Sub BuscarDescColumnaClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

			Try
				Dim col As IColumna = CType(CType(sender, Button).Tag, IColumna)

				Dim ayuda As String = FrmSeleccionAyuda.ObtenerAyuda(Path.GetDirectoryName(FicheroDocXml), col.Nombre)
				If ayuda <> "" Then
					' Finds the editor by the naming scheme used in AgregarRejilla: panel
					' "pnlColumna" + name, then editor "txtDesc" + name.
					CType(CType(Me.pnlContenido.Controls.Item("pnlColumna" + col.Nombre), Panel).Controls("txtDesc" + col.Nombre), TextoCadena).Text = ayuda
				End If
			Catch ex As Exception
				MsgBox(ex.ToString())
			End Try

		End Sub

		''' <summary>
		''' Fills an audit column's description from a template. :EL ELEMENT becomes "l'" + singular
		''' when Apostrof is checked, otherwise "el " or "la " + singular depending on Masculi.
		''' Example: for DATA_MODIFICACIO, not masculine, no apostrophe and singular "Factura", the
		''' result is "Data en la que s'ha modificat la factura per última vegada."
		''' </summary>
		Private Sub GenerarDescColumnaClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

			Try
				Dim col As IColumna = CType(CType(sender, Button).Tag, IColumna)
				Dim txtDesc As TextoCadena = CType(CType(Me.pnlContenido.Controls.Item("pnlColumna" + col.Nombre), Panel).Controls("txtDesc" + col.Nombre), TextoCadena)


				' An empty node counts as False. Otherwise the text is the Boolean.ToString
				' written by CheckCambiada, so CType parses "True" or "False".
				Dim esApostrof As Boolean = Not Me.NodoRaiz().SelectSingleNode(APOSTROF).InnerText = "" AndAlso CType(Me.NodoRaiz().SelectSingleNode(APOSTROF).InnerText, Boolean)
				Dim genereMasculi As Boolean = Not Me.NodoRaiz().SelectSingleNode(MASCULI).InnerText = "" AndAlso CType(Me.NodoRaiz().SelectSingleNode(MASCULI).InnerText, Boolean)

				Dim textoSingular As String = Me.NodoRaiz().SelectSingleNode(SINGULAR).InnerText.ToLower
				Dim textoPlural As String = Me.NodoRaiz().SelectSingleNode(PLURAL).InnerText.ToLower

				Dim DescrCol As String = ""
				If col.Nombre = "USUARI_MODIFICACIO" Then
					DescrCol = "Últim usuari que ha modificat :EL ELEMENT."
				ElseIf col.Nombre = "DATA_MODIFICACIO" Then
					DescrCol = "Data en la que s'ha modificat :EL ELEMENT per última vegada."
				End If
				If Not esApostrof Then
					If genereMasculi Then
						DescrCol = DescrCol.Replace(":EL ELEMENT", "el " + textoSingular)
					Else
						DescrCol = DescrCol.Replace(":EL ELEMENT", "la " + textoSingular)
					End If
				Else
					DescrCol = DescrCol.Replace(":EL ELEMENT", "l'" + textoSingular)
				End If
				txtDesc.Text = DescrCol

			Catch ex As Exception
				MsgBox(ex.ToString())
			End Try

		End Sub

		''' <summary>
		''' Adds the "Botones" header and, for each visible Boton in the panel, a node named after
		''' the button holding its caption and a description editor with a Generar button. Controls
		''' of other types are ignored.
		''' </summary>
		Private Sub AgregarAyudaBotones(ByVal panelBotones As Panel)

			Me.AgregarLabelTitulo("Botones")

			Dim nodoBotones As XmlNode = Me.AgregarNodo(Me.NodoRaiz(), BOTONES)

			For Each ctrl As Control In panelBotones.Controls
				If TypeOf (ctrl) Is Boton Then
					Dim bot As Boton = CType(ctrl, Boton)
					If bot.Visible = True Then

						Dim nodoBoton As XmlNode = Me.AgregarNodo(nodoBotones, bot.Name)
						' The caption is refreshed on every opening and "&" mnemonic markers are
						' stripped, so "&Eliminar" is stored as "Eliminar".
						Dim nodoNom As XmlNode = Me.AgregarNodo(nodoBoton, NOMBRE, bot.DameTextoBoton.Replace("&", ""))
						Dim nodoDesc As XmlNode = Me.AgregarNodo(nodoBoton, DESC)

						Dim pnlBoton As New Panel
						pnlBoton.Name = "pnlBoton" + bot.Name
						pnlBoton.Dock = DockStyle.Top
						pnlBoton.Height = 50

						Dim btnAutoGen As New Button
						btnAutoGen.Name = "btnAutGen" + bot.Name
						btnAutoGen.Text = "Generar"
						btnAutoGen.Tag = bot
						btnAutoGen.Dock = DockStyle.Right
						pnlBoton.Controls.Add(btnAutoGen)
						btnAutoGen.BringToFront()
						AddHandler btnAutoGen.Click, AddressOf GenerarDescBotonClick

						Dim txtDesc As TextoCadena
						txtDesc = Me.AgregarEditor(nodoDesc, "txtDescBoton" + bot.Name, "Descripción boton '" + bot.DameTextoBoton + "':")
						txtDesc.Multilinea = True
						txtDesc.Dock = DockStyle.Fill
						pnlBoton.Controls.Add(txtDesc)
						txtDesc.BringToFront()

						Me.pnlContenido.Controls.Add(pnlBoton)
						pnlBoton.BringToFront()

					End If
				End If
			Next


		End Sub

		''' <summary>
		''' The button's Name picks the template and also rebuilds the editor names
		''' "pnlBoton"/"txtDescBoton" used in AgregarAyudaBotones. Setting Text writes the result
		''' into the DESC node.
		''' </summary>
		Private Sub GenerarDescBotonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
			Dim bot As Boton = CType(CType(sender, Button).Tag, Boton)
			Dim txtDesc As TextoCadena = CType(CType(Me.pnlContenido.Controls.Item("pnlBoton" + bot.Name), Panel).Controls("txtDescBoton" + bot.Name), TextoCadena)
			txtDesc.Text = Me.GenerarDescBoto(bot.Name)
		End Sub

		''' <summary>
		''' Returns a Catalan description for the four standard buttons, filling the placeholders
		''' from the settings. For any other name, DescrBoto stays empty and every Replace leaves it
		''' empty.
		''' </summary>
		Private Function GenerarDescBoto(ByVal nomBoto As String) As String

			Dim esApostrof As Boolean = Not Me.NodoRaiz().SelectSingleNode(APOSTROF).InnerText = "" AndAlso CType(Me.NodoRaiz().SelectSingleNode(APOSTROF).InnerText, Boolean)
			Dim genereMasculi As Boolean = Not Me.NodoRaiz().SelectSingleNode(MASCULI).InnerText = "" AndAlso CType(Me.NodoRaiz().SelectSingleNode(MASCULI).InnerText, Boolean)

			Dim textoSingular As String = Me.NodoRaiz().SelectSingleNode(SINGULAR).InnerText.ToLower
			Dim textoPlural As String = Me.NodoRaiz().SelectSingleNode(PLURAL).InnerText.ToLower

			Dim DescrBoto As String = ""

			Select Case nomBoto
				Case "btnModificar"
					DescrBoto = "Aquest botó permet modificar :EL ELEMENT :SELECCIONAT a la graella. Quan es prem el botó, s'obre el formulari d’edició :DEL ELEMENT en mode modificació. "
					DescrBoto += "En cas que hi hagin :VARIS :PLURAL :SELECCIONATS, s'obre el formulari en mode modificació múltiple."
				Case "btnInsertar"
					DescrBoto = "Aquest botó permet afegir :UN NOU ELEMENT. Quan es prem el botó, s'obre el formulari d’inserció :DEL ELEMENT. "
					DescrBoto += "En el mode inserció, tots els camps del formulari apareixen buits. L'usuari ha d'omplir, com a mínim, tots els camps que són obligatoris."
				Case "btnDuplicar"
					DescrBoto = "Aquest botó permet afegir :UN NOU ELEMENT a partir de les dades :D'UN ALTRE. Quan es prem el botó, s'obre el formulari d’inserció :DEL ELEMENT. "
					DescrBoto += "Quan es duplica :UN ELEMENT, tots els camps del formulari apareixen omplerts amb els valors :DEL ELEMENT :SELECCIONAT. "
					DescrBoto += "L'usuari ha de modificar, com a mínim, tos els camps que formen part de l'identificador :DEL ELEMENT."
				Case "btnEliminar"
					DescrBoto = "Aquest botó permet eliminar :ELS ELEMENTS que estiguin :SELECCIONATS a la graella en aquell moment. Prèviament es mostra un missatge que demana la confirmació de l'eliminació."
			End Select

			' Article placeholders depend on the apostrophe first and on gender second. With
			' Apostrof unchecked, Masculi checked and singular "client", ":DEL ELEMENT" becomes
			' "del client" and ":EL ELEMENT" becomes "el client".
			If esApostrof = False Then
				If genereMasculi Then
					DescrBoto = DescrBoto.Replace(":DEL ELEMENT", "del " + textoSingular)
					DescrBoto = DescrBoto.Replace(":EL ELEMENT", "el " + textoSingular)
				Else
					DescrBoto = DescrBoto.Replace(":DEL ELEMENT", "de la " + textoSingular)
					DescrBoto = DescrBoto.Replace(":EL ELEMENT", "la " + textoSingular)
				End If
			Else
				DescrBoto = DescrBoto.Replace(":DEL ELEMENT", "de l'" + textoSingular)
				DescrBoto = DescrBoto.Replace(":EL ELEMENT", "l'" + textoSingular)
			End If

			' The remaining placeholders agree only with gender. With Masculi unchecked, ":UN NOU
			' ELEMENT" becomes "una nova " + singular.
			If genereMasculi Then
				DescrBoto = DescrBoto.Replace(":ELS ELEMENTS", "els " + textoPlural)
				DescrBoto = DescrBoto.Replace(":UN ELEMENT", "un " + textoSingular)
				' ":SELECCIONATS" has to be replaced before ":SELECCIONAT". In the reverse order
				' the shorter token would match inside the longer one and leave a stray "S".
				DescrBoto = DescrBoto.Replace(":SELECCIONATS", "seleccionats")
				DescrBoto = DescrBoto.Replace(":SELECCIONAT", "seleccionat")
				DescrBoto = DescrBoto.Replace(":VARIS", "varis")
				DescrBoto = DescrBoto.Replace(":UN NOU ELEMENT", "un nou " + textoSingular)
				DescrBoto = DescrBoto.Replace(":D'UN ALTRE", "d'un altre")
			Else
				DescrBoto = DescrBoto.Replace(":ELS ELEMENTS", "les " + textoPlural)
				DescrBoto = DescrBoto.Replace(":UN ELEMENT", "una " + textoSingular)
				DescrBoto = DescrBoto.Replace(":SELECCIONATS", "seleccionades")
				DescrBoto = DescrBoto.Replace(":SELECCIONAT", "seleccionada")
				DescrBoto = DescrBoto.Replace(":VARIS", "vàries")
				DescrBoto = DescrBoto.Replace(":UN NOU ELEMENT", "una nova " + textoSingular)
				DescrBoto = DescrBoto.Replace(":D'UN ALTRE", "d'una altra")
			End If

			' Done last because no other token contains ":PLURAL".
			DescrBoto = DescrBoto.Replace(":PLURAL", textoPlural)

			Return DescrBoto

		End Function

		''' <summary>
		''' Adds the "Panel detalle" header and documents the panel's controls recursively under the
		''' PANEL_DETALLE node.
		''' </summary>
		Private Sub AgregarAyudaDetalle(ByVal panel As Panel)

			Me.AgregarLabelTitulo("Panel detalle")

			Dim nodoPanel As XmlNode = Me.AgregarNodo(Me.NodoRaiz(), PANEL_DETALLE)

			Me.AgregarAyudaControl(nodoPanel, panel)

		End Sub

		''' <summary>
		''' Identifier of a control in the detail panel: the names of its UserControl ancestors
		''' joined with dots, then its own name. It is used as an element name and inside editor and
		''' panel names.
		''' </summary>
		Private Function ObtenerNombre(ByVal ctrl As Control) As String
			Return Me.PadresUsrCtrl(ctrl.Parent) + ctrl.Name
		End Function

		''' <summary>
		''' Climbs the parents until it reaches Nothing or the PanelDetalle. Only UserControl
		''' ancestors add to the prefix. Example: txtA inside GroupBox g inside UserControl ucB
		''' gives "ucB." and then "ucB.txtA".
		''' </summary>
		Private Function PadresUsrCtrl(ByVal ctrlPadre As Control) As String
			If ctrlPadre Is Nothing OrElse TypeOf (ctrlPadre) Is PanelDetalle Then
				Return ""
			ElseIf TypeOf (ctrlPadre) Is UserControl Then
				Return Me.PadresUsrCtrl(ctrlPadre.Parent) + ctrlPadre.Name + "."
			Else
				Return Me.PadresUsrCtrl(ctrlPadre.Parent)
			End If
		End Function

		''' <summary>
		''' Recursive walk of the detail panel. Input controls, grids and grid groups become
		''' documented entries. TabPages and GroupBoxes become nested nodes with a CONTROLES
		''' wrapper. Any other control is transparent: its children are documented directly under
		''' the current parent node. Children are always visited in the order of their tab index
		''' key.
		''' </summary>
		Private Sub AgregarAyudaControl(ByVal nodoPadre As XmlNode, ByVal ctrl As Control)

			If TypeOf (ctrl) Is TextoBase Then

				Dim txtBase As TextoBase = CType(ctrl, TextoBase)
				Dim nombreCtrl As String = Me.ObtenerNombre(txtBase)

				' Type-specific data (TIPO, LONGITUD, DOMINIO, OBLIG, ORDEN, editability) is
				' overwritten on every opening. Only DESC keeps what the user wrote.
				Dim nodoActual As XmlNode = Me.AgregarNodo(nodoPadre, nombreCtrl)
				Dim nodoNom As XmlNode
				' The stored name always ends in exactly one added colon: "Nom" becomes "Nom:",
				' and "Nom:" is kept as it is.
				If txtBase.Titulo.EndsWith(":") Then
					nodoNom = Me.AgregarNodo(nodoActual, NOMBRE, txtBase.Titulo)
				Else
					nodoNom = Me.AgregarNodo(nodoActual, NOMBRE, txtBase.Titulo + ":")
				End If
				Dim nodoDesc As XmlNode = Me.AgregarNodo(nodoActual, DESC)

				If TypeOf (txtBase) Is TextoNumerico Then
					Dim txt As TextoNumerico = CType(txtBase, TextoNumerico)
					Dim nodoTipo As XmlNode = Me.AgregarNodo(nodoActual, TIPO, "Numèric")
					' Length is written as integers, then decimals. For example, 8 and 2 give
					' "8,2". When both are 0, the node is not created.
					If (txt.NumeroDecimales + txt.NumeroEnteros) > 0 Then
						Dim nodoLong As XmlNode = Me.AgregarNodo(nodoActual, LONGITUD, txt.NumeroEnteros & "," & txt.NumeroDecimales)
					End If
				ElseIf TypeOf (txtBase) Is TextoFichero Then
					Dim nodoTipo As XmlNode = Me.AgregarNodo(nodoActual, TIPO, "Selector de fitxer")
				ElseIf TypeOf (txtBase) Is TextoLinkBox Then
					Dim nodoTipo As XmlNode = Me.AgregarNodo(nodoActual, TIPO, "Selector editor")
				ElseIf TypeOf (txtBase) Is TextoComboBox Then
					Dim txt As TextoComboBox = CType(txtBase, TextoComboBox)
					Dim nodoTipo As XmlNode = Me.AgregarNodo(nodoActual, TIPO, "Desplegable")
					' A domain is only listed for combos filled by hand. Data-bound combos and
					' empty combos get no DOMINIO node.
					If txt.DataSource Is Nothing AndAlso txt.Items.Count > 0 Then
						Dim nodoDominio As XmlNode = Me.AgregarNodo(nodoActual, DOMINIO)
						' Clears the values saved earlier, so the list always matches the current
						' items and does not keep growing.
						nodoDominio.RemoveAll()

						' The first item decides how all items are read. If it is neither a
						' Decimal/String pair nor a String, DOMINIO stays empty.
						If TypeOf (txt.Items.Item(0)) Is KeyValuePair(Of Decimal, String) Then
							For Each elem As KeyValuePair(Of Decimal, String) In txt.Items
								' The name is numbered from the current child count, so the items
								' become VAL_1, VAL_2, and so on, in item order.
								Dim nodoActdominio As XmlNode = Me.AgregarNodo(nodoDominio, "VAL_" + (nodoDominio.ChildNodes.Count + 1).ToString, elem.Value)
							Next
						ElseIf TypeOf (txt.Items.Item(0)) Is String Then
							For Each elem As String In txt.Items
								Dim nodoActdominio As XmlNode = Me.AgregarNodo(nodoDominio, "VAL_" + (nodoDominio.ChildNodes.Count + 1).ToString, elem)
							Next
						End If
					End If
				ElseIf TypeOf (txtBase) Is TextoCheckBox Then
					' A checkbox always documents the fixed two-value domain Sí/No.
					Dim nodoTipo As XmlNode = Me.AgregarNodo(nodoActual, TIPO, "Marcador")
					Dim nodoDominio As XmlNode = Me.AgregarNodo(nodoActual, DOMINIO)
					Dim nodoActdominio1 As XmlNode = Me.AgregarNodo(nodoDominio, "VAL_1", "Sí")
					Dim nodoActdominio2 As XmlNode = Me.AgregarNodo(nodoDominio, "VAL_2", "No")
				ElseIf TypeOf (txtBase) Is TextoFecha Then
					Dim nodoTipo As XmlNode = Me.AgregarNodo(nodoActual, TIPO, "Data")
				ElseIf TypeOf (txtBase) Is TextoCadena Then
					Dim txt As TextoCadena = CType(txtBase, TextoCadena)
					Dim nodoTipo As XmlNode = Me.AgregarNodo(nodoActual, TIPO, "Text")
					' A maximum of 0 or Integer.MaxValue is treated as no limit, so no LONGITUD
					' node is written.
					If txt.LongitudMaxima <> 0 And txt.LongitudMaxima <> Integer.MaxValue Then
						Dim nodoLong As XmlNode = Me.AgregarNodo(nodoActual, LONGITUD, CStr(txt.LongitudMaxima))
					End If
				End If

				' OBLIG is the inverse of PermiteNulos, stored as "True" or "False".
				Dim nodoObli As XmlNode = Me.AgregarNodo(nodoActual, OBLIG, (Not txtBase.PermiteNulos()).ToString)
				Dim nodoOrden As XmlNode = Me.AgregarNodo(nodoActual, ORDEN, Util.DameTabIndex(txtBase))
				Dim nodoEditableEnInsercion As XmlNode = Me.AgregarNodo(nodoActual, EDITABLE_EN_INSERCION, txtBase.EditableEnInsercion.ToString)
				Dim nodoEditableEnModificacion As XmlNode = Me.AgregarNodo(nodoActual, EDITABLE_EN_MODIFICACION, txtBase.EditableEnModificacion.ToString)
				Dim nodoEditableEnModificacionMultiple As XmlNode = Me.AgregarNodo(nodoActual, EDITABLE_EN_MODIFICACION_MULTIPLE, txtBase.EditableEnModificacionMultiple.ToString)

				Dim pnlControl As New Panel
				pnlControl.Name = "pnlControl" + nombreCtrl
				pnlControl.Dock = DockStyle.Top
				pnlControl.Height = 50

				' The Generar button needs a column name, because GenerarDescControlClick finds the
				' source text through it.
				If Not TypeOf (txtBase) Is TextoLinkBox AndAlso txtBase.NombreColumna <> "" Then

					Dim btnAutoGen As New Button
					btnAutoGen.Name = "btnAutGen" + nombreCtrl
					btnAutoGen.Text = "Generar"
					btnAutoGen.Tag = txtBase
					btnAutoGen.Dock = DockStyle.Right
					pnlControl.Controls.Add(btnAutoGen)
					btnAutoGen.BringToFront()
					AddHandler btnAutoGen.Click, AddressOf GenerarDescControlClick

				End If

				Dim txtDesc As TextoCadena = Me.AgregarEditor(nodoDesc, "txtDescControl" + nombreCtrl, txtBase.Titulo)
				txtDesc.Multilinea = True
				txtDesc.Height = 50
				txtDesc.Dock = DockStyle.Fill
				pnlControl.Controls.Add(txtDesc)
				txtDesc.BringToFront()

				Me.pnlContenido.Controls.Add(pnlControl)
				pnlControl.BringToFront()

			ElseIf TypeOf (ctrl) Is Galvelor.GARRATRA.Controles.Rejilla.Rejilla Then

				Dim rej As Galvelor.GARRATRA.Controles.Rejilla.Rejilla = CType(ctrl, Galvelor.GARRATRA.Controles.Rejilla.Rejilla)
				Dim nombreCtrl As String = Me.ObtenerNombre(rej)

				Dim nodoActual As XmlNode = Me.AgregarNodo(nodoPadre, nombreCtrl)
				Dim nodoNom As XmlNode = Me.AgregarNodo(nodoActual, NOMBRE, rej.Propiedades.TituloRejilla + ":")
				Dim nodoDesc As XmlNode = Me.AgregarNodo(nodoActual, DESC)
				Dim nodoOrden As XmlNode = Me.AgregarNodo(nodoActual, ORDEN, Util.DameTabIndex(ctrl))
				Dim nodoTipo As XmlNode = Me.AgregarNodo(nodoActual, TIPO, "Graella")

				Dim txtDesc As TextoCadena = Me.AgregarEditor(nodoDesc, "txtDescControl" + nombreCtrl, rej.Propiedades.TituloRejilla)
				txtDesc.Multilinea = True
				txtDesc.Height = 50
				txtDesc.Dock = DockStyle.Top
				Me.pnlContenido.Controls.Add(txtDesc)
				txtDesc.BringToFront()

			ElseIf TypeOf (ctrl) Is RejillaGrupo Then

				Dim rej As RejillaGrupo = CType(ctrl, RejillaGrupo)
				Dim nombreCtrl As String = Me.ObtenerNombre(rej)

				Dim nodoActual As XmlNode = Me.AgregarNodo(nodoPadre, nombreCtrl)
				Dim nodoNom As XmlNode = Me.AgregarNodo(nodoActual, NOMBRE, rej.TituloRejilla + ":")
				Dim nodoDesc As XmlNode = Me.AgregarNodo(nodoActual, DESC)
				Dim nodoOrden As XmlNode = Me.AgregarNodo(nodoActual, ORDEN, Util.DameTabIndex(ctrl))
				Dim nodoTipo As XmlNode = Me.AgregarNodo(nodoActual, TIPO, "Graella-detall")

				Dim txtDesc As TextoCadena = Me.AgregarEditor(nodoDesc, "txtDescControl" + nombreCtrl, rej.TituloRejilla)
				txtDesc.Multilinea = True
				txtDesc.Height = 50
				txtDesc.Dock = DockStyle.Top
				Me.pnlContenido.Controls.Add(txtDesc)
				txtDesc.BringToFront()

			ElseIf TypeOf (ctrl) Is TabPage Then

				Dim tab As TabPage = CType(ctrl, TabPage)
				Dim nombreCtrl As String = Me.ObtenerNombre(tab)

				Dim nodoActual As XmlNode = Me.AgregarNodo(nodoPadre, nombreCtrl)
				' The attribute tells a container node apart from a documented control node when
				' the XML is read.
				Me.AgregarAtributo(nodoActual, "TIPO_CONTENEDOR", "TabPage")

				Dim nodoNom As XmlNode = Me.AgregarNodo(nodoActual, NOMBRE, tab.Text)
				Dim nodoOrden As XmlNode = Me.AgregarNodo(nodoActual, ORDEN, Util.DameTabIndex(ctrl))

				Dim nodoCtrls As XmlNode = Me.AgregarNodo(nodoActual, CONTROLES)

				' The key is the tab index text, so children are sorted by that key and not by
				' their order in Controls.
				Dim ctrlsOrdenados As New Generic.SortedList(Of String, Control)
				For Each ct As Control In ctrl.Controls
					Try
						ctrlsOrdenados.Add(Util.DameTabIndex(ct), ct)
					Catch ex As Exception
						' SortedList.Add throws on a duplicate key. This turns it into a message
						' naming the control and the repeated tab index, and aborts the whole
						' walk.
						Throw New Exception("El control " + ct.Name + " tiene el tabIndex repetido (" + Util.DameTabIndex(ct) + ")")
					End Try
				Next

				For Each ct As Control In ctrlsOrdenados.Values
					Me.AgregarAyudaControl(nodoCtrls, ct)
				Next

				' A tab with no documented content gets its own description editor instead. The
				' check runs after the recursion and also counts children kept from a previously
				' saved file.
				If nodoCtrls.ChildNodes.Count = 0 Then

					Dim nodoDesc As XmlNode = Me.AgregarNodo(nodoActual, DESC)

					Dim pnlControl As New Panel
					pnlControl.Name = "pnlControl" + nombreCtrl
					pnlControl.Dock = DockStyle.Top
					pnlControl.Height = 50

					Dim txtDesc As TextoCadena = Me.AgregarEditor(nodoDesc, "txtDescControl" + nombreCtrl, tab.Text)
					txtDesc.Multilinea = True
					txtDesc.Height = 50
					txtDesc.Dock = DockStyle.Fill
					pnlControl.Controls.Add(txtDesc)
					txtDesc.BringToFront()
					Me.pnlContenido.Controls.Add(pnlControl)
					pnlControl.BringToFront()
				End If

			ElseIf TypeOf (ctrl) Is GroupBox Then

				Dim group As GroupBox = CType(ctrl, GroupBox)
				Dim nombreCtrl As String = Me.ObtenerNombre(group)

				Dim nodoActual As XmlNode = Me.AgregarNodo(nodoPadre, nombreCtrl)
				Me.AgregarAtributo(nodoActual, "TIPO_CONTENEDOR", "GroupBox")

				Dim nodoNom As XmlNode = Me.AgregarNodo(nodoActual, NOMBRE, group.Text)
				Dim nodoOrden As XmlNode = Me.AgregarNodo(nodoActual, ORDEN, Util.DameTabIndex(ctrl))

				Dim nodoCtrls As XmlNode = Me.AgregarNodo(nodoActual, CONTROLES)

				Dim ctrlsOrdenados As New Generic.SortedList(Of String, Control)
				For Each ct As Control In ctrl.Controls
					Try
						ctrlsOrdenados.Add(Util.DameTabIndex(ct), ct)
					Catch ex As Exception
						Throw New Exception("El control " + ct.Name + " tiene el tabIndex repetido (" + Util.DameTabIndex(ct) + ")")
					End Try
				Next

				For Each ct As Control In ctrlsOrdenados.Values
					Me.AgregarAyudaControl(nodoCtrls, ct)
				Next

			Else

				'Miramos si hay más de un nivel en el interior del panel detalle
				Dim ctrlsOrdenados As New Generic.SortedList(Of String, Control)
				For Each ct As Control In ctrl.Controls
					Try
						ctrlsOrdenados.Add(Util.DameTabIndex(ct), ct)
					Catch ex As Exception
						Throw New Exception("El control " + ct.Name + " tiene el tabIndex repetido (" + Util.DameTabIndex(ct) + ")")
					End Try
				Next

				' Children of a plain container are attached to nodoPadre, so layout panels add no
				' level to the XML.
				For Each ct As Control In ctrlsOrdenados.Values
					Me.AgregarAyudaControl(nodoPadre, ct)
				Next

			End If

		End Sub

		''' <summary>
		''' Copies the description of the column the control is bound to (NombreColumna) into the
		''' control's own description. If that column has no panel, as when there is no grid section
		''' or the column is prohibited, the lookup fails and the exception is shown in a message
		''' box.
		''' </summary>
		Private Sub GenerarDescControlClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

			Try
				Dim txt As TextoBase = CType(CType(sender, Button).Tag, TextoBase)
				Dim nomCol As String = txt.NombreColumna
				Dim txtDescCol As TextoCadena = CType(CType(Me.pnlContenido.Controls.Item("pnlColumna" + nomCol), Panel).Controls("txtDesc" + nomCol), TextoCadena)
				CType(CType(Me.pnlContenido.Controls.Item("pnlControl" + Me.ObtenerNombre(txt)), Panel).Controls("txtDescControl" + Me.ObtenerNombre(txt)), TextoCadena).Text = txtDescCol.Text
			Catch ex As Exception
				MsgBox(ex.ToString())
			End Try

		End Sub

		''' <summary>
		''' Get-or-create: returns the first child matching nombreNodo as an XPath, or appends a new
		''' empty element. Calling it again therefore never duplicates a node and never changes
		''' existing text.
		''' </summary>
		Private Function AgregarNodo(ByVal nodoBase As XmlNode, ByVal nombreNodo As String) As XmlNode
			Dim nodoActual As XmlNode = nodoBase.SelectSingleNode(nombreNodo)
			If nodoActual Is Nothing Then
				nodoActual = Me.XmlDoc.CreateNode(XmlNodeType.Element, nombreNodo, Me.XmlDoc.NamespaceURI)
				nodoBase.AppendChild(nodoActual)
			End If
			Return nodoActual
		End Function

		''' <summary>
		''' Same get-or-create, but always overwrites the node's text with valor. Used for data
		''' recomputed from the controls on each opening.
		''' </summary>
		Private Function AgregarNodo(ByVal nodoBase As XmlNode, ByVal nombreNodo As String, ByVal valor As String) As XmlNode
			Dim nodoActual As XmlNode = nodoBase.SelectSingleNode(nombreNodo)
			If nodoActual Is Nothing Then
				nodoActual = Me.XmlDoc.CreateNode(XmlNodeType.Element, nombreNodo, Me.XmlDoc.NamespaceURI)
				nodoBase.AppendChild(nodoActual)
			End If
			nodoActual.InnerText = valor
			Return nodoActual
		End Function

		''' <summary>
		''' Get-or-create for an attribute. The value is always overwritten.
		''' </summary>
		Private Function AgregarAtributo(ByVal nodoBase As XmlNode, ByVal nombreAtributo As String, ByVal valor As String) As XmlNode
			Dim nodoActual As XmlAttribute = nodoBase.Attributes(nombreAtributo)
			If nodoActual Is Nothing Then
				nodoActual = Me.XmlDoc.CreateAttribute(nombreAtributo)

				nodoBase.Attributes.Append(nodoActual)
			End If
			nodoActual.InnerText = valor
			Return nodoActual
		End Function

		''' <summary>
		''' Builds a backslash-separated path from the topmost ancestor down to the node, recursing
		''' until a node has no parent.
		''' </summary>
		Public Function ObtenerXPath(ByVal nodo As XmlNode) As String

			If nodo.ParentNode Is Nothing Then
				Return nodo.Name
			Else
				Return Me.ObtenerXPath(nodo.ParentNode) + "\" + nodo.Name
			End If

		End Function

		''' <summary>
		''' Adds a 10-pixel spacer and then a blue section header with white text, both docked to
		''' the top.
		''' </summary>
		Private Sub AgregarLabelTitulo(ByVal textoTitulo As String)

			Dim pnl As New Panel
			pnl.Height = 10
			pnl.Dock = DockStyle.Top
			Me.pnlContenido.Controls.Add(pnl)
			pnl.BringToFront()

			Dim lbl As New Label
			lbl.Text = textoTitulo
			lbl.TextAlign = ContentAlignment.MiddleLeft
			lbl.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 13)
			lbl.AutoSize = False
			lbl.Height = 25
			lbl.Dock = DockStyle.Top
			lbl.BackColor = Color.Blue
			lbl.ForeColor = Color.White
			Me.pnlContenido.Controls.Add(lbl)
			lbl.BringToFront()

		End Sub

		''' <summary>
		''' Adds a 4-pixel spacer to pnlContenido and returns an unplaced editor bound to the node
		''' through its Tag. The caller sets its dock and parent.
		''' </summary>
		Private Function AgregarEditor(ByVal nodoAsociado As XmlNode, ByVal nombreCtrl As String, ByVal textoTitulo As String) As TextoCadena

			Dim pnlSpace As New Panel
			pnlSpace.Height = 4
			pnlSpace.Dock = DockStyle.Top
			Me.pnlContenido.Controls.Add(pnlSpace)
			pnlSpace.BringToFront()

			Dim txt As New TextoCadena
			txt.Titulo = textoTitulo
			txt.Name = nombreCtrl
			' Text is loaded before the handler is attached, so the initial fill is not written
			' back to the node.
			txt.Text = nodoAsociado.InnerText
			txt.Tag = nodoAsociado
			' From here on, every change to the editor, typed or set by code, updates the bound
			' node.
			AddHandler txt.TextChanged, AddressOf TextoCambiado

			Return txt

		End Function

		''' <summary>
		''' Creates a checkbox bound to its node. The initial state is read before the handler is
		''' attached: an empty node means unchecked, otherwise "True"/"False" is parsed.
		''' </summary>
		Private Function AgregarCheck(ByVal nodoAsociado As XmlNode, ByVal nombreCtrl As String, ByVal textoTitulo As String) As CheckBox

			Dim chk As New CheckBox With {.Text = textoTitulo, .Name = nombreCtrl}
			chk.Checked = nodoAsociado.InnerText <> "" AndAlso CType(nodoAsociado.InnerText, Boolean)
			chk.Tag = nodoAsociado
			AddHandler chk.CheckedChanged, AddressOf CheckCambiada
			Return chk

		End Function

		''' <summary>
		''' Mirrors the editor text into the node kept in its Tag, so the document always holds the
		''' latest edits.
		''' </summary>
		Private Sub TextoCambiado(ByVal sender As Object, ByVal e As System.EventArgs)
			Dim txt As TextoCadena = CType(sender, TextoCadena)
			CType(txt.Tag, XmlNode).InnerText = txt.Text
		End Sub


		''' <summary>
		''' Stores "True" or "False", the format GenerarDescBoto, GenerarDescColumnaClick and
		''' AgregarCheck parse back.
		''' </summary>
		Private Sub CheckCambiada(ByVal sender As Object, ByVal e As System.EventArgs)
			Dim chk As CheckBox = CType(sender, CheckBox)
			CType(chk.Tag, XmlNode).InnerText = chk.Checked.ToString
		End Sub

		''' <summary>
		''' Writes the whole document, including values recomputed from the controls, over the help
		''' file.
		''' </summary>
		Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
		 Handles btnAceptar.Click
			Me.XmlDoc.Save(Me.FicheroDocXml)
			Me.Close()
		End Sub

		''' <summary>
		''' Closes without saving. In-memory edits are lost and the file on disk is left as it was.
		''' </summary>
		Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
		 Handles btnCancelar.Click
			Me.Close()
		End Sub

	End Class

End Namespace
