/*
 * Tests how expression syntax configurations are loaded. A section not declared in app.config is
 * read from ConfigApp.xml next to the DLL. An app.config section names its function and operator
 * classes. Maps fetched through ExprItemsSingleton are cached per syntax name. A missing section
 * throws an exception that includes its name.
 */
using System;
using Galvelor.AlviLia.Expresions;
using Xunit;

namespace Galvelor.AlviLia.AlviLiaConfig.Tests
{
	public class LectorTests
	{
		[Fact]
		public void SintaxiDeConfigAppXml()
		{
			// Secció que no declara l'app.config: es llegeix del ConfigApp.xml que hi ha al costat de la DLL.
			functionMap fu = ExprItemsSingleton.DaMapaFunciones("NetTramitBool");
			operatorMap op = ExprItemsSingleton.DaMapaOperadores("NetTramitBool");
			Assert.True(fu.ExistFunc("si") && fu.ExistFunc("ValorEntre") && fu.ExistFunc("Fecha"));
			Assert.True(op.ExistOp("AND") && op.ExistOp(":=") && op.ExistOp("#"));
			Assert.Empty(ExprItemsSingleton.DaPrefijos("NetTramitBool"));
			// The same map instance is returned on a second request, so the configuration is read
			// once per syntax name.
			Assert.Same(fu, ExprItemsSingleton.DaMapaFunciones("NetTramitBool"));
		}

		[Fact]
		public void SeccioDeLAppConfigAmbClassesPerNom()
		{
			Lector lector = new Lector("SintaxiProva");
			functionMap fu = lector.DaMapaFunciones();
			Assert.True(fu.ExistFunc("if") && fu.ExistFunc("SubStr"));
			Assert.False(fu.ExistFunc("si"));
			operatorMap op = lector.DaMapaOperadores();
			Assert.True(op.ExistOp("+") && op.ExistOp("AND"));
			// This syntax has its own function names ("if" but not "si") and lacks the assignment
			// and balancing operators.
			Assert.False(op.ExistOp("#") || op.ExistOp(":="));
			Assert.Equal(new[] { "M" }, lector.DaPrefijos());

			Exception ex = Assert.Throws<Exception>(() => new Lector("SintaxiInexistent"));
			Assert.Contains("SintaxiInexistent", ex.Message);
		}
	}
}
