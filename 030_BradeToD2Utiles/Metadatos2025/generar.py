# Genera los ficheros .alviLia de este juego de metadatos (depósito CBB, plan 2007, ejercicio 2025,
# subtipo Normal): cada uno es el XML de su DataSet comprimido con BZip2 y pasado a Base64, como lo
# leen BZip2.Decompress(String) y los lectores de BradeTo.D2.
import base64, bz2

def alvilia(nombre, xml):
    with open(nombre, 'w', encoding='ascii') as f:
        f.write(base64.b64encode(bz2.compress(xml.encode('utf-8'))).decode('ascii'))

def fila(tabla, campos):
    return '<%s>%s</%s>' % (tabla, ''.join('<%s>%s</%s>' % (k, v, k) for k, v in campos.items()), tabla)

# Claves: código, descripción, tipo (067 hace del 0 una casilla y de los demás un texto), decimales, importe (-1 sí)
CLAVES = [(1010, 'CIF de la sociedad', 2, 0, 0), (1020, 'Denominación social', 1, 0, 0),
          (11011, 'Año de cierre del ejercicio', 1, 0, 0), (11012, 'Mes de cierre', 1, 0, 0), (11013, 'Día de cierre', 1, 0, 0),
          (11021, 'Año de inicio del ejercicio', 1, 0, 0), (11022, 'Mes de inicio', 1, 0, 0), (11023, 'Día de inicio', 1, 0, 0),
          (1101, 'Fecha de cierre del ejercicio', 1, 0, 0), (1102, 'Fecha de inicio del ejercicio', 1, 0, 0),
          (2001, 'CNAE 2009', 1, 0, 0), (2014, 'CNAE 2025', 1, 0, 0), (9001, 'Unidad: euros', 1, 0, 0),
          (10000, 'Total activo', 4, 2, -1), (11000, 'Activo no corriente', 4, 2, -1),
          (8081010, 'Clave de letras', 1, 0, 0), (8081210, 'Código 2D', 1, 0, 0), (8081220, 'Clave de versión', 1, 0, 0),
          (9000000, 'Memoria normalizada', 1, 0, 0), (8080807, 'Informe de gestión', 1, 0, 0), (8080809, 'Autocartera', 1, 0, 0),
          (8080817, 'Informe de auditoría', 1, 0, 0), (8080834, 'Documento ESEF', 1, 0, 0), (8080838, 'Documento ISPXP', 1, 0, 0),
          (8080827, 'Titular real declarado', 1, 0, 0), (8230001, 'Titular real: denominación', 1, 0, 0), (8234002, 'Titular real: fecha del cambio', 1, 0, 0),
          (8220010, 'Covid: solicitud de ERTE', 0, 0, 0), (831001, 'Servicios a terceros: número de clientes', 1, 0, 0),
          (1022, 'Cargo del presentante', 1, 0, 0), (1023, 'Acreditación del presentante', 1, 0, 0), (1024, 'Correo del presentante', 1, 0, 0),
          (1025, 'Código postal', 1, 0, 0), (1037, 'Correo electrónico de la sociedad', 1, 0, 0),
          (8081001, 'Registro mercantil', 1, 0, 0), (8081209, 'Correo electrónico del presentante', 1, 0, 0),
          (2009, 'Descripción de la actividad (CNAE)', 1, 0, 0), (35000, 'Nota: compromisos fuera de balance', 1, 0, 0),
          (35001, 'Importe global de los compromisos', 4, 2, -1), (35002, 'Naturaleza de los compromisos', 1, 0, 0),
          (35003, 'Garantías reales', 1, 0, 0), (35004, 'Compromisos en materia de pensiones', 4, 2, -1),
          (35005, 'Compromisos con empresas ligadas o asociadas', 4, 2, -1), (35006, 'Texto complementario de la nota', 1, 0, 0),
          (300009, 'Otra información de la memoria', 1, 0, 0), (8080840, 'Situación respecto ISPXP', 1, 0, 0),
          (8009050, 'Autocartera: sin acciones propias', 1, 0, 0), (8080829, 'Titular real: sin declaración', 1, 0, 0),
          (8080828, 'Titular real: declaración anterior', 1, 0, 0), (8080832, 'Servicios a terceros', 1, 0, 0),
          (8220000, 'Covid: declaración', 1, 0, 0)]
# Claves que lee el cálculo del informe de auditoría obligatorio (018 Deposito.CalculaClavesDependientesDocumentos)
CLAVES += [(100009, 'Total activo (ejercicio anterior)', 4, 2, -1), (40100, 'Importe neto de la cifra de negocios', 4, 2, -1),
           (401009, 'Importe neto de la cifra de negocios (ejercicio anterior)', 4, 2, -1), (4001, 'Personal fijo', 4, 2, 0),
           (4002, 'Personal no fijo', 4, 2, 0), (40019, 'Personal fijo (ejercicio anterior)', 4, 2, 0),
           (40029, 'Personal no fijo (ejercicio anterior)', 4, 2, 0)]
