/*
 * Provides date functions and an approximate-equality test: reading the day of the month, checking
 * and building a date from day, month and year arguments, reading the current date, and comparing
 * two values within a percentage or absolute tolerance. Each function declares its argument count
 * through getNbArgs, and the date builders catch construction failures and return their seeded
 * default instead.
 */
using System;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
    public class ObtenerDiaFct : MathFunction
    {
        public override string getSymbol()
        {
            return "ObtenerDia";
        }

        public override string getHelpString()
        {
            return "ObtenerDia(x)";
        }

        public override string getDescription()
        {
            return "Obtiene el dia del mes de una fecha. Devuelve un entero";
        }

        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            IValorCampExpr iRes = new ValorCampExpr(pArg[0]);

            DateTime data = iRes.Data;

            // An errored input whose date still has year 1, the DateTime default, returns 0 marked
            // NulSiZero instead of reporting day 1.
            if ((iRes.Exception != IValorCampExpr.EEvalException.NoError) && data.Year == 1)
            {
                iRes.VisuTipus = EVisuTipus.Normal;
                iRes.NulSiZero = true;
                iRes.Valor = decimal.Zero;

                return iRes;
            }

            iRes.VisuTipus = EVisuTipus.Normal;
            // e.g. a date on the 15th returns 15.
            iRes.Valor = data.Day;
            return iRes;
        }
    }
    public class EsFechaValidaFct : MathFunction
    {
        public override string getSymbol()
        {
            return "EsFechaValida";
        }

        public override string getHelpString()
        {
            return "EsFechaValida(<dia>,<mes>,<año>)";
        }

        public override string getDescription()
        {
            return "Devuelve 0 si la fecha no es válida y 1 si lo es";
        }

        public override int getNbArgs()
        {
            return 3;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            // Starts as 0 with the first argument's Exception; only a date that constructs without
            // throwing sets it to 1.
            IValorCampExpr iRes = new ValorCampExpr(decimal.Zero, pArg[0].Exception);

            try
            {
                // Arguments arrive as (day, month, year) but DateTime takes (year, month, day);
                // the decimal-to-int casts truncate, so 15.9 counts as day 15, and day 31 in month
                // 4 throws and leaves 0.
                DateTime iTemp = new DateTime((int)pArg[2].Valor, (int)pArg[1].Valor, (int)pArg[0].Valor);
            }
            catch (Exception)
            {
                return iRes;
            }

            iRes.Valor = decimal.One;
            return iRes;
        }
    }
    public class FechaFct : MathFunction
	{
		public override string getSymbol()
		{
			return "Fecha";
		}

		public override string getHelpString()
		{
			return "Fecha(<dia>,<mes>,<año>)";
		}

		public override string getDescription()
		{
			return "Devuelve el valor de tipo fecha con día, mes y año. Si es incorrecto devuelve string vacío";
		}

		public override int getNbArgs()
		{
			return 3;
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			// Seeded with an empty string so an impossible date returns an empty value rather than
			// a date.
			IValorCampExpr iRes = new ValorCampExpr("", pArg[0].Exception);
			iRes.VisuTipus = EVisuTipus.Data;

			try
			{
				DateTime fecha = new DateTime((int)pArg[2].Valor, (int)pArg[1].Valor, (int)pArg[0].Valor);
				iRes.Data = fecha;
			}
			catch (Exception)
			{
				return iRes;
			}

			return iRes;
		}
	}

	public class FechaActualFct : MathFunction
	{
		public override string getSymbol()
		{
			return "FechaActual";
		}

		public override string getHelpString()
		{
			return "FechaActual()";
		}

		public override string getDescription()
		{
			return "Devuelve el valor de la fecha actual";
		}

		public override int getNbArgs()
		{
			return 0;
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr("");
			iRes.VisuTipus = EVisuTipus.Data;
			// DateTime.Now is local time and includes the time of day, not only the date.
			iRes.Data = DateTime.Now;

			return iRes;
		}
	}

	public class AproximateFct : MathFunction
	{
		public override string getSymbol()
		{
			return "Aprox";
		}

		public override string getHelpString()
		{
			return "Aprox (x, y, porcentaje, valor) ";
		}

		public override string getDescription()
		{
			return "Función aproximado. Cierto si la diferencia entre los dos primeros parámetros es < porcentaje del mayor o la diferencia < valor.";
		}

		public override int getNbArgs()
		{
			return 4;
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr(pArg[0], pArg[1].Exception);
			iRes.VisuTipus = EVisuTipus.Logic;

			// Only numbers use the tolerances; spans, dates and strings need exact equality and
			// ignore the third and fourth arguments.
			switch (pArg[0].VCTipus)
			{
				case EVCTipus.Tiempo:
				{
					iRes.Valor = pArg[0].IncTemps == pArg[1].IncTemps ? decimal.One : decimal.Zero;
					break;
				}
				case EVCTipus.Data:
				{
					iRes.Valor = pArg[0].Data == pArg[1].Data ? decimal.One : decimal.Zero;
					break;
				}
				case EVCTipus.String:
				{
					iRes.Valor = String.Compare(pArg[0].ValStr, pArg[1].ValStr) == 0 ? decimal.One : decimal.Zero;
					break;
				}
				case EVCTipus.Double:
				{
					decimal x = Math.Abs(pArg[0].Valor);
					decimal y = Math.Abs(pArg[1].Valor);
					decimal maxValue = x > y ? x : y;
					decimal diff = Math.Abs(pArg[1].Valor - pArg[0].Valor);

					// True if the gap is below the absolute tolerance or below porcentaje percent
					// of the larger magnitude, e.g. 100 vs 97 with 5 and 1: diff 3, 100*5/100 = 5
					// > 3, so 1.
					iRes.Valor = (diff < pArg[3].Valor || maxValue*pArg[2].Valor/100 > diff) ? decimal.One : decimal.Zero;
					break;
				}
			}

			return iRes;
		}
	}
}
