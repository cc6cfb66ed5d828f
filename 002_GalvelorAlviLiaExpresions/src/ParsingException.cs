/*
 * Defines the parser's error codes, the exception that carries a code with its context, and the
 * lookup from a code to its text in the Textos resources. The trailing enum members are aliases
 * that share the numeric value of earlier codes, so at run time each alias is the same value as
 * its base code.
 */
using System;
using Galvelor.AlviLia.Expresions.Properties;

namespace Galvelor.AlviLia.Expresions
{
	/// <summary>
	/// Values are implicit from 0 in declaration order, so inserting a member renumbers every later
	/// code.
	/// </summary>
	public enum EParsingExceptionID { 
		e_MTParsingExcep_NoCompiled,
		e_MTParsingExcep_NoError,
		e_MTParsingExcep_OpAlreadyDefined,
		e_MTParsingExcep_FuncAlreadyDefined,
		e_MTParsingExcep_VarAlreadyDefined,
		e_MTParsingExcep_VarNameOnlyNum,
		e_MTParsingExcep_ConstAlreadyDefined,
		e_MTParsingExcep_ConstNameOnlyNum,
		e_MTParsingExcep_InvalidOpSyntax,
		e_MTParsingExcep_UnexpectedOp,
		e_MTParsingExcep_MissingOpenBracket,
		e_MTParsingExcep_InvalidArgSeparator,
		e_MTParsingExcep_MissingCloseBracket,
		e_MTParsingExcep_OverloadedFuncNotFound,
		e_MTParsingExcep_InvalidSyntax,
		e_MTParsingExcep_InvalidAssign,
		e_MTParsingExcep_MissingOp,
		e_MTParsingExcep_UndefinedFunc,
		e_MTParsingExcep_UndefinedVar,
		e_MTParsingExcep_UselessArgSeparator,
		e_MTParsingExcep_InternalError,
		e_MTParsingExcep_InvalidLValue,
		e_MTParsingExcep_InvalidParameter,
		// Otras grafías de los llamadores
		e_EPE_NoError = e_MTParsingExcep_NoError,
		PARSING_NO_EXCP = e_MTParsingExcep_NoError,
		PARSING_UNKNOWN = e_MTParsingExcep_InternalError,
		FunctionParamTypeNotValid = e_MTParsingExcep_InvalidParameter,
		INCORRECT_ARGUMENT_TYPE = e_MTParsingExcep_InvalidParameter,
		INCORRECT_NB_OF_ARGUMENTS = e_MTParsingExcep_OverloadedFuncNotFound
	};

	public class ParsingException : Exception
	{
		/// <summary>
		/// Context for a parsing error: the code plus a position, an item name, two integer
		/// parameters and a help text. All are public fields, filled in before the exception is
		/// raised.
		/// </summary>
		public class ParsingExcepData {
			public EParsingExceptionID id;
			public int pos;
			public string itemName;
			public int param1;
			public int param2;
			public string helpString;
			public void ParsingException() {
			}
		}
		
		/// <summary>
		/// The base constructor gets no text, so Message carries the default exception message; the
		/// code and its context live only in this object.
		/// </summary>
		public ParsingExcepData m_data;

		public ParsingException(ParsingExcepData data) : base()
		{
			m_data = data;
		}

		/// <summary>
		/// Aliases reach the case of their base code because they share its value. A value outside
		/// the enum falls to the default and returns an empty string.
		/// </summary>
		public static String EParsingExceptionID2Str(EParsingExceptionID id) {
		switch(id)
		  {
		  case EParsingExceptionID.e_MTParsingExcep_NoCompiled:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_NoCompiled;
		  case EParsingExceptionID.e_MTParsingExcep_NoError:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_NoError; 
		  case EParsingExceptionID.e_MTParsingExcep_OpAlreadyDefined:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_OpAlreadyDefined;
		  case EParsingExceptionID.e_MTParsingExcep_FuncAlreadyDefined:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_FuncAlreadyDefined;
		  case EParsingExceptionID.e_MTParsingExcep_VarAlreadyDefined:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_VarAlreadyDefined;
		  case EParsingExceptionID.e_MTParsingExcep_VarNameOnlyNum:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_VarNameOnlyNum;
		  case EParsingExceptionID.e_MTParsingExcep_ConstAlreadyDefined:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_ConstAlreadyDefined;
		  case EParsingExceptionID.e_MTParsingExcep_ConstNameOnlyNum:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_ConstNameOnlyNum;
		  case EParsingExceptionID.e_MTParsingExcep_InvalidOpSyntax:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_InvalidOpSyntax;
		  case EParsingExceptionID.e_MTParsingExcep_UnexpectedOp:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_UnexpectedOp;
		  case EParsingExceptionID.e_MTParsingExcep_MissingOpenBracket:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_MissingOpenBracket;
		  case EParsingExceptionID.e_MTParsingExcep_InvalidArgSeparator:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_InvalidArgSeparator;
		  case EParsingExceptionID.e_MTParsingExcep_MissingCloseBracket:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_MissingCloseBracket;
		  case EParsingExceptionID.e_MTParsingExcep_OverloadedFuncNotFound:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_OverloadedFuncNotFound;
		  case EParsingExceptionID.e_MTParsingExcep_InvalidSyntax:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_InvalidSyntax;
		  case EParsingExceptionID.e_MTParsingExcep_InvalidAssign:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_InvalidAssign;
		  case EParsingExceptionID.e_MTParsingExcep_MissingOp:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_MissingOp;
		  case EParsingExceptionID.e_MTParsingExcep_UndefinedFunc:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_UndefinedFunc;
		  case EParsingExceptionID.e_MTParsingExcep_UndefinedVar:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_UndefinedVar;
		  case EParsingExceptionID.e_MTParsingExcep_UselessArgSeparator:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_UselessArgSeparator;
		  case EParsingExceptionID.e_MTParsingExcep_InternalError:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_InternalError;
		  case EParsingExceptionID.e_MTParsingExcep_InvalidLValue:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_InvalidLValue;
		  case EParsingExceptionID.e_MTParsingExcep_InvalidParameter:
			return Galvelor.AlviLia.Expresions.Properties.Resources.Textos.e_MTParsingExcep_InvalidParameter;
		  default:
			return "";
		  }
		}
	}
}