# Claves de texto de las páginas de Titular Real, como las leen 024 (ListasClavesPaginasTR) y 032: cada fila de una
# tabla es la anterior más 10; la 8230001 ya está arriba.
def tabla(primera, filas, nombre, columnas):
    return [(primera + 10 * f + c, '%s %d: %s' % (nombre, f + 1, col), 1, 0, 0) for f in range(filas) for c, col in enumerate(columnas)]
PERSONA = ['denominación', 'país de expedición', 'tipo de documento', 'documento', 'fecha de nacimiento', 'nacionalidad', 'residencia']
SOCIEDAD = ['documento del titular real', 'nivel', 'denominación', 'país de expedición', 'tipo de documento', 'documento',
            'nacionalidad', 'domicilio social', 'datos registrales o LEI']
PARTICIPACION = ['documento del titular real', 'documento de la participante', 'documento de la participada', '% participación directa']
CLAVES += [(8210000 + i, 'Declarante: ' + d, 1, 0, 0) for i, d in enumerate(['domicilio', 'Registro Mercantil', 'otro registro', 'LEI'], 1)]
CLAVES += [(8234001, 'Titular real: tipo de actualización', 1, 0, 0)]
for primera, nombre in ((8230001, 'Titular real (capital)'), (8230101, 'Titular real (derechos de voto)')):
    CLAVES += [c for c in tabla(primera, 3, nombre, PERSONA + ['% participación directa', '% participación indirecta']) if c[0] != 8230001]
CLAVES += tabla(8230201, 40, 'Sociedad (capital)', SOCIEDAD) + tabla(8232001, 40, 'Sociedad (derechos de voto)', SOCIEDAD)
CLAVES += tabla(8231001, 40, 'Participación (capital)', PARTICIPACION) + tabla(8233001, 40, 'Participación (derechos de voto)', PARTICIPACION)
# Asimilados: una columna por millar, filas 5 a 14 y 100 a 129
CLAVES += [(millar + fila, 'Asimilado %d: %s' % (fila, col), 1, 0, 0) for fila in list(range(5, 15)) + list(range(100, 130))
           for millar, col in zip((8210000, 8214000, 8215000, 8211000, 8212000, 8213000, 8216000), PERSONA)]
claves = [fila('GTC_T_CLAVES', dict(ID=i + 1, COD_PLAN_CONTABLE=2007, COD_TIPO_CUESTIONARIO='CBB', COD_CLAVE=c, COD_EJERCICIO=2008,
                                    DESCRIPCION=d, COD_CONFIDENCIALIDAD=2, EXTERNA=0, TEMPORAL=0, COD_TIPO_CLAVE=t, DECIMALES=dec, IMPORTE=imp, GUARDAR_CEROS=0, EXPORTABLE_DRE=0, USU_MODIFICACION='D2',
                                    LONG_MAX=4000)) for i, (c, d, t, dec, imp) in enumerate(CLAVES)]
# Subtipos con metadatos (código de SubtipoCuest.NombreCorto y nombre): todos con las mismas claves.
SUBTIPOS = [('N', 'Normal'), ('R', 'Abreviado'), ('P', 'Pymes'), ('M', 'Mixto'), ('E', 'Emprendedor'), ('C', 'Consolidado'),
            ('CESEF', 'ConsolidadoESEF')]
subtipo = [fila('GTC_T_SUBTIPOS_CUESTIONARIO', dict(COD_TIPO_CUESTIONARIO='CBB', COD_SUBTIPO_CUESTIONARIO=st, NOMBRE_LARGO=nombre,
                                                    FECHA_MODIFICACION='2025-01-01T00:00:00', USU_MODIFICACION='D2')) for st, nombre in SUBTIPOS]
enlaces = [fila('GTC_T_CLAVES_SUBTIPOS_CUEST', dict(COD_PLAN_CONTABLE=2007, COD_TIPO_CUESTIONARIO='CBB', COD_SUBTIPO_CUESTIONARIO=st,
                                                    COD_CLAVE=c, FECHA_MODIFICACION='2025-01-01T00:00:00', USU_MODIFICACION='D2')) for st, _ in SUBTIPOS for c, *_ in CLAVES]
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

