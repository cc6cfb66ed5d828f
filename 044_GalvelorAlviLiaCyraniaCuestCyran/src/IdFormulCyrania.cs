/*
 * Holds a questionnaire record's identifying keys and descriptive data as string entries in the
 * base class's identificador and dades tables, keyed by the constants below, and exposes them as
 * typed properties. The default constructor seeds each stored key and then fills a static metadata
 * table shared by the whole type, which GetCampLongi and the range getters consult. The
 * serialization and BinaryReader constructors skip that default path, so they call OmpleInfos
 * themselves. OmpleCamps publishes every value into an IVariableMap as an integer, text or date
 * field, adding three year fields computed from Ejercicio rather than stored. Dates are kept as
 * dd.MM.yyyy strings and converted on each property access, with an empty string standing for
 * DateTime.MinValue.
 */
using System;
using System.Collections;
using System.Security.Permissions;
using System.Runtime.Serialization;

namespace Galvelor.AlviLia.Cyrania.CuestCyrania
{
	[Serializable]
	public class IdFormulCyrania : IdFormul
	{
        /// <summary>
        /// Metadata table shared by every instance of this type. OmpleInfos fills it on the first
        /// construction; after that it is only read, using the same key constants as the instance
        /// tables.
        /// </summary>
        private static Hashtable infos = new Hashtable();
		/// <summary>
		/// Keys prefixed ID_ live in the base identificador table and are reached through
		/// GetStringId and SetStringId.
		/// </summary>
		private const string ID_IDENTIFICADORCUESTIONARIO = "ID_CUEST";
		private const string ID_EMPRESA = "ID_EMPRESA";
		private const string ID_TIPOCUEST = "ID_TIPOCUEST";
		private const string ID_SUBTIPOCUEST = "ID_SUBTIPOCUEST";

        private const string ID_PLANCONTABLE = "ID_PLANCONTABLE";
		private const string ID_EJERCICIO = "EJER";
		private const string ID_TRIMESTRE = "TRIM";
        /// <summary>
        /// Origen del cuestionario. Pattern HHMMTo, donde
        /// HH= es el trabajo (el producto)
        /// MM= es el modulo del trabajo dentro del producto
        /// To= Path o ruta del trabajo (este campo puede correr varias posiciones)
        /// </summary>
        private const string ID_ORIGEN = "ID_ORIGEN";
        /// <summary>
        /// Serie del cuestionario. En funcion de la serie, el cliente puede ser dado de alta en uno u otro fichero
        /// </summary>
        private const string ID_SERIE = "ID_SERIE";
        /// <summary>
        /// Numero de la version de la hoja de calculo utilizada. En funcion de la 
        /// version se usara una u otras celdas de la hoja.
        /// </summary>
        private const string ID_VERSION = "ID_VERSION";
        /// <summary>
        /// Indica si el cuestionario es un grupo o no
        /// </summary>
        private const string ID_GRUPO = "ID_GRUPO";

        /// <summary>
        /// Keys prefixed DAT_ live in the base dades table and are reached through GetStringDada
        /// and SetStringDada.
        /// </summary>
        private const string DAT_RAOSOCIAL = "D_RAZON_SOCIAL";
        private const string DAT_ANAGRAMA = "D_ANAGRAMA";
		private const string DAT_CIFEMP = "D_CIF";
		private const string DAT_CODCBA = "D_COD_CBA";
		private const string DAT_CODCBT = "D_COD_CBT";
        private const string DAT_CNAEUNI = "D_CNAE";
        private const string DAT_FECHAACTUAL = "D_FECHA_ACTUAL";
		private const string DAT_NSR = "D_NSR";
		private const string DAT_FECHARECEPCION = "D_FECHA_RECEPCION";
		private const string DAT_FECHAMODIFICACION = "D_FECHA_MODIFICACION";
        /// <summary>
        /// These three year keys are never stored in dades. They have metadata in infos, and
        /// GetEjercicioSuma computes their values from Ejercicio each time OmpleCamps runs.
        /// </summary>
        private const string DAT_EJERCICIO_ANT = "D_EJERANT";
        private const string DAT_EJERCICIO_ANT2 = "D_EJERANT2";
        private const string DAT_EJERCICIO_SIG = "D_EJERSIG";
        private const string DAT_CODGRUPO = "D_CODGRUPO";
        private const string DAT_SEMESTRE = "D_SEMESTRE";
        private const string DAT_FECHACIERREACTUAL = "D_FECHA_CIERRE_ACTUAL";
        private const string DAT_FECHACIERREANTERIOR = "D_FECHA_CIERRE_ANTERIOR";
        private const string DAT_FECHACIERRE2ANTERIOR = "D_FECHA_CIERRE_2ANTERIOR";
        private const string DAT_FECHACIERREANOANTERIOR = "D_FECHA_CIERRE_ANYO_ANTERIOR";

