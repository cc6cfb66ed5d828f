#!/usr/bin/env python3
"""Genera el juego de metadatos de ejemplo que leen los lectores de disco de esta parte.

Cada fichero .alviLia es el DiffGram XML del DataSet tipado (049) comprimido con BZip2 y en Base64,
como lo deja clsFicheros.Comprimir (037). Los nombres son los de clsFicheros. Ejercicio actual:
cAnyo_PublicacionCD (2024) + 1 para el CBA y + 2 para el CBT; plan contable 2007.

    python3 generar.py        (deja los ficheros en Cuestionarios/, CNAE25/ y XBRL/, junto a este script)
"""
import base64
import bz2
import json
import os
import re
from xml.sax.saxutils import escape

AQUI = os.path.dirname(os.path.abspath(__file__))
PLAN = 2007
CBA, CBT = 2025, 2026
COMUN = {"FECHA_MODIFICACION": "2024-10-01T00:00:00", "USU_MODIFICACION": "GENERAR"}


def diffgram(dataset, espacio, tablas):
    filas = []
    for tabla, registros in tablas:
        for n, reg in enumerate(registros):
            comun = {} if tabla == "GEM_JERARQUIA_AAEE" else COMUN
            campos = "".join("<%s>%s</%s>" % (k, escape(str(v)), k) for k, v in {**reg, **comun}.items() if v is not None)
            filas.append('<%s diffgr:id="%s%d" msdata:rowOrder="%d">%s</%s>' % (tabla, tabla, n + 1, n, campos, tabla))
    return ('<diffgr:diffgram xmlns:msdata="urn:schemas-microsoft-com:xml-msdata" '
            'xmlns:diffgr="urn:schemas-microsoft-com:xml-diffgram-v1"><%s xmlns="%s">%s</%s></diffgr:diffgram>'
            % (dataset, espacio, "".join(filas), dataset))


def escribir(carpeta, nombre, texto):
    os.makedirs(os.path.join(AQUI, carpeta), exist_ok=True)
    comprimido = base64.b64encode(bz2.compress(texto.encode("utf-8"), 9)).decode("ascii")
    with open(os.path.join(AQUI, carpeta, nombre), "w", newline="") as f:
        f.write(comprimido)


# ---- Claves: (tipo, [(clave, descripción, tipo de clave, importe, subtipos)]) -------------------
CLAVES = {
    "CBA": [(1, "Denominación social", 0, None, "NR"),
            (100, "Activo no corriente", 4, -1, "NR"),
            (200, "Activo corriente", 4, -1, "NR"),
            (300, "Total activo", 4, -1, "NR"),
            (400, "Total patrimonio neto y pasivo", 4, -1, "NR"),
            (500, "Cifra de negocios", 4, -1, "N")],
    "CBT": [(1, "Denominación social", 0, None, "T"),
            (100, "Cifra de negocios del trimestre", 4, -1, "T"),
            (200, "Gastos de personal del trimestre", 4, -1, "T"),
            (300, "Número medio de empleados", 1, None, "T")],
}
SUBTIPOS = {"CBA": [("N", "Normal"), ("R", "Reducido")], "CBT": [("T", "Trimestral")]}
# Claves especiales que nombra InfoCuestionarios (039): CNAE, ventanas de desglose, correo, LEI y marcas
# del programa. (clave, descripción, tipo de clave); las de tipo 4 son importes.
ESPECIALES = {
    "CBA": [(2, "CIF de la empresa", 0), (600, "CNAE-2009 de la actividad principal", 0), (601, "CNAE-2025 de la actividad principal", 0),
            (701, "Desglose de activos", 4), (702, "Pasivos vinculados", 4), (703, "Operaciones interrumpidas", 4),
            (705, "Ingresos de carácter financiero", 4), (706, "Deterioro por enajenaciones", 4),
            (707, "Planes de remuneración a empleados", 4), (709, "Trabajos para otras empresas", 4),
            (800, "Correo electrónico de contacto", 0), (801, "Código LEI", 0),
            (900, "Cálculo automático de partidas", 1), (901, "Cálculo automático activado alguna vez", 1),
            (902, "Procedencia de la importación (cuestionario)", 1), (903, "Procedencia de la importación (D2)", 1),
            (904, "Procede de la colaboración", 1), (930, "Año de cierre de las cuentas", 1),
            (931, "Mes de cierre de las cuentas", 1), (932, "Día de cierre de las cuentas", 1),
            (940, "Ayuda: manual CNAE-2009", 1), (941, "Ayuda: manual CNAE-2025", 1),
            (942, "Ayuda: correspondencia CNAE-2009 a CNAE-2025", 1)],
    "CBT": [(2, "CIF de la empresa", 0), (701, "Operaciones interrumpidas", 4), (800, "Correo electrónico de contacto", 0), (801, "Código LEI", 0),
            (910, "Trimestre activado", 1), (911, "Fecha de cierre del trimestre", 1),
            (912, "Ha regularizado la contabilidad", 1), (913, "Datos erráticos por hechos extraordinarios", 1),
            (914, "Trimestre de envío", 1), (915, "Trimestre modificado", 1), (916, "Procede de la colaboración", 1),
            (920, "Sugerencias", 0)],
}
for tipo, lista in ESPECIALES.items():
    CLAVES[tipo] += [(c, d, t, -1 if t == 4 else None, "NR" if tipo == "CBA" else "T") for c, d, t in lista]


