/*
 * Represents one on-screen control of a form that is bound to a field (Camp). It keeps a position
 * rectangle for each modality, display and font settings, a view of the field's dictionary and
 * four rule expressions. The field is attached through CampVisu, which subscribes OnFireChange so
 * that changes to the field are passed on to the owning form (Formul) while the visual sits on a
 * page. Most dictionary, range and text members delegate to that field and fall back to empty or
 * zero when none is attached. Rules are compiled against the form value set chosen by NHashCamps,
 * and state is saved through SerializationInfo or a BinaryWriter/BinaryReader pair, both versioned
 * by verSerial.
 */
using System;
using System.Runtime.Serialization;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
namespace Galvelor.AlviLia.MiroRen {
    using Galvelor.AlviLia.Expresions;
    
    [Serializable]
  public class Visual: ISerializable {

    /// <summary>
    /// Tipus_Edit checks this first: button, scroll and check map straight to their own constants,
    /// while e_TC_EDICIO falls through to a choice based on the bound field and its dictionary.
    /// </summary>
    public enum TipusControlEnum { e_TC_EDICIO = 0, e_TC_BOTO, e_TC_SCROLL, e_TC_CHECK};   
    /// <summary>
    /// StringVisu turns this into two flags. DESCRIPCIO gives description only, CODI gives code
    /// only, and CODI_DESCRIPCIO gives both.
    /// </summary>
    public enum TipusVisualitzacioLlistaEnum { DESCRIPCIO = 0, CODI, CODI_DESCRIPCIO};

    private bool modificable;		               // Es pot modificar el valor del camp.
    private int  justiDreta;		               	// 0 sense justificar, 1 dreta, 2 esquerra
    private bool seleccionat;		              	// Estat de seleccionat (visual)
    private int tipusFont;		                	// Tipus de font
    private int colFont;			              		// Color de la font
    private int tamFont;			              		// Tamany de la font
    private int estFont;			              		// Estil de la font (negreta, cursiva...)
    private bool navFletxes;		              	// Es pot navegar fins a aquest camp mitjançant fletxes del teclat.
    private bool comboEdit;		                  // Es pot posar un valor no reconegut al camp (no diccionari) amb aquest visual.
    private List<Rectangle> posVisual;         // Posició del visual. Guarda x,y,alt,ample.

    /// <summary>
    /// Index of the current modality in posVisual, read by Pos and set by SetModalitat. It is not
    /// range-checked, so Pos falls back to entry 0 when it points past the end.
    /// </summary>
    private int	ind_act;	
    private int numLins;                        // Numero de linies consecutives que ocupa el camp.
    private int caseCar;		              	// 0 res, 1 majuscules, 2 minuscules, 3 tal i com s'entren.
    private string desc;			                // Descripció del camp.
    private string ajuda;		                	// Ajuda del camp.
    private string nomCamp;		                // Nom del camp (es una clau en el diccionari).
    /// <summary>
    /// Key passed to the form to find this visual's value set (FormulValor) and to resolve its
    /// field by name.
    /// </summary>
    private int nHashCamps;

    private int nomVisual;                 		// Identificador del visual
    private int ordre;			            	    // Ordre de propagació de retorn de carro. Només visual de control.

    private Camp camp;	                    		// El camp del visual.

    private int numPag;		                		// Numero de pagina del visual

    private bool llistaInactiva;                // Quan un camp de tipus llista s'ha de tractar com normal
    private bool comboCodi;                     // Amb els codis o sense = combobox o llista.
    private TipusVisualitzacioLlistaEnum tipusVisualitzacioLlista;

    // Variables d'estat relacionades amb les macros
    private string descNoMacro;                 // Conté la descripció del visual sense macros.
    private string ajudaNoMacro;                // Conté la ajuda del visual sense macros.
    private string descCampNoMacro;             // Conté la descripció del camp sense macros.
    private string ajudaCampNoMacro;            // Conté la ajuda del camp sense macros.

    /// <summary>
    /// Kept as a field so that the same delegate instance can later be removed from the field it
    /// was added to (see CampVisu and the finalizer).
    /// </summary>
    private Camp.FireChangeCamp fireChangeCamp;

    /// <summary>
    /// Owning form. It must be set before NHashCamps, the Expr*Reg setters or CompilarExpresions
    /// run, because those dereference it without a check.
    /// </summary>
    private Formul formulari;

