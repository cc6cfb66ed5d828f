/*
 * Builds a two-sheet Formul with four visuals bound to one FormulValor, two modalities with their
 * own positions and backgrounds, and field rules. The tests cover generation, coherence,
 * activation and page visibility rules, dependency lists, text entry with formatting, range and
 * dictionary checks, and serialization in both formats. The tests also show that replacing the
 * FormulValor of a deserialized form drives its rules again.
 */
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using Galvelor.AlviLia.Expresions;
using Xunit;

namespace Galvelor.AlviLia.MiroRen.Tests
{
	public class FormulTests
	{
		private static FormulValor NouFormulValor(string c1)
		{
			IdFormul id = new IdFormul();
			// ID_CUEST "1" identifies the values, and the fields then cover an entered decimal, a
			// fixed integer, an empty decimal and empty text.
			id.SetStringId("ID_CUEST", "1");
			FormulValor fv = new FormulValor(id);
			Afegeix(fv, "C1", c1, EVisuTipus.e_VT_DECIMAL);
			Afegeix(fv, "C2", "2", EVisuTipus.e_VT_NUM);
			Afegeix(fv, "C3", "", EVisuTipus.e_VT_DECIMAL);
			Afegeix(fv, "C4", "", EVisuTipus.e_VT_TEXTE);
			return fv;
		}

		private static void Afegeix(FormulValor fv, string nom, string valor, EVisuTipus tipus)
		{
			ValorCampExpr v = new ValorCampExpr();
			v.Init(nom, valor, tipus);
			fv.AddVar(v);
		}

		// Visuals 0..3 = C1..C4; la pàgina 1 només es veu si C1 > 100 (sintaxi NetTramit del ConfigApp.xml).
		private static Formul NouFormul()
		{
			Formul f = new Formul("PROVA");
			f.AddModalitat("REDUIDA", "Modalitat reduïda");
			f.AddFull(new Full());
			f.AddFull(new Full());
			// The returned index binds each visual, and the visibility rule of sheet 1, to this
			// FormulValor.
			int idx = f.AddFormulValor(NouFormulValor("1.5"));
			Visual c1 = f.NewVisual(0, "C1", idx);
			Visual c2 = f.NewVisual(0, "C2", idx);
			Visual c3 = f.NewVisual(1, "C3", idx);
			Visual c4 = f.NewVisual(1, "C4", idx);
			byte[] fons = System.Text.Encoding.UTF8.GetBytes("<svg xmlns=\"http://www.w3.org/2000/svg\" width=\"210mm\" height=\"297mm\"/>");
			// Modality 1 is set first and modality 0 last, so the form is left in modality 0; C1
			// sits at (20, 30) in modality 1 and at (10, 10) in modality 0.
			for (int m = 1; m >= 0; m--)
			{
				f.SetModalitat(m);
				f.GetFull(0).SetFons(new Rectangle(0, 0, 1240, 1754), new MemoryStream(fons));
				f.GetFull(1).SetFons(new Rectangle(0, 0, 1240, 1754), new MemoryStream(fons));
				c1.Pos = new Rectangle(10 + 10 * m, 10 + 20 * m, 60, 12);
			}
			c1.MaxRang = "10000";
			c2.ExprRegAct = "C1 > 0";
			c3.ExprRegGene = "C3 := C1 + C2";
			c3.ExprRegCohe = "C3 = C1 + C2";
			// Dictionary entries use a "code - text" form, which text entry and display split
			// apart.
			c4.SetDiccionari(new List<string> { "01 - Barcelona", "02 - Girona" }, false);
			f.GetFull(1).IdxFormulValorVisualitzable = idx;
			f.GetFull(1).ExprVisualitzable = "C1 > 100";
			return f;
		}

		[Fact]
		public void ReglesDelsCampsIDeLaPagina()
		{
			Formul f = NouFormul();
			Visual c1 = f.GetVisual(0), c2 = f.GetVisual(1), c3 = f.GetVisual(2);

			c3.EvaluaRegGene();
			// 1.5 + 2 = 3.5, shown with a comma as the decimal separator.
			Assert.Equal("3,5", c3.StringVisu);
			Assert.True(c3.EvaluaRegCohe());
			Assert.True(c2.Activable());
			Assert.False(f.GetFull(1).Visualitzable);
			// Sheet 1 is hidden while C1 is 1.5 (not above 100), so advancing from sheet 0 stays
			// on 0.
			Assert.Equal(0, f.AvPagVisualitzable(0));

			c1.set_VisuStr("200");
			// C3 still holds 3.5, so coherence fails once C1 is 200, while the page rule now shows
			// sheet 1.
			Assert.False(c3.EvaluaRegCohe());
			Assert.True(f.GetFull(1).Visualitzable);
			Assert.Equal(1, f.AvPagVisualitzable(0));
			c1.set_VisuStr("0");
			Assert.False(c2.Activable());

			List<string> vars = new List<string>();
			foreach (IDependencia d in c3.AQuiUsaRegCohe().GetTipus("VAR"))
				vars.Add(d.get_IdStr(0));
			Assert.Contains("C1", vars);
			Assert.Contains("C2", vars);
			// C1's coherence dependents point back to C3, whose rule reads C1.
			Assert.Equal(c3.NomVisual.ToString(), ((IDependencia)c1.DeQuiDepenRegCohe()[0]).get_IdStr(0));

			c3.ExprRegCohe = "C1 +";
			Assert.NotEqual(EParsingExceptionID.PARSING_NO_EXCP, c3.ExcepcioCompilacioRegCohe);
			// An expression that does not compile makes the coherence check fail instead of
			// throwing.
			Assert.False(c3.EvaluaRegCohe());
			c3.ExprRegCohe = "C9 > 0";
			Assert.Equal(EParsingExceptionID.e_MTParsingExcep_UndefinedVar, c3.ExcepcioCompilacioRegCohe);
		}