def fila_clave(tipo, clave, desc, tipo_clave, importe, ejercicio):
    return {"ID": clave, "COD_PLAN_CONTABLE": PLAN, "COD_TIPO_CUESTIONARIO": tipo, "COD_CLAVE": clave,
            "COD_EJERCICIO": ejercicio - 1, "DESCRIPCION": desc, "AYUDA": "Ayuda de la clave %d" % clave,
            "COD_CONFIDENCIALIDAD": 2, "EXTERNA": 0, "TEMPORAL": 0, "COD_TIPO_CLAVE": tipo_clave,
            "DECIMALES": 2 if tipo_clave == 4 else None, "IMPORTE": importe, "ACUMULABLE": importe,
            "LONG_MAX": 200 if tipo_clave == 0 else 15, "EXPORTABLE_DRE": 0}


for tipo, ejercicio in (("CBA", CBA), ("CBT", CBT)):
    claves = [fila_clave(tipo, c, d, t, i, ejercicio) for c, d, t, i, _ in CLAVES[tipo]]
    subtipos = [{"COD_TIPO_CUESTIONARIO": tipo, "COD_SUBTIPO_CUESTIONARIO": s, "NOMBRE_LARGO": n}
                for s, n in SUBTIPOS[tipo]]
    enlaces = [{"COD_PLAN_CONTABLE": PLAN, "COD_TIPO_CUESTIONARIO": tipo, "COD_SUBTIPO_CUESTIONARIO": s,
                "COD_CLAVE": c} for c, _, _, _, subs in CLAVES[tipo] for s in subs]
    escribir("Cuestionarios", "Claves_%s_Plan%d.alviLia" % (tipo, PLAN),
             diffgram("DSTClaves", "http://tempuri.org/DSTClaves.xsd",
                      [("GTC_T_CLAVES", claves), ("GTC_T_SUBTIPOS_CUESTIONARIO", subtipos),
                       ("GTC_T_CLAVES_SUBTIPOS_CUEST", enlaces)]))