# Workflow de depuración del depósito CBB N 2025 (DSTWorkflowDepuracion): un conjunto de relaciones
# obligatorias (sus incumplimientos son errores) y otro de recomendadas (avisos), con una condición.
# Las funciones ValidaCIF, ValidaCNAE y EstaVacio son de 012, que se carga por la configuración ReglasD2/RelacionesD2.
K = dict(COD_PLAN_CONTABLE=2007, COD_TIPO_CUESTIONARIO='CBB', COD_EJERCICIO=2025, COD_SUBTIPO_CUESTIONARIO='N')
MOD = dict(FECHA_MODIFICACION='2025-01-01T00:00:00', USU_MODIFICACION='D2')
# (conjunto, obligatorio, [(código, expresión, descripción, SITU, condición)])
CONJUNTOS = [('OBLIGATORIAS', -1, [('O1', 'ValidaCIF(C1010) = 1', 'El CIF de la sociedad no es válido', 1, None),
                                   ('O2', 'EstaVacio(C1020) = 0', 'Falta la denominación social', 1, None)]),
             ('RECOMENDADAS', 0, [('R1', 'ValidaCNAE(C2001) = 1', 'El CNAE de la actividad no es válido', 2, None),
                                  ('R2', 'EstaVacio(C11000) = 0', 'Con total activo, falta el activo no corriente', 3, 'ACTIVO')])]
filas, id_regrel = [], 0
filas.append(fila('GTC_T_WORKFLOWS', dict(K, COD_WORKFLOW='DEPURACION', TIPO=1, **MOD)))
filas.append(fila('GTC_T_CONDICIONES', dict(K, COD_VERSION=1, COD_CONDICION='ACTIVO', EXPRESION_CONDICION='EstaVacio(C10000) = 0',
                                            DESC_CONDICION='Hay activo en @EJERACT', **MOD)))
for n, (cjt, obligatorio, reglas) in enumerate(CONJUNTOS):
    c = dict(K, COD_VERSION=1, ES_DE_REGLAS=0, COD_CONJUNTO=cjt)
    filas.append(fila('GTC_T_CONJUNTOS', dict(c, ID_CONJUNTO=n + 1, ES_OBLIGATORIO=obligatorio, ES_EXTERNO=0, ACCESO_CONCEPTOS=0,
                                              ORDEN_AYUDA_ACTIVA=0, ACCESO_DATOS_EXTERNOS=0, **MOD)))
    filas.append(fila('GTC_T_WORKFLOW_CONJUNTOS', dict(c, COD_WORKFLOW='DEPURACION', ORDEN=n + 1, **MOD)))
    for m, (cod, expr, desc, situ, cond) in enumerate(reglas):
        id_regrel += 1
        filas.append(fila('GTC_T_REGLASRELACIONES', dict(K, COD_VERSION=1, ES_REGLA=0, COD_REGLARELACION=cod, ID_REGREL=id_regrel,
                                                         EXPRESION=expr, DESC_REGLARELACION=desc,
                                                         DESC_CONCEPTO=desc, MOTIVO_MODIFICACION='Alta', **MOD)))
        e = dict(c, ID=id_regrel, COD_REGLARELACION=cod, ORDEN=m + 1, SITU=situ, **MOD)
        if cond:
            e.update(COD_CONDICION=cond, ASOCIADA_AL_SI=-1)
        filas.append(fila('GTC_T_EXPRESIONCONJUNTOS', e))
workflow = '<DSTWorkflowDepuracion xmlns="http://tempuri.org/XSDWorkflowDepuracion.xsd">%s</DSTWorkflowDepuracion>' % ''.join(filas)
# Uno por subtipo, con las mismas relaciones.
for st, _ in SUBTIPOS:
    alvilia('Workflow_CBB_%s_2025.alviLia' % st, workflow.replace('<COD_SUBTIPO_CUESTIONARIO>N<', '<COD_SUBTIPO_CUESTIONARIO>%s<' % st))

# Conversión XBRL ⇄ claves (lectores de 062): tipos de cuestionario, tabla de conversión, listas y plantilla.
TAX = 'http://ejemplo.test/pgc2007/cbb/2025'
CONV = [('p:CIF', 1010), ('p:Denominacion', 1020), ('p:TotalActivo', 10000), ('p:ActivoNoCorriente', 11000), ('p:CuentasEnEuros', 9001)]
# Fechas de inicio y cierre del ejercicio, por partes: el agente (032) rehace con ellas C1101 y C1102 para la clave de versión.
FECHAS = [('p:AnoInicio', 11021), ('p:MesInicio', 11022), ('p:DiaInicio', 11023), ('p:AnoCierre', 11011), ('p:MesCierre', 11012), ('p:DiaCierre', 11013)]
# Claves de texto de las páginas (generar.cs) que el agente toma del XBRL: al fusionarlo con DEPOSITO.XML (055
# FusionarDepositos) sólo añade del XML las claves 8xxxxxx, las de TR, SR, ID y la nota de emprendedor.
TEXTOS = [('p:CNAE', 2001), ('p:DescripcionActividad', 2009), ('p:OtraInformacionMemoria', 300009)]
CONV += FECHAS + TEXTOS
# Cada subtipo con XBRL (SubtipoCuest.TieneXBRL: todos menos CESEF) con su plantilla y la taxonomía del ICAC por la que
# 048 sabe el ejercicio (DameAñoTaxonomia); la conversión es la misma.
ICAC = {'N': 'pgc2007/v171/pgc07-normal', 'R': 'pgc2007/v171/pgc07-abreviado', 'P': 'pgc2007/v171/pgc07-pymes',
        'M': 'pgc2007/v171/pgc07-mixto', 'E': 'pgc2007/v171/pgc07-eirl', 'C': 'nofcac2010/v106/nofcac2010-2025-01-01'}
