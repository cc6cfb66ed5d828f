using System;
using System.Collections.Generic;

using System.Text;

using System.Security.Permissions;
using global::System.Runtime.Serialization;
using System.IO;
using System.Diagnostics.CodeAnalysis;

namespace Galvelor.AlviLia.MiroRen
{
    /// <summary>
    /// Classe que conté una llista de llistes de strings.
    /// Es diu Diccionaris perqué aquesta classe ha estat dissenyada per contenir els diccionaris de totes les variables avaluables que utilitza la classe MiroRen.
    /// Òbviament, pot utilitzar-se per qualsevol altre propòsit si es creu convenient.
    /// Utilitza una llista de Diccionari, que es una classe interna no publica que conté una llista de strings.
    /// El constructor per defecte crea un primer diccionari buit.
    /// </summary>
    [SerializableAttribute()]
    public class Diccionaris : List<Object>, ISerializable
    {
        private int diccioActual;
        private int defecte;

        /// <summary>
        /// Es l'índex de la llista que es l'actual
        /// Totes les operacions que es facin sense referenciar un índex s'apliquen a aquesta llista actual
        /// </summary>
        public int DiccioActual { get { return diccioActual; } set { if ((value >= 0) && (value < Count)) { diccioActual = value; } } }

        /// <summary>
        /// Índex del diccionari per defecte.
        /// Un valor negatiu indica que no hi ha diccionari per defecte.
        /// </summary>
        public int Defecte { get { return defecte; } set { defecte = value; } }


        /// <summary>
        /// Propietat privada de només lectura que retorna el Diccionari apuntat per diccioActual
        /// Aquesta propietat s'utilitza per accedir al diccionari actiu i este protegida de crides externes
        /// </summary>
        private Diccionari Diccio { get { return DiccioIdx(diccioActual); } }


        #region Get and Set


        /// <summary>
        /// Afegeix el string cs al diccionari que apunti l'índex idx
        /// L'afegeix si el paràmetre duplicats es cert o si encara no existeix.
        /// </summary>
        /// <param name="cs"></param>
        /// <param name="duplicats"></param>
        /// <param name="idx"></param>
        /// <returns></returns>
        private int AddStringDiccio(string cs, bool duplicats, int idx)
        {
            if (duplicats || (!DiccioIdx(idx).MirarDiccio(cs)))
            {
                DiccioIdx(idx).Add(cs);
                return 1;
            }
            else return 0;
        }

        /// <summary>
        /// Esborra tots els membres del diccionari que apunta idx i afegeix tots els membre de la llista acs al diccionari.
        /// </summary>
        /// <param name="acs"></param>
        /// <param name="duplicats"></param>
        /// <param name="idx"></param>
        /// <returns></returns>
        private int SetDiccionari(List<string> acs, bool duplicats, int idx)
        {
            int trobats = 0;
            DiccioIdx(idx).Clear();
            for (int i = 0; i < acs.Count; i++)
            {
                trobats += AddStringDiccio(acs[i], duplicats, idx);
            }

            return trobats;
        }

