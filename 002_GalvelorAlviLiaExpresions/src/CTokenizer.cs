/*
 * Splits an expression string into typed tokens through a fixed series of passes, each refining
 * the token list held in the tokens field. Setting Expressio resets that list to one undefined
 * token covering the whole text. Tokenize then separates string literals and comments, delimiters,
 * operators, prefixes, functions, keywords and finally variables and constants, while PreTokenize
 * stops after operators. Most passes rework only tokens still marked tt_NODEF, so a type assigned
 * earlier survives later passes. Every token keeps pos, its character offset in the original
 * expression.
 */
using Galvelor.AlviLia;
using System;
using System.Collections.Generic;
using System.Text;

namespace Galvelor.AlviLia.Expresions
{
	public class CTokenizer
	{
		/// <summary>
		/// Working token list: BucleTokenize and SeparaOperadors rebuild it into a fresh list,
		/// while SeparaPrefixos and MarcaFuncions edit it in place.
		/// </summary>
		private TokenArrayList tokens;
		private String expr;
		/// <summary>
		/// The maps and prefixes are stored by Tokenize so the private passes can reach them;
		/// PreTokenize sets only opMap.
		/// </summary>
		private IFunctionMap fuMap;
		private IOperatorMap opMap;
		private IVariableMap varMap;
		private List<string> prefixes;

		public CTokenizer(){
			tokens = new TokenArrayList();
			expr = "";
		}

		public String Expressio {
			get { return expr; }
			// Assigning text discards earlier tokens and seeds the list with one tt_NODEF token at
			// offset 0, which is the input every pass starts from.
			set {
				Token t = new Token(value,0,Token.EtipusToken.tt_NODEF);
				expr = value;
				tokens.Clear();
				tokens.Add(t);
			}
		}

		public int TokenCount() {
			return tokens.Count;
		}

		/// <summary>
		/// Reading past the last token yields a new ghost tt_FINAL token at offset expr.Length, so
		/// look-ahead at the end gets an end marker instead of an exception.
		/// </summary>
		public Token GetToken(int pos) {
			if(pos < TokenCount())
				return tokens[pos];
			else
				return new Token("", expr.Length, Token.EtipusToken.tt_FINAL, true);
		}

		/// <summary>
		/// Order matters. Literals and comments go first so quotes and apostrophes are not cut by
		/// later passes. Delimiters come before operators so operator search works on space-free
		/// fragments. Functions are marked before pass 4 so it can add empty parentheses after bare
		/// function names. Variables and constants come last, covering only what is still
		/// undefined.
		/// </summary>
		public void Tokenize(IFunctionMap fm, IOperatorMap om, IVariableMap vm, List<string> pref)
		{
			fuMap = fm;
			opMap = om;
			varMap = vm;
			prefixes = pref;

			BucleTokenize(0);
			BucleTokenize(1);
			SeparaOperadors();
			SeparaPrefixos();
			MarcaFuncions();
			BucleTokenize(4);
			BucleTokenize(5);
		}

		/// <summary>
		/// Runs only the first three stages, which need the operator map but no function or
		/// variable map.
		/// </summary>
		public void PreTokenize(IOperatorMap om)
		{
			opMap = om;
			BucleTokenize(0);
			BucleTokenize(1);
			SeparaOperadors();
		} 

		/// <summary>
		/// Runs the pass chosen by funcio (0 literals and comments, 1 delimiters, 4 keywords, 5
		/// variables and constants) into a new list. Qualifying tokens are handed to the pass,
		/// which appends their pieces; all others are copied unchanged, so order is kept.
		/// </summary>
		private void BucleTokenize(int funcio)
		{
			TokenArrayList tokensOld=tokens;

			tokens = new TokenArrayList();
			for(int i = 0; i < tokensOld.Count; ++i) {
				if(tokensOld.get_Token(i).tipus == Token.EtipusToken.tt_NODEF ||
						(funcio == 4 && tokensOld.get_Token(i).tipus == Token.EtipusToken.tt_FUNCIO_EXTERNA)) {
					// The following token is only used by pass 4, and it is null for the last
					// token.
					Token tseguent;
					if(i < tokensOld.Count - 1) {
						tseguent = tokensOld.get_Token(i + 1);
					} else {
						tseguent = null;
					}
					switch(funcio) {
						case 0:
							SeparaCadenesIComentaris(tokensOld.get_Token(i), tokens);
							break;
						case 1:
							SeparaDelimitadors(tokensOld.get_Token(i), tokens);
							break;
						case 4:
							MarcaParaulesClau(tokensOld.get_Token(i), tseguent, tokens);
							break;
						case 5:
							MarcaVariablesIConstants(tokensOld.get_Token(i), tokens);
							break;
					}
				}
				else
					tokens.Add(tokensOld.get_Token(i));
			}
		}