    /// <summary>
    /// Last result of the activation rule, used by EvaluaRegAct to spot changes. It starts false,
    /// so the first true evaluation counts as a change and notifies the form.
    /// </summary>
    private bool ultActivable;
    /// <summary>
    /// Order comes only from SetOrdre or the copy constructor. It is not serialized, so a
    /// deserialized visual has 0.
    /// </summary>
    public int Ordre {
      get {
        return ( ordre ); 
      }
    }
    /// <summary>
    /// Shared by the parameterless and Camp constructors. Default text is right-justified (1), the
    /// font settings are 0, there is one line, and numPag is -1, meaning no page. The visual starts
    /// with no positions, an edit control type, and four empty rules.
    /// </summary>
    private void Init() {

      fireChangeCamp = new Camp.FireChangeCamp( OnFireChange );

      camp = null;

      modificable = true;
      justiDreta = 1;
      seleccionat = false;
      tipusFont = 0;
      colFont = 0;
      tamFont = 0;
      estFont = 0;   
      navFletxes = true;
      comboEdit = false;
      posVisual = new List<Rectangle>();
      ind_act = 0;
      numLins = 1;
      desc = "";
      ajuda = "";
      nomCamp = "";
      nHashCamps = 0;
      caseCar = 0;
      nomVisual = 0;
      formulari = null;

      numPag = -1;
      ordre = 0;
      llistaInactiva = false;
      comboCodi = true;
      tipusVisualitzacioLlista = TipusVisualitzacioLlistaEnum.DESCRIPCIO;
      reolist = new FormulExpr();
      actlist = new FormulExpr();
      cohelist = new FormulExpr();
      genelist = new FormulExpr();
      tipusControl = TipusControlEnum.e_TC_EDICIO;
      numReplica = 0;
    }
    /// <summary>
    /// Appends without checks. AddModalitat uses it to grow the modality list.
    /// </summary>
    private void AddPos( Rectangle rec ) {
      posVisual.Add( rec );
    }
    /// <summary>
    /// Never throws for a bad index. An index past the end returns entry 0, and an empty list
    /// returns a zero rectangle. For example, with 2 positions GetPos(5) gives posVisual[0].
    /// </summary>
    private Rectangle GetPos( int idx ) {
      if( posVisual.Count > idx )
        return( posVisual[ idx ] );
      if( posVisual.Count > 0 )
        return( posVisual[ 0 ] );
      return( new Rectangle(0,0,0,0) );
    }
    /// <summary>
    /// Silently ignores indices past the end, unlike the Pos setter, which grows the list.
    /// </summary>
    private void SetPos( int idx, Rectangle r ) {
      if( posVisual.Count > idx )
        posVisual[ idx ] = r;
    }
    internal void SetOrdre( int o ) {
      ordre = o;
    }
    /// <summary>
    /// Picks which stored rectangle Pos reads and writes. No check against posVisual.Count is made
    /// here.
    /// </summary>
    internal void SetModalitat( int i ) {
      ind_act = i;
    }
    public int NHashCamps {
      get {
        return( nHashCamps ); 
      }
      // Acts only when the key changes. It re-resolves the field by the current nomCamp through
      // the form, which re-subscribes to the new field via CampVisu, and then recompiles every
      // rule against the new value set.
      set {
        if( nHashCamps != value ) {
          nHashCamps = value;
          CampVisu = formulari.GetCamp( nHashCamps , nomCamp );
          CompilarExpresions();
        }
      }
    }
    public Camp CampVisu {
      get {
        return( camp ); 
      }
      // Unsubscribes from the previous field before switching, so a visual listens to at most one
      // field. A non-null field also overwrites nomCamp with its Nom, while null leaves the old
      // name in place.
      set {
        if( camp != null )
          camp.RemoveFireCamp( fireChangeCamp );
        camp = value;
        if( camp != null ) {
          camp.AddFireCamp( fireChangeCamp );
          nomCamp = value.Nom;
        }
      }
    }
    public int NumPag {
      get {
        return( numPag ); 
      }
      set {
        numPag = value;
      }
    }
    /// <summary>
    /// True only when three gates pass: the visual's own Modificable flag, an attached field
    /// holding a value, and a FormulValor for nHashCamps that is itself Modificable. A missing
    /// value set counts as not editable.
    /// </summary>
    public bool ModificableEdicio {
      get {
        if( !Modificable )
          return( false );
        if( !ExisteValor )
          return( false );
        FormulValor fv = formulari.GetFormulValor( nHashCamps );
        if( fv == null )
          return( false );
        return( fv.Modificable );
      }
    }
    public bool Modificable {
      get {
        return( modificable ); 
      }
      set {
        modificable = value;
      }
    }
    public int JustiDreta {
      get {
        return( justiDreta ); 
      }
      set {
        justiDreta = value;
      }
    }
    public bool Seleccionat {
      get {
        return( seleccionat ); 
      }
    }
    public bool Seleccionar {
      set {
        seleccionat = value;
      }
    }
    public int TipusFont {
      get {
        return( tipusFont ); 
      }
      // Only the upper bound is clamped. Values above 5 become 5, and negative values are stored
      // unchanged.
      set {
        if( value > 5 ) {
          tipusFont = 5;
          return;
        }
        tipusFont = value;
      }
    }
    public int ColFont {
      get {
        return( colFont ); 
      }
      // Clamps values above 4 to 4, and lower values pass through. TamFont and EstFont below work
      // the same way.
      set {
        if( value > 4 ) {
          value = 4;
        }
        colFont = value;
      }
    }
    public int TamFont {
      get {
        return( tamFont ); 
      }
      set {
        if( value > 4 ) {
          value = 4;
        }
        tamFont = value;
      }
    }
    public int EstFont {
      get {
        return( estFont ); 
      }
      set {
        if( value > 4 ) {
          value = 4;
        }
        estFont = value;
      }
    }
    public bool NavFletxes {
      get {
        return( navFletxes ); 
      }
      // For a list control with a value present, the requested value is ignored and navigation
      // stays off. Tipus_Edit is evaluated on each set, so this depends on the field and
      // dictionary in force at that moment.
      set {
        if( ExisteValor )
          if( Tipus_Edit == DefineConstants.C_LIST ) {  // Llista
            navFletxes=false;
            return;
          }
        navFletxes = value;
      }
    }
    public bool ComboEdit {
      get {
        return( comboEdit ); 
      }
      set {
        comboEdit = value;
      }
    }
    public Rectangle Pos {
      // Reads the current modality's rectangle, with the same fallback as GetPos: entry 0 if
      // ind_act is past the end, and a zero rectangle if the list is empty.
      get {
        if( posVisual.Count > ind_act )
          return( posVisual[ ind_act ] );
        if( posVisual.Count > 0 )
          return( posVisual[ 0 ] );
        return( new Rectangle(0,0,0,0) );
      }
      // When ind_act is beyond the list, the list is padded with zero rectangles up to ind_act and
      // the value goes in last. For example, with Count 1 and ind_act 3, zero rectangles go in at
      // 1 and 2 and the value at 3.
      set {
        if( ind_act < posVisual.Count ) {
          posVisual[ ind_act ] = value;
        }
        else {
          Rectangle rec = new Rectangle (0 , 0, 0, 0);
          for ( int i = posVisual.Count ; i <= ind_act ; i++ )
            if( i == ind_act )
              posVisual.Add( value );
            else
              posVisual.Add( rec );
        }
      }
    }
    public string NomCamp {
      get {
        return( nomCamp ); 
      }
      // When a form is attached, the visual is handed to the form's CompletarCampVisual after the
      // name is stored. Without a form, only the name changes.
      set {
        nomCamp = value;
        if( formulari != null ) {
          formulari.CompletarCampVisual( this );
        }
      }
    }
    public bool LlistaInactiva {
      get {
        return( llistaInactiva ); 
      }
      set {
        llistaInactiva = value;
      }
    }
    public bool ComboCodi {
      get {
        return( comboCodi ); 
      }
      set {
        comboCodi = value;
      }
    }
    public TipusVisualitzacioLlistaEnum TipusVisualitzacioLlista {
      get {
        return( tipusVisualitzacioLlista ); 
      }
      set {
        tipusVisualitzacioLlista = value;
      }
    }
    public int NumReplica {
      get {return numReplica;}
      set {numReplica = value;} 
    }
    /// <summary>
    /// False when no field is attached, otherwise whatever the field reports.
    /// </summary>
    public bool ExisteValor {
      get {
        return(camp != null && camp.ExisteValor);
      }
    }
    /// <summary>
    /// The new modality starts as a copy of position 0, or as a zero rectangle when there are none
    /// yet.
    /// </summary>
    public void AddModalitat() {
      AddPos( GetPos(0) );
    }
    /// <summary>
    /// Any exception from RemoveAt, such as an out-of-range index, is swallowed. ind_act is not
    /// adjusted, so Pos may then fall back to entry 0.
    /// </summary>
    public void RemoveModalitat( int index ) {
      try {
        posVisual.RemoveAt( index );
      }
      catch (Exception) {
        return;
      }
    }
    /// <summary>
    /// Resizes the modality list to num. Negative values and the current count are ignored, a
    /// smaller num truncates from the end, and a larger one appends copies of position 0. For
    /// example, with Count 2 and num 5, three copies are added, while num 1 removes the entry at
    /// index 1.
    /// </summary>
    public void SetNumModalitats( int num ) {
      int i;
      int modVigents = posVisual.Count;
      if( num < 0 ) // Han intentat posar un numero negatiu o no s'ha seleccionat res
        return;
      if( num == modVigents )
        return;
      if( num < modVigents ) { // Si el nou combo es mes petit eliminem les modalitats fent un resize
        posVisual.RemoveRange( num, posVisual.Count - num ); // Si el nou combo es mes gran afegim les modalitats pertinents
        return;
      }
      for( i = 0; i < num - modVigents; i++ )
        AddModalitat();
    }
    public int Modalitat {
      get {
        return ( ind_act );
      }
    }
    public int NumLins {
      get {
        return ( numLins );
      }
      set {
        numLins = value;
      }
    }
    public int Tipus_Edit {
      get {
        // A control type other than edit wins outright, whatever the field or dictionary.
        switch (tipusControl) {
          case (TipusControlEnum.e_TC_BOTO):
            return DefineConstants.C_BOTO;

          case (TipusControlEnum.e_TC_CHECK):
            return DefineConstants.C_CHECK;

          case (TipusControlEnum.e_TC_SCROLL):
            return DefineConstants.C_SCROLL;
        }

        if( camp == null)
          return DefineConstants.C_EDIT;

        // A field with no dictionary entries, or whose list is switched off by LlistaInactiva, is
        // shown as a plain edit control. Otherwise the field decides between list and combo.
        if( DiccioCount == 0 || LlistaInactiva)
          return( DefineConstants.C_EDIT );       

        if( camp.EsLlista() )
          return( DefineConstants.C_LIST );
        return  (DefineConstants.C_COMBO);
      }
      
    }
    public int NomVisual {
      get {
        return ( nomVisual );
      }
      set {
        nomVisual = value;
      }
    }
    public Formul Formul {
      get {
        return ( formulari );
      }
      set {
        formulari = value;
      }
    }
    