# ---- Workflows: un conjunto de relaciones por subtipo ------------------------------------------
# (código, expresión, descripción, SITU si se incumple, condición a que se asocia o None)
REGLAS = {
    "CBA": [("R1", "C300 = C100 + C200", "El total activo es la suma del activo no corriente y el corriente", 2, None),
            ("R2", "C300 = C400", "El total activo es igual al total patrimonio neto y pasivo", 1, None),
            ("R3", "C500 > 0", "Con activo, la cifra de negocios es positiva", 3, "ACTIVO")],
    "CBT": [("R1", "C100 >= 0", "La cifra de negocios no puede ser negativa", 1, None),
            ("R2", "C300 >= 0", "El número medio de empleados no puede ser negativo", 2, None)],
}
CONDICIONES = {"ACTIVO": ("C300 > 0", "Hay activo")}
for tipo, subtipo, ejercicio in (("CBA", "N", CBA), ("CBA", "R", CBA), ("CBT", "T", CBT)):
    k = {"COD_PLAN_CONTABLE": PLAN, "COD_TIPO_CUESTIONARIO": tipo, "COD_EJERCICIO": ejercicio,
         "COD_SUBTIPO_CUESTIONARIO": subtipo}
    cjt = {**k, "COD_VERSION": 1, "ES_DE_REGLAS": 0, "COD_CONJUNTO": "CUADRE"}
    # Las relaciones con claves que el subtipo no tiene no van en su workflow.
    claves = {"C%d" % c for c, _, _, _, subs in CLAVES[tipo] if subtipo in subs}
    lista = [r for r in REGLAS[tipo] if set(re.findall(r"C\d+", r[1])) <= claves]
    reglas = [{**k, "COD_VERSION": 1, "ES_REGLA": 0, "COD_REGLARELACION": cod, "ID_REGREL": n + 1, "EXPRESION": expr,
               "DESC_REGLARELACION": desc, "MOTIVO_MODIFICACION": "Alta"} for n, (cod, expr, desc, _, _) in enumerate(lista)]
    condiciones = sorted({c for *_, c in lista if c})
    nombre = ("Workflow_%s_%s_%d.alviLia" % (tipo, subtipo, ejercicio) if tipo == "CBA"
              else "Workflow_%s_%d.alviLia" % (tipo, ejercicio))
    escribir("Cuestionarios", nombre, diffgram("DSTWorkflowDepuracion", "http://tempuri.org/XSDWorkflowDepuracion.xsd", [
        ("GTC_T_WORKFLOWS", [{**k, "COD_WORKFLOW": "DEPURACION", "TIPO": 1}]),
        ("GTC_T_CONJUNTOS", [{**cjt, "ID_CONJUNTO": 1, "ES_OBLIGATORIO": -1, "ES_EXTERNO": 0, "ACCESO_CONCEPTOS": 0,
                              "ORDEN_AYUDA_ACTIVA": 0, "ACCESO_DATOS_EXTERNOS": 0}]),
        ("GTC_T_WORKFLOW_CONJUNTOS", [{**cjt, "COD_WORKFLOW": "DEPURACION", "ORDEN": 1}]),
        ("GTC_T_CONDICIONES", [{**k, "COD_VERSION": 1, "COD_CONDICION": c, "EXPRESION_CONDICION": CONDICIONES[c][0],
                                "DESC_CONDICION": CONDICIONES[c][1]} for c in condiciones]),
        ("GTC_T_REGLASRELACIONES", reglas),
        ("GTC_T_EXPRESIONCONJUNTOS", [{**cjt, "ID": n + 1, "COD_REGLARELACION": r[0], "ORDEN": n + 1, "SITU": r[3],
                                       "COD_CONDICION": r[4], "ASOCIADA_AL_SI": -1 if r[4] else None}
                                      for n, r in enumerate(lista)])]))

# ---- Importaciones pregrabadas: valor de cada clave importada ------------------------------------
for tipo, ejercicio, formulas in (("CBA", CBA, [(100, "C100"), (200, "C200"), (300, "C100 + C200")]),
                                  ("CBT", CBT, [(100, "C100")])):
    k = {"COD_PLAN_CONTABLE": PLAN, "COD_TIPO_CUESTIONARIO": tipo, "COD_EJERCICIO": ejercicio,
         "COD_TIPO_IMPORTACION": "PreGrabado"}
    claves = [fila_clave(tipo, c, d, t, i, ejercicio) for c, d, t, i, _ in CLAVES[tipo] if c in dict(formulas)]
    escribir("Cuestionarios", "ImpPreg_%s_%d.alviLia" % (tipo, ejercicio),
             diffgram("DSTImportaciones", "http://tempuri.org/XSDImportaciones.xsd", [
                 ("GTC_T_CLAVES", claves),
                 ("GTC_T_TIPOS_IMPORTACION", [{**k, "DESCRIPCION": "Datos pregrabados", "COD_PLAN_CONTABLE_RELACIONAR": PLAN,
                                               "COD_TIPO_CUESTIONARIRELACIONAR": tipo,
                                               "COD_EJERCICIO_RELACIONAR": ejercicio - 1}]),
                 ("GTC_T_IMPORTACIONES", [{**k, "COD_CLAVE": c, "EXPRESION": e} for c, e in formulas])]))