		/// <summary>
		/// Text between a pair of double quotes becomes tt_CONSTANT_STRING without the quotes, and
		/// text outside keeps the input token's type. An apostrophe outside a string starts a
		/// comment that is dropped up to the next line break. Example: `a "x y" b` at pos 0 gives
		/// "a " at 0, string "x y" at 2 (the opening quote) and " b" at 7. An empty pair "" yields
		/// an empty string token.
		/// </summary>
		private static void SeparaCadenesIComentaris(Token tactual, TokenArrayList tksList)
		{
			char c;
			bool compoStr=false;
			Token t;
			int pos = tactual.pos, tmpPos=pos;
			StringBuilder sb = new StringBuilder(256);
		
			for(int i=0;i<tactual.token.Length;) {
				c = tactual.token[i];
				if (c=='"') {
					if (compoStr) {
						t = new Token(sb.ToString(), tmpPos, Token.EtipusToken.tt_CONSTANT_STRING);
						tksList.Add(t);
						sb.Remove(0, sb.Length);
						// The text after a closing quote starts one character past it.
						tmpPos = pos + 1;
						compoStr = false;
					} else {
						if(sb.Length > 0) {
							t = new Token(sb.ToString(), tmpPos, tactual.tipus);
							tksList.Add(t);
							sb.Remove(0, sb.Length);
							tmpPos = pos;
						}
						compoStr = true;
					}
				} else if (c=='\'' && !compoStr) {
					if (sb.Length > 0) {
						t = new Token(sb.ToString(), tmpPos, tactual.tipus);
						tksList.Add(t);
						sb.Remove(0, sb.Length);
					}
					// Skips the comment text, then steps back one character so the outer i++ lands
					// on the line break. The break is kept in the next fragment and dropped later
					// by the delimiter pass.
					i++;
					while(i < tactual.token.Length && tactual.token[i] != '\n' && tactual.token[i] != '\r') i++;
					if(i < tactual.token.Length)
						if(tactual.token[i] == '\n' || tactual.token[i] == '\r')
							i--;
					// Resynchronises pos with i, because the inner loop advanced only i.
					pos = tactual.pos + i;
					tmpPos = pos + 1;
				} else {
					sb.Append(c);
				}
				i++;
				pos++;
			}
			if(sb.Length > 0) {
				// A string with no closing quote still becomes a string token holding the rest of
				// the text.
				Token.EtipusToken tipus = compoStr ? Token.EtipusToken.tt_CONSTANT_STRING : tactual.tipus;
				t = new Token(sb.ToString(), tmpPos, tipus);
				tksList.Add(t);
			}
		}

		private static void SeparaDelimitadors(Token tactual, TokenArrayList tksList)
		{
			Token t;
			int posicio = tactual.pos;
			int tmpPosicio = posicio;
			StringBuilder sb = new StringBuilder(256);

			for(int i = 0; i < tactual.token.Length; ++i, ++posicio) {
				switch(tactual.token[i]) {
					case ',':
						if(sb.Length > 0) {
							t = new Token(sb.ToString(), tmpPosicio, tactual.tipus);
							tksList.Add(t);
							sb.Remove(0,sb.Length);
							tmpPosicio = posicio;
						}
						sb.Append(tactual.token[i]);
						t = new Token(sb.ToString(), tmpPosicio, Token.EtipusToken.tt_SEPARADOR);
						tksList.Add(t);
						sb.Remove(0,sb.Length);
						tmpPosicio = posicio+1;
						break;
					case '(':
						if(sb.Length > 0) {
							t = new Token(sb.ToString(), tmpPosicio, tactual.tipus);
							tksList.Add(t);
							sb.Remove(0,sb.Length);
							tmpPosicio = posicio;
						}
						sb.Append(tactual.token[i]);
						t = new Token(sb.ToString(), tmpPosicio, Token.EtipusToken.tt_PARENTESIS_O);
						tksList.Add(t);
						sb.Remove(0,sb.Length);
						tmpPosicio = posicio+1;
						break;
					case ')':
						if(sb.Length > 0) {
							t = new Token(sb.ToString(), tmpPosicio, tactual.tipus);
							tksList.Add(t);
							sb.Remove(0,sb.Length);
							tmpPosicio = posicio;
						}
						sb.Append(tactual.token[i]);
						t = new Token(sb.ToString(), tmpPosicio, Token.EtipusToken.tt_PARENTESIS_T);
						tksList.Add(t);
						sb.Remove(0,sb.Length);
						tmpPosicio = posicio+1;
						break;
					case '\n':
					case '\r':
					case ' ':
						if(sb.Length > 0) {
							t = new Token(sb.ToString(), tmpPosicio, tactual.tipus);
							tksList.Add(t);
							sb.Remove(0,sb.Length);
						}
						tmpPosicio = posicio+1;
						break;
					default:
						sb.Append(tactual.token[i]);
						break;
				}
			}
			if(sb.Length > 0) {
				t = new Token(sb.ToString(), tmpPosicio, tactual.tipus);
				tksList.Add(t);
			}
		}