    /// <summary>
    /// Overwrites the first ntip positions with rec, appending where the list is shorter. Positions
    /// at ntip and beyond stay as they were, and an ntip of 0 or less does nothing.
    /// </summary>
    public void Pos_Total(Rectangle rec, int ntip) {
      for  (int i = 0; i < ntip; i++) {
        if (i < posVisual.Count)
          posVisual[i] = rec;
        else
          posVisual.Add(rec);
      }
    }
    /// <summary>
    /// The visual's own description overrides the field's when it is not empty. Ajuda below follows
    /// the same rule for help text.
    /// </summary>
    public string Desc {
      get {
        if( camp == null || desc.Length > 0) {
          return( desc );
        }
        return( camp.Desc );
      }
    }
    public string Ajuda {
      get {
        if( camp == null || ajuda.Length > 0 ) {
          return( ajuda );
        }
        return( camp.Ajuda );
      }
    }

    /// <summary>
    /// Restores every text that SetValorMacros changed. It goes through the public setters, which
    /// also clear the saved originals, so a second call does nothing until new macros are applied.
    /// </summary>
    public void ResetMacros() {
      if(! string.IsNullOrEmpty(descNoMacro))
        DescVisual = descNoMacro;        
      if(! string.IsNullOrEmpty(ajudaNoMacro))
        AjudaVisual = ajudaNoMacro;
      if(! string.IsNullOrEmpty(descCampNoMacro))
        DescCamp = descCampNoMacro;
      if(! string.IsNullOrEmpty(ajudaCampNoMacro))
        AjudaCamp = ajudaCampNoMacro;
    }

    /// <summary>
    /// The first replacement that actually changes desc saves the untouched text in descNoMacro.
    /// Later replacements apply to the already-substituted text and leave that saved original
    /// alone. For example, desc "Total {A}" with ("{A}","5") leaves descNoMacro as "Total {A}" and
    /// desc as "Total 5". Help text is handled the same way.
    /// </summary>
    private void SetMacroVisual(string nom, string valor) {
      string substituit;
      if(string.IsNullOrEmpty(descNoMacro) ) {
        substituit = desc.Replace(nom, valor);
        if( substituit != DescVisual ) {
          descNoMacro = desc;
          desc = substituit;
        }
      } else {
          desc = desc.Replace(nom, valor);
      }

      if(string.IsNullOrEmpty(ajudaNoMacro) ) {
        substituit = ajuda.Replace(nom, valor);
        if( substituit != AjudaVisual ) {
          ajudaNoMacro = ajuda;
          ajuda = substituit;
        }
      } else {
          ajuda = ajuda.Replace(nom, valor);
      }
    }
    /// <summary>
    /// Same scheme as SetMacroVisual, but it edits the field's own Desc and Ajuda. With no field
    /// attached, the saved originals are cleared and nothing is replaced.
    /// </summary>
    private void SetMacroCamp(string nom, string valor) {
      if( camp == null) {
        descCampNoMacro = string.Empty;
        ajudaCampNoMacro = string.Empty;        
        return;
      }
      string substituit;
      if(string.IsNullOrEmpty(descCampNoMacro) ) {
        substituit = DescCamp.Replace(nom, valor);
        if( substituit != DescCamp ) {
          descCampNoMacro = DescCamp;
          camp.Desc = substituit;
        }
      } else {
        camp.Desc = camp.Desc.Replace(nom, valor);
      }

      if(string.IsNullOrEmpty(ajudaCampNoMacro) ) {
        substituit = AjudaCamp.Replace(nom, valor);
        if( substituit != AjudaCamp ) {
          ajudaCampNoMacro = AjudaCamp;
          camp.Ajuda = substituit;
        }
      } else {
        camp.Ajuda = camp.Ajuda.Replace(nom, valor);
      }
    }
    public string DescVisual {
      get {
        return (desc);
      }
      // Setting the text directly discards any saved pre-macro original, so ResetMacros will no
      // longer bring back an older text. The three setters below do the same.
      set {
        descNoMacro = string.Empty;
        desc = value;
      }
    }
    public string AjudaVisual {
      get {
        return (ajuda);
      }
      set {
        ajudaNoMacro = string.Empty;
        ajuda = value;
      }
    }
    public string DescCamp {
      get {
        if( camp != null)
          return(camp.Desc);
        return(string.Empty);
      }
      set {
        descCampNoMacro = string.Empty;
        if( camp != null)
           camp.Desc = value;
      }
    }
    public string AjudaCamp {
      get {
        if( camp != null)
          return(camp.Ajuda);
        return(string.Empty);
      }
      set {
        ajudaCampNoMacro = string.Empty;
        if( camp != null)
          camp.Ajuda = value;
      }
    }
    public string GetDescTractada() {
      string desc = this.Desc;
      if( this.Formul != null && desc.Length > 0
          && desc[0] == '@' )
      {
        Camp cv = this.Formul.ArrayCampsValor.GetCamp(this.NHashCamps, desc.Substring(1, desc.Length-1));
        if( cv != null )
          return(cv.StringVisu);
      }
      return(desc);
    }
    public string StringVisu {
      get {
        if( camp != null) {
          // Free-entry combos, fields without a dictionary, and switched-off lists show the
          // field's plain value. Otherwise the dictionary entry is rendered with the code and/or
          // description flags derived from TipusVisualitzacioLlista.
          if( ComboEdit || DiccioCount == 0 || LlistaInactiva)
            return(camp.StringVisu);
          bool ambcodi = ( TipusVisualitzacioLlista == TipusVisualitzacioLlistaEnum.CODI 
                       ||   TipusVisualitzacioLlista == TipusVisualitzacioLlistaEnum.CODI_DESCRIPCIO );
          bool ambdesc = ( TipusVisualitzacioLlista == TipusVisualitzacioLlistaEnum.DESCRIPCIO
                       ||  TipusVisualitzacioLlista == TipusVisualitzacioLlistaEnum.CODI_DESCRIPCIO);
          return( camp.StringVisuDiccio( ambcodi , ambdesc ) );
        }
        return("");
      }
    }

