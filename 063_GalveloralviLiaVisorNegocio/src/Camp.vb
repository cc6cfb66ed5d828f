' Exposes one field of a form page to the viewer layer: its position, codes, page, display value,
' list entries, font and layout attributes and editing state, each read from the wrapped visual or
' its CampVisu expression value. Numeric codes from the visual for font size, type, style, colour,
' alignment and editor kind become this class's enums, and unrecognised codes fall back to the
' first member. Values are written through ModificaValor, ModificaValorDec or
' ModificaValorValidant, and only the last reports validation, by translating
' MiroRen.Camp.EFormatError into eValidacioValor. Selection and click state are held by the base
' item and _clicked, gated by Estat and reset by Show.
Imports Galvelor.AlviLia.MiroRen

''' <summary>
''' Wraps one MiroRen.Visual. Every property reads or writes through to it on each call, so
''' values always reflect the Visual's current state.
''' </summary>
Public Class Camp
	Inherits Base.ItemBase
       ''' <summary>
       ''' Assigned once in the constructor and never replaced; most members dereference it without
       ''' a check.
       ''' </summary>
       Private _evneniaVisual As MiroRen.Visual
       ''' <summary>
       ''' Local flag set through Clicked and cleared by Show; the visual never sees it.
       ''' </summary>
       Private _clicked As Boolean

       ''' <summary>
       ''' Selection sticks only while the field is editable and activable. In any other state a set
       ''' stores False instead of failing, so setting True on a NoModificable field leaves it
       ''' deselected.
       ''' </summary>
       Public Overrides Property Selected() As Boolean
           Get
               Return MyBase.Selected

           End Get
           Set(value As Boolean)

               ' Estat re-reads the visual's flags on each set, so the same assignment can be
               ' accepted now and refused later.
               If Estat = eEstat.ModificableActivable Then
                   MyBase.Selected = value
               Else
                   MyBase.Selected = False
               End If

           End Set
       End Property

       Public ReadOnly Property Rectangle() As Drawing.Rectangle
           Get
               Return _evneniaVisual.Pos
           End Get
       End Property

	''' <summary>
	''' CampCollection.ItemPerCodiCamp matches fields on this value.
	''' </summary>
	Public ReadOnly Property Codi() As String
		Get
			Return _evneniaVisual.NomCamp
		End Get
	End Property

	''' <summary>
	''' CampCollection.ItemPerCodiVisual matches fields on this value.
	''' </summary>
	Public ReadOnly Property CodiVisual() As Integer
		Get
			Return _evneniaVisual.NomVisual
		End Get
	End Property

	Public ReadOnly Property OrdeVisual() As Integer
		Get
			Return _evneniaVisual.Ordre
		End Get
	End Property

	Public ReadOnly Property NumPagina() As Integer
		Get
			' Shifts the visual's page number by one, so a NumPag of 0 reports page 1.
			Return _evneniaVisual.NumPag + 1
		End Get
	End Property

	Public ReadOnly Property Valor() As String
		Get
			Return _evneniaVisual.StringVisu
		End Get
	End Property

       ''' <summary>
       ''' Reads and writes the breakdown list on the field's expression value; CampVisu and
       ''' VCampExprProp must both exist.
       ''' </summary>
       Public Property OperacionsDesglos() As List(Of String)
           Get
               Return _evneniaVisual.CampVisu.VCampExprProp.OperacionsDesglos
           End Get
           Set(value As List(Of String))
               _evneniaVisual.CampVisu.VCampExprProp.OperacionsDesglos = value
           End Set
       End Property


       Public Property OperacionsComentari() As String
           Get
               Return _evneniaVisual.CampVisu.VCampExprProp.OperacionsComentari
           End Get
           Set(value As String)
               _evneniaVisual.CampVisu.VCampExprProp.OperacionsComentari = value
           End Set
       End Property


       ''' <summary>
       ''' Retorna el valor donat el número de decimals que es vol
       ''' </summary>
       ''' <param name="numDec">numero de decimals que es vol obtenir</param>
       ''' <value>cadena amb el format</value>
       ''' <remarks>per exemple si el número es 0 retornara un mínim de 12, si 2 retornara 12,00</remarks>
       Default Public ReadOnly Property ValorDecimal(ByVal numDec As Integer) As String
		Get
               ' All formatting is done by the visual's StringVisuDecimals. Because this is the
               ' default property, camp(2) is shorthand for camp.ValorDecimal(2).
               Return _evneniaVisual.StringVisuDecimals(numDec)
		End Get
	End Property

	Public ReadOnly Property ValorInternVCExpr() As String
		Get
			' Reads the expression value's ValStr, the slot ModificaValor writes, whereas Valor
			' reads the visual's display string.
			Return _evneniaVisual.CampVisu.VCampExprProp.ValStr
		End Get
       End Property

       Public ReadOnly Property NullSiZero() As Boolean
           Get
               Return _evneniaVisual.CampVisu.VCampExprProp.NulSiZero
           End Get
       End Property

	Public ReadOnly Property PosarCodiCombo() As Boolean
		Get
			' The same ComboCodi flag decides whether ObtenirValorsLlista keeps the code prefix of
			' each entry.
			Return _evneniaVisual.ComboCodi
		End Get
	End Property

       Public ReadOnly Property NumDecimals() As Integer
           Get
               Return _evneniaVisual.CampVisu.VCampExprProp.Decimals
           End Get
       End Property

       ''' <summary>
       ''' Builds one display entry per dictionary item, in GetStringDiccio order. When ComboCodi is
       ''' False, everything up to and including the first " - " is dropped, so "A1 - North" gives
       ''' "North"; when it is True the entry stays whole. An entry with no " - " is kept unchanged.
       ''' </summary>
       Public Function ObtenirValorsLlista() As String()
           ' The bound is DiccioCount - 1, so a count of 0 gives an empty array and the loop below
           ' does not run.
           Dim valors(_evneniaVisual.DiccioCount - 1) As String
           Dim valor As String
           Dim pos As Integer

           For i As Integer = 0 To _evneniaVisual.DiccioCount - 1
               valor = _evneniaVisual.GetStringDiccio(i)
               If Not _evneniaVisual.ComboCodi Then
                   pos = valor.IndexOf(" - ")
                   If pos > -1 Then
                       ' Adding 3 skips the three characters of the separator " - ".
                       valor = valor.Substring(pos + 3)
                   End If
               End If
               valors(i) = valor
           Next

           Return valors
       End Function

       ''' <summary>
       ''' Counterpart of ObtenirValorsLlista that keeps only the text before the first " - " and
       ''' ignores ComboCodi, so "A1 - North" gives "A1". Both arrays follow the same dictionary
       ''' order, so index i refers to the same entry in each.
       ''' </summary>
       Public Function ObtenirCodisLlista() As String()
           Dim valors(_evneniaVisual.DiccioCount - 1) As String
           Dim valor As String
           Dim pos As Integer

           For i As Integer = 0 To _evneniaVisual.DiccioCount - 1
               valor = _evneniaVisual.GetStringDiccio(i)
               pos = valor.IndexOf(" - ")
               If pos > -1 Then
                   valor = valor.Substring(0, pos)
               End If
               valors(i) = valor
           Next

           Return valors
       End Function

       Public ReadOnly Property IndexValorDefecteLlista() As Integer
           Get
               Return _evneniaVisual.DefecteDiccio
           End Get
       End Property

       ''' <summary>
       ''' Runs the field's own Reformat and returns the output without storing it, which lets a
       ''' caller see what ModificaValor would write. Reformat hands its result back through the
       ''' second argument, which starts empty.
       ''' </summary>
       Public Function ReformataValor(ByVal valor As String) As String
           Dim valorReformatat As String = String.Empty

           _evneniaVisual.CampVisu.Reformat(valor, valorReformatat)

           Return valorReformatat
       End Function

	''' <summary>
	''' Applies the same reformat as ReformataValor, then stores the result in ValStr without
	''' validation or a result code. ModificaValorValidant is the route that reports whether the
	''' input was accepted.
	''' </summary>
	Public Sub ModificaValor(ByVal valor As String)
		Dim valorReformatat As String = String.Empty

		_evneniaVisual.CampVisu.Reformat(valor, valorReformatat)
		_evneniaVisual.CampVisu.VCampExprProp.ValStr = valorReformatat
	End Sub

	Public Sub ModificaValorDec(ByVal valor As Decimal?)
		Dim oValCamp As AlviLia.IValorCampExpr

		oValCamp = _evneniaVisual.CampVisu.VCampExprProp
		' A number goes to the numeric Valor. Nothing clears the field by setting ValStr to an
		' empty string, skipping Reformat.
		If valor.HasValue Then
			oValCamp.Valor = valor.Value
		Else
			oValCamp.ValStr = ""
		End If
	End Sub


	Public Function ModificaValorValidant(ByVal valor As String) As eValidacioValor
		' Unlike ModificaValor, this goes through the visual's set_VisuStr, whose format code
		' comes back translated.
		Return ModificaVisualIValida(_evneniaVisual, valor)
	End Function


	' Comprova si el camp dona error per dos motius: mal format
	' o valor fora de rang.
	' Si el motiu de l'error es rang fora de límits retorna True.
	Public Function CampErrorRangValor() As Boolean

		' Takes no value and validates what the visual currently holds. Any other outcome,
		' including a format error or no error, yields False.
		Return _evneniaVisual.ValidaStringVisu() = MiroRen.Camp.EFormatError.ErrorRangMaximMinim
	End Function

	''' <summary>
	''' Mirrors MiroRen.Camp.EFormatError member by member. ModificaVisualIValida relies on the
	''' names matching.
	''' </summary>
	Public Enum eValidacioValor
		NoError
		NoErrorModificat
		NoErrorNoModificat
		ErrorData
		ErrorIncrementTemps
		ErrorEnter
		ErrorDecimal
		ErrorReal
		ErrorCampInexistent
		ErrorNoDiccionari
		ErrorLongitud
		ErrorRangMaximMinim
		ErrorCreu
		ErrorNif
		ErrorDNI
		ErrorNoModificable
		' Other spellings used by the field editors
		OK = NoError
		''' <summary>
		''' Aliases share their target's value, so a comparison or Select Case cannot tell
		''' saltaAvaluacioExpressions from NoErrorModificat.
		''' </summary>
		saltaAvaluacioExpressions = NoErrorModificat
		OkFerCanvi = NoErrorNoModificat
		ErrorDiccionari = ErrorNoDiccionari
		ErrorRangNoValid = ErrorRangMaximMinim
		ErrorDecimalMassaLlargs = ErrorReal
	End Enum

	Public Enum eEstat
		NoModificable
		ModificableActivable
		ModificableNoActivable
		''' <summary>
		''' Inicial equals ModificableActivable, the only state in which Selected accepts True.
		''' </summary>
		Inicial = ModificableActivable
	End Enum

	Public Enum eTamanyFont
		Normal
		Petita
		SuperPetita
		Gran
		' Spellings of the page painting's font table, in the same order
		Petits = Normal
		''' <summary>
		''' The aliases pair by position, not by size: Normals has value 1, the same as Petita, and
		''' Petits has value 0, the same as Normal.
		''' </summary>
		Normals = Petita
		Grossos = SuperPetita
		Enormes = Gran
	End Enum

	Public Enum eTipusFont
		Arial
		CourierNew
		TimesNewRoman
		CodiBarres1D
		CodiBarres2D
		''' <summary>
		''' The TipusFont property never returns this member; unknown codes read as Arial instead.
		''' </summary>
		tipusFontUndefined = -1
	End Enum

	Public Enum eEstilFont
		Normal
		Negreta
		Italica
		Subratllat
		''' <summary>
		''' Regular and Subratllada equal Normal and Subratllat, so either spelling compares equal.
		''' </summary>
		Regular = Normal
		Subratllada = Subratllat
	End Enum

	Public Enum eColor
		Negre
		Blau
		Vermell
		Verd
	End Enum

       Public Enum eAlineacio
           Esquerra
           Dreta
           Centrat
           Justificat
       End Enum

       Public Enum eTipusCamp
           Alfanumeric
           NumericEnter
           NumericDecimal
           CifNif
           Data
           ' Other spellings used by the field editors
           Text = Alfanumeric
           TCaracters = Alfanumeric
           Enter = NumericEnter
           TEnter = NumericEnter
           [Integer] = NumericEnter
           Camp_integer = NumericEnter
           Numero = NumericDecimal
           [Decimal] = NumericDecimal
           Camp_numero = NumericDecimal
           Dato = Data
           Lletres = CifNif
       End Enum

       Public Enum eTipusEditorCamp
           EditorTexte
           Combo
           LlistaJerarquica
           Boto
           Check
           EditorTexteScrollable
           ' Other spellings used by the field editors
           Texte = EditorTexte
           Llista = Combo
           Creu = Check
           TexteScrollable = EditorTexteScrollable
           BotoCommand = Boto
       End Enum

       Public ReadOnly Property Estat() As eEstat
		Get
               ' Only ModificableEdicio matters first: when it is False the result is
               ' NoModificable whatever Activable says. Otherwise Activable chooses between the
               ' two editable states. The Modificable property reads a different flag of the
               ' visual.
               If _evneniaVisual.ModificableEdicio Then
                   If _evneniaVisual.Activable Then
                       Return eEstat.ModificableActivable
                   Else
                       Return eEstat.ModificableNoActivable
                   End If
               Else
                   Return eEstat.NoModificable
               End If
		End Get
	End Property

	Public ReadOnly Property TamanyFont() As eTamanyFont
		Get
			' Codes 0 to 3 map in order to the first four members, and any other code, for example
			' 7, reads as Normal.
			Select Case _evneniaVisual.TamFont
				Case 0
					Return eTamanyFont.Normal
				Case 1
					Return eTamanyFont.Petita
				Case 2
					Return eTamanyFont.SuperPetita
				Case 3
					Return eTamanyFont.Gran
				Case Else
					Return eTamanyFont.Normal
			End Select
		End Get
	End Property

	Public ReadOnly Property TipusFont() As eTipusFont
		Get
			' Codes 0 to 4 map in order, and any other code, for example 9, reads as Arial.
			Select Case _evneniaVisual.TipusFont
				Case 0
					Return eTipusFont.Arial
				Case 1
					Return eTipusFont.CourierNew
				Case 2
					Return eTipusFont.TimesNewRoman
				Case 3
					Return eTipusFont.CodiBarres1D
				Case 4
					Return eTipusFont.CodiBarres2D
				Case Else
					Return eTipusFont.Arial
			End Select
		End Get
	End Property

	Public ReadOnly Property EstilFont() As eEstilFont
		Get
			' Codes 0 to 3 map in order, and anything else reads as Normal.
			Select Case _evneniaVisual.EstFont
				Case 0
					Return eEstilFont.Normal
				Case 1
					Return eEstilFont.Negreta
				Case 2
					Return eEstilFont.Italica
				Case 3
					Return eEstilFont.Subratllat
				Case Else
					Return eEstilFont.Normal
			End Select
		End Get
	End Property

	Public ReadOnly Property Color() As eColor
		Get
			' Codes 0 to 3 map in order, and anything else reads as Negre.
			Select Case _evneniaVisual.ColFont
				Case 0
					Return eColor.Negre
				Case 1
					Return eColor.Blau
				Case 2
					Return eColor.Vermell
				Case 3
					Return eColor.Verd
				Case Else
					Return eColor.Negre
			End Select
		End Get
	End Property

	Public ReadOnly Property Alineacio() As eAlineacio
		Get
			' There is no Case Else. res starts at 0, which is Esquerra, so an unknown code also
			' gives left alignment.
			Dim res As eAlineacio

			Select Case _evneniaVisual.JustiDreta
				Case 0
					res = eAlineacio.Esquerra
				Case 1
					res = eAlineacio.Dreta
				Case 2
					res = eAlineacio.Centrat
				Case 3
					res = eAlineacio.Justificat
			End Select
			Return res
		End Get
	End Property

	Public ReadOnly Property Multilinea() As Boolean
		Get
			' A field counts as multiline only with two or more lines; 0 and 1 both count as
			' single-line.
			Return _evneniaVisual.NumLins > 1
		End Get
	End Property

	Public ReadOnly Property NumLinies() As Integer
		Get
			Return _evneniaVisual.NumLins
		End Get
	End Property

	Public ReadOnly Property LongitudMaxima() As Integer
		Get
			Return _evneniaVisual.Longi
		End Get
       End Property

	Public ReadOnly Property Descripcio() As String
		Get
			Return _evneniaVisual.GetDescTractada
		End Get
       End Property

	Public ReadOnly Property DescripcioAjuda() As String
		Get
			' Each LF in the help text becomes CR LF, so "a" & vbLf & "b" returns "a" & vbCrLf &
			' "b".
			Return _evneniaVisual.Ajuda.Replace(vbLf, vbCrLf)
		End Get
	End Property

	Public ReadOnly Property RangMinim() As String
		Get
			Return _evneniaVisual.MinRang
		End Get
	End Property

	Public ReadOnly Property RangMaxim() As String
		Get
			Return _evneniaVisual.MaxRang
		End Get
	End Property

	Public ReadOnly Property LongitudExacta() As Boolean
		Get
			Return _evneniaVisual.CampVisu.MaxMinLon
		End Get
	End Property

       Public ReadOnly Property TipusCamp() As eTipusCamp
           Get
               Dim resTipusCamp As eTipusCamp
               resTipusCamp = eTipusCamp.Alfanumeric

               ' This is the only place in the class that checks for a missing CampVisu; it
               ' returns Alfanumeric before VisuTipus is read.
               If _evneniaVisual.CampVisu Is Nothing Then Return resTipusCamp

               Select Case _evneniaVisual.CampVisu.VisuTipus
                   Case AlviLia.EVisuTipus.Data
                       resTipusCamp = eTipusCamp.Data
                   Case AlviLia.EVisuTipus.Decimal
                       resTipusCamp = eTipusCamp.NumericDecimal
                   Case AlviLia.EVisuTipus.Dni
                       resTipusCamp = eTipusCamp.CifNif
                   Case AlviLia.EVisuTipus.Entero
                       resTipusCamp = eTipusCamp.NumericEnter
                   ' The empty arms for Textual, Notas, ArrayTextual and Temporal, and any kind
                   ' not listed, leave the result at Alfanumeric. Importe joins Decimal as
                   ' NumericDecimal.
                   Case AlviLia.EVisuTipus.Textual
                   Case AlviLia.EVisuTipus.Importe
                       resTipusCamp = eTipusCamp.NumericDecimal
                   Case AlviLia.EVisuTipus.Notas
                   Case AlviLia.EVisuTipus.ArrayTextual
                   Case AlviLia.EVisuTipus.Temporal
               End Select

               Return resTipusCamp
           End Get
       End Property

	Public ReadOnly Property TipusEditorCamp() As eTipusEditorCamp
		Get
			' Codes 0 to 5 map in order, and any other code reads as a plain text editor.
			Select Case _evneniaVisual.Tipus_Edit
				Case 0
					Return eTipusEditorCamp.EditorTexte
				Case 1
					Return eTipusEditorCamp.Combo
				Case 2
					Return eTipusEditorCamp.LlistaJerarquica
				Case 3
					Return eTipusEditorCamp.Boto
				Case 4
					Return eTipusEditorCamp.Check
				Case 5
					Return eTipusEditorCamp.EditorTexteScrollable
				Case Else
					Return eTipusEditorCamp.EditorTexte
			End Select
           End Get
	End Property

	Public ReadOnly Property Modificable() As Boolean
		Get
               Return _evneniaVisual.Modificable
		End Get
	End Property

       Public Property Clicked() As Boolean
           Get
               Return Me._clicked
           End Get
           Set(ByVal value As Boolean)

               ' Setting True raises NotifyClick before the flag is stored, so a handler that
               ' reads Clicked during the notification still sees the old value. Setting True
               ' again notifies again, and setting False only stores the flag.
               If value Then
                   MyBase.NotifyClick()
               End If

               Me._clicked = value
           End Set
       End Property

       Friend Function FormulValorAssociat() As Galvelor.alviLia.FormulValor
           ' Looks up the formula value at CampVisu.IndexFormuls in the visual's Formul table.
           Return _evneniaVisual.Formul.GetFormulValor(_evneniaVisual.CampVisu.IndexFormuls)
       End Function


	''' <summary>
	''' evneniaVisual is kept and read on every property access. Nothing is copied at construction.
	''' </summary>
	Friend Sub New(ByVal evneniaVisual As MiroRen.Visual, ByVal parent As Object)
		' Friend keeps construction inside this assembly, where CampCollection.NewElement is the
		' public way to obtain a Camp.
		MyBase.New(parent)
		_evneniaVisual = evneniaVisual
	End Sub

       Public Overrides Sub Show()
           MyBase.Show()
           ' The base Show runs first. The flag is then cleared on the field directly, bypassing
           ' Clicked, so no click notification fires.
           _clicked = False
       End Sub

	Private Function ModificaVisualIValida(ByVal visual As MiroRen.Visual, ByVal valor As String) As eValidacioValor
		Dim resultatValidacio As MiroRen.Camp.EFormatError
           Dim resultat As eValidacioValor

		' set_VisuStr both writes the value and returns the visual's format verdict as an
		' EFormatError.
		resultatValidacio = visual.set_VisuStr(valor, True)

		' Each code maps to the member of the same name. A code not listed leaves resultat at its
		' default of 0, NoError, so it reads as success.
		Select Case resultatValidacio
			Case MiroRen.Camp.EFormatError.NoError
				resultat = eValidacioValor.NoError
			Case MiroRen.Camp.EFormatError.NoErrorModificat
				resultat = eValidacioValor.NoErrorModificat
			Case MiroRen.Camp.EFormatError.NoErrorNoModificat
				resultat = eValidacioValor.NoErrorNoModificat
			Case MiroRen.Camp.EFormatError.ErrorData
				resultat = eValidacioValor.ErrorData
			Case MiroRen.Camp.EFormatError.ErrorIncrementTemps
				resultat = eValidacioValor.ErrorIncrementTemps
			Case MiroRen.Camp.EFormatError.ErrorEnter
				resultat = eValidacioValor.ErrorEnter
			Case MiroRen.Camp.EFormatError.ErrorDecimal
				resultat = eValidacioValor.ErrorDecimal
			Case MiroRen.Camp.EFormatError.ErrorReal
				resultat = eValidacioValor.ErrorReal
			Case MiroRen.Camp.EFormatError.ErrorCampInexistent
				resultat = eValidacioValor.ErrorCampInexistent
			Case MiroRen.Camp.EFormatError.ErrorNoDiccionari
				resultat = eValidacioValor.ErrorNoDiccionari
			Case MiroRen.Camp.EFormatError.ErrorLongitud
				resultat = eValidacioValor.ErrorLongitud
			Case MiroRen.Camp.EFormatError.ErrorRangMaximMinim
				resultat = eValidacioValor.ErrorRangMaximMinim
			Case MiroRen.Camp.EFormatError.ErrorCreu
				resultat = eValidacioValor.ErrorCreu
			Case MiroRen.Camp.EFormatError.ErrorNif
				resultat = eValidacioValor.ErrorNif
			Case MiroRen.Camp.EFormatError.ErrorDNI
				resultat = eValidacioValor.ErrorDNI
			Case MiroRen.Camp.EFormatError.ErrorNoModificable
				resultat = eValidacioValor.ErrorNoModificable
		End Select

		Return resultat
	End Function
   End Class
