/*
 * Tests IdFormulCyrania as the identifier of a FormulValor. Its properties become readable fields
 * such as EJER and D_RAZON_SOCIAL. It must survive both binary and default serialization. Equals
 * ignores elements left empty, and GetCampLongi reports field lengths.
 */
using System;
using System.IO;
using Galvelor.AlviLia;
using Galvelor.AlviLia.Cyrania.CuestCyrania;
using Xunit;

namespace Galvelor.AlviLia.Cyrania.CuestCyrania.Tests
{
    public class IdFormulCyraniaTests
    {
        [Fact]
        public void IdentificadorPublicaVariablesYSobreviveALaSerializacion()
        {
            IdFormulCyrania id = new IdFormulCyrania();
            id.NumeroCuest = "12";
            id.Empresa = "345";
            id.Ejercicio = "2023";
            id.Trimestre = "2";
            id.RazonSocial = "Empresa SA";
            id.FechaRecepcion = new DateTime(2024, 3, 5);

            FormulValor fv = new FormulValor(id);
            Assert.Equal(2023m, fv.GetCamp("EJER").Valor);
            // Derived from Ejercicio "2023": D_EJERANT is 2022 and D_EJERSIG is 2024.
            Assert.Equal(2022m, fv.GetCamp("D_EJERANT").Valor);
            Assert.Equal(2024m, fv.GetCamp("D_EJERSIG").Valor);
            Assert.Equal("Empresa SA", fv.GetCamp("D_RAZON_SOCIAL").ValStr);
            Assert.Equal(new DateTime(2024, 3, 5), fv.GetCamp("D_FECHA_RECEPCION").Data);
            // FechaActual is never set here, yet it must equal today's date.
            Assert.Equal(DateTime.Today, ((IdFormulCyrania)fv.IdFormul).FechaActual);

            MemoryStream ms = new MemoryStream();
            fv.SerializeBinary(ms);
            ms.Position = 0;
            // Both serialization paths must give back an IdFormulCyrania that is equal to the
            // original.
            foreach (FormulValor r in new[] { FormulValor.DeSerialize(ms), FormulValor.DeSerialize(fv.Serialize()) })
            {
                IdFormulCyrania leido = Assert.IsType<IdFormulCyrania>(r.IdFormul);
                Assert.Equal("345", leido.Empresa);
                Assert.Equal(new DateTime(2024, 3, 5), leido.FechaRecepcion);
                Assert.True(leido.Equals(id));
            }

            IdFormulCyrania parcial = new IdFormulCyrania();
            parcial.Ejercicio = "2023";
            Assert.True(parcial.Equals(id));                  // los elementos vacíos no cuentan
            parcial.Ejercicio = "2022";
            // Once the one set element differs, equality fails.
            Assert.False(parcial.Equals(id));
        }

        [Fact]
        public void LongitudDeLosCampos()
        {
            IdFormulCyrania id = new IdFormulCyrania();
            Assert.Equal(15, id.GetCampLongi("ID_EMPRESA"));
            Assert.Equal(80, id.GetCampLongi("D_RAZON_SOCIAL"));
            // An unknown field reports -1 instead of throwing.
            Assert.Equal(-1, id.GetCampLongi("C1"));
        }
    }
}
