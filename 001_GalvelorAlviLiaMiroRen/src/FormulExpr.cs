#define CO_SUPPORTS_SERIALIZATION

using System;
using System.Runtime.Serialization;
using System.Security.Permissions;
using Galvelor.AlviLia.Expresions;
using System.IO;


namespace Galvelor.AlviLia.MiroRen
{
#if CO_SUPPORTS_SERIALIZATION
	[Serializable]
#endif // CO_SUPPORTS_SERIALIZATION
	internal class FormulExpr : 
#if CO_SUPPORTS_SERIALIZATION
		ISerializable
#else // CO_SUPPORTS_SERIALIZATION
#endif // CO_SUPPORTS_SERIALIZATION
	{


		private string desc;
		private int borrInactiu;
		private int sum;
        private int importancia;

		private CParseExpr expr;

		
		private IVariableMap varMap;
        private string seccio;

		
		// Exceptions
        private EParsingExceptionID excepcioCompilacio;
        private IValorCampExpr.EEvalException excepcioEvaluacio; 

        private void Init()
        {
            desc = "";
            seccio = "";
            sum = 0;
            varMap = null;
            importancia = 4;
            excepcioCompilacio = EParsingExceptionID.PARSING_UNKNOWN;
            excepcioEvaluacio = IValorCampExpr.EEvalException.EVALUATION_EXCEPTION;
        }
        public FormulExpr(FormulExpr r)
		{
			Init();
			desc = r.desc;
			borrInactiu = r.borrInactiu;
			sum = r.sum;
            importancia = r.importancia;
 
			// Compilem l'expressió
			expr = new CParseExpr();
			Expresio = r.Expresio;
			CompilaExpresio(r.varMap, r.seccio);
		}
		
		public FormulExpr()
		{
			Init();
		}
		
		public FormulExpr(string d, int t)
		{
			Init();
			desc = d;
			borrInactiu = t;
		}


#if CO_SUPPORTS_SERIALIZATION
		public FormulExpr(SerializationInfo info, StreamingContext context) {
			Init();
			desc = info.GetString("Desc");
            borrInactiu = info.GetInt32("tipReomp");
            importancia = info.GetInt32("importancia");
			expr = info.GetValue("expr", typeof(CParseExpr)) as CParseExpr;
		}
#endif // CO_SUPPORTS_SERIALIZATION

        public FormulExpr(BinaryReader info)
        {
            Init();
            desc = info.ReadString();
            borrInactiu = info.ReadInt32();
            importancia = info.ReadInt32();
            bool b=info.ReadBoolean();
            if (b) expr = new CParseExpr(info);

        }

#if CO_SUPPORTS_SERIALIZATION
		[SecurityPermissionAttribute(SecurityAction.LinkDemand,
			 Flags=SecurityPermissionFlag.SerializationFormatter)]
		public void GetObjectData(SerializationInfo info,StreamingContext context) {
            info.AssemblyName = "Galvelor.AlviLia.MiroRen";
            info.AddValue("Desc", desc);
            info.AddValue("tipReomp", borrInactiu);
            info.AddValue("importancia", importancia);
			info.AddValue("expr", expr);
		}
#endif // CO_SUPPORTS_SERIALIZATION

        public void GetObjectData(BinaryWriter info)
        {
            info.Write(desc);
            info.Write(borrInactiu);
            info.Write(importancia);
            bool b = expr != null;
            info.Write(b);
            if (b) expr.GetObjectData(info);
        }

		public void Omple(string d, int t)
		{
			desc = d;
			borrInactiu = t;
		}
        public int Importancia
        {
            get
            {
                return importancia;
            }
            set
            {
                importancia = value;
            }
        }
        public string Desc
		{
			get
			{
				return desc;
			}
			set
			{
				desc = value;
			}
		}
		
		public int BorrarInactiu
		{
			get
			{
				return borrInactiu;
			}
			set
			{
				borrInactiu = value;
			}
		}
		
		public string Expresio
		{
			get
			{
				if (expr != null)
					return expr.Expressio;
				return "";
			}
			set 
			{
                if (value == null || value.Length == 0)
                {
                    expr = null;
                    return;
                }
                if (expr == null) expr = new CParseExpr();
				expr.Expressio = value;
			}
		}

        public bool ExpresioNula
        {
            get
            {
                return (expr==null || expr.Expressio.Length==0);
            }
        }
		
		public EParsingExceptionID ExcepcioCompilacio
		{
			get
			{
				return excepcioCompilacio;
			}
		}
		
		public IValorCampExpr.EEvalException ExcepcioEvaluacio
		{
			get
			{
				return excepcioEvaluacio;
			}
		}
		
		public IDependencies Dependencies
		{
			get 
			{
                if (ExpresioNula || varMap==null) return new Dependencies();
				return expr.GetDependencies(varMap);
			}
		}
		
		public void CompilaExpresio(IVariableMap v, string secc)
		{
			seccio = secc;
			if (v == null)
				return ;
			varMap = v;
			excepcioCompilacio = EParsingExceptionID.PARSING_NO_EXCP;
            if (ExpresioNula) return;
			try {
                expr.CompilaExpressioAdv(v,
                    Galvelor.AlviLia.AlviLiaConfig.ExprItemsSingleton.DaMapaFunciones(seccio),
                    Galvelor.AlviLia.AlviLiaConfig.ExprItemsSingleton.DaMapaOperadores(seccio),
                    Galvelor.AlviLia.AlviLiaConfig.ExprItemsSingleton.DaPrefijos(seccio));
			} catch (ParsingException e) {
				excepcioCompilacio = e.m_data.id;
				return ;
			} catch (Exception) {
				excepcioCompilacio = EParsingExceptionID.PARSING_UNKNOWN;
				return ;
			}
		}
		
		// Evalua l'expressió, i si no es pot evaluar retorna false
		// i desa l'excepció. Si l'Expressió és nula retorna true.
		public bool Evalua()
		{
            if (ExpresioNula) 
                return true;
            if (excepcioCompilacio != EParsingExceptionID.PARSING_NO_EXCP) {
                excepcioEvaluacio = IValorCampExpr.EEvalException.EVALUATION_EXCEPTION;
                return false;
            }
            IValorCampExpr resultat = expr.evaluate(varMap);
			excepcioEvaluacio = resultat.Exception;
            return resultat.Valor != Decimal.Zero;
		}
		
	}
}