        /// <summary>
        /// Raw stored form of FechaActual, either dd.MM.yyyy or empty. OmpleCamps passes this
        /// string, not the DateTime, to CreaCampData.
        /// </summary>
        private string StringFechaActual
        {
            get
            {
                return GetStringDada(DAT_FECHAACTUAL);
            }
            set
            {
                SetStringDada(DAT_FECHAACTUAL, value);
            }
        }
        private string StringFechaModificacion
        {
            get
            {
                return GetStringDada(DAT_FECHAMODIFICACION);
            }
            set
            {
                SetStringDada(DAT_FECHAMODIFICACION, value);
            }
        }
        private string StringFechaRecepcion
        {
            get
            {
                return GetStringDada(DAT_FECHARECEPCION);
            }
            set
            {
                SetStringDada(DAT_FECHARECEPCION, value);
            }
        }

        /// <summary>
        /// Returns Ejercicio shifted by factorSuma as a plain integer string. It returns an empty
        /// string when Ejercicio is null, empty, not an integer or outside the Int32 range. For
        /// example, "0100" with factorSuma 1 gives "101": the leading zero is lost because format
        /// "D" without a precision adds no padding.
        /// </summary>
        protected string GetEjercicioSuma(int factorSuma)
        {
            string actual = this.Ejercicio;
            if (String.IsNullOrEmpty(actual)) actual = string.Empty;
            else
            {
                // Any parse failure falls into the catch and yields an empty string, so OmpleCamps
                // still gets a value for each derived year rather than an exception.
                try
                {
                    // Convert.ToInt32 with a format provider parses with integer style, so
                    // surrounding white space and a leading sign are accepted while group
                    // separators and decimals are rejected whatever formatInfo holds.
                    System.Globalization.NumberFormatInfo formatInfo = new System.Globalization.NumberFormatInfo();
                    formatInfo.NumberGroupSeparator = "";	//No separador de miles
                    formatInfo.NumberGroupSeparator = "";
                    formatInfo.NumberDecimalDigits = 0;		//No decimales
                    actual = ((Convert.ToInt32(actual,formatInfo))+factorSuma).ToString("D");
                }
                catch(Exception) { actual = ""; }
            }
            return actual;
        }


		public IdFormulCyrania() : base()
		{
            // Each identity key starts as an empty string, so a fresh instance reads Grupo as
            // false and produces empty derived years until Ejercicio is set.
            this.identificador.Add(ID_IDENTIFICADORCUESTIONARIO, "");
            this.identificador.Add(ID_EMPRESA, "");
            this.identificador.Add(ID_TIPOCUEST, "");
            this.identificador.Add(ID_SUBTIPOCUEST, "");
            this.identificador.Add(ID_PLANCONTABLE, "");
            this.identificador.Add(ID_EJERCICIO, "");
            this.identificador.Add(ID_TRIMESTRE, "");
            this.identificador.Add(ID_ORIGEN, "");
            this.identificador.Add(ID_SERIE, "");
            this.identificador.Add(ID_VERSION, "");
            this.identificador.Add(ID_GRUPO, "");
            this.dades.Add(DAT_ANAGRAMA, "");
			this.dades.Add(DAT_CIFEMP, "");
			this.dades.Add(DAT_CNAEUNI, "");
			this.dades.Add(DAT_CODCBA, "");
			this.dades.Add(DAT_CODCBT, "");
			this.dades.Add(DAT_RAOSOCIAL, "");
			this.dades.Add(DAT_NSR, "");
			this.dades.Add(DAT_CODGRUPO, "");
			// The three date entries are written through their setters instead of Add. FechaActual
			// stores today's date as dd.MM.yyyy, and the other two start empty, which their
			// DateTime getters read back as DateTime.MinValue.
			this.FechaActual = DateTime.Today;
			this.StringFechaModificacion = "";
			this.StringFechaRecepcion = "";
			this.dades.Add(DAT_SEMESTRE, "");
			this.dades.Add(DAT_FECHACIERREACTUAL, "");
			this.dades.Add(DAT_FECHACIERREANTERIOR, "");
			this.dades.Add(DAT_FECHACIERRE2ANTERIOR, "");
			this.dades.Add(DAT_FECHACIERREANOANTERIOR, "");
            OmpleInfos();
            this.varDescripcion="";
		}
        
