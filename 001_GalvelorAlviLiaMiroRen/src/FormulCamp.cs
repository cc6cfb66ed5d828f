#define CO_SUPPORTS_SERIALIZATION

using System;
using System.Collections;
using System.Runtime.Serialization;
using System.Security.Permissions;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.IO;



namespace Galvelor.AlviLia.MiroRen
{
#if CO_SUPPORTS_SERIALIZATION
    [Serializable]
#endif // CO_SUPPORTS_SERIALIZATION
    public class FormulCamp:
#if CO_SUPPORTS_SERIALIZATION
      ISerializable
#else // CO_SUPPORTS_SERIALIZATION
#endif // CO_SUPPORTS_SERIALIZATION


	{

		private IDictionary camps;

		public FormulCamp() {
			camps = new Dictionary<string, Camp>();
		}

#if CO_SUPPORTS_SERIALIZATION

		protected FormulCamp(SerializationInfo info, StreamingContext context) {
			camps = info.GetValue("fCamps", typeof(IDictionary)) as IDictionary;
		}
#endif // CO_SUPPORTS_SERIALIZATION

        public FormulCamp(BinaryReader info)
        {
            camps = new Dictionary<string, Camp>();
            int n=info.ReadInt32();
            for (int i = 0; i < n; ++i) {
                SetCamp(new Camp(info));
            }
        }

#if CO_SUPPORTS_SERIALIZATION
		[SecurityPermissionAttribute(SecurityAction.LinkDemand,
			Flags=SecurityPermissionFlag.SerializationFormatter)]
		public virtual void GetObjectData(SerializationInfo info,StreamingContext context) {
            info.AssemblyName = "Galvelor.AlviLia.MiroRen";
			info.AddValue("fCamps", camps);

		}
#endif // CO_SUPPORTS_SERIALIZATION

        public void GetObjectData(BinaryWriter info)
        {
            info.Write(camps.Count);
            IDictionaryEnumerator dicEnum = camps.GetEnumerator();
            dicEnum.Reset();
            while (dicEnum.MoveNext())
            {
                (dicEnum.Value as Camp).GetObjectData(info);
            }
        }


		// Interficies


        public Camp GetCamp(String nom) {
            return camps[nom] as Camp;
        }

        public void SetCamp(Galvelor.AlviLia.MiroRen.Camp c) {
            if (c == null || c.Nom == null || c.Nom.Length == 0) throw new ArgumentNullException();
            camps[c.Nom] = c;
        }

        // Implementació
        public void SincroCamp(FormulValor fValor) {
            IDictionaryEnumerator dicEnum = camps.GetEnumerator();
            dicEnum.Reset();
            while (dicEnum.MoveNext()) {
                (dicEnum.Value as Camp).SincroCamp(fValor);
            }
        }
        public IList GetLlistaCamps() {
            List<Camp> lst = new List<Camp>();
            foreach (Camp camp in this.camps.Values) {
                lst.Add(camp);
            }
            return lst;
        }
	}


}
