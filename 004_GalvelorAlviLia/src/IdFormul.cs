using Galvelor;
using Galvelor.AlviLia;
using System;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using System.Collections;
using System.Text;
using System.IO;

namespace Galvelor.AlviLia
{
    /// <summary>
    /// Implementación del administrador de identificadores.
    /// </summary>
    [Serializable()]
    public class IdFormul : IIdFormul, ISerializable
    {
        protected IDictionary identificador;
        protected IDictionary dades;
        protected string varDescripcion;

        /// <summary>
        /// Informació de la longitud de les dades associades a un camp.
        /// </summary>
        protected class InfoCamps
        {
            public int longi;
            public string minRang;
            public string maxRang;

            public InfoCamps(int l, string minR, string maxR)
            {
                longi = l;
                minRang = minR;
                maxRang = maxR;
            }
        }

        protected static IValorCampExpr CreaCampText(string n, string v, string desc)
        {
            ValorCampExpr vce = new ValorCampExpr();
            vce.Init(n, v, EVisuTipus.Cadena);
            vce.Descripcion = desc;
            vce.NulSiZero = true;
            vce.Temporal = true;
            return vce;
        }

        protected static IValorCampExpr CreaCampEnter(string n, string v, string desc)
        {
            ValorCampExpr vce = new ValorCampExpr();
            vce.Init(n, v, EVisuTipus.Enter);
            vce.Descripcion = desc;
            vce.NulSiZero = true;
            vce.FiltreZeros = true;
            vce.Temporal = true;
            return vce;
        }

        protected static IValorCampExpr CreaCampDecimal(string n, string v, string desc)
        {
            ValorCampExpr vce = new ValorCampExpr();
            vce.Init(n, v, EVisuTipus.Decimal);
            vce.Descripcion = desc;
            vce.NulSiZero = true;
            vce.FiltreZeros = true;
            vce.Temporal = true;
            vce.Decimals = 5;
            return vce;
        }

        protected static IValorCampExpr CreaCampData(string n, string v, string desc)
        {
            ValorCampExpr vce = new ValorCampExpr();
            vce.Init(n, v, EVisuTipus.Data);
            vce.Descripcion = desc;
            vce.NulSiZero = true;
            vce.Temporal = true;
            return vce;
        }


        /// <summary>
        /// Constructor per defecte.
        /// </summary>
        public IdFormul()
        {
            identificador = new System.Collections.Generic.Dictionary<string, string>();
            dades = new System.Collections.Generic.Dictionary<string, string>();
            varDescripcion = string.Empty;
        }

        /// <summary>
        /// Obtenció del identificador de cabecera
        /// </summary>
        public string GetStringId(string id)
        {
            if (!identificador.Contains(id)) return string.Empty;
            return identificador[id] as string;
        }

        /// <summary>
        /// Modificació d'un identificador de cabecera
        /// </summary>
        public void SetStringId(string id, string valor)
        {
            if (identificador.Contains(id))
                identificador[id] = valor;
            else
                identificador.Add(id, valor);
        }

        /// <summary>
        /// Obtenció d'un dada de cabecera
        /// </summary>
        public string GetStringDada(string d)
        {
            if (!dades.Contains(d)) return string.Empty;
            return dades[d] as string;
        }

        /// <summary>
        /// Modificació d'una dada de cabecera
        /// </summary>
        public void SetStringDada(string d, string valor)
        {
            if (dades.Contains(d))
                dades[d] = valor;
            else
                dades.Add(d, valor);
        }

        /// <summary>
        /// Obté la longitud de una variable de identificador o dada.
        /// </summary>
        /// <param name="strCamp">Nom de la variable</param>
        /// <returns>La longitud de la variable</returns>
        public virtual int GetCampLongi(string strCamp)
        {
            return -1;   // No es pot validar.
        }

        /// <summary>
        /// Obté el valor màxim de una variable de identificador o dada, si existeix.
        /// </summary>
        /// <param name="strCamp">Nom de la variable</param>
        /// <returns>El valor màxim de la variable</returns>
        public virtual string GetCampMaxRang(string strCamp)
        {
            return null;   // No es pot validar.
        }

        /// <summary>
        /// Obté el valor mínim de una variable de identificador o dada, si existeix.
        /// </summary>
        /// <param name="strCamp">Nom de la variable</param>
        /// <returns>El valor mínim de la variable</returns>
        public virtual string GetCampMinRang(string strCamp)
        {
            return null;   // No es pot validar.
        }