        /// <summary>
        /// Fills the static infos table only while it is empty, so the first instance built
        /// populates it and later calls return at once. Its key set is wider than the stored one
        /// because it also covers the three derived year keys; GetCampLongi answers -1 for any key
        /// absent from it.
        /// </summary>
        private void OmpleInfos()
        {
            if (infos.Count == 0)
            {
				infos.Add(ID_IDENTIFICADORCUESTIONARIO, new InfoCamps(10, "", ""));
				infos.Add(ID_EMPRESA, new InfoCamps(15, "", ""));
				infos.Add(ID_TIPOCUEST, new InfoCamps(30, "", ""));
				infos.Add(ID_SUBTIPOCUEST, new InfoCamps(30, "", ""));
				infos.Add(ID_PLANCONTABLE, new InfoCamps(4, "", ""));
				infos.Add(ID_EJERCICIO, new InfoCamps(4, "", ""));
				infos.Add(ID_TRIMESTRE, new InfoCamps(1, "", ""));
				infos.Add(ID_ORIGEN, new InfoCamps(2, "", ""));
				infos.Add(ID_SERIE, new InfoCamps(4, "", ""));
				infos.Add(ID_VERSION, new InfoCamps(3, "", ""));
				infos.Add(ID_GRUPO, new InfoCamps(1, "", ""));
				infos.Add(DAT_ANAGRAMA, new InfoCamps(80, "", ""));
				infos.Add(DAT_CIFEMP, new InfoCamps(10, "", ""));
				infos.Add(DAT_CNAEUNI, new InfoCamps(5, "", ""));
				infos.Add(DAT_CODCBA, new InfoCamps(6, "", ""));
				infos.Add(DAT_CODCBT, new InfoCamps(6, "", ""));
				infos.Add(DAT_RAOSOCIAL, new InfoCamps(80, "", ""));
				infos.Add(DAT_NSR, new InfoCamps(15, "", ""));
				infos.Add(DAT_EJERCICIO_ANT, new InfoCamps(4, "", ""));
				infos.Add(DAT_EJERCICIO_ANT2, new InfoCamps(4, "", ""));
				infos.Add(DAT_EJERCICIO_SIG, new InfoCamps(4, "", ""));
				infos.Add(DAT_FECHAACTUAL, new InfoCamps(10, "", ""));
				infos.Add(DAT_FECHAMODIFICACION, new InfoCamps(10, "", ""));
				infos.Add(DAT_FECHARECEPCION, new InfoCamps(10, "", ""));
				infos.Add(DAT_CODGRUPO, new InfoCamps(40, "", ""));
				infos.Add(DAT_SEMESTRE, new InfoCamps(1, "", ""));
				infos.Add(DAT_FECHACIERREACTUAL, new InfoCamps(10, "", ""));
				infos.Add(DAT_FECHACIERREANTERIOR, new InfoCamps(10, "", ""));
				infos.Add(DAT_FECHACIERRE2ANTERIOR, new InfoCamps(10, "", ""));
				infos.Add(DAT_FECHACIERREANOANTERIOR, new InfoCamps(10, "", ""));
            }
        }

		/// <summary>
		/// Deserialization bypasses the default constructor, so OmpleInfos is called here to make
		/// sure infos is filled before GetCampLongi is used on an object that was first created
		/// this way.
		/// </summary>
		public IdFormulCyrania(SerializationInfo info, StreamingContext context) : base(info, context)
		{
			OmpleInfos();
		}