    /// <summary>
    /// The decimals argument affects only the plain-value branch, since dictionary rendering
    /// ignores it. With no field, this returns StringVisu, which is then "".
    /// </summary>
    public string StringVisuDecimals( int decimals ) {
      if( camp != null) {
        if( ComboEdit || DiccioCount == 0 || LlistaInactiva)
          return(camp.StringVisuDecimals( decimals ));
        bool ambcodi = ( TipusVisualitzacioLlista == TipusVisualitzacioLlistaEnum.CODI 
                     ||   TipusVisualitzacioLlista == TipusVisualitzacioLlistaEnum.CODI_DESCRIPCIO );
        bool ambdesc = ( TipusVisualitzacioLlista == TipusVisualitzacioLlistaEnum.DESCRIPCIO
                     ||  TipusVisualitzacioLlista == TipusVisualitzacioLlistaEnum.CODI_DESCRIPCIO);
        return( camp.StringVisuDiccio( ambcodi , ambdesc ) );
      }
      return( StringVisu );
    }

    public Camp.EFormatError set_VisuStr( string vstr ) {
      return( set_VisuStr( vstr , false ) );
    }
    /// <summary>
    /// Case conversion is applied only when there is no dictionary. When a dictionary exists and
    /// free entry is off, any non-empty text must be found by EstaDiccio, and an empty string skips
    /// that check. This path does not check ModificableEdicio, unlike SetStringVisu.
    /// </summary>
    public Camp.EFormatError set_VisuStr( string vstr , bool dicleft ) {
      if( camp == null )
        return( Camp.EFormatError.e_VCF_CAMPNOEXIST );
      if ( DiccioCount == 0) {
        if( caseCar == DefineConstants.MAJUS )
          vstr = vstr.ToUpper(); // Majuscules
        if( caseCar == DefineConstants.MINUS )
          vstr = vstr.ToLower();  // Minuscules
      }
      if( DiccioCount > 0 && !ComboEdit ) {
        if( vstr != string.Empty ) {
          if( !EstaDiccio( vstr , dicleft ) ) {
            return(Camp.EFormatError.e_VCF_NODICCIO);
          }
        }
      }
      
      return ( camp.SetStringVisu( vstr ) );
    }

    public int CaseCar {
      get {
        return( caseCar );
      }
      set {
        caseCar = value;
      }
    }
    /// <summary>
    /// An all-zero r is treated as a click at (0,0). Otherwise r is shrunk by tol on each side when
    /// it is larger than tol in both dimensions, then intersected with this visual's position. It
    /// returns 0 when the shrunk r lies wholly inside the position, -1 on a partial overlap and -2
    /// when they do not meet. For example, r (10,10,100,50) with tol 5 becomes (15,15,90,40).
    /// </summary>
    public int Dins( Rectangle r , int tol ) {
      Rectangle r1 = new Rectangle( this.Pos.Location , this.Pos.Size );
      if( r.IsEmpty ) {
        if( r1.Contains( new Point( r.X , r.Y ) ) ) {
          return( 0 );// El visual esta dins la seleccio.
        }
        return( -2 );// El visual no esta dins la seleccio.
      }
      if( tol < r.Height && tol < r.Width )
        r.Inflate( -tol , -tol );
      Rectangle ra = Rectangle.Intersect( r , r1 );
      if( ra.IsEmpty ) {
        return( -2 ); // El visual no esta dins la seleccio. Es fora de debo.
      }
      if( r == ra ) {
        return( 0 ); // El visual esta dins la seleccio. Hi es per complet.
      }
      return( -1 ); // El visual esta dins la seleccio. Hi es parcialment.
    }
    public int Dins( Point p ) {
      if( Pos.Contains( p ) ) {
        return( 0 ); // Esta dins.
      }
      return( -2 ); // Es a fora.
    }
    /// <summary>
    /// Scores this visual as an arrow-key target from rini. The result is the gap between the two
    /// rectangles, and 20000 is returned for every case that is not a candidate, including a visual
    /// with arrow navigation off. rini and rect are struct copies, so changing their coordinates
    /// affects neither the caller nor posVisual.
    /// </summary>
    public int Proxim( Rectangle rini , int direccio ) {
      const int proxInfinit = 20000;
      if( !NavFletxes)
        return( proxInfinit );

      Rectangle rect = this.Pos;
      int dif;
      switch (direccio) {
        case 1:      // Es selecciona el camp superior.
          // This visual must end at or above rini's top edge, otherwise it is not a candidate.
          if( rini.Top < rect.Bottom )
            return( proxInfinit ); // Darrera o al damunt de rini.
          dif = (rini.Top - rect.Bottom);
          // Both rectangles are flattened to one row so that Intersect measures only horizontal
          // overlap, which must exceed half the narrower width. For example, rini spanning x
          // 0..100 and rect spanning 60..200 overlap by 40, which is not more than 100/2, so the
          // result is 20000.
          rini.Y = 0;
          rect.Y = 0;
          rini.Height = 1;
          rect.Height = 1;
          int tmini;
          Rectangle rinter;
          tmini =  (rini.Width < rect.Width ? rini.Width : rect.Width );
          rinter = Rectangle.Intersect( rini , rect );
          if( !rinter.IsEmpty && rinter.Width > tmini /2 )
            return( dif );
          break;
        case 2:      // Es selecciona el camp inferior.
          // This visual must start at or below rini's bottom edge. The overlap test is then the
          // same as in case 1.
          if( rini.Bottom > rect.Top ) 
            return( proxInfinit ); // Davant o al mateix nivell que rini.
          dif = ( rect.Top - rini.Bottom );
          rini.Y = 0;
          rect.Y = 0;
          rini.Height = 1;
          rect.Height = 1;
          int tmini2;
          Rectangle rinter2;
          tmini2 =  (rini.Width < rect.Width ? rini.Width : rect.Width );
          rinter2 = Rectangle.Intersect( rini , rect );
          if( !rinter2.IsEmpty && rinter2.Width > tmini2 /2 )
            return( dif );
          break;
        case 3:      // Es selecciona el camp de l'esquerra.
          // Candidates must start at or after rini's right edge. The gap is rect.Left -
          // rini.Right, and the rectangles are then flattened to one column to require vertical
          // overlap of more than half the shorter height.
          if( rini.Right > rect.Left ) 
            return( proxInfinit ); // A la dreta de rini.
          dif = ( rect.Left - rini.Right );
          rini.X = 0;
          rect.X = 0;
          rini.Width = 1;
          rect.Width = 1;
          int tmini3;
          Rectangle rinter3;
          tmini3 =  (rini.Height < rect.Height ? rini.Height : rect.Height );
          rinter3 = Rectangle.Intersect( rini , rect );
          if( !rinter3.IsEmpty && rinter3.Height > tmini3 /2 )
            return( dif );
          break;
        case 4:      // Es selecciona el camp de la dreta.
          // Candidates must end at or before rini's left edge. The gap is rini.Left - rect.Right,
          // with the same vertical overlap test as case 3.
          if( rini.Left < rect.Right ) 
            return( proxInfinit ); // A l'esquerra de rini.
          dif = ( rini.Left - rect.Right );
          rini.X = 0;
          rect.X = 0;
          rini.Width = 1;
          rect.Width = 1;
          int tmini4;
          Rectangle rinter4;
          tmini4 =  (rini.Height < rect.Height ? rini.Height : rect.Height );
          rinter4 = Rectangle.Intersect( rini , rect );
          if( !rinter4.IsEmpty && rinter4.Height > tmini4 /2 )
            return( dif );
          break;
        default:
          return( proxInfinit );
      }
      return( proxInfinit );
    }    
    /// <summary>
    /// The range and length setters write to the bound field and do nothing when no field is
    /// attached, while the description is kept on the visual itself.
    /// </summary>
    public void DefVisual( string minr , string maxr , string d , int l ) {
      MaxRang = ( maxr );
      MinRang = ( minr );
      Longi = ( l );
      DescVisual = ( d );
    }
    /// <summary>
    /// Edits go through only when ModificableEdicio allows them. Text equal to the current display
    /// is reported as "not modified" without calling the field, and no case conversion or
    /// dictionary check is done here.
    /// </summary>
    public Camp.EFormatError SetStringVisu( string vstr ) {
      if( camp == null )
        return( Camp.EFormatError.e_VCF_CAMPNOEXIST );
      if( ModificableEdicio ) {
        if( vstr.Equals( camp.StringVisu ) )
          return( Camp.EFormatError.e_VCF_NOERRNOMODIFICAT );
        return ( camp.SetStringVisu( vstr ) );
      }
      return ( Camp.EFormatError.e_VCF_NOMODIF );
    }
    /// <summary>
    /// Re-validates the field's current display string, but only when the visual is editable.
    /// </summary>
    public Camp.EFormatError ValidaStringVisu() {
      if( camp == null )
        return( Camp.EFormatError.e_VCF_CAMPNOEXIST );
      if( ModificableEdicio ) {
        return ( camp.ValidaStringVisu( camp.StringVisu ) );
      }
      return ( Camp.EFormatError.e_VCF_NOMODIF );
    }
    public string MaxRang {
      get {
        if( camp != null)
          return(camp.MaxRang);
        return(string.Empty);
      }
      set {
        if( camp != null)
          camp.MaxRang = value;
      }
    }
    public string MinRang {
      get {
        if( camp != null)
          return(camp.MinRang);
        return(string.Empty);
      }
      set {
        if( camp != null)
          camp.MinRang = value;
      }
    }
    public int Longi {
      get {
        if( camp != null)
          return(camp.Longi);
        return(0);
      }
      set {
        if( camp != null)
          camp.Longi = value;
      }
    }
    /// <summary>
    /// The activation rule is evaluated only when the visual is editable. A non-editable visual
    /// returns false without touching ultActivable.
    /// </summary>
    public bool Activable() {
      if( !ModificableEdicio )
        return( false );
      return( EvaluaRegAct() );
    }
    public bool MirarDiccio( string cs ) {
      if( camp != null)
        return( camp.MirarDiccio( cs ) );
      return(false);
    }