        /// <summary>
        /// Generació de la descripció del registre.
        /// </summary>
        public virtual string Descripcion { get { return varDescripcion; } set { varDescripcion = value; } }

        /// <summary>
        /// Informa si la capçalera del registre està buida (es corresponent a un registre 
        /// de tipus NEW).
        /// </summary>
        /// <returns>Resultat de la comprovació.</returns>
        public bool Buit()
        {
            return identificador.Count == 0;
        }

        #region Serializè
        #region SerializèBinari
        /// <summary>
        /// Creador desde dades serialitzades al Stream.
        /// Es té que ser declarada si es serialitzable.
        /// </summary>
        public IdFormul(SerializationInfo info, StreamingContext context)
        {
            identificador = info.GetValue("identificador", typeof(IDictionary)) as IDictionary;
            dades = info.GetValue("dades", typeof(IDictionary)) as IDictionary;
            varDescripcion = info.GetString("descripcion");
        }


        /// <summary>
        /// Serialització en BinaryReader/BinaryWriter.
        /// </summary>
        [System.Security.Permissions.SecurityPermission(
    System.Security.Permissions.SecurityAction.LinkDemand,
    Flags = System.Security.Permissions.SecurityPermissionFlag.SerializationFormatter)]
        public virtual void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            info.AssemblyName = this.GetType().Assembly.GetName().Name;
            info.AddValue("identificador", identificador);
            info.AddValue("dades", dades);
            info.AddValue("descripcion", varDescripcion);
        }

        public IdFormul(BinaryReader info)
        {
            identificador = new System.Collections.Generic.Dictionary<string, string>();
            dades = new System.Collections.Generic.Dictionary<string, string>();
            int n = info.ReadInt32();
            int i;
            string key, val;
            for (i = 0; i < n; i++)
            {
                key = info.ReadString();
                val = info.ReadString();
                identificador.Add(key, val);
            }
            n = info.ReadInt32();
            for (i = 0; i < n; i++)
            {
                key = info.ReadString();
                val = info.ReadString();
                dades.Add(key, val);
            }
            varDescripcion = info.ReadString();
        }

        /// <summary>
        /// Serialització en BinaryReader/BinaryWriter.
        /// </summary>
        public virtual void GetObjectData(BinaryWriter info)
        {
            info.Write(identificador.Count);
            IDictionaryEnumerator ide = identificador.GetEnumerator();
            while (ide.MoveNext())
            {
                // Key
                info.Write(ide.Key.ToString());
                // Value
                info.Write(ide.Value.ToString());
            }
            info.Write(dades.Count);
            ide = dades.GetEnumerator();
            while (ide.MoveNext())
            {
                // Key
                info.Write(ide.Key.ToString());
                // Value
                info.Write(ide.Value.ToString());
            }
            info.Write(varDescripcion);
        }


        /// <summary>
        /// Recupera el objeto des de un Stream
        /// </summary>
        /// <param name="info">El Stream</param>
        /// <returns>El objeto serialitzat</returns>
        public IIdFormul DesSerialitzaBinari(BinaryReader info)
        {
            string className = info.ReadString();
            try
            {
                string[] cns = className.Split(',');
                object[] arguments = new object[1];
                arguments[0] = info;
                return (IIdFormul)Activator.CreateInstance(Type.GetType(cns[0] + "," + cns[1]), arguments);
            }
            catch (System.Exception)
            {
                return new IdFormul(info);
            }
        }


        public void SerialitzaBinari(BinaryWriter info)
        {
            info.Write(GetType().AssemblyQualifiedName);
            GetObjectData(info);
        }
        #endregion
        #endregion