# ---- Visualizaciones: las páginas del cuestionario, las claves de cada una y su longitud (texto JSON) --
PAGINAS = {"CBA": [("Identificación", ["C1"]), ("Balance", ["C100", "C200", "C300", "C400"]),
                   ("Cuenta de pérdidas y ganancias", ["C500", "C701", "C707", "C601", "C800"])],
           "CBT": [("Identificación", ["C1"]), ("Datos del trimestre", ["C100", "C200", "C300"])]}
for tipo, subtipo, ejercicio in (("CBA", "N", CBA), ("CBA", "R", CBA), ("CBT", "T", CBT)):
    paginas = [{"pagina": n + 1, "titulo": t, "claves": [c for c in cs if subtipo in
                                                          next(s for cl, _, _, _, s in CLAVES[tipo] if "C%d" % cl == c)]}
               for n, (t, cs) in enumerate(PAGINAS[tipo])]
    visual = {"tipo": tipo, "subtipo": subtipo, "ejercicio": ejercicio, "paginas": [p for p in paginas if p["claves"]],
              "longitudes": {"C%d" % c: fila_clave(tipo, c, d, t, i, ejercicio)["LONG_MAX"] for c, d, t, i, _ in CLAVES[tipo]}}
    nombre = ("Visual_%s_%s_%d.alviLia" % (tipo, subtipo, ejercicio) if tipo == "CBA"
              else "Visual_%s_%d.alviLia" % (tipo, ejercicio))
    escribir("Cuestionarios", nombre, json.dumps(visual, ensure_ascii=False, indent=1))

# ---- Jerarquía de actividades (CNAE, 4 dígitos) ---------------------------------------------------
SECTORES = [("0111", "Cultivo de cereales, leguminosas y semillas oleaginosas", "01", "Agricultura", "A", "Primario"),
            ("1071", "Fabricación de pan y de productos frescos de panadería", "10", "Industria alimentaria", "C", "Industria"),
            ("4711", "Comercio al por menor en establecimientos no especializados", "47", "Comercio al por menor", "G", "Comercio"),
            ("6201", "Actividades de programación informática", "62", "Servicios informáticos", "J", "Información y comunicaciones"),
            ("6202", "Actividades de consultoría informática", "62", "Servicios informáticos", "J", "Información y comunicaciones")]
filas = [{"CNAE": c, "NOMBRE_CORTO_CNAE": d[:40], "NOMBRE_LARGO_CNAE": d, "SECTOR": s, "NOMBRE_LARGO_SECTOR": ds,
          "GSECTOR": g, "NOMBRE_LARGO_GSECTOR": dg} for c, d, s, ds, g, dg in SECTORES]
texto = diffgram("DSTJerarquiaAAEE", "http://tempuri.org/DSTJerarquiaAAEE.xsd", [("GEM_JERARQUIA_AAEE", filas)])
# Plan 2007, actividades (CB), 3 dígitos: la del CBA de 2025 en adelante; la misma para CNAE-2025.
escribir("Cuestionarios", "JerarquiasAAEE_2025_CB_3.alviLia", texto)
escribir("CNAE25", "JerarquiasAAEE_2025.alviLia", texto)

