/*
 * List of tokens with get_Token as an alias of the indexer; the copy constructor shares the same
 * Token objects rather than cloning them.
 */
using System.Collections.Generic;

namespace Galvelor.AlviLia.Expresions
{
	class TokenArrayList : List<Token>
	{
		public TokenArrayList() : base()
		{
		}

		public TokenArrayList(TokenArrayList tkal) : base(tkal)
		{
		}

		public Token get_Token(int i)
		{
			return this[i];
		}
	}
}
