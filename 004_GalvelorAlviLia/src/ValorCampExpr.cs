/*
 * Holds one typed value (string, decimal, date or time increment) as a canonical text plus its
 * typed form. It serves both as a form field's value and as a variable node in compiled
 * expressions. Writes go through ini_Valor or a typed setter, which normalises the text for the
 * current value type and then calls Canvia. Canvia marks the value modified and raises the change
 * event only when the text actually differs. BeginTransValor takes snapshots that
 * RollbackTransValor restores, either a single one or several kept by key. State is stored through
 * ISerializable or a BinaryReader/BinaryWriter pair; subscribers and snapshots are not stored.
 */
namespace Galvelor.AlviLia
{
    using Galvelor.AlviLia.Expresions;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Globalization;
    using System.IO;
    using System.Runtime.Serialization;

    /// <summary>
    /// Camp de valor: el valor tipat (cadena, data, increment de temps o número) d'una variable
    /// d'expressió o d'un camp d'un formulari. Com a IVariableEvaluator és el node variable de les
    /// expressions compilades.
    /// </summary>
    [Serializable]
    public class ValorCampExpr : IValorCampExpr, IVariableEvaluator, ISerializable
    {
        /// <summary>
        /// Date forms tried in order with an exact invariant parse, before the culture fallback in
        /// ParseData. The first form is also the one every stored date is written in.
        /// </summary>
        private static readonly string[] formatsData = { "dd.MM.yyyy", "d.M.yyyy", "dd/MM/yyyy", "d/M/yyyy", "dd-MM-yyyy", "yyyy-MM-dd", "yyyyMMdd", "dd.MM.yyyy HH:mm:ss", "yyyy-MM-ddTHH:mm:ss" };

        private string nom = string.Empty;
        /// <summary>
        /// Type, text, decimal and modified flag of the value. data and incTemps hold the typed
        /// form for e_VC_DATETIME and e_VC_TIMESPAN; for those types the writers in this class keep
        /// val at zero.
        /// </summary>
        private ValEvnenia valor;
        private DateTime data = DateTime.MinValue;
        private TimeSpan incTemps = TimeSpan.Zero;
        /// <summary>
        /// Display type. It sets the value type only through TipusDeVisu in Init(string, string,
        /// EVisuTipus), and it decides whether time increments are kept as hours ("c" text) or as a
        /// number of days.
        /// </summary>
        private EVisuTipus visuTipus = EVisuTipus.e_VT_DECIMAL;
        private IValorCampExpr.EEvalException exception = IValorCampExpr.EEvalException.e_EvalException_NOERR;
        private bool temporal;
        private int decimals;
        private bool filtreZeros;
        /// <summary>
        /// nulSiZero makes a numeric zero store and show as empty text.
        /// </summary>
        private bool nulSiZero;
        private string descripcion = string.Empty;
        private string operacionsComentari = string.Empty;
        private List<string> operacionsDesglos = new List<string>();
        /// <summary>
        /// Change subscribers, invoked dynamically with this value as the single argument.
        /// </summary>
        [NonSerialized] private Delegate fireValor;
        /// <summary>
        /// Snapshots for rollback: one unnamed, plus any number kept by id.
        /// </summary>
        [NonSerialized] private ValorCampExpr transValor;
        [NonSerialized] private Dictionary<string, ValorCampExpr> transValors;

        #region Constructors
        public ValorCampExpr()
        {
            // The BinaryReader constructor does not chain here; it sets each part of valor from
            // the stream instead.
            valor.Init();
        }

        /// <summary>
        /// A new number starts unmodified, even though the setter may have marked it modified.
        /// </summary>
        public ValorCampExpr(decimal v) : this()
        {
            Init(v);
            valor.modificat = false;
        }

        /// <summary>
        /// Text constructor: the display type is text, and Init(string) forces the string value
        /// type, which also fills the decimal when the text parses as a number.
        /// </summary>
        public ValorCampExpr(string v) : this()
        {
            visuTipus = EVisuTipus.e_VT_TEXTE;
            Init(v);
            valor.modificat = false;
        }

