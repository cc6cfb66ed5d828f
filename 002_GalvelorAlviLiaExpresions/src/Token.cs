/*
 * Holds one token: its text, its offset in the source expression and its classification. The
 * fantasma flag is set by the tokenizer on the parentheses it inserts and on its end marker.
 */
using System;

namespace Galvelor.AlviLia.Expresions
{
	public class Token
	{
		public enum EtipusToken { tt_FINAL, tt_NODEF, tt_SEPARADOR, tt_PARENTESIS_O, tt_PARENTESIS_T, tt_CONSTANT_STRING, tt_CONSTANT, tt_VARIABLE, tt_OPERADOR, tt_FUNCIO_VARIABLE, tt_FUNCIO_CONSTANT, tt_FUNCIO_EXTERNA };

		public string token;
		public int pos;
		public EtipusToken tipus;
		public bool fantasma;

		public Token(string t, int p, EtipusToken ty)
		{
			token = t;
			pos  = p;
			tipus = ty;
		}

		public Token(string t, int p, EtipusToken ty, bool f)
		{
			token = t;
			pos = p;
			tipus = ty;
			fantasma = f;
		}


		public Token(){
			Netejar();
		}

		public void Netejar(){
			pos = 0;
			tipus = EtipusToken.tt_NODEF;
			token = String.Empty;
			fantasma = false;
		}
	}
}