        /// <summary>
        /// Retorna el diccionari de l'índex idx
        /// </summary>
        /// <param name="idx"></param>
        /// <returns></returns>
        [SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes")]
        private Diccionari DiccioIdx(int idx)
        {
            try
            {
                return this[idx] as Diccionari;
            }
            catch (global::System.ArgumentOutOfRangeException)
            {
                return null;
            }
        }
        #endregion

        /// <summary>
        /// Constructor per defecte
        /// Crea una llista i el diccionari per defecte
        /// </summary>
        public Diccionaris()
        {
            defecte = -1;
            diccioActual = 0;
            Add(new Diccionari());
        }

        /// <summary>
        /// Constructor de copia
        /// </summary>
        /// <param name="diccios"></param>
        public Diccionaris(Diccionaris diccios)
        {
            this.diccioActual = diccios.diccioActual;
            this.defecte = diccios.defecte;
            for (int i = 0; i < diccios.Count; i++)
            {
                Diccionari copia = new Diccionari();
                Diccionari origen = diccios.DiccioIdx(i);
                if (origen != null)
                {
                    copia.AddRange(origen);
                }
                this.Add(copia);
            }
        }


        #region Serialize / Deserialize

        /// <summary>
        /// Constructor per serialitzar
        /// </summary>
        /// <param name="info"></param>
        /// <param name="context"></param>
        protected Diccionaris(SerializationInfo info, StreamingContext context)
        {
            diccioActual = (int)info.GetValue("diccioActual", typeof(int));
            defecte = (int)info.GetValue("defecte", typeof(int));
            int cont = (int)info.GetValue("numDiccios", typeof(int));
            for (int i = 0; i < cont; i++)
            {
                Add(info.GetValue("Diccio" + i.ToString(), typeof(Diccionari)));
            }
        }

        /// <summary>
        /// Serialize para BinaryReader
        /// </summary>
        /// <param name="info"></param>
        public Diccionaris(BinaryReader info)
        {
            diccioActual = info.ReadInt32();
            defecte = info.ReadInt32();
            int cont = info.ReadInt32();
            for (int i = 0; i < cont; i++)
            {
                Add(new Diccionari(info));
            }
        }


        /// <summary>
        /// Funció de serialitzar
        /// </summary>
        /// <param name="info"></param>
        /// <param name="context"></param>
        [SecurityPermission(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.SerializationFormatter)]
        public virtual void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            info.AssemblyName = "Galvelor.AlviLia.MiroRen";

            info.AddValue("diccioActual", diccioActual);
            info.AddValue("defecte", defecte);
            info.AddValue("numDiccios", Count);
            for (int i = 0; i < Count; i++)
            {
                info.AddValue("Diccio" + i.ToString(), this.DiccioIdx(i));
            }
        }

        /// <summary>
        /// Serialize para BinaryWriter
        /// </summary>
        /// <param name="info"></param>
        public void GetObjectData(BinaryWriter info)
        {
            info.Write(diccioActual);
            info.Write(defecte);
            info.Write(Count); //numDiccios
            for (int i = 0; i < Count; i++)
            {
                DiccioIdx(i).GetObjectData(info);
            }
        }
        #endregion

        /// <summary>
        /// Funció publica per fer una consulta a l'existència d'una cadena en el diccionari
        /// </summary>
        /// <param name="cs"></param>
        /// <returns></returns>
        public bool MirarDiccio(string cs)
        {
            return Diccio.MirarDiccio(cs);
        }

        /// <summary>
        /// Afegeix el string 'cs' al diccionari actiu si duplicats es cert.
        /// Si duplicats no es cert sols afegeix el string si no esta duplicat.
        /// Retorna el número d'elements que han estat afegits (1 o 0)
        /// </summary>
        /// <param name="cs"></param>
        /// <param name="duplicats"></param>
        /// <returns></returns>
        public int AddStringDiccio(string cs, bool duplicats)
        {
            if (duplicats || (!MirarDiccio(cs)))
            {
                Diccio.Add(cs);
                return 1;
            }
            else return 0;
        }

        /// <summary>
        /// Funció publica per agafar una determinada cadena del diccionari
        /// </summary>
        /// <param name="pos"></param>
        /// <returns></returns>
        public string GetStringDiccio(int pos)
        {
            return Diccio.GetStringDiccio(pos);
        }

        /// <summary>
        /// Guard en el diccionari actiu tots els valors entregats en la llista 'acs'.
        /// S'esborra prèviament el contingut del diccionari
        /// </summary>
        /// <param name="acs"></param>
        /// <param name="duplicats"></param>
        /// <returns></returns>
        public int SetDiccionari(List<string> acs, bool duplicats)
        {
            int trobats = 0;
            Diccio.Clear();
            if (acs == null)
            {
                return 0;
            }

            for (int i = 0; i < acs.Count; i++)
            {
                trobats += AddStringDiccio(acs[i], duplicats, DiccioActual);
            }

            return trobats;
        }

