/*
 * Tests FormulValor, a set of typed field values keyed by code, covering parsing, change flags,
 * transactions, DataSet load and save, both serialization formats, comparison and arithmetic
 * between two forms. Each test builds its own form through NouFormul, so the tests share no state.
 * Values are written through GetCamp(...).ValStr or Valor and read back from the same field to
 * check the conversion. The DataSet test expects row key "1" to fill C1 and key "3" to fill C3,
 * and it checks how edits are written back into that same table.
 */
using System.Collections;
using System.Data;
using System.IO;
using Galvelor.AlviLia;
using Xunit;

namespace Galvelor.AlviLia.Tests
{
    public class FormulValorTests
    {
        /// <summary>
        /// Builds a form identified by header key EJER = "2023" with decimal fields C1 and C2 and a
        /// string field C3; every test starts from this layout.
        /// </summary>
        private static FormulValor NouFormul()
        {
            IdFormul id = new IdFormul();
            id.SetStringId("EJER", "2023");
            FormulValor fv = new FormulValor(id);
            foreach (string c in new[] { "C1", "C2" })
            {
                ValorCampExpr v = new ValorCampExpr();
                v.Init(c, EVisuTipus.Decimal);
                fv.SetCamp(v);
            }
            ValorCampExpr t = new ValorCampExpr();
            t.Init("C3", EVisuTipus.Cadena);
            fv.SetCamp(t);
            return fv;
        }

        [Fact]
        public void ValoresTipadosYErrores()
        {
            FormulValor fv = NouFormul();
            // Setting ValStr parses the text into the decimal Valor and flags the field as
            // modified; the test expects "12.5" to give 12.5m, so a dot is read as the decimal
            // separator.
            fv.GetCamp("C1").ValStr = "12.5";
            Assert.Equal(12.5m, fv.GetCamp("C1").Valor);
            Assert.True(fv.GetCamp("C1").Modificat);
            Assert.Equal("2023", fv.GetCamp("EJER").ValStr);        // la cabecera se publica como variable

            // ini_Valor returns the error code instead of throwing, and the same code stays
            // readable afterwards through Exception.
            Assert.Equal(IValorCampExpr.EEvalException.BadStrNumber, fv.GetCamp("C2").ini_Valor("abc"));
            Assert.Equal(IValorCampExpr.EEvalException.BadStrNumber, fv.GetCamp("C2").Exception);

            ValorCampExpr f = new ValorCampExpr();
            // The three-argument Init takes an initial text, and dates are written day.month.year,
            // so "31.12.2023" becomes 31 December 2023, while "32.13.2023" has no valid day or
            // month and yields BadStrDate.
            f.Init("F", "31.12.2023", EVisuTipus.Data);
            Assert.Equal(EVCTipus.Data, f.VCTipus);
            Assert.Equal(new System.DateTime(2023, 12, 31), f.Data);
            Assert.Equal(IValorCampExpr.EEvalException.BadStrDate, f.ini_Valor("32.13.2023"));

            // Edits made between BeginTransValor and RollbackTransValor are undone: C1 goes from
            // 12.5 to 1 and back to 12.5.
            fv.BeginTransValor();
            fv.GetCamp("C1").ValStr = "1";
            fv.RollbackTransValor();
            Assert.Equal(12.5m, fv.GetCamp("C1").Valor);
        }