with open('TiposCuestionario.xml', 'w', encoding='utf-8') as f:
    f.write('<TiposCuestionario>%s</TiposCuestionario>' % ''.join(
            '<TipoCuestionario><Taxonomia>%s/cbb-%s</Taxonomia><CodigoTipo>CBB_%s</CodigoTipo>'
            '<SubtipoCuestionario>%s</SubtipoCuestionario><DescripcionTipo>Depósito %s</DescripcionTipo>'
            '<FicheroConversion>Conversion_CBB_N.xml</FicheroConversion><FicheroConversionListas>ConversionListas.xml</FicheroConversionListas>'
            '<PlantillaExportacion>Plantilla_CBB_%s.xml</PlantillaExportacion>'
            '<Namespaces><Namespace><Id>p</Id><Localizacion>%s</Localizacion></Namespace></Namespaces>'
            '</TipoCuestionario>' % (TAX, st.lower(), st, st, nombre.lower(), st, TAX) for st, nombre in SUBTIPOS if st in ICAC))
with open('Conversion_CBB_N.xml', 'w', encoding='utf-8') as f:
    f.write('<Conversion>%s</Conversion>' % ''.join(
        '<Clave><CodigoXBRL>%s</CodigoXBRL><CodigoCampo>%d</CodigoCampo><Rol>ACTUAL</Rol>%s</Clave>'
        % (x, c, '<ListaConversion>SINO</ListaConversion>' if c == 9001 else '') for x, c in CONV))
with open('ConversionListas.xml', 'w', encoding='utf-8') as f:
    f.write('<ConversionListas><Lista><Nombre>SINO</Nombre><Valor><CodigoLista>1</CodigoLista><CodigoXBRL>true</CodigoXBRL></Valor>'
            '<Valor><CodigoLista>0</CodigoLista><CodigoXBRL>false</CodigoXBRL></Valor></Lista></ConversionListas>')
def contexto(i, ini, fin):
    return ('<xbrli:context id="%s"><xbrli:entity><xbrli:identifier scheme="http://www.ejemplo.test/cif"></xbrli:identifier></xbrli:entity>'
            '<xbrli:period><xbrli:startDate>@FECHA_INICIO_%s@</xbrli:startDate><xbrli:endDate>@FECHA_CIERRE_%s@</xbrli:endDate></xbrli:period></xbrli:context>' % (i, ini, fin))
for st in ICAC:
    with open('Plantilla_CBB_%s.xml' % st, 'w', encoding='utf-8') as f:
        f.write('<xbrli:xbrl xmlns:xbrli="http://www.xbrl.org/2003/instance" xmlns:link="http://www.xbrl.org/2003/linkbase" '
                'xmlns:xlink="http://www.w3.org/1999/xlink" xmlns:iso4217="http://www.xbrl.org/2003/iso4217" xmlns:p="%s">'
                # La primera referencia es la taxonomía del ICAC por la que 048 sabe el ejercicio (DameAñoTaxonomia).
                '<link:schemaRef xlink:type="simple" xlink:href="https://www.icac.gob.es/sites/default/files/%s.xsd"/>'
                '<link:schemaRef xlink:type="simple" xlink:href="%s/cbb-%s.xsd"/>%s%s'
                '<xbrli:unit id="EUR"><xbrli:measure>iso4217:EUR</xbrli:measure></xbrli:unit>'
                '<p:CIF contextRef="ACT"></p:CIF><p:Denominacion contextRef="ACT"></p:Denominacion>'
                '<p:TotalActivo contextRef="ACT" unitRef="EUR" decimals="2"></p:TotalActivo>'
                '<p:ActivoNoCorriente contextRef="ACT" unitRef="EUR" decimals="2"></p:ActivoNoCorriente>'
                '<p:CuentasEnEuros contextRef="ACT"></p:CuentasEnEuros>%s</xbrli:xbrl>'
                % (TAX, ICAC[st], TAX, st.lower(), contexto('ACT', 'ACTUAL', 'ACTUAL'), contexto('ANT', 'ANTERIOR', 'ANTERIOR'),
                   ''.join('<%s contextRef="ACT"></%s>' % (x, x) for x, _ in FECHAS + TEXTOS)))