    public bool EstaDiccio( string val , bool dicleft ) {
      if( camp != null)
        return( camp.EstaDiccio( val, dicleft ) );
      return(false);
    }
    public string GetStringDiccio( int pos ) {
      if( camp != null)
        return( camp.GetStringDiccio( pos ) );
      return("");
    }
    public int DiccioActual {
      get {
        if( camp != null)
          return( camp.DiccioActual );
        return(0);
      }
      set {
        if( camp != null)
          camp.DiccioActual = ( value );
      }
    }
    public int DefecteDiccio {
      get {
        if( camp != null)
          return( camp.DefecteDiccio );
        return(0);
      }
      set {
        if( camp != null)
          camp.DefecteDiccio = ( value );
      }
    }
    /// <summary>
    /// Dictionary members from here on delegate to the bound field. Without a field they return 0,
    /// an empty string or an empty list, except AddDiccionari, which returns -1.
    /// </summary>
    public int AddStringDiccio( string cs , bool duplicats ) {
      if( camp != null)
        return( camp.AddStringDiccio( cs , duplicats ) );
      return(0);
    }
    public int SetDiccionari( List <string> acs , bool duplicats ) {
      if( camp != null ) {
        return( camp.SetDiccionari( acs , duplicats ) );
      }
      return( 0 );
    }
    public List<string> GetDiccionari() {
      if( camp != null) {
        return( camp.GetDiccionari());  
      }
      return( new List<string>() );
    }

    public int CountDiccios {
      get {
        if( camp != null) {
          return( camp.CountDiccios );  
        }
        return( 0 );
      }
    }
    public int DiccioCount {
      get {
        if( camp != null) {
          return( camp.DiccioCount );  
        }
        return( 0 );
      }
    }
    public int AddDiccionari( List<string> acs , bool duplicats ) {
      if( camp != null) {
        return( camp.AddDiccionari( acs , duplicats));  
      }
      return( -1 );
    }
    public TipusControlEnum TipusControl {
      set { tipusControl = value; }
      get { return tipusControl; }
    }

    public int RemoveDiccionari() {
      if( camp != null) {
        return( camp.RemoveDiccionari() );  
      }
      return( 0 );
    }
    #region Funcions que retornen un ordre
    /// <summary>
    /// Scales every stored modality rectangle. The cast truncates toward zero, so with factor 1.5
    /// an X of 7 becomes 10 (10.5 truncated).
    /// </summary>
    public void Reescala( double factor ) {
      Rectangle rec;
      for( int i = 0; i < posVisual.Count; i++ ) {
        rec = this.GetPos(i);
        rec.X = ( (int) ( ( (double) ( rec.X ) ) * factor ) );
        rec.Y = ( (int) ( ( (double) ( rec.Y ) ) * factor ) );
        rec.Height = ( (int) ( ( (double) ( rec.Height ) ) * factor ) );
        rec.Width = ((int) ( ( (double) ( rec.Width ) ) * factor ) );
        this.SetPos(i, rec);
      }
    }
    #endregion
    #region Funcions que generen macros
    /// <summary>
    /// Applies one name-to-value replacement to both the visual's texts and the field's texts,
    /// saving the originals for ResetMacros.
    /// </summary>
    public void SetValorMacros( string nom, string valor ) {
      SetMacroVisual( nom , valor );
      SetMacroCamp( nom , valor );
    }
    #endregion
    #region Funcions que guarden dependències

    /// <summary>
    /// Identifies this visual in dependency lists by kind "VISUAL" and nomVisual as its first id.
    /// </summary>
    public IDependencia Dependencia() {
      IDependencia dp=  new Dependencia( "VISUAL" );
      dp.set_IdStr( 0 , nomVisual.ToString() );
      return(dp);
    }

    /// <summary>
    /// The coherence, reopening and activation rules are compiled with the form's boolean syntax
    /// and the generation rule with its generation syntax, all against the value set for
    /// nHashCamps. Call it after the form and key are set.
    /// </summary>
    public void CompilarExpresions() {
      FormulValor fv = formulari.GetFormulValor( nHashCamps );
      reolist.CompilaExpresio(fv , formulari.SintaxiReglesBooleanes );
      actlist.CompilaExpresio(fv , formulari.SintaxiReglesBooleanes);
      cohelist.CompilaExpresio(fv , formulari.SintaxiReglesBooleanes);
      genelist.CompilaExpresio(fv , formulari.SintaxiReglesGeneracio);
    }

