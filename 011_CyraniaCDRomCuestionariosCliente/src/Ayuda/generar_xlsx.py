# Genera Correspondencia_CNAE09_CNAE25_15012025.xlsx (una hoja CNAE-2009 / CNAE-2025) desde la tabla
# de correspondencias del juego de metadatos de 052 (CNAE25/datosCNAE25.json, "dicc09a25").
import json, os, zipfile
aqui = os.path.dirname(os.path.abspath(__file__))
datos = json.load(open(os.path.join(aqui, "../../../052_CyraniaCDRomMetadatosNegocio/src/Metadatos/CNAE25/datosCNAE25.json"), encoding="utf-8"))
filas = [("CNAE-2009", "CNAE-2025")] + [(d["c9"], c) for d in datos["dicc09a25"] for c in d["c25"]]
celdas = "".join('<row r="%d">%s</row>' % (i + 1, "".join('<c r="%s%d" t="inlineStr"><is><t>%s</t></is></c>' % (col, i + 1, v)
                                                        for col, v in zip("AB", f))) for i, f in enumerate(filas))
ns = 'xmlns="http://schemas.openxmlformats.org/spreadsheetml/2006/main"'
rel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
partes = {
    "[Content_Types].xml": '<?xml version="1.0" encoding="UTF-8"?><Types xmlns="http://schemas.openxmlformats.org/package/2006/content-types">'
        '<Default Extension="rels" ContentType="application/vnd.openxmlformats-package.relationships+xml"/><Default Extension="xml" ContentType="application/xml"/>'
        '<Override PartName="/xl/workbook.xml" ContentType="application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml"/>'
        '<Override PartName="/xl/worksheets/sheet1.xml" ContentType="application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml"/></Types>',
    "_rels/.rels": '<?xml version="1.0" encoding="UTF-8"?><Relationships xmlns="http://schemas.openxmlformats.org/package/2006/relationships">'
        '<Relationship Id="rId1" Type="%s/officeDocument" Target="xl/workbook.xml"/></Relationships>' % rel,
    "xl/workbook.xml": '<?xml version="1.0" encoding="UTF-8"?><workbook %s xmlns:r="%s"><sheets><sheet name="Correspondencia" sheetId="1" r:id="rId1"/></sheets></workbook>' % (ns, rel),
    "xl/_rels/workbook.xml.rels": '<?xml version="1.0" encoding="UTF-8"?><Relationships xmlns="http://schemas.openxmlformats.org/package/2006/relationships">'
        '<Relationship Id="rId1" Type="%s/worksheet" Target="worksheets/sheet1.xml"/></Relationships>' % rel,
    "xl/worksheets/sheet1.xml": '<?xml version="1.0" encoding="UTF-8"?><worksheet %s><sheetData>%s</sheetData></worksheet>' % (ns, celdas),
}
with zipfile.ZipFile(os.path.join(aqui, "Correspondencia_CNAE09_CNAE25_15012025.xlsx"), "w", zipfile.ZIP_DEFLATED) as z:
    for nombre, texto in partes.items():
        z.writestr(zipfile.ZipInfo(nombre, (2025, 1, 15, 0, 0, 0)), texto)