		/// <summary>
		/// Same reason as the serialization constructor: an instance read from a BinaryReader must
		/// still find the static metadata filled.
		/// </summary>
		public IdFormulCyrania(System.IO.BinaryReader info) : base(info)
		{
            OmpleInfos();
		}

        /// <summary>
        /// Writes exactly three entries: the two tables and the description. Setting AssemblyName
        /// makes the formatter record that assembly for the type. The entry names must stay matched
        /// with what the reading constructor passes to base(info, context).
        /// </summary>
        [SecurityPermission(SecurityAction.LinkDemand, Flags=SecurityPermissionFlag.SerializationFormatter)]
        public override void GetObjectData(SerializationInfo info, StreamingContext context)
		{
			info.AssemblyName="Galvelor.AlviLia.Cyrania.CuestCyrania";
			info.AddValue("identificador", this.identificador);
			info.AddValue("dades", this.dades);
			info.AddValue("descripcion", this.varDescripcion);
		}

		/// <summary>
		/// A fresh instance is built first, so every key exists with its default. It is then handed
		/// to base.Copia with this instance and returned.
		/// </summary>
		public override IIdFormul Duplica()
        {
            IdFormulCyrania nouidf = new IdFormulCyrania();
            base.Copia(nouidf);
            return nouidf;
        }

        /// <summary>
        /// Registers every field in the map with a kind: CreaCampEnter for numeric codes,
        /// CreaCampText for free text and CreaCampData for the three dd.MM.yyyy dates. Each call
        /// passes the key constant both as the name and as the last argument.
        /// </summary>
        public override void OmpleCamps (IVariableMap varMap)
		{
			varMap.AddVar(CreaCampEnter(ID_IDENTIFICADORCUESTIONARIO, NumeroCuest, ID_IDENTIFICADORCUESTIONARIO));
			varMap.AddVar(CreaCampEnter(ID_EMPRESA, Empresa, ID_EMPRESA));
			varMap.AddVar(CreaCampText(ID_TIPOCUEST, Tipo, ID_TIPOCUEST));
			varMap.AddVar(CreaCampText(ID_SUBTIPOCUEST, SubTipo, ID_SUBTIPOCUEST));
			varMap.AddVar(CreaCampEnter(ID_PLANCONTABLE, PlanContable, ID_PLANCONTABLE));
			varMap.AddVar(CreaCampEnter(ID_EJERCICIO,  Ejercicio , ID_EJERCICIO));
			varMap.AddVar(CreaCampEnter(ID_TRIMESTRE,  Trimestre, ID_TRIMESTRE));
            varMap.AddVar(CreaCampEnter(ID_ORIGEN, Origen, ID_ORIGEN));
			varMap.AddVar(CreaCampEnter(ID_SERIE, Serie, ID_SERIE));
            varMap.AddVar(CreaCampEnter(ID_VERSION, Version, ID_VERSION));
            // Grupo is flattened to "1" or "0". The empty state left by SetGrupoNull reads as
            // false and is therefore published as "0".
            varMap.AddVar(CreaCampEnter(ID_GRUPO, (Grupo ? "1" : "0"), ID_GRUPO));
            varMap.AddVar(CreaCampText(DAT_RAOSOCIAL, RazonSocial, DAT_RAOSOCIAL));
            varMap.AddVar(CreaCampText(DAT_ANAGRAMA, Anagrama, DAT_ANAGRAMA));
            varMap.AddVar(CreaCampEnter(DAT_CODCBA, CodCBA, DAT_CODCBA));
            varMap.AddVar(CreaCampEnter(DAT_CODCBT, CodCBT, DAT_CODCBT));
			varMap.AddVar(CreaCampText(DAT_CIFEMP, Cif, DAT_CIFEMP));
			varMap.AddVar(CreaCampEnter(DAT_CNAEUNI, CNAE, DAT_CNAEUNI));
			// The dates go out as their stored strings. An empty string is published as is, not as
			// DateTime.MinValue.
			varMap.AddVar(CreaCampData(DAT_FECHAACTUAL, StringFechaActual, DAT_FECHAACTUAL));
			varMap.AddVar(CreaCampData(DAT_FECHARECEPCION, StringFechaRecepcion, DAT_FECHARECEPCION));
			varMap.AddVar(CreaCampData(DAT_FECHAMODIFICACION, StringFechaModificacion, DAT_FECHAMODIFICACION));
			varMap.AddVar(CreaCampEnter(DAT_NSR, NSR, DAT_NSR));
			varMap.AddVar(CreaCampText(DAT_CODGRUPO, CodGrupo, DAT_CODGRUPO));
			varMap.AddVar(CreaCampText(DAT_SEMESTRE, Semestre, DAT_SEMESTRE));
			// The FechaCierre values are plain strings, so they are registered as text, not as
			// dates, and no format is checked.
			varMap.AddVar(CreaCampText(DAT_FECHACIERREACTUAL, FechaCierreActual, DAT_FECHACIERREACTUAL));
			varMap.AddVar(CreaCampText(DAT_FECHACIERREANTERIOR, FechaCierreAnterior, DAT_FECHACIERREANTERIOR));
			varMap.AddVar(CreaCampText(DAT_FECHACIERRE2ANTERIOR, FechaCierre2Anterior, DAT_FECHACIERRE2ANTERIOR));
			varMap.AddVar(CreaCampText(DAT_FECHACIERREANOANTERIOR, FechaCierreAnoAnterior, DAT_FECHACIERREANOANTERIOR));
			// Derived years are computed now from Ejercicio. With Ejercicio "0100" the map
			// receives "99", "98" and "101", and with an empty Ejercicio all three are empty.
			varMap.AddVar(CreaCampEnter(DAT_EJERCICIO_ANT, GetEjercicioSuma(-1), DAT_EJERCICIO_ANT));
			varMap.AddVar(CreaCampEnter(DAT_EJERCICIO_ANT2, GetEjercicioSuma(-2), DAT_EJERCICIO_ANT2));
			varMap.AddVar(CreaCampEnter(DAT_EJERCICIO_SIG, GetEjercicioSuma(1), DAT_EJERCICIO_SIG));
			
		}