    //--------------------- COHERÈNCIA ----------------------
    public string ExprRegCohe {
      // Each rule setter recompiles at once, so the form must already be attached. The reopening,
      // activation and generation setters below behave the same way.
      set {
        cohelist.Expresio = value;
        cohelist.CompilaExpresio( formulari.GetFormulValor( nHashCamps ) , formulari.SintaxiReglesBooleanes);
      }
      get {
        return(cohelist.Expresio);
      }      
    }
    public string DescRegCohe {
      set {
        cohelist.Desc = value;
      }
      get {
        return(cohelist.Desc);
      }      
    }
    public int ImportanciaRegCohe {
      set {
        cohelist.Importancia = value;
      }
      get {
        return(cohelist.Importancia);
      }      
    }
    public bool EvaluaRegCohe() {
      return( cohelist.Evalua() );
    }
    public EParsingExceptionID ExcepcioCompilacioRegCohe{
      get {
        return( cohelist.ExcepcioCompilacio );
      }      
    }
    public IValorCampExpr.EEvalException ExcepcioEvaluacioRegCohe{
      get {
        return(cohelist.ExcepcioEvaluacio);
      }      
    }
    /// <summary>
    /// Walks every visual of the form that shares this value set and looks at the "VAR" references
    /// in its coherence rule. Each reference equal to this visual's field name adds that visual's
    /// Dependencia. The three DeQuiDepen* methods below repeat this for the other rules.
    /// </summary>
    public IDependencies DeQuiDepenRegCohe() {

      IDictionaryEnumerator ides = formulari.GetVisualEnumerator();// Agafo visuals i miro si hi ha algun camp que depengui de mi
      IEnumerator ide;
      IDependencies deps = new Dependencies();
      IDependencia dp;
      Visual vis;
      if( ides != null ) {
        while ( ides.MoveNext() ) {
          vis = Formul.GetVisual( ides );
          if( vis.NHashCamps == this.NHashCamps ) {

            ide = (vis.AQuiUsaRegCohe().GetTipus("VAR")).GetEnumerator();
            while(ide.MoveNext()) {
              dp = (ide.Current as IDependencia);
              if( this.NomCamp.Equals(dp.get_IdStr(0)) ) {
                deps.Add( vis.Dependencia() );
              }
            }
          }
        }
      }
      return( deps );
    }
    public IDependencies AQuiUsaRegCohe() {
      return( cohelist.Dependencies );
    }
    //--------------------- REOBERTURA ----------------------
    public string ExprRegReo {
      set {
        reolist.Expresio = value;
        reolist.CompilaExpresio( formulari.GetFormulValor( nHashCamps ) , formulari.SintaxiReglesBooleanes);
      }
      get {
        return(reolist.Expresio);
      }      
    }
    public string DescRegReo {
      set {
        reolist.Desc = value;
      }
      get {
        return(reolist.Desc);
      }      
    }
    public int ImportanciaRegReo {
      set {
        reolist.Importancia = value;
      }
      get {
        return(reolist.Importancia);
      }      
    }
    /// <summary>
    /// An empty reopening rule counts as false rather than being evaluated. The coherence rule has
    /// no such guard.
    /// </summary>
    public bool EvaluaRegReo() {
      if( reolist.ExpresioNula ) {
        return (false); // Si no hi ha expressio no valida el camp
      }
      return( reolist.Evalua() );
    }

    public EParsingExceptionID ExcepcioCompilacioRegReo{
      get {
        return( reolist.ExcepcioCompilacio );
      }      
    }
    public IValorCampExpr.EEvalException ExcepcioEvaluacioRegReo{
      get {
        return(reolist.ExcepcioEvaluacio);
      }      
    }

    public IDependencies DeQuiDepenRegReo() {
      IDictionaryEnumerator ides = formulari.GetVisualEnumerator();// Agafo visuals i miro si hi ha algun camp que depengui de mi
      IEnumerator ide;
      IDependencies deps = new Dependencies();
      IDependencia dp;
      Visual vis;
      if( ides != null ) {
        while ( ides.MoveNext() ) {
          vis = Formul.GetVisual( ides );
          if( vis.NHashCamps == this.NHashCamps ) {
            ide = (vis.AQuiUsaRegReo().GetTipus("VAR")).GetEnumerator();
            while(ide.MoveNext()) {
              dp = (ide.Current as IDependencia);
              if( this.NomCamp.Equals(dp.get_IdStr(0)) ) {
                deps.Add( vis.Dependencia() );
              }
            }
          }
        }
      }
      return( deps );
    }

    public IDependencies AQuiUsaRegReo() {
      return( reolist.Dependencies );
    }


    //--------------------- ACTIVABILITAT ----------------------
    public string ExprRegAct {
      set {
        actlist.Expresio = value;
        actlist.CompilaExpresio( formulari.GetFormulValor( nHashCamps ) , formulari.SintaxiReglesBooleanes);
      }
      get {
        return(actlist.Expresio);
      }      
    }
    public string DescRegAct {
      set {
        actlist.Desc = value;
      }
      get {
        return(actlist.Desc);
      }      
    }
    public int BorrarInactiuRegAct {
      set {
        actlist.BorrarInactiu = value;
      }
      get {
        return(actlist.BorrarInactiu);
      }      
    }
    /// <summary>
    /// Notifies only on a change against the last result. When the rule turns false and
    /// BorrarInactiu is non-zero and the value set is modifiable, the field is first cleared
    /// through set_VisuStr(""), and then the form is told to refresh this visual.
    /// </summary>
    public bool EvaluaRegAct() {
      bool act = actlist.Evalua();
      if( act != ultActivable && formulari != null ) {
        ultActivable = act;
        FormulValor fv = formulari.GetFormulValor( nHashCamps );
        if( !act && actlist.BorrarInactiu != 0 && fv.Modificable ) {
          set_VisuStr( string.Empty );
        }
        formulari.InvokeFireChangeFormul( this.NomVisual , this.NumPag );
      }
      return( act );
    }
    public EParsingExceptionID ExcepcioCompilacioRegAct{
      get {
        return( actlist.ExcepcioCompilacio );
      }      
    }
    public IValorCampExpr.EEvalException ExcepcioEvaluacioRegAct{
      get {
        return(actlist.ExcepcioEvaluacio);
      }      
    }
    public IDependencies DeQuiDepenRegAct() {
      IDictionaryEnumerator ides = formulari.GetVisualEnumerator();// Agafo visuals i miro si hi ha algun camp que depengui de mi
      IEnumerator ide;
      IDependencies deps = new Dependencies();
      IDependencia dp;
      Visual vis;
      if( ides != null ) {
        while ( ides.MoveNext() ) {
          vis = Formul.GetVisual( ides );
          if( vis.NHashCamps == this.NHashCamps ) {
            ide = (vis.AQuiUsaRegAct().GetTipus("VAR")).GetEnumerator();
            while(ide.MoveNext()) {
              dp = (ide.Current as IDependencia);
              if( this.NomCamp.Equals(dp.get_IdStr(0)) ) {
                deps.Add( vis.Dependencia() );
              }
            }
          }
        }
      }
      return( deps );
    }
    public IDependencies AQuiUsaRegAct() {
      return( actlist.Dependencies );
    }
    //--------------------- AUTOGENERACIO ----------------------
    public string ExprRegGene {
      set {
        genelist.Expresio = value;
        genelist.CompilaExpresio( formulari.GetFormulValor( nHashCamps ) , formulari.SintaxiReglesGeneracio);
      }
      get {
        return(genelist.Expresio);
      }      
    }
    public string DescRegGene {
      set {
        genelist.Desc = value;
      }
      get {
        return(genelist.Desc);
      }      
    }
    public void EvaluaRegGene() {
      genelist.Evalua();
    }
    public EParsingExceptionID ExcepcioCompilacioRegGene{
      get {
        return( genelist.ExcepcioCompilacio );
      }      
    }
    public IValorCampExpr.EEvalException ExcepcioEvaluacioRegGene{
      get {
        return(genelist.ExcepcioEvaluacio);
      }      
    }
    public IDependencies DeQuiDepenRegGene() {
      IDictionaryEnumerator ides = formulari.GetVisualEnumerator();// Agafo visuals i miro si hi ha algun camp que depengui de mi
      IEnumerator ide;
      IDependencies deps = new Dependencies();
      IDependencia dp;
      Visual vis;
      if( ides != null ) {
        while ( ides.MoveNext() ) {
          vis = Formul.GetVisual( ides );
          if( vis.NHashCamps == this.NHashCamps ) {
            ide = (vis.AQuiUsaRegGene().GetTipus("VAR")).GetEnumerator();
            while(ide.MoveNext()) {
              dp = (ide.Current as IDependencia);
              if( this.NomCamp.Equals(dp.get_IdStr(0)) ) {
                deps.Add( vis.Dependencia() );
              }
            }
          }
        }
      }
      return( deps );
    }
    public IDependencies AQuiUsaRegGene() {
      return( genelist.Dependencies );
    }
    #endregion