# Correspondencia CNAE-2009 -> CNAE-2025 (texto JSON sin comprimir)
with open(os.path.join(AQUI, "CNAE25", "datosCNAE25.json"), "w", encoding="utf-8", newline="") as f:
    json.dump({"dicc09a25": [{"c9": "0111", "c25": ["0111"]}, {"c9": "1071", "c25": ["1071"]},
                             {"c9": "4711", "c25": ["4711"]}, {"c9": "6201", "c25": ["6201", "6202"]}]}, f, indent=1)

# ---- XBRL (062): tipos de cuestionario, tablas de conversión, listas y plantillas de exportación ----
# Los leen clsExportacionXBRL / clsImportacionXBRL (039) en DirectoriosCuestionarios.MetadatosXBRL.
# CBAN/CBAR: el propio cuestionario anual; PGCN/PGCR: el depósito de cuentas (D2, taxonomía de
# 030/Metadatos2025), que se convierte al subtipo del cuestionario con conversionCNA (normal) o
# conversionCRA (reducido). DA: datos adicionales del envío (instrucciones, explicaciones, validación).
XBRL = os.path.join(AQUI, "XBRL")
os.makedirs(XBRL, exist_ok=True)
CB = "http://ejemplo.test/cb/2025"
PGC = "http://ejemplo.test/pgc2007/cbb"
TIPOS = [("CBAN", "N", CB + "/cba-n", "conversionCBA.xml", "plantillaCBAN.xml", "cba", CB + "/cba"),
         ("CBAR", "R", CB + "/cba-r", "conversionCBA.xml", "plantillaCBAR.xml", "cba", CB + "/cba"),
         ("PGCN", "N", PGC + "/2025", "conversionCNA.xml", "", "p", PGC + "/2025"),
         ("PGCR", "R", PGC + "-a/2025", "conversionCRA.xml", "", "p", PGC + "-a/2025")]


def guardar(nombre, texto):
    with open(os.path.join(XBRL, nombre), "w", encoding="utf-8", newline="") as f:
        f.write(texto)


def conversion(filas):
    return "<Conversion>%s</Conversion>" % "".join(
        "<Clave><CodigoXBRL>%s</CodigoXBRL><CodigoCampo>%s</CodigoCampo><Rol>ACTUAL</Rol>%s</Clave>"
        % (x, c, "".join("<%s>%s</%s>" % (k, v, k) for k, v in extra.items())) for x, c, extra in filas)


guardar("tiposCuestionario.xml", "<TiposCuestionario>%s</TiposCuestionario>" % "".join(
    "<TipoCuestionario><Taxonomia>%s</Taxonomia><CodigoTipo>%s</CodigoTipo><SubtipoCuestionario>%s</SubtipoCuestionario>"
    "<FicheroConversion>%s</FicheroConversion><FicheroConversionListas>conversionListas.xml</FicheroConversionListas>"
    "<PlantillaExportacion>%s</PlantillaExportacion><Namespaces><Namespace><Id>%s</Id><Localizacion>%s</Localizacion>"
    "</Namespace></Namespaces></TipoCuestionario>" % (tax, cod, sub, conv, pla, pre, ns)
    for cod, sub, tax, conv, pla, pre, ns in TIPOS))
guardar("conversionListas.xml", "<ConversionListas><Lista><Nombre>SINO</Nombre><Valor><CodigoLista>1</CodigoLista>"
        "<CodigoXBRL>true</CodigoXBRL></Valor><Valor><CodigoLista>0</CodigoLista><CodigoXBRL>false</CodigoXBRL></Valor>"
        "</Lista></ConversionListas>")
# Claves del cuestionario (sin la C) en XBRL; los importes van en euros (la plantilla multiplica por 1000).
HECHOS = [("cba:Denominacion", 1, 0), ("cba:ActivoNoCorriente", 100, 1), ("cba:ActivoCorriente", 200, 1),
          ("cba:TotalActivo", 300, 1), ("cba:TotalPatrimonioNetoPasivo", 400, 1), ("cba:CifraNegocios", 500, 1),
          ("cba:CNAE2009", 600, 0), ("cba:CNAE2025", 601, 0), ("cba:CorreoElectronico", 800, 0),
          ("cba:CodigoLEI", 801, 0), ("cba:Identificacion", "IDENTIFICACION", 0)]