        /// <summary>
        /// Comprova si dos identificadors son el mateix, o tenen igual tots els seus elements
        /// no buits. Va ser una funció estàtica perquè llavors quan s'executa el
        /// Equals(object) en this s'identifiquen el tipus, en lloc del IdFormul genèric.
        /// </summary>
        /// <param name="idForm1">IdFormul</param>
        /// <param name="idForm2">IdFormul</param>
        /// <returns>resultat de la comprovació</returns>
        public static bool Equals(IdFormul idForm1, IdFormul idForm2)
        {
            if (idForm1 == null || idForm2 == null) return false;
            IDictionary ident1 = new Hashtable(idForm1.identificador);
            IDictionary ident2 = new Hashtable(idForm2.identificador);
            if (ident1.Count > 0 &&
                ident1.Contains("D_EJERANT")) ident1.Remove("D_EJERANT");
            if (ident2.Count > 0 &&
                ident2.Contains("D_EJERANT")) ident2.Remove("D_EJERANT");
            System.Collections.IDictionaryEnumerator enumerador = ident1.GetEnumerator();
            string s1, s2;
            while (enumerador.MoveNext())
            {
                s1 = enumerador.Value as string;
                if (s1.Length > 0)
                {
                    if (ident2.Contains(enumerador.Key) == false) return false;
                    s2 = ident2[enumerador.Key] as string;
                    if (s2.Length > 0 && !string.Equals(s1, s2)) return false;
                }
            }
            enumerador = ident2.GetEnumerator();
            while (enumerador.MoveNext())
            {
                s1 = enumerador.Value as string;
                if (s1.Length > 0)
                {
                    if (ident1.Contains(enumerador.Key) == false) return false;
                    s2 = ident1[enumerador.Key] as string;
                    if (s2.Length > 0 && !string.Equals(s1, s2)) return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Comprova si dos identificadors son el mateix, o tenen igual tots els seus elements
        /// no buits
        /// </summary>
        /// <param name="idForm">objecte</param>
        /// <returns>resultat de la comprovació</returns>
        public virtual bool Equals(IdFormul idForm)
        {
            if (idForm == null) return false;
            return IdFormul.Equals(this, idForm);
        }

        /// <summary>
        /// Comprova si dos identificadors son el mateix, o tenen igual tots els seus elements
        /// no buits
        /// </summary>
        /// <param name="idForm">objecte</param>
        /// <returns>resultat de la comprovació</returns>
        public override bool Equals(object idForm)
        {
            if (idForm == null) return false;
            IdFormul iFormul = idForm as IdFormul;
            return IdFormul.Equals(this, iFormul);
        }

        public override int GetHashCode()
        {
            return base.GetHashCode();
        }

        public virtual void OmpleCamps(IVariableMap varMap)
        {
            IDictionaryEnumerator ide;
            ide = dades.GetEnumerator();
            while (ide.MoveNext())
            {
                varMap.AddVar(CreaCampText((string)ide.Key, (string)ide.Value, "Dato de cabecera"));
            }

            ide = identificador.GetEnumerator();
            while (ide.MoveNext())
            {
                varMap.AddVar(CreaCampText((string)ide.Key, (string)ide.Value, "Identificador de cabecera"));
            }
        }

        /// <summary>
        /// Elimina las variables que ha creado la instancia particular y que todavía no han sido
        /// descartadas.
        /// </summary>
        /// <param name="varMap">El VariableMap de referència.</param>
        public virtual void BuidaCamps(IVariableMap varMap)
        {
            IDictionaryEnumerator ide;
            ide = identificador.GetEnumerator();
            while (ide.MoveNext())
            {
                varMap.RemoveVar(ide.Key as string);
            }

            ide = dades.GetEnumerator();
            while (ide.MoveNext())
            {
                varMap.RemoveVar(ide.Key as string);
            }
        }
        #region IDuplicado member

        /// <summary>
        /// Crea una nova instància del objecte.
        /// </summary>
        /// <returns>l'objecte duplicat</returns>
        public virtual IIdFormul Duplica()
        {
            IdFormul idf = new IdFormul();
            Copia(idf);
            return idf;
        }

        #endregion

        /// <summary>
        /// Indica si el text serà considerat como el nom d'una camp de la capçalera.
        /// </summary>
        /// <param name="str">Cadena que hem de valorar</param>
        /// <returns>Si o No.</returns>
        public virtual bool CampCapsalera(string str)
        {
            return (identificador.Contains(str) || dades.Contains(str));
        }

        /// <summary>
        /// Copia el contingut del objecte actual cap al parametre idf.
        /// </summary>
        /// <param name="idf">el camp de destí</param>
        protected void Copia(IIdFormul idf)
        {
            idf.Descripcion = Descripcion;
            IDictionaryEnumerator ide;
            ide = identificador.GetEnumerator();
            while (ide.MoveNext())
            {
                idf.SetStringId((string)ide.Key, (string)ide.Value);
            }
            ide = dades.GetEnumerator();
            while (ide.MoveNext())
            {
                idf.SetStringDada((string)ide.Key, (string)ide.Value);
            }
        }
    }
}