        public ValorCampExpr(IValorCampExpr vc) : this()
        {
            Init(vc);
        }

        public ValorCampExpr(IValorCampExpr vc, IValorCampExpr.EEvalException e) : this()
        {
            Init(vc, e);
        }

        public ValorCampExpr(decimal v, IValorCampExpr.EEvalException e) : this(v)
        {
            // The error is set after the value is written, so it overrides whatever that write
            // left.
            exception = e;
        }

        public ValorCampExpr(string v, IValorCampExpr.EEvalException e) : this(v)
        {
            exception = e;
        }

        /// <summary>
        /// Reads the keys written by GetObjectData(SerializationInfo, ...). Subscribers and
        /// snapshots start empty.
        /// </summary>
        protected ValorCampExpr(SerializationInfo info, StreamingContext context)
        {
            nom = info.GetString("nom");
            valor.tip = (EVCTipus)info.GetInt32("tip");
            valor.valstr = info.GetString("valstr");
            valor.val = info.GetDecimal("val");
            valor.modificat = info.GetBoolean("modificat");
            data = info.GetDateTime("data");
            incTemps = (TimeSpan)info.GetValue("incTemps", typeof(TimeSpan));
            visuTipus = (EVisuTipus)info.GetInt32("visuTipus");
            exception = (IValorCampExpr.EEvalException)info.GetInt32("exception");
            temporal = info.GetBoolean("temporal");
            decimals = info.GetInt32("decimals");
            filtreZeros = info.GetBoolean("filtreZeros");
            nulSiZero = info.GetBoolean("nulSiZero");
            descripcion = info.GetString("descripcion");
            operacionsComentari = info.GetString("operacionsComentari");
            operacionsDesglos = new List<string>((string[])info.GetValue("operacionsDesglos", typeof(string[])));
        }

        /// <summary>
        /// Field order must match GetObjectData(BinaryWriter) exactly. Dates and increments are
        /// rebuilt from their tick counts.
        /// </summary>
        public ValorCampExpr(BinaryReader info)
        {
            nom = info.ReadString();
            valor.tip = (EVCTipus)info.ReadInt32();
            valor.valstr = info.ReadString();
            valor.val = info.ReadDecimal();
            valor.modificat = info.ReadBoolean();
            // A DateTime rebuilt from ticks has Kind Unspecified, whatever kind was written.
            data = new DateTime(info.ReadInt64());
            incTemps = new TimeSpan(info.ReadInt64());
            visuTipus = (EVisuTipus)info.ReadInt32();
            exception = (IValorCampExpr.EEvalException)info.ReadInt32();
            temporal = info.ReadBoolean();
            decimals = info.ReadInt32();
            filtreZeros = info.ReadBoolean();
            nulSiZero = info.ReadBoolean();
            descripcion = info.ReadString();
            operacionsComentari = info.ReadString();
            // The list was written as its count followed by each string.
            int n = info.ReadInt32();
            for (int i = 0; i < n; i++)
                operacionsDesglos.Add(info.ReadString());
        }
        #endregion