        [Fact]
        public void DataSetCargaYGuarda()
        {
            // The table's CODI column holds the field key and VALOR holds its value as text; row
            // "9" matches no field of the form.
            DataSet ds = new DataSet();
            DataTable dt = ds.Tables.Add("CamVCam");
            dt.Columns.Add("CODI", typeof(string));
            dt.Columns.Add("VALOR", typeof(string));
            dt.Rows.Add("1", "7");
            dt.Rows.Add("3", "texto");
            dt.Rows.Add("9", "sin campo");

            FormulValor fv = NouFormul();
            fv.SetDataset(ds, "CamVCam", "CODI", "VALOR");
            Assert.Equal(7m, fv.GetCamp("C1").Valor);
            Assert.Equal("texto", fv.GetCamp("C3").ValStr);
            // Loading from the DataSet must leave the form unmodified, so only the edits made
            // afterwards count as changes.
            Assert.False(fv.Modificat);

            fv.GetCamp("C1").Valor = 8;
            fv.GetCamp("C2").ValStr = "2";
            fv.GetCamp("C3").ValStr = "";
            // With these arguments, C1 and C2 are written to rows "1" and "2" (row "2" did not
            // exist before), the emptied C3 removes row "3", and row "9" is gone as well.
            fv.GetDataset(ds, "", "CamVCam", "CODI", "VALOR", null, true);
            Assert.Equal("8", dt.Select("CODI='1'")[0]["VALOR"]);
            Assert.Equal("2", dt.Select("CODI='2'")[0]["VALOR"]);
            Assert.Empty(dt.Select("CODI='3'"));                // vacío: se borra la fila
            Assert.Empty(dt.Select("CODI='9'"));                // clave no definida

            // GetDataset(false) builds a new DataSet whose first table holds one row per field, C1
            // to C3.
            DataTable todos = fv.GetDataset(false).Tables[0];
            Assert.Equal(3, todos.Rows.Count);                  // sin los temporales de cabecera (EJER)
        }

        [Fact]
        public void SerializaEnAmbosFormatos()
        {
            FormulValor fv = NouFormul();
            fv.GetCamp("C1").ValStr = "3.25";
            fv.GetCamp("C3").ValStr = "abc";

            // Both round trips are checked, the one through Serialize's return value and the
            // binary stream; the stream is rewound to 0 first, or DeSerialize would start reading
            // at its end.
            FormulValor bf = FormulValor.DeSerialize(fv.Serialize());
            MemoryStream ms = new MemoryStream();
            fv.SerializeBinary(ms);
            ms.Position = 0;
            FormulValor bin = FormulValor.DeSerialize(ms);

            foreach (FormulValor r in new[] { bf, bin })
            {
                Assert.Equal(3.25m, r.GetCamp("C1").Valor);
                Assert.Equal("abc", r.GetCamp("C3").ValStr);
                Assert.Equal("2023", r.IdFormul.GetStringId("EJER"));
                // An empty difference table against the original shows that each copy kept every
                // field value.
                Assert.Equal(0, r.Comparacio(fv, true).Tables[0].Rows.Count);
            }
        }

        [Fact]
        public void ComparaSumaYResta()
        {
            FormulValor a = NouFormul();
            FormulValor b = NouFormul();
            a.GetCamp("C1").Valor = 10;
            a.GetCamp("C2").Valor = 5;
            b.GetCamp("C1").Valor = 4;
            b.GetCamp("C2").Valor = 5;
            b.GetCamp("C3").ValStr = "x";

            // C1 (10 against 4) and C3 ("" against "x") differ and C2 is 5 on both sides, hence
            // two rows; DIFERENCIA for C1 is 4 - 10 = -6, the other form's value minus this one's.
            DataTable dif = a.Comparacio(b, false).Tables[0];
            Assert.Equal(2, dif.Rows.Count);
            DataRow r = dif.Select("COD_CLAVE='C1'")[0];
            Assert.Equal(-6m, r["DIFERENCIA"]);

            ArrayList camps = new ArrayList { "C1", "C2", "C3" };
            // Opera returns 2 for three listed codes, of which only C1 and C2 are decimal. Suma
            // gives C1 10 + 4 = 14, Resta takes it back to 14 - 4 = 10, and C2 goes 5 + 5 - 5 = 5.
            Assert.Equal(2, a.Opera(IFormulValor.EOperacions.Suma, camps, b));
            Assert.Equal(14m, a.GetCamp("C1").Valor);
            Assert.Equal(2, a.Opera(IFormulValor.EOperacions.Resta, camps, b));
            Assert.Equal(10m, a.GetCamp("C1").Valor);
            Assert.Equal(5m, a.GetCamp("C2").Valor);
        }
    }
}