        /// <summary>
        /// Retorna la longitud del campo
        /// </summary>
        /// <param name="strCamp"></param>
        /// <returns></returns>
        public override int GetCampLongi (string strCamp)
        {
            // The lookup runs against the static infos table, not the instance tables, so it gives
            // the same answer for every instance. Keys not registered there give -1.
            if (infos.ContainsKey(strCamp))
            {
                return ((InfoCamps) infos[strCamp]).longi;
            }
            return -1;
        }

        /// <summary>
        /// Retorna el valor màxim que pot tenir el campo, null sense aquest rang
        /// </summary>
        /// <param name="strCamp"></param>
        /// <returns></returns>
        public override string GetCampMaxRang (string strCamp)
        {
            // A key not present in infos gives null.
            if (infos.ContainsKey(strCamp))
            {
                return infos[strCamp] as string;
            }
            return null;
        }

        /// <summary>
        /// Retorna el valor mínim que pot tenir el campo, null sense aquest rang
        /// </summary>
        /// <param name="strCamp"></param>
        /// <returns></returns>
        public override string GetCampMinRang (string strCamp)
        {
            if (infos.ContainsKey(strCamp))
            {
                return infos[strCamp] as string;
            }
            return null;
        }

        /// <summary>
        /// The description is held outside both tables in varDescripcion. It is serialized under
        /// "descripcion" and reset to "" by the default constructor.
        /// </summary>
        public override string Descripcion
		{
			get
			{
				return this.varDescripcion;
			}
			set
			{
				this.varDescripcion=value;
			}
		}

		public string PlanContable
		{
			get
			{
				return	GetStringId(ID_PLANCONTABLE);
			}
			set
			{
				SetStringId(ID_PLANCONTABLE, value);
			}
		}
		
		public string Tipo
		{
			get
			{
				return GetStringId(ID_TIPOCUEST);
			}
			set
			{
				SetStringId(ID_TIPOCUEST, value);
			}
		}
		