		/// <summary>
		/// Processes each operator symbol in map order, rebuilding the list each time. A token
		/// equal to the symbol (and not a string literal) is retyped tt_OPERADOR. For non-letter
		/// symbols, undefined tokens are also cut at every occurrence, while letter-only symbols
		/// match whole tokens only, so they are never found inside identifiers. A longer symbol
		/// must come before any shorter symbol it contains: with "&lt;" handled before "&lt;=", the
		/// token "a&lt;=b" becomes a, &lt;, =b.
		/// </summary>
		private void SeparaOperadors()
		{
			int i, j;
			String w;
			Token.EtipusToken tipusOperador = Token.EtipusToken.tt_OPERADOR;
			TokenArrayList tksList;

			for(i = 0; i < opMap.get_CountSymbols(); ++i) {
				tksList = new TokenArrayList(tokens);
				tokens.Clear();
				w = opMap.symbolAt(i);
				for(j = 0; j < tksList.Count; ++j) {
					if(tksList.get_Token(j).token == w && tksList.get_Token(j).tipus != Token.EtipusToken.tt_CONSTANT_STRING) {
						tksList.get_Token(j).tipus = tipusOperador;
						tokens.Add(tksList.get_Token(j));
					} else if(!EsAlfabetic(w) && tksList.get_Token(j).tipus == Token.EtipusToken.tt_NODEF) {
						Separa(tksList.get_Token(j), 0, w, tipusOperador, tokens);
					} else
						tokens.Add(tksList.get_Token(j));
				}
			}
		}

		/// <summary>
		/// Returns true only when every character is a letter; an empty string counts as
		/// alphabetic.
		/// </summary>
		private bool EsAlfabetic(String s)
		{
			foreach(char c in s) {
				if(!Char.IsLetter(c)) {
					return false;
				}
			}
			return true;
		}

		private void SeparaPrefixos()
		{
			if(prefixes == null) return;
			int i, pos;
			String p, varName, tokenToSplit;
			foreach(String prefix in prefixes)
			{
				p = prefix;
				for(i=0; i < tokens.Count; ++i)
				{
					tokenToSplit = tokens.get_Token(i).token;
					pos = tokens.get_Token(i).pos;
					if (p.Length < tokenToSplit.Length && p.Equals(tokenToSplit.Substring(0, p.Length)))
					{
						varName = tokenToSplit.Substring(p.Length);
						if(isConstant(varName))
						{
							tokens.RemoveAt(i);
							// The index advances across the inserted tokens, so the loop's ++i
							// moves past ")" and the new pieces are not re-examined.
							tokens.Insert(i++, new Token(p, pos, Token.EtipusToken.tt_NODEF));
							tokens.Insert(i++, new Token("(", pos + p.Length, Token.EtipusToken.tt_PARENTESIS_O,true));
							tokens.Insert(i++, new Token(varName, pos + p.Length, Token.EtipusToken.tt_CONSTANT));
							tokens.Insert(i, new Token(")", pos + tokenToSplit.Length, Token.EtipusToken.tt_PARENTESIS_T,true));
						}
					}
				}
			}
		}