        /// <summary>
        /// Retorna una llista en els valors del diccionari actiu
        /// </summary>
        /// <returns></returns>
        public List<string> GetDiccionari()
        {
            return new List<string>(Diccio);
        }

        /// <summary>
        /// Afegeix una llista d'elements string a la llista de diccionaris
        /// Si duplicats es false només els afegeix si no estan duplicats
        /// Retorna la posició de la llista afegida
        /// </summary>
        /// <param name="acs"></param>
        /// <param name="duplicats"></param>
        /// <returns></returns>
        public int AddDiccionari(List<string> acs, bool duplicats)
        {
            Add(new Diccionari());
            int index = Count - 1;
            SetDiccionari(acs, duplicats, index);
            return index;
        }

        /// <summary>
        /// Esborra l'element Diccionari actiu si no es l'únic
        /// Retorna l'índex del diccionari esborrat
        /// Fa que l'index actiu apunti un diccionari que existisca
        /// </summary>
        /// <returns></returns>
        public int RemoveDiccionari()
        {
            int removed = 0;
            if (Count > 1)
            {
                removed = DiccioActual;
                RemoveAt(DiccioActual);
                if (removed >= this.Count)
                {
                    DiccioActual = removed - 1;
                }
            }
            else
            {
                Diccio.Clear();
            }
            return removed;
        }

        /// <summary>
        /// Get que retorna el número d'elements del Diccionari actiu
        /// </summary>
        public int DiccioCount { get { return Diccio.Count; } }


        #region BuscaItem

        public string BuscaItem(string str, EVCTipus tipus)
        {
            return Diccio.BuscaItem(str, tipus);
        }

        #endregion

        #region EstaDiccio

        public bool EstaDiccio(string val, bool dicleft, EVCTipus tipus)
        {
            return Diccio.EstaDiccio(val, dicleft, tipus);
        }

        #endregion

        /// <summary>
        /// Classe interna no public que només s'utilitza a la classe Diccionaris
        /// Es una llista que conté elements de tipus string
        /// </summary>
        [Serializable()]
        private class Diccionari : List<string>, ISerializable
        {
            /// <summary>
            /// Costructor per defecte
            /// </summary>
            public Diccionari()
                : base()
            {
            }

            /// <summary>
            /// Constructor per serialitzar
            /// </summary>
            /// <param name="info"></param>
            /// <param name="context"></param>
            public Diccionari(SerializationInfo info, StreamingContext context)
                : base()
            {
                int cont = info.GetInt32("numItems");
                for (int i = 0; i < cont; i++)
                {
                    this.Add(info.GetString("Item" + i.ToString()));
                }
            }

            /// <summary>
            /// Serialize para BinaryReader
            /// </summary>
            /// <param name="info"></param>
            public Diccionari(BinaryReader info)
                : base()
            {
                int cont = info.ReadInt32();
                for (int i = 0; i < cont; i++)
                {
                    this.Add(info.ReadString());
                }
            }

            /// <summary>
            /// Funció de serialitzar
            /// </summary>
            /// <param name="info"></param>
            /// <param name="context"></param>
            [SecurityPermission(SecurityAction.Demand, SerializationFormatter = true)]
            public void GetObjectData(SerializationInfo info, StreamingContext context)
            {
                info.AssemblyName = "Galvelor.AlviLia.MiroRen";

                info.AddValue("numItems", Count);
                for (int i = 0; i < Count; i++)
                {
                    info.AddValue("Item" + i.ToString(), Str(i));
                }
            }

            /// <summary>
            /// Serialize para BinaryWriter
            /// </summary>
            /// <param name="info"></param>
            public void GetObjectData(BinaryWriter info)
            {
                info.Write(Count);
                for (int i = 0; i < Count; i++)
                {
                    info.Write(Str(i));
                }
            }

            /// <summary>
            /// Funció que retorna un string de la llista d'àcord a l'índex
            /// </summary>
            /// <param name="idx"></param>
            /// <returns></returns>
            public string Str(int idx)
            {
                return base[idx];
            }

