// Genera Visual_CBB_N.alviLia (y sus copias para los demás subtipos), la visualización del cuestionario CBB subtipo N (Normal) de 2025 que el agente
// muestra (018) y rasteriza (032): páginas PG1 (identificación y balance), PG27 (autocartera: sólo C8009050, porque 018 toma
// cualquier otro campo de esa página por datos de autocartera) y PG61 (titular real, con las filas de los
// titulares por capital y por derechos de voto de Claves_CBB_2025, como las lee 024), A4 a 150 ppp con
// fondo SVG y un campo por clave de Claves_CBB_2025 (030), de la longitud (LONG_MAX) de su clave, también las que abren diálogos en 018. Se ejecuta con el intérprete C# de Mono desde esta carpeta:
//   B=../../018_BradeToD2Cliente/src/bin/Debug/net48; csharp -r:$B/ICSharpCode.SharpZipLib.dll -r:$B/Galvelor.AlviLia.MiroRen.dll -r:$B/Galvelor.AlviLia.NetTramitBase.dll -r:$B/Galvelor.AlviLia.dll \
//          -r:$B/Galvelor.AlviLia.Cyrania.CuestCyrania.dll -r:System.Drawing -r:System.Xml.Linq generar.cs
using System.Drawing;
using System.IO;
using System.Xml.Linq;
using Galvelor.AlviLia;
using Galvelor.AlviLia.MiroRen;

var paginas = new[] {
    new { nom = "PG1", titulo = "Identificación de la sociedad y balance", filas = 20, claves = new[] { "C1010", "C1020", "C2001", "C9001", "C10000", "C11000", "C2014", "C2009", "C35000", "C300009", "C8080840", "C8080832", "C8220000", "C8080809" } },
    new { nom = "PG27", titulo = "Autocartera", filas = 20, claves = new[] { "C8009050" } },
    new { nom = "PG61", titulo = "Identificación del titular real", filas = 30, claves = new[] { "C8080827", "C8234002", "C8080829" }.Concat(
        from tabla in new[] { 8230001, 8230101 } from fila in Enumerable.Range(0, 3) from columna in Enumerable.Range(0, 9)
        select "C" + (tabla + 10 * fila + columna)).ToArray() } };
// Una clave por fila de 80 puntos; la página del titular real, en dos columnas de 30 filas de 50: la primera con la tabla por
// capital y la segunda con la de derechos de voto.
System.Func<int, int, Rectangle> sitio = (filas, j) => filas == 20 ? new Rectangle(400, 120 + 80 * j, 700, 40) :
    new Rectangle(220 + 600 * (j / filas), 120 + 50 * (j % filas), 400, 36);
var fv = new FormulValor(new Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania());
var f = new Formul("CBB_N");
f.VerLog = 4;  // versión 4.0 de los metadatos, la que pide el agente (versionMinimaTR) para el grafo TR
for (int i = 0; i < paginas.Length; i++)
{
    var svg = "<svg xmlns=\"http://www.w3.org/2000/svg\" width=\"210mm\" height=\"297mm\" viewBox=\"0 0 1240 1754\">" +
              "<text x=\"100\" y=\"70\" font-size=\"36\">" + paginas[i].titulo + "</text>";
    for (int j = 0; j < paginas[i].claves.Length; j++)
    {
        var r = sitio(paginas[i].filas, j);
        svg += "<text x=\"" + (r.X - (r.Width < 700 ? 160 : 300)) + "\" y=\"" + (r.Y + 30) + "\" font-size=\"24\">" + paginas[i].claves[j] + "</text>";
    }
    svg += "</svg>";
    f.AddFull(new Full());
    f.GetFull(i).SetFons(new Rectangle(0, 0, 1240, 1754), new MemoryStream(System.Text.Encoding.UTF8.GetBytes(svg)));
    f.GetFull(i).NomFull = paginas[i].nom;
    foreach (var clave in paginas[i].claves)
    {
        var v = new ValorCampExpr();
        v.Init(clave, "", EVisuTipus.e_VT_TEXTE);
        fv.AddVar(v);
    }
}
// Longitud de cada clave en Claves_CBB_2025.alviLia (XML comprimido con BZip2 y en Base64)
var claves = new MemoryStream();
ICSharpCode.SharpZipLib.BZip2.BZip2.Decompress(new MemoryStream(System.Convert.FromBase64String(File.ReadAllText("Claves_CBB_2025.alviLia"))), claves, true);
var longitudes = XDocument.Parse(System.Text.Encoding.UTF8.GetString(claves.ToArray())).Root.Elements().Where(e => e.Name.LocalName == "GTC_T_CLAVES").
    ToDictionary(e => "C" + e.Elements().First(c => c.Name.LocalName == "COD_CLAVE").Value, e => int.Parse(e.Elements().First(c => c.Name.LocalName == "LONG_MAX").Value));
int idx = f.AddFormulValor(fv);
for (int i = 0; i < paginas.Length; i++)
    for (int j = 0; j < paginas[i].claves.Length; j++)
    {
        var visual = f.NewVisual(i, paginas[i].claves[j], idx);
        visual.Pos = sitio(paginas[i].filas, j);
        visual.Longi = longitudes[paginas[i].claves[j]];
    }
// Todos los subtipos de generar.py se ven con las mismas páginas.
foreach (var subtipo in new[] { "N", "R", "P", "M", "E", "C", "CESEF" })
    File.WriteAllText("Visual_CBB_" + subtipo + ".alviLia", f.SerializeBinary());