		[Fact]
		public void TextDelCamp()
		{
			Formul f = NouFormul();
			Visual c1 = f.GetVisual(0), c2 = f.GetVisual(1), c4 = f.GetVisual(3);
			FormulValor fv = f.GetFormulValor(0);
			int canvis = 0;
			// Counts change events, so the test can check that only the first effective change
			// fires.
			f.AddFireFormul(new Formul.FireChangeFormul((v, p) => canvis++));

			Assert.Equal("1,5", c1.StringVisu);
			Assert.Equal(Camp.EFormatError.NoErrorModificat, c1.set_VisuStr("1.234,5"));
			// "1.234,5" in display format is stored in invariant form as "1234.5" and shown again
			// as "1234,5".
			Assert.Equal("1234.5", fv.GetCamp("C1").ValStr);
			Assert.Equal("1234,5", c1.StringVisu);
			Assert.Equal(1, canvis);
			// Entering the same value again gives a different result code from the first change
			// and fires no event.
			Assert.Equal(Camp.EFormatError.e_VCF_NOERRNOMODIFICAT, c1.SetStringVisu("1.234,5"));
			Assert.Equal(Camp.EFormatError.ErrorDecimal, c1.set_VisuStr("abc"));
			Assert.Equal(Camp.EFormatError.ErrorEnter, c2.set_VisuStr("2,5"));
			// The rejected inputs left the stored value unchanged.
			Assert.Equal("1234.5", fv.GetCamp("C1").ValStr);

			// Fora de rang: es desa i es marca.
			Assert.Equal(Camp.EFormatError.ErrorRangMaximMinim, c1.set_VisuStr("20.000"));
			// 20000 is above MaxRang 10000, yet it is still stored, and revalidation reports the
			// same range error.
			Assert.Equal("20000", fv.GetCamp("C1").ValStr);
			Assert.Equal(Camp.EFormatError.ErrorRangMaximMinim, c1.ValidaStringVisu());

			Assert.Equal(1, c4.Tipus_Edit);
			// "03" is not a dictionary code and is rejected.
			Assert.Equal(Camp.EFormatError.e_VCF_NODICCIO, c4.set_VisuStr("03"));
			Assert.Equal(Camp.EFormatError.NoErrorModificat, c4.set_VisuStr("02 - Girona"));
			// A full entry stores only its code and displays only its text.
			Assert.Equal("02", fv.GetCamp("C4").ValStr);
			Assert.Equal("Girona", c4.StringVisu);
			c4.TipusVisualitzacioLlista = Visual.TipusVisualitzacioLlistaEnum.CODI;
			Assert.Equal("02", c4.StringVisu);
			// With the second argument true, the bare code "01" is accepted.
			Assert.Equal(Camp.EFormatError.NoErrorModificat, c4.set_VisuStr("01", true));

			fv.Modificable = false;
			// Once the FormulValor is not modifiable, any edit is refused.
			Assert.Equal(Camp.EFormatError.e_VCF_NOMODIF, c1.SetStringVisu("5"));
		}

		[Theory]
		[InlineData(false)]
		[InlineData(true)]
		public void DesaICarregaIEnllaçaValors(bool binari)
		{
			Formul f = NouFormul();
			f.GetVisual(3).set_VisuStr("02 - Girona");
			MemoryStream ms = new MemoryStream();
			if (binari)
				f.SerializeBinary(ms);
			else
				f.Serialize(ms);
			ms.Position = 0;
			Formul g = Formul.DeSerialize(ms);

			Assert.Equal(2, g.NumFulls);
			Assert.Equal("REDUIDA", g.NomModalitat[1]);
			// The reloaded form is in modality 0; switching to modality 1 gives the other stored
			// position.
			Assert.Equal(new Rectangle(10, 10, 60, 12), g.GetVisual(0).Pos);
			g.SetModalitat(1);
			Assert.Equal(new Rectangle(20, 30, 60, 12), g.GetVisual(0).Pos);
			Assert.Equal("10000", g.GetVisual(0).MaxRang);
			Assert.Equal("Girona", g.GetVisual(3).StringVisu);
			Assert.Equal("C3 = C1 + C2", g.GetVisual(2).ExprRegCohe);
			Assert.False(g.GetFull(1).Visualitzable);

			// Replacing the values at index 0 drives the display, the page rule (500 > 100) and
			// generation (500 + 2 = 502).
			Assert.Equal(0, g.SetFormulValor(NouFormulValor("500")));
			Assert.Equal("500", g.GetVisual(0).StringVisu);
			Assert.True(g.GetFull(1).Visualitzable);
			g.GetVisual(2).EvaluaRegGene();
			Assert.Equal("502", g.GetVisual(2).StringVisu);
		}
	}
}