		/// <summary>
		/// Undefined tokens found in fuMap become tt_FUNCIO_EXTERNA. After "si" or "if", a ghost
		/// "(" is inserted. Pass 4 then turns "entonces"/"then" and "sino"/"else" into separators
		/// and "finsi"/"endif" into a closing parenthesis, so `if c then a else b endif` reads as
		/// if(c, a, b).
		/// </summary>
		private void MarcaFuncions()
		{
			Token.EtipusToken tipusFuncio = Token.EtipusToken.tt_FUNCIO_EXTERNA;

			for(int i=0; i < tokens.Count; i++) {
				if(tokens.get_Token(i).tipus ==  Token.EtipusToken.tt_NODEF && fuMap.ExistFunc(tokens.get_Token(i).token)) {
					tokens.get_Token(i).tipus =  tipusFuncio;
					if(String.Equals(tokens.get_Token(i).token, "si") || String.Equals(tokens.get_Token(i).token, "if")) {
						Token par = new Token("(",tokens.get_Token(i).pos + 1, Token.EtipusToken.tt_PARENTESIS_O, true);
						tokens.Insert(i+1, par);
					}
				}
			}
		}

		/// <summary>
		/// Retypes keywords on the token object itself. A function token not followed by "(" gets a
		/// ghost "(" and ")" at its own position, so a bare name such as f reads as the call f().
		/// </summary>
		private static void MarcaParaulesClau(Token tactual, Token tseguent, TokenArrayList tksList)
		{
			if((String.Equals(tactual.token, "entonces")) || String.Equals(tactual.token, "then")) {
				tactual.tipus = Token.EtipusToken.tt_SEPARADOR;
			}
			if(String.Equals(tactual.token, "sino") || String.Equals(tactual.token, "else")) {
				tactual.tipus = Token.EtipusToken.tt_SEPARADOR;
			}
			if(String.Equals(tactual.token, "finsi") || String.Equals(tactual.token, "endif")) {
				tactual.tipus = Token.EtipusToken.tt_PARENTESIS_T;
			}
			tksList.Add(tactual);
			if(tactual.tipus ==  Token.EtipusToken.tt_FUNCIO_EXTERNA) {
				if(tseguent == null || tseguent.tipus !=  Token.EtipusToken.tt_PARENTESIS_O) {
					Token par=new Token("(",tactual.pos, Token.EtipusToken.tt_PARENTESIS_O,true);
					tksList.Add(par);
					par=new Token(")",tactual.pos, Token.EtipusToken.tt_PARENTESIS_T,true);
					tksList.Add(par);
				}
			}
		}

		/// <summary>
		/// The variable lookup is tried first, so a name in varMap wins over the numeric test. A
		/// token that is neither a variable nor numeric stays tt_NODEF. A null varMap skips the
		/// variable lookup.
		/// </summary>
		private void MarcaVariablesIConstants(Token tactual, TokenArrayList tokensList)
		{
			if(varMap != null && varMap.ExistVar(tactual.token))
				tactual.tipus = Token.EtipusToken.tt_VARIABLE;
			else if(isConstant(tactual.token))
				tactual.tipus = Token.EtipusToken.tt_CONSTANT;
			tokensList.Add(tactual);
		}

		private void Separa(Token tk, int apartir, String busco, Token.EtipusToken tipusBuscat, TokenArrayList tokensList)
		{
			if(apartir >= tk.token.Length)
				return;
			int trobat = tk.token.IndexOf(busco, apartir);
			if(trobat > -1) {
				if(trobat > apartir) {
					Token t = new Token(tk.token.Substring(apartir, trobat - apartir), tk.pos + apartir, tk.tipus);
					tokensList.Add(t);
				}
				Token t2 = new Token(busco, tk.pos + trobat, tipusBuscat);
				tokensList.Add(t2);
				Separa(tk, trobat + busco.Length, busco, tipusBuscat, tokensList);
			} else {
				Token t = new Token(tk.token.Substring(apartir), tk.pos + apartir, tk.tipus);
				tokensList.Add(t);
			}
		}

		/// <summary>
		/// Accepts only characters for which Char.IsDigit is true and dots, so "1.2.3", "." and the
		/// empty string all count as numeric.
		/// </summary>
		static private bool isConstant(String str)
		{
			for(int i = 0; i < str.Length; ++i)
				if(!Char.IsDigit(str,i) && str[i] != '.')
					return false;
			return true;
		}
	}
}