    #region Implementació de interfície ISerializable

    /// <summary>
    /// Written first by both save paths. Readers compare it against each later-added field to
    /// decide whether to read it or use a default, as listed below.
    /// </summary>
    private const int verSerial = 7;
/*
 verSerial 7:
    increment privat numReplica
 verSerial 6:
    increment de TipusVisualitzacioLlistaEnum tipusVisualitzacioLlista
 verSerial 5:
    increment de boolean comboCodi
 verSerial 4:
    increment de TipusControlEnum tipusControl
 verSerial 3:
    increment de boolean llistaInactiva
 verSerial 2:
    increment de les regles (reolist, actlist, cohelist, genelist)
*/

    private FormulExpr reolist; 
    private FormulExpr actlist;
    private FormulExpr cohelist;
    private FormulExpr genelist;
    /// <summary>
    /// Read by Tipus_Edit and PushVisual. Edit is 0, which is also the default for data older than
    /// version 4.
    /// </summary>
    private TipusControlEnum tipusControl;
    /// <summary>
    /// Stored and copied only, and serialized under the key "numRep".
    /// </summary>
    private int numReplica;
    /// <summary>
    /// Does not call Init. The field, form and order stay unset, and selection, modality and page
    /// are reset, because none of these is serialized. Fields added in later versions get the same
    /// defaults as Init when reading older data.
    /// </summary>
    protected Visual(SerializationInfo info, StreamingContext context) {

      fireChangeCamp = new Camp.FireChangeCamp( OnFireChange );
      int numMod;
      int i;

      int ver = info.GetInt32("verSerial");
      modificable = info.GetBoolean("modificable");
      justiDreta = info.GetInt32("justiDreta");
      tipusFont = info.GetInt32("tipusFont");
      colFont = info.GetInt32("colFont");
      tamFont = info.GetInt32("tamFont");
      estFont = info.GetInt32("estFont");
      navFletxes = info.GetBoolean("navFletxes");
      comboEdit = info.GetBoolean("comboEdit");
      numLins = info.GetInt32("numLins");
      caseCar = info.GetInt32("caseCar");
      desc = info.GetString("desc");
      ajuda = info.GetString("ajuda");
      nomCamp = info.GetString("nomCamp");
      nHashCamps = info.GetInt32("nHashCamps");
      nomVisual = info.GetInt32("nomVisual");

      // Positions are stored as a count followed by one entry per index, under keys "posVisual0",
      // "posVisual1" and so on.
      numMod = info.GetInt32("numPos");
      posVisual = new List<Rectangle>();
      for( i = 0 ; i < numMod; i++)
        posVisual.Add( ( Rectangle ) info.GetValue( "posVisual" + i.ToString(), typeof( Rectangle ) ) );
      if( ver > 1 ) {
        reolist = info.GetValue( "reolist",typeof(  FormulExpr ) ) as FormulExpr;
        actlist = info.GetValue( "actlist",typeof(  FormulExpr ) ) as FormulExpr;
        cohelist = info.GetValue( "cohelist",typeof(  FormulExpr ) ) as FormulExpr;
        genelist = info.GetValue( "genelist",typeof(  FormulExpr ) ) as FormulExpr;
      }
      else {
        reolist = new FormulExpr();
        actlist = new FormulExpr();
        cohelist = new FormulExpr();
        genelist = new FormulExpr();
      }
      llistaInactiva = (ver > 2) ? info.GetBoolean("llistaInactiva") : false;
      tipusControl = (TipusControlEnum) ((ver > 3) ? info.GetInt32("tipusControl") : 0);
      comboCodi = (ver > 4) ? info.GetBoolean("comboCodi") : true;
      tipusVisualitzacioLlista = (TipusVisualitzacioLlistaEnum) ((ver > 5)
                                     ? info.GetInt32("tipusVisualitzacioLlista")
                                     : (int) TipusVisualitzacioLlistaEnum.DESCRIPCIO);
      numReplica = (ver > 6) ? info.GetInt32("numRep") : 0;

      seleccionat = false;
      ind_act = 0;
      numPag = -1;
    }

    /// <summary>
    /// Must read in exactly the order GetObjectData(BinaryWriter) writes, since the stream has no
    /// keys. Fields added after a given version are read only when ver is high enough.
    /// </summary>
    public Visual( System.IO.BinaryReader info ) {
      int numMod;
      int i;
      Rectangle rtmp = new Rectangle();

      fireChangeCamp = new Camp.FireChangeCamp( OnFireChange );

      int ver = info.ReadInt32();
      modificable = info.ReadBoolean();
      justiDreta = info.ReadInt32();
      tipusFont = info.ReadInt32();
      colFont = info.ReadInt32();
      tamFont = info.ReadInt32();
      estFont = info.ReadInt32();
      navFletxes = info.ReadBoolean();
      comboEdit = info.ReadBoolean();
      numLins = info.ReadInt32();
      caseCar = info.ReadInt32();
      desc = info.ReadString();
      ajuda = info.ReadString();
      nomCamp = info.ReadString();
      nHashCamps = info.ReadInt32();
      nomVisual = info.ReadInt32();
      
      numMod = info.ReadInt32();
      posVisual = new List<Rectangle>();
      for( i = 0 ; i < numMod; i++) {
        rtmp.X = info.ReadInt32();
	      rtmp.Y = info.ReadInt32();
        rtmp.Width = info.ReadInt32();
	      rtmp.Height = info.ReadInt32();
        // Rectangle is a struct, so Add stores a copy and reusing rtmp for the next entry is
        // harmless.
        posVisual.Add( rtmp );
      }
      if( ver > 1) {
        reolist = new FormulExpr(info);
        actlist = new FormulExpr(info);
        cohelist = new FormulExpr(info);
        genelist = new FormulExpr(info);
      }
      else {
        reolist = new FormulExpr();
        actlist = new FormulExpr();
        cohelist = new FormulExpr();
        genelist = new FormulExpr();
      }
      llistaInactiva = (ver > 2) ? info.ReadBoolean() : false;
      tipusControl = (TipusControlEnum) ((ver > 3) ? info.ReadInt32() : 0);
      comboCodi = (ver > 4) ? info.ReadBoolean() : true;
      tipusVisualitzacioLlista = (TipusVisualitzacioLlistaEnum) ((ver > 5) 
                                     ? info.ReadInt32() : (int) TipusVisualitzacioLlistaEnum.DESCRIPCIO);
      numReplica = (ver > 6) ? info.ReadInt32() : 0;

      seleccionat = false;
      ind_act = 0;
      numPag = -1;
    }