        #region Serialització
        [System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand,
            Flags = System.Security.Permissions.SecurityPermissionFlag.SerializationFormatter)]
        public virtual void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            info.AddValue("nom", nom);
            info.AddValue("tip", (int)valor.tip);
            info.AddValue("valstr", valor.valstr);
            info.AddValue("val", valor.val);
            info.AddValue("modificat", valor.modificat);
            info.AddValue("data", data);
            info.AddValue("incTemps", incTemps);
            info.AddValue("visuTipus", (int)visuTipus);
            info.AddValue("exception", (int)exception);
            info.AddValue("temporal", temporal);
            info.AddValue("decimals", decimals);
            info.AddValue("filtreZeros", filtreZeros);
            info.AddValue("nulSiZero", nulSiZero);
            info.AddValue("descripcion", descripcion);
            info.AddValue("operacionsComentari", operacionsComentari);
            info.AddValue("operacionsDesglos", operacionsDesglos.ToArray());
        }

        public virtual void GetObjectData(BinaryWriter info)
        {
            // Null strings are written as empty, because BinaryWriter.Write(string) rejects null;
            // they are read back as empty strings.
            info.Write(nom ?? string.Empty);
            info.Write((int)valor.tip);
            info.Write(valor.valstr ?? string.Empty);
            info.Write(valor.val);
            info.Write(valor.modificat);
            info.Write(data.Ticks);
            info.Write(incTemps.Ticks);
            info.Write((int)visuTipus);
            info.Write((int)exception);
            info.Write(temporal);
            info.Write(decimals);
            info.Write(filtreZeros);
            info.Write(nulSiZero);
            info.Write(descripcion ?? string.Empty);
            info.Write(operacionsComentari ?? string.Empty);
            info.Write(operacionsDesglos.Count);
            foreach (string s in operacionsDesglos)
                info.Write(s ?? string.Empty);
        }
        #endregion

        #region Valor
        /// <summary>
        /// Tipus del valor que correspon a un tipus de visualització.
        /// </summary>
        protected static EVCTipus TipusDeVisu(EVisuTipus vtip)
        {
            // e_VT_HORA and e_VT_INCDAT both store a TimeSpan, and the four numeric display types
            // store a decimal. Every other type, text included, stores a string.
            switch (vtip)
            {
                case EVisuTipus.e_VT_DATA:
                    return EVCTipus.e_VC_DATETIME;
                case EVisuTipus.e_VT_INCDAT:
                case EVisuTipus.e_VT_HORA:
                    return EVCTipus.e_VC_TIMESPAN;
                case EVisuTipus.e_VT_NUM:
                case EVisuTipus.e_VT_DECIMAL:
                case EVisuTipus.e_VT_PTES:
                case EVisuTipus.e_VT_REAL:
                    return EVCTipus.e_VC_DOUBLE;
                default:
                    return EVCTipus.e_VC_STRING;
            }
        }

        private static bool ParseDecimal(string s, out decimal d)
        {
            // Number style plus exponent in the storage format nfibd, so 15E2 parses as 1500.
            const NumberStyles estil = NumberStyles.Number | NumberStyles.AllowExponent;
            return decimal.TryParse(s, estil, Formatejadors.nfibd, out d);
        }

        private static bool ParseData(string s, out DateTime d)
        {
            // The exact invariant forms are tried first, then a general parse with dtfi for
            // anything else.
            return DateTime.TryParseExact(s, formatsData, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)
                || DateTime.TryParse(s, Formatejadors.dtfi, DateTimeStyles.None, out d);
        }

        private bool ParseTemps(string s, out TimeSpan t)
        {
            decimal dies;
            // Except for hour fields, a plain number means days, so 2 gives two days. Otherwise
            // the text must be an invariant TimeSpan such as 01:30:00.
            if (visuTipus != EVisuTipus.e_VT_HORA && ParseDecimal(s, out dies))
            {
                t = TimeSpan.FromDays((double)dies);
                return true;
            }
            return TimeSpan.TryParse(s, CultureInfo.InvariantCulture, out t);
        }

        private string FormatNumero(decimal v)
        {
            // With nulSiZero a zero is written as empty text, while val still holds zero.
            if (v == decimal.Zero && nulSiZero)
                return string.Empty;
            return v.ToString(Formatejadors.nfibd);
        }

        private string FormatTemps(TimeSpan t)
        {
            // Hour fields keep the "c" text (01:30:00). Other increments are stored as total days,
            // so 36 hours become one and a half, formatted with nfibd.
            if (visuTipus == EVisuTipus.e_VT_HORA)
                return t.ToString("c", CultureInfo.InvariantCulture);
            return FormatNumero((decimal)t.TotalDays);
        }

        private void Canvia(string valstrAnt)
        {
            // Null and empty count as equal, so clearing an already empty value raises nothing. A
            // write that leaves the text as it was does not set modificat.
            if (!string.Equals(valstrAnt ?? string.Empty, valor.valstr ?? string.Empty))
            {
                valor.modificat = true;
                InvokeFireChangeValor();
            }
        }

        public IValorCampExpr.EEvalException ini_Valor(string s)
        {
            // Parses s by the current value type, which this method never changes. The raw s is
            // kept as the text unless the type normalises it.
            string ant = valor.valstr;
            IValorCampExpr.EEvalException e = IValorCampExpr.EEvalException.e_EvalException_NOERR;
            string txt = s == null ? string.Empty : s.Trim();
            valor.valstr = s ?? string.Empty;
            valor.val = decimal.Zero;
            switch (valor.tip)
            {
                // Strings keep the text untrimmed and also fill the decimal when the trimmed text
                // is a number, so "12" gives Valor 12. This branch reports no error.
                case EVCTipus.e_VC_STRING:
                    decimal dv;
                    if (ParseDecimal(txt, out dv))
                        valor.val = dv;
                    break;
                case EVCTipus.e_VC_DOUBLE:
                    // A number is stored normalised. Unparseable text stays as typed, with val
                    // zero and error INVALIDR. Empty text is valid and gives zero.
                    if (txt.Length > 0)
                    {
                        decimal d;
                        if (ParseDecimal(txt, out d))
                        {
                            valor.val = d;
                            valor.valstr = FormatNumero(d);
                        }
                        else
                            e = IValorCampExpr.EEvalException.e_EvalException_INVALIDR;
                    }
                    break;
                case EVCTipus.e_VC_DATETIME:
                    // The typed date and increment are reset before parsing, so an empty or failed
                    // write leaves them at MinValue or zero.
                    data = DateTime.MinValue;
                    if (txt.Length > 0)
                    {
                        if (ParseData(txt, out data))
                            valor.valstr = data.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture);
                        else
                            e = IValorCampExpr.EEvalException.e_EvalException_INVALIDD;
                    }
                    break;
                case EVCTipus.e_VC_TIMESPAN:
                    incTemps = TimeSpan.Zero;
                    if (txt.Length > 0)
                    {
                        if (ParseTemps(txt, out incTemps))
                            valor.valstr = FormatTemps(incTemps);
                        else
                            e = IValorCampExpr.EEvalException.e_EvalException_INVALIDT;
                    }
                    break;
            }
            // The error is replaced on every write, so a valid write clears an earlier parse
            // error.
            exception = e;
            Canvia(ant);
            return e;
        }

        public string ValStr
        {
            get { return valor.valstr ?? string.Empty; }
            // Setting the text parses it again with the current type.
            set { ini_Valor(value); }
        }

        public decimal Valor
        {
            get
            {
                // For increments the number is total days. Dates have no numeric form and read as
                // zero.
                switch (valor.tip)
                {
                    case EVCTipus.e_VC_TIMESPAN:
                        return (decimal)incTemps.TotalDays;
                    case EVCTipus.e_VC_DATETIME:
                        return decimal.Zero;
                    default:
                        return valor.val;
                }
            }
            set
            {
                string ant = valor.valstr;
                // Writing a number switches the value type to decimal, whatever it was before.
                valor.tip = EVCTipus.e_VC_DOUBLE;
                valor.val = value;
                valor.valstr = FormatNumero(value);
                Canvia(ant);
            }
        }

        public DateTime Data
        {
            get
            {
                if (valor.tip == EVCTipus.e_VC_DATETIME)
                    return data;
                // For other types the text is parsed on each read, giving MinValue when it is not
                // a date.
                DateTime d;
                if (ParseData(ValStr.Trim(), out d))
                    return d;
                return DateTime.MinValue;
            }
            set
            {
                string ant = valor.valstr;
                valor.tip = EVCTipus.e_VC_DATETIME;
                valor.val = decimal.Zero;
                data = value;
                valor.valstr = value.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture);
                Canvia(ant);
            }
        }

        public TimeSpan IncTemps
        {
            get
            {
                switch (valor.tip)
                {
                    case EVCTipus.e_VC_TIMESPAN:
                        return incTemps;
                    case EVCTipus.e_VC_DOUBLE:
                        // A decimal is read as days. Strings must hold an invariant TimeSpan,
                        // otherwise the result is zero.
                        return TimeSpan.FromDays((double)valor.val);
                    default:
                        TimeSpan t;
                        if (TimeSpan.TryParse(ValStr.Trim(), CultureInfo.InvariantCulture, out t))
                            return t;
                        return TimeSpan.Zero;
                }
            }
            set
            {
                string ant = valor.valstr;
                valor.tip = EVCTipus.e_VC_TIMESPAN;
                valor.val = decimal.Zero;
                incTemps = value;
                valor.valstr = FormatTemps(value);
                Canvia(ant);
            }
        }

        public ValEvnenia get_ValEvnenia()
        {
            return valor;
        }

        public EVCTipus VCTipus
        {
            get { return valor.tip; }
        }

        public EVisuTipus VisuTipus
        {
            get { return visuTipus; }
            set { visuTipus = value; }
        }

        public IValorCampExpr.EEvalException Exception
        {
            get { return exception; }
            set { exception = value; }
        }

        /// <summary>
        /// Setting the flag changes only the flag and raises no event.
        /// </summary>
        public bool Modificat
        {
            get { return valor.modificat; }
            set { valor.modificat = value; }
        }

        public string Nom { get { return nom; } set { nom = value; } }
        public bool Temporal { get { return temporal; } set { temporal = value; } }
        public int Decimals { get { return decimals; } set { decimals = value; } }
        public bool FiltreZeros { get { return filtreZeros; } set { filtreZeros = value; } }
        public bool NulSiZero { get { return nulSiZero; } set { nulSiZero = value; } }
        public string Descripcion { get { return descripcion; } set { descripcion = value; } }
        public string OperacionsComentari { get { return operacionsComentari; } set { operacionsComentari = value ?? string.Empty; } }
        public List<string> OperacionsDesglos { get { return operacionsDesglos; } set { operacionsDesglos = value ?? new List<string>(); } }
        #endregion

        #region Init
        /// <summary>
        /// Copia el valor tipat (no el nom ni les propietats del camp).
        /// </summary>
        private void CopiaValor(IValorCampExpr vc)
        {
            // Copies the typed value and its error, with val zero for dates and increments. The
            // modified flag, name and field settings are left to the caller.
            valor.tip = vc.VCTipus;
            valor.valstr = vc.ValStr;
            valor.val = vc.VCTipus == EVCTipus.e_VC_TIMESPAN || vc.VCTipus == EVCTipus.e_VC_DATETIME ? decimal.Zero : vc.Valor;
            data = vc.VCTipus == EVCTipus.e_VC_DATETIME ? vc.Data : DateTime.MinValue;
            incTemps = vc.VCTipus == EVCTipus.e_VC_TIMESPAN ? vc.IncTemps : TimeSpan.Zero;
            exception = vc.Exception;
        }

        public void Init(IValorCampExpr vc)
        {
            CopiaValor(vc);
            nom = vc.Nom;
            visuTipus = vc.VisuTipus;
            // A full copy also takes the source's modified flag and gives this value its own copy
            // of the breakdown list.
            valor.modificat = vc.Modificat;
            temporal = vc.Temporal;
            decimals = vc.Decimals;
            filtreZeros = vc.FiltreZeros;
            nulSiZero = vc.NulSiZero;
            descripcion = vc.Descripcion;
            operacionsComentari = vc.OperacionsComentari ?? string.Empty;
            operacionsDesglos = vc.OperacionsDesglos == null ? new List<string>() : new List<string>(vc.OperacionsDesglos);
        }

        /// <summary>
        /// Copia el camp; si e indica un error, el resultat porta aquest error.
        /// </summary>
        public void Init(IValorCampExpr vc, IValorCampExpr.EEvalException e)
        {
            Init(vc);
            // NOERR means no override, so the source's own error is kept.
            if (e != IValorCampExpr.EEvalException.e_EvalException_NOERR)
                exception = e;
        }

        public void Init(string n, decimal v, EVisuTipus vtip)
        {
            nom = n;
            visuTipus = vtip;
            // The Valor setter makes the type decimal, whatever vtip says. The change event can
            // fire before the flag is reset.
            Valor = v;
            valor.modificat = false;
        }

        public void Init(string n, string v, EVisuTipus vtip)
        {
            nom = n;
            visuTipus = vtip;
            // Here the value type follows the display type, so the text is parsed as a date,
            // increment, number or string to match.
            valor.tip = TipusDeVisu(vtip);
            ini_Valor(v);
            // A newly initialised value starts unmodified, even though the write may have marked
            // it.
            valor.modificat = false;
        }

        public void Init(string n, EVisuTipus vtip)
        {
            Init(n, string.Empty, vtip);
        }

        public void Init(string n, decimal v)
        {
            Init(n, v, EVisuTipus.e_VT_DECIMAL);
        }

        public void Init(string n, string v)
        {
            Init(n, v, EVisuTipus.e_VT_TEXTE);
        }

        public void Init(string n, DateTime v)
        {
            nom = n;
            visuTipus = EVisuTipus.e_VT_DATA;
            Data = v;
            valor.modificat = false;
        }

        public void Init(string n, TimeSpan v)
        {
            nom = n;
            // The increment display means the stored text is a number of days, not hour text.
            visuTipus = EVisuTipus.e_VT_INCDAT;
            IncTemps = v;
            valor.modificat = false;
        }

        public void Init(decimal v)
        {
            Valor = v;
        }

        public void Init(string v)
        {
            // Forces the string type before parsing, so digits are kept as typed rather than
            // normalised as a number.
            valor.tip = EVCTipus.e_VC_STRING;
            ini_Valor(v);
        }

        public void Init(DateTime v)
        {
            Data = v;
        }

        public void Init(TimeSpan v)
        {
            IncTemps = v;
        }
        #endregion

        #region Transaccions
        public void BeginTransValor()
        {
            // Calling this again replaces the earlier snapshot.
            transValor = new ValorCampExpr(this);
        }

        public void RollbackTransValor()
        {
            // With no snapshot there is nothing to restore. A rollback restores the typed value,
            // its error and the modified flag, but not the name or field settings. It then drops
            // the snapshot and raises the change event only if the text differs.
            if (transValor == null)
                return;
            string ant = valor.valstr;
            CopiaValor(transValor);
            valor.modificat = transValor.Modificat;
            transValor = null;
            if (!string.Equals(ant, valor.valstr))
                InvokeFireChangeValor();
        }

        public void BeginTransValor(string ids)
        {
            if (transValors == null)
                transValors = new Dictionary<string, ValorCampExpr>();
            // Snapshots are kept by id, and beginning with an id already in use overwrites its
            // snapshot.
            transValors[ids] = new ValorCampExpr(this);
        }

        public void EliminaTransValor(string ids)
        {
            // Drops a keyed snapshot without restoring it, so the current value stays.
            if (transValors != null)
                transValors.Remove(ids);
        }

        public void RollbackTransValor(string ids)
        {
            ValorCampExpr t;
            if (transValors == null || !transValors.TryGetValue(ids, out t))
                return;
            string ant = valor.valstr;
            CopiaValor(t);
            valor.modificat = t.Modificat;
            transValors.Remove(ids);
            if (!string.Equals(ant, valor.valstr))
                InvokeFireChangeValor();
        }

        public IDictionaryEnumerator GetTransEnumerator()
        {
            // The dictionary is created on first use, so callers always get an enumerator,
            // possibly over no entries.
            if (transValors == null)
                transValors = new Dictionary<string, ValorCampExpr>();
            return transValors.GetEnumerator();
        }
        #endregion

        #region Events
        public void AddFireValor(Delegate f)
        {
            fireValor = Delegate.Combine(fireValor, f);
        }

        public void RemoveFireValor(Delegate f)
        {
            fireValor = Delegate.Remove(fireValor, f);
        }

        public void InvokeFireChangeValor()
        {
            // DynamicInvoke passes this as the single argument, so each subscriber must take one
            // parameter that accepts this value, as Action<IValorCampExpr> does. An exception
            // thrown by a subscriber arrives wrapped in TargetInvocationException.
            if (fireValor != null)
                fireValor.DynamicInvoke(this);
        }
        #endregion

        #region IVariableEvaluator
        public IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            // As a variable node the value evaluates to itself, not to a copy, so compiled
            // expressions read its current state.
            return this;
        }

        public void setVal(IValorCampExpr pVal)
        {
            assign(pVal);
        }

        public void assign(IValorCampExpr pVal)
        {
            // Null and self-assignment are ignored. Only the typed value and its error are copied,
            // so the name, display type and settings stay as they are; the change event fires if
            // the text changed.
            if (pVal == null || ReferenceEquals(pVal, this))
                return;
            string ant = valor.valstr;
            CopiaValor(pVal);
            Canvia(ant);
        }

        public int getNbArgs()
        {
            return 0;
        }

        public bool SemanticCheck(int pos, IList excepcions, IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg, IList iArg)
        {
            return true;
        }

        public void Dependencies(IDependencies deps, IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg, IList iArg)
        {
            // Reports one dependency of kind VAR whose first identifier is this value's name.
            Dependencia dep = new Dependencia("VAR");
            dep.set_IdStr(0, nom);
            deps.Add(dep);
        }

        public void MarcaEvaluaRama(int nodeActual, int nodePare, int[] pFillsNode, IValorCampExpr[] pArg, ref int nodoEval, ref int nodoNoEval)
        {
            // A variable is a leaf with no branches to choose between, so both indices are -1.
            nodoEval = nodoNoEval = -1;
        }

        /// <summary>
        /// isConstant false stops constant folding in CParseExpr from replacing a variable with its
        /// current value.
        /// </summary>
        public bool isConstant() { return false; }
        public bool isCacheable() { return false; }
        public bool isAssignable() { return true; }
        public IMathExprItemEvaluator.ETipusAssignacio tipAssignacio() { return IMathExprItemEvaluator.ETipusAssignacio.e_TipusAssignacio_NO; }
        public bool isLogic() { return false; }
        public string getHelpString() { return nom; }
        public string getDescription() { return descripcion; }
        public IMathExprItemEvaluator.ETipusQuadre TipQuadre(int nArg) { return IMathExprItemEvaluator.ETipusQuadre.e_TipusQuadre_NO; }
        /// <summary>
        /// ID, symbol and help text are all the name, so Emet records a variable by name in itemID.
        /// </summary>
        public string getID() { return nom; }
        public string getSymbol() { return nom; }
        public IMathExprItemEvaluator.EItemType getType() { return IMathExprItemEvaluator.EItemType.e_ItemType_Value; }
        public IMathExprItemEvaluator.EItemCategory getCategory() { return IMathExprItemEvaluator.EItemCategory.e_ItemCategory_Variable; }
        public string AjudaSintaxis() { return nom; }
        public int PosAjudaSintaxis() { return -1; }
        #endregion

        public override string ToString()
        {
            // Shows as the stored text.
            return ValStr;
        }
    }
}