guardar("conversionCBA.xml", conversion([(x, c, {}) for x, c, _ in HECHOS]))
# Del depósito: p:CuentasEnEuros marca las unidades (EUROS) para pasar los importes a miles.
DEPOSITO = [("p:Denominacion", 1, {}), ("p:ActivoNoCorriente", 100, {}), ("p:TotalActivo", 300, {}),
            ("p:CIF", 2, {}), ("p:CuentasEnEuros", "EUROS", {"ListaConversion": "SINO"})]
guardar("conversionCNA.xml", conversion(DEPOSITO))
guardar("conversionCRA.xml", conversion(DEPOSITO))
guardar("conversionDA.xml", conversion(
    [(x, x, {}) for x in ("NOMBRE_APLICACION", "VERSION_APLICACION", "CODIGO_SECRETO")] +
    [("da:TipoCuestionario", "TIPO_CUESTIONARIO", {}), ("da:ImportaDatosContables", "IMPORTA_DATOS_CONTABLES", {}),
     ("da:IncumpleValidaciones", "INCUMPLE_VALIDACIONES", {}), ("da:Identificacion", "IDENTIFICACION", {}),
     ("da:CodigoRegla", "CODIGO_REGLA", {"Tupla": "da:Explicacion"}),
     ("da:ExplicacionRegla", "EXPLICACION_REGLA", {"Tupla": "da:Explicacion"})]))


def plantilla(esquema, prefijo, ns, hechos, cabecera=""):
    return ('%s<xbrli:xbrl xmlns:xbrli="http://www.xbrl.org/2003/instance" xmlns:link="http://www.xbrl.org/2003/linkbase" '
            'xmlns:xlink="http://www.w3.org/1999/xlink" xmlns:iso4217="http://www.xbrl.org/2003/iso4217" xmlns:%s="%s">'
            '<link:schemaRef xlink:type="simple" xlink:href="%s"/><xbrli:context id="ACT"><xbrli:entity>'
            '<xbrli:identifier scheme="http://ejemplo.test/cif"></xbrli:identifier></xbrli:entity><xbrli:period>'
            '<xbrli:startDate>@FECHA_INICIO_ACTUAL@</xbrli:startDate><xbrli:endDate>@FECHA_CIERRE_ACTUAL@</xbrli:endDate>'
            '</xbrli:period></xbrli:context><xbrli:unit id="EUR"><xbrli:measure>iso4217:EUR</xbrli:measure></xbrli:unit>'
            '%s</xbrli:xbrl>' % (cabecera, prefijo, ns, esquema, hechos))


for cod, sub, tax, _, pla, _, _ in TIPOS[:2]:
    hechos = "".join('<%s contextRef="ACT"%s></%s>' % (x, ' unitRef="EUR" decimals="0"' if importe else "", x)
                     for x, c, importe in HECHOS if c != 500 or sub == "N")
    guardar(pla, plantilla(tax + "/cba.xsd", "cba", CB + "/cba", hechos))
for sub in "NR":
    guardar("plantillaDA%s.xml" % sub, plantilla(
        CB + "/da-%s/da.xsd" % sub.lower(), "da", CB + "/da",
        '<da:TipoCuestionario contextRef="ACT"></da:TipoCuestionario><da:ImportaDatosContables contextRef="ACT">'
        '</da:ImportaDatosContables><da:IncumpleValidaciones contextRef="ACT"></da:IncumpleValidaciones>'
        '<da:Identificacion contextRef="ACT"></da:Identificacion><da:Explicacion><da:CodigoRegla contextRef="ACT">'
        '</da:CodigoRegla><da:ExplicacionRegla contextRef="ACT"></da:ExplicacionRegla></da:Explicacion>',
        "<?NOMBRE_APLICACION ?><?VERSION_APLICACION ?><?CODIGO_SECRETO ?>"))