    [System.Security.Permissions.SecurityPermission(
    System.Security.Permissions.SecurityAction.LinkDemand, 
    Flags=System.Security.Permissions.SecurityPermissionFlag.SerializationFormatter)]
    public virtual void GetObjectData(SerializationInfo info, StreamingContext context) {
      // The value written for verSerial below is always the current version, so older readers are
      // the only ones that take the fallback branches.
      info.AssemblyName = "Galvelor.AlviLia.MiroRen";

      info.AddValue("verSerial", verSerial);
      info.AddValue("modificable", modificable);
      info.AddValue("justiDreta", justiDreta);
      info.AddValue("tipusFont", tipusFont);
      info.AddValue("colFont", colFont);
      info.AddValue("tamFont", tamFont);
      info.AddValue("estFont", estFont);
      info.AddValue("navFletxes", navFletxes);
      info.AddValue("comboEdit", comboEdit);
      info.AddValue("numLins", numLins);
      info.AddValue("caseCar", caseCar);
      info.AddValue("desc", desc);
      info.AddValue("ajuda", ajuda);
      info.AddValue("nomCamp", nomCamp);
      info.AddValue("nHashCamps", nHashCamps);
      info.AddValue("nomVisual", nomVisual);

      info.AddValue("numPos", posVisual.Count);
      for( int i = 0; i < posVisual.Count; i++)
        info.AddValue( "posVisual"+i.ToString() , posVisual[i] );

      info.AddValue("reolist", reolist);
      info.AddValue("actlist", actlist);
      info.AddValue("cohelist", cohelist);
      info.AddValue("genelist", genelist);
      info.AddValue("llistaInactiva", llistaInactiva);
      info.AddValue("tipusControl", (int) tipusControl);
      info.AddValue("comboCodi", comboCodi);
      info.AddValue("tipusVisualitzacioLlista", (int) tipusVisualitzacioLlista);
      info.AddValue("numRep", numReplica);
    }

    /// <summary>
    /// The layout is version, scalars, the position count with X, Y, Width and Height for each
    /// position, then the four rules, then the later-version fields. The BinaryReader constructor
    /// depends on this exact order.
    /// </summary>
    public void GetObjectData( System.IO.BinaryWriter info ) {
      info.Write(verSerial);
      info.Write(modificable);
      info.Write(justiDreta);
      info.Write(tipusFont);
      info.Write(colFont);
      info.Write(tamFont);
      info.Write(estFont);
      info.Write(navFletxes);
      info.Write(comboEdit);
      info.Write(numLins);
      info.Write(caseCar);
      info.Write(desc);
      info.Write(ajuda);
      info.Write(nomCamp);
      info.Write(nHashCamps);
      info.Write(nomVisual);
      info.Write( posVisual.Count);
      for( int i = 0; i < posVisual.Count; i++) {
        info.Write( GetPos( i ).X );
        info.Write( GetPos( i ).Y );
        info.Write( GetPos( i ).Width );
        info.Write( GetPos( i ).Height );
      }
      reolist.GetObjectData(info);
      actlist.GetObjectData(info);
      cohelist.GetObjectData(info);
      genelist.GetObjectData(info);
      info.Write(llistaInactiva);
      info.Write( (int) tipusControl );
      info.Write(comboCodi);
      info.Write((int)tipusVisualitzacioLlista);
      info.Write(numReplica);
    }

    #endregion
    
    #region Gestió de events
    /// <summary>
    /// Reached through the field's change event. It is forwarded only when a form is attached and
    /// the visual has a page, so copies and freshly loaded visuals (page -1) stay silent.
    /// </summary>
    public void OnFireChange() {
      if( formulari != null && NumPag != -1 ) {
        formulari.InvokeFireChangeFormul( this.NomVisual , this.NumPag );
      }

    }
    /// <summary>
    /// Solicitar execució de botó
    /// </summary>   
    public void PushVisual() {
      // Only button-type visuals raise the form's button event, and any other control type is
      // ignored.
      if( TipusControl == TipusControlEnum.e_TC_BOTO ) {
        if( formulari != null) {
          formulari.InvokeFireBotoFormul( this.NomVisual, this.NumPag, this.NHashCamps, this.NomCamp );
        }
      }
    }
#endregion
#region Constructors
    public Visual() {
      Init();
    }
    /// <summary>
    /// Init runs first so that the delegate exists before CampVisu subscribes it to c.
    /// </summary>
    public Visual( Camp c ) {
      Init();
      CampVisu = c;
    }
    /// <summary>
    /// Constructor per còpia
    /// </summary>
    /// <param name="v">La instància a copiar</param>
    public Visual( Visual v ) {
      // The delegate must exist before CampVisu subscribes it.
      fireChangeCamp = new Camp.FireChangeCamp( OnFireChange );

      // The field and form are shared with the source, while the position list and the four rules
      // are copied. Subscribing to the field also sets nomCamp, which the following assignments
      // then overwrite with the source's values.
      this.CampVisu = v.camp;
      this.modificable = v.modificable;
      this.justiDreta = v.justiDreta;
      this.seleccionat = v.seleccionat;
      this.tipusFont = v.tipusFont;
      this.colFont = v.colFont;
      this.tamFont = v.tamFont;
      this.estFont = v.estFont;
      this.navFletxes = v.navFletxes;
      this.comboEdit = v.comboEdit;
      this.posVisual = new List<Rectangle>( v.posVisual );
      this.ind_act = v.ind_act;
      this.numLins = v.numLins;
      this.desc = v.desc;
      this.ajuda = v.ajuda;
      this.nomCamp = v.nomCamp;
      this.nHashCamps = v.nHashCamps;
      this.caseCar = v.caseCar;
      this.nomVisual = v.nomVisual;
      this.ordre = v.ordre;
      this.formulari = v.formulari;
      this.llistaInactiva = v.llistaInactiva;
      this.comboCodi = v.comboCodi;
      this.tipusVisualitzacioLlista = v.tipusVisualitzacioLlista;
      this.reolist = new FormulExpr( v.reolist );
      this.actlist = new FormulExpr( v.actlist );
      this.cohelist = new FormulExpr( v.cohelist );
      this.genelist = new FormulExpr( v.genelist );
      this.tipusControl = v.tipusControl;
      this.numReplica = v.numReplica;
      // The copy starts with no page, so field changes are not forwarded until a page is assigned.
      this.numPag = -1;
    }
    /// <summary>
    /// Detaches the delegate from the field, so a field that outlives this visual no longer holds
    /// it.
    /// </summary>
    ~Visual(){
      if( camp != null )
        camp.RemoveFireCamp( fireChangeCamp );
    }
#endregion

  }
}