		public string SubTipo
		{
			get
			{
				return GetStringId(ID_SUBTIPOCUEST);
			}
			set
			{
				SetStringId(ID_SUBTIPOCUEST, value);
			}
        }

        /// <summary>
        /// Ejercicio fiscal que abarca el cuestionario
        /// </summary>
        public string Ejercicio
		{
			get
			{
				return GetStringId(ID_EJERCICIO);
			}
			set
			{
				SetStringId(ID_EJERCICIO, value);
			}
		}
		
		/// <summary>
		/// Trimestre / mes al que pertenece el cuestionario
		/// </summary>
		public string Trimestre
		{
			get
			{
				return GetStringId(ID_TRIMESTRE);
			}
			set
			{
				SetStringId(ID_TRIMESTRE, value);
			}
		}		
		
		/// <summary>
		/// Codigo de la empresa propietaria al que corresponde el cuestionario
		/// </summary>
		public string Empresa
		{
			get
			{
				return GetStringId(ID_EMPRESA);
			}
			set
			{
				SetStringId(ID_EMPRESA, value);
			}
		}		
		
		/// <summary>
		/// Numero de identificación del cuestionario
		/// </summary>
		public string NumeroCuest
		{
			get
			{
				return GetStringId(ID_IDENTIFICADORCUESTIONARIO);
			}
			set
			{
				SetStringId(ID_IDENTIFICADORCUESTIONARIO, value);
			}
		}
		
		public string Origen
		{
			get
			{
				return GetStringId(ID_ORIGEN);
			}
			set
			{
				SetStringId(ID_ORIGEN, value);
			}
		}
		
		public string Serie
		{
			get
			{
				return GetStringId(ID_SERIE);
			}
			set
			{
				SetStringId(ID_SERIE, value);
			}
		}
		
		public string Version
		{
			get
			{
				return GetStringId(ID_VERSION);
			}
			set
			{
				SetStringId(ID_VERSION, value);
			}
		}
		
		public bool Grupo
		{
            get
            {
                // Only the exact string "1" reads as true. "0", an empty string or any other value
                // reads as false.
                return GetStringId(ID_GRUPO).Equals("1");
            }
            set
            {
                if (value) SetStringId(ID_GRUPO, "1");
                else SetStringId(ID_GRUPO, "0");
            }
		}        
		
        /// <summary>
        /// Stores "", a third stored state distinct from "0". Grupo and OmpleCamps still treat it
        /// as false.
        /// </summary>
        public void SetGrupoNull()
        {
            SetStringId(ID_GRUPO, "");
        }
		public string RazonSocial
		{
			get{return GetStringDada(DAT_RAOSOCIAL);}
			set{SetStringDada(DAT_RAOSOCIAL,value);}
		}
		
		public string Cif
		{
			get{return GetStringDada(DAT_CIFEMP);}
			set{SetStringDada(DAT_CIFEMP,value);}
		}
		
		public string CodCBA
		{
			get{return GetStringDada(DAT_CODCBA);}
			set{SetStringDada(DAT_CODCBA,value);}
		}
		
		public string CodCBT
		{
			get{return GetStringDada(DAT_CODCBT);}
			set{SetStringDada(DAT_CODCBT,value);}
		}
		
		public string Anagrama
		{
			get{return GetStringDada(DAT_ANAGRAMA);}
			set{SetStringDada(DAT_ANAGRAMA,value);}
		}
		
		public DateTime FechaActual
		{
			get
			{
				// Parses by position: characters 0–1 are the day, 3–4 the month and 6–9 the year,
				// and the separators are not checked. A string of any other length, including an
				// empty one, gives DateTime.MinValue. A 10-character string with non-digits makes
				// Convert.ToInt32 throw FormatException, and an impossible day or month makes the
				// DateTime constructor throw ArgumentOutOfRangeException.
				string strData = this.StringFechaActual;
				DateTime retorno;
				if (strData.Length == 10)
				{
					retorno = new DateTime(
						Convert.ToInt32(strData.Substring(6,4)),
						Convert.ToInt32(strData.Substring(3,2)),
						Convert.ToInt32(strData.Substring(0,2))
						);
				}
				else retorno = DateTime.MinValue;
				return retorno;
			}
			set
			{
				string strRetorno;
				// DateTime.MinValue is stored as "" to mirror the getter, so it round-trips. In
				// the custom format the dots are literals, unaffected by culture, and yyyy always
				// gives four digits, so the result is always the 10 characters the getter
				// requires.
				if (value == DateTime.MinValue) strRetorno = "";
				else strRetorno = value.ToString("dd.MM.yyyy");
				this.StringFechaActual = strRetorno;
			}
		}
        /// <summary>
        /// Leaves the same stored value as assigning DateTime.MinValue to FechaActual.
        /// </summary>
        public void SetFechaActualNull()
        {
            SetStringDada(DAT_FECHAACTUAL, "");
        }