            /// <summary>
            /// Mira si cs existeix en el diccionari
            /// </summary>
            /// <param name="cs"></param>
            /// <returns></returns>
            public bool MirarDiccio(string cs)
            {
                return this.Contains(cs);
            }

            /// <summary>
            /// Agafa un element d'una determinada posició
            /// </summary>
            /// <param name="pos"></param>
            /// <returns></returns>
            public string GetStringDiccio(int pos)
            {
                if ((pos >= 0) && (pos < Count))
                {
                    return (base[pos]);
                }
                return ("");
            }



            #region BuscaItem

            /// <summary>
            /// Busca un element en el diccionari actiu.
            /// Si el string existeix tal qual, es retorna.
            /// Si no, es compara amb la part de cada element anterior al guió:
            /// si el tipus es numèric, es treuen punts i comes i es compara el valor numèric en la localització invariant;
            /// en tot cas es compara també el literal.
            /// Retorna l'element del diccionari trobat o un string buit.
            /// </summary>
            /// <param name="str"></param>
            /// <param name="tipus"></param>
            /// <returns></returns>
            [SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes")]
            public string BuscaItem(string str, EVCTipus tipus)
            {
                if (this.IndexOf(str) >= 0)
                {
                    return str;
                }

                if (string.IsNullOrEmpty(str))
                {
                    return "";
                }

                string[] nums;
                string numdiccio, mystr;

                bool anynum = (tipus == EVCTipus.Numero);
                // Eliminem punts i comes ja que sols s'utilitzen en els números de tipus Numero
                if (anynum)
                {
                    mystr = str.Replace(".", "").Replace(",", "");
                }
                else
                {
                    mystr = str;
                }

                for (int i = 0; i < Count; i++)
                {
                    nums = Str(i).Split("-".ToCharArray());

                    if (nums.Length == 0)
                        continue;

                    numdiccio = nums[0].Trim();

                    double numstr, numdic;

                    // Si es numèric, es compara el valor numèric en la localització invariant
                    if (anynum && (Double.TryParse(numdiccio, System.Globalization.NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, out numdic)
                        && Double.TryParse(mystr, System.Globalization.NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, out numstr)
                        && (numstr == numdic)))
                    {
                        return (Str(i));
                    }

                    if (mystr.Equals(numdiccio))
                    {
                        return Str(i);
                    }
                }

                return string.Empty;
            }

            #endregion

            #region EstaDiccio

            /// <summary>
            /// Mira si un string esta en Diccio
            /// </summary>
            /// <param name="val"></param>
            /// <param name="dicleft"></param>
            /// <param name="tipus"></param>
            /// <returns></returns>
            [SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes")]
            public bool EstaDiccio(string val, bool dicleft, EVCTipus tipus)
            {
                if (Contains(val))
                {
                    return true;
                }

                if (dicleft)
                {
                    if (string.IsNullOrEmpty(val))
                    {
                        return true;
                    }

                    string[] nums;
                    string numdiccio, mystr;

                    bool anynum = (tipus == EVCTipus.Numero);

                    // Eliminem punts i comes ja que sols s'utilitzen en els números de tipus Numero
                    if (anynum)
                    {
                        mystr = val.Replace(".", "").Replace(",", "");
                    }
                    else
                    {
                        mystr = val;
                    }

                    for (int i = 0; i < Count; i++)
                    {
                        nums = Str(i).Split("-".ToCharArray());

                        if (nums.Length == 0)
                            continue;

                        numdiccio = nums[0].Trim();

                        double numstr, numdic;

                        // Si es numèric, es compara el valor numèric en la localització invariant
                        if (anynum && (Double.TryParse(numdiccio, System.Globalization.NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, out numdic)
                            && Double.TryParse(mystr, System.Globalization.NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, out numstr)
                            && (numstr == numdic)))
                        {
                            return (true);
                        }

                        if (mystr.Equals(numdiccio))
                        {
                            return (true);
                        }
                    }
                }
                return (false);
            }

            #endregion
        }
    }
}
