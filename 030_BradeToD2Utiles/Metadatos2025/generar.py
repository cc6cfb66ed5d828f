# Genera los ficheros .alviLia de este juego de metadatos (depósito CBB, plan 2007, ejercicio 2025,
# subtipo Normal): cada uno es el XML de su DataSet comprimido con BZip2 y pasado a Base64, como lo
# leen BZip2.Decompress(String) y los lectores de BradeTo.D2.
import base64, bz2

def alvilia(nombre, xml):
    with open(nombre, 'w', encoding='ascii') as f:
        f.write(base64.b64encode(bz2.compress(xml.encode('utf-8'))).decode('ascii'))

def fila(tabla, campos):
    return '<%s>%s</%s>' % (tabla, ''.join('<%s>%s</%s>' % (k, v, k) for k, v in campos.items()), tabla)

# Claves: código, descripción, tipo (0 texto, 1 entero, 2 CIF/NIF, 3 fecha, 4 decimal), decimales, importe (-1 sí)
CLAVES = [(1010, 'CIF de la sociedad', 2, 0, 0), (1020, 'Denominación social', 0, 0, 0),
          (11011, 'Año de inicio del ejercicio', 1, 0, 0), (11012, 'Mes de inicio', 1, 0, 0), (11013, 'Día de inicio', 1, 0, 0),
          (11021, 'Año de cierre del ejercicio', 1, 0, 0), (11022, 'Mes de cierre', 1, 0, 0), (11023, 'Día de cierre', 1, 0, 0),
          (2001, 'CNAE 2009', 0, 0, 0), (2014, 'CNAE 2025', 0, 0, 0), (9001, 'Unidad: euros', 1, 0, 0),
          (10000, 'Total activo', 4, 2, -1), (11000, 'Activo no corriente', 4, 2, -1),
          (8081010, 'Clave de letras', 0, 0, 0), (8081210, 'Código 2D', 0, 0, 0), (8081220, 'Clave de versión', 0, 0, 0)]
claves = [fila('GTC_T_CLAVES', dict(ID=i + 1, COD_PLAN_CONTABLE=2007, COD_TIPO_CUESTIONARIO='CBB', COD_CLAVE=c, COD_EJERCICIO=2008,
                                    DESCRIPCION=d, COD_CONFIDENCIALIDAD=2, EXTERNA=0, TEMPORAL=0, COD_TIPO_CLAVE=t, DECIMALES=dec, IMPORTE=imp, GUARDAR_CEROS=0, EXPORTABLE_DRE=0, USU_MODIFICACION='D2',
                                    LONG_MAX=4000)) for i, (c, d, t, dec, imp) in enumerate(CLAVES)]
subtipo = [fila('GTC_T_SUBTIPOS_CUESTIONARIO', dict(COD_TIPO_CUESTIONARIO='CBB', COD_SUBTIPO_CUESTIONARIO='N', NOMBRE_LARGO='Normal',
                                                    FECHA_MODIFICACION='2025-01-01T00:00:00', USU_MODIFICACION='D2'))]
enlaces = [fila('GTC_T_CLAVES_SUBTIPOS_CUEST', dict(COD_PLAN_CONTABLE=2007, COD_TIPO_CUESTIONARIO='CBB', COD_SUBTIPO_CUESTIONARIO='N',
                                                    COD_CLAVE=c, FECHA_MODIFICACION='2025-01-01T00:00:00', USU_MODIFICACION='D2')) for c, *_ in CLAVES]
alvilia('Claves_CBB_2025.alviLia', '<DSTClaves xmlns="http://tempuri.org/DSTClaves.xsd">%s</DSTClaves>' % ''.join(claves + subtipo + enlaces))

# Jerarquías de actividades (CNAE-2009 y CNAE-2025), en DiffGram como las lee DSTJerarquiaAAEE.CrearDS
def jerarquia(nombre, filas):
    cuerpo = ''.join('<GEM_JERARQUIA_AAEE diffgr:id="F%d" msdata:rowOrder="%d"><CNAE>%s</CNAE><NOMBRE_LARGO_CNAE>%s</NOMBRE_LARGO_CNAE>'
                     '<SECTOR>%s</SECTOR><NOMBRE_LARGO_SECTOR>%s</NOMBRE_LARGO_SECTOR></GEM_JERARQUIA_AAEE>' % ((i + 1, i) + f)
                     for i, f in enumerate(filas))
    alvilia(nombre, '<diffgr:diffgram xmlns:msdata="urn:schemas-microsoft-com:xml-msdata" xmlns:diffgr="urn:schemas-microsoft-com:xml-diffgram-v1">'
                    '<DSTJerarquiaAAEE xmlns="http://tempuri.org/DSTJerarquiaAAEE.xsd">%s</DSTJerarquiaAAEE></diffgr:diffgram>' % cuerpo)

jerarquia('JerarquiasAAEE_2009_INE_4.alviLia', [
    ('0111', 'CULTIVO DE CEREALES (EXCEPTO ARROZ), LEGUMINOSAS Y SEMILLAS OLEAGINOSAS', 'A', 'AGRICULTURA, GANADERIA, SILVICULTURA Y PESCA'),
    ('4711', 'COMERCIO AL POR MENOR EN ESTABLECIMIENTOS NO ESPECIALIZADOS, CON PREDOMINIO EN PRODUCTOS ALIMENTICIOS, BEBIDAS Y TABACO', 'G', 'COMERCIO AL POR MAYOR Y AL POR MENOR'),
    ('6201', 'ACTIVIDADES DE PROGRAMACION INFORMATICA', 'J', 'INFORMACION Y COMUNICACIONES'),
    ('6920', 'ACTIVIDADES DE CONTABILIDAD, TENEDURIA DE LIBROS, AUDITORIA Y ASESORIA FISCAL', 'M', 'ACTIVIDADES PROFESIONALES, CIENTIFICAS Y TECNICAS')])
jerarquia('JerarquiasAAEE_2025.alviLia', [
    ('0111', 'CULTIVO DE CEREALES (EXCEPTO ARROZ), LEGUMINOSAS Y SEMILLAS OLEAGINOSAS', 'A', 'AGRICULTURA, GANADERIA, SILVICULTURA Y PESCA'),
    ('4711', 'COMERCIO AL POR MENOR NO ESPECIALIZADO, CON PREDOMINIO DE PRODUCTOS ALIMENTICIOS, BEBIDAS Y TABACO', 'G', 'COMERCIO AL POR MAYOR Y AL POR MENOR'),
    ('6210', 'ACTIVIDADES DE PROGRAMACION INFORMATICA', 'K', 'TELECOMUNICACIONES, PROGRAMACION INFORMATICA Y SERVICIOS DE INFORMACION'),
    ('6920', 'ACTIVIDADES DE CONTABILIDAD, TENEDURIA DE LIBROS, AUDITORIA Y ASESORIA FISCAL', 'M', 'ACTIVIDADES PROFESIONALES, CIENTIFICAS Y TECNICAS')])