		public DateTime FechaModificacion
		{
			get
			{
				// Same positional dd.MM.yyyy parsing and failure cases as FechaActual.
				string strData = this.StringFechaModificacion;
				DateTime retorno;
				if (strData.Length == 10)
				{
					retorno = new DateTime(
						Convert.ToInt32(strData.Substring(6,4)),
						Convert.ToInt32(strData.Substring(3,2)),
						Convert.ToInt32(strData.Substring(0,2))
						);
				}
				else retorno = DateTime.MinValue;
				return retorno;
			}
			set
			{
				string strRetorno;
				// Same MinValue-to-empty mapping and 10-character output as FechaActual.
				if (value == DateTime.MinValue) strRetorno = "";
				else strRetorno = value.ToString("dd.MM.yyyy");
				this.StringFechaModificacion = strRetorno;
			}
		}
        public void SetFechaModificacionNull()
        {
            SetStringDada(DAT_FECHAMODIFICACION, "");
        }
		public DateTime FechaRecepcion
		{
			get
			{
				// Same positional dd.MM.yyyy parsing and failure cases as FechaActual.
				string strData = this.StringFechaRecepcion;
				DateTime retorno;
				if (strData.Length == 10)
				{
					retorno = new DateTime(
						Convert.ToInt32(strData.Substring(6,4)),
						Convert.ToInt32(strData.Substring(3,2)),
						Convert.ToInt32(strData.Substring(0,2))
						);
				}
				else retorno = DateTime.MinValue;
				return retorno;
			}
			set
			{
				string strRetorno;
				// Same MinValue-to-empty mapping and 10-character output as FechaActual.
				if (value == DateTime.MinValue) strRetorno = "";
				else strRetorno = value.ToString("dd.MM.yyyy");
				this.StringFechaRecepcion = strRetorno;
			}
		}
        public void SetFechaRecepcionNull()
        {
            SetStringDada(DAT_FECHARECEPCION, "");
        }
		public string CNAE
		{
			get{return GetStringDada(DAT_CNAEUNI);}
			set{SetStringDada(DAT_CNAEUNI,value);}
		}

		public string NSR
		{
			get{return GetStringDada(DAT_NSR);}
			set{SetStringDada(DAT_NSR,value);}
		}

		public string CodGrupo
		{
			get{return GetStringDada(DAT_CODGRUPO);}
			set{SetStringDada(DAT_CODGRUPO,value);}
		}

		public string Semestre
		{
			get{return GetStringDada(DAT_SEMESTRE);}
			set{SetStringDada(DAT_SEMESTRE,value);}
		}

		public string FechaCierreActual
		{
			get{return GetStringDada(DAT_FECHACIERREACTUAL);}
			set{SetStringDada(DAT_FECHACIERREACTUAL,value);}
		}

		public string FechaCierreAnterior
		{
			get{return GetStringDada(DAT_FECHACIERREANTERIOR);}
			set{SetStringDada(DAT_FECHACIERREANTERIOR,value);}
		}

		public string FechaCierre2Anterior
		{
			get{return GetStringDada(DAT_FECHACIERRE2ANTERIOR);}
			set{SetStringDada(DAT_FECHACIERRE2ANTERIOR,value);}
		}

		public string FechaCierreAnoAnterior
		{
			get{return GetStringDada(DAT_FECHACIERREANOANTERIOR);}
			set{SetStringDada(DAT_FECHACIERREANOANTERIOR,value);}
		}
    }
}
