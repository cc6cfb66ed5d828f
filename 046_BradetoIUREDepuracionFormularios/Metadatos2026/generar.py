# Genera el juego de metadatos IURE de este ejercicio: formulario ATR (declaración de identificación del
# titular real), subtipo ATR, plan 2007. Cada .alviLia es el XML de su DataSet (o el JSON de la
# visualización) comprimido con BZip2 y pasado a Base64, como lo leen BZip2.Decompress(String),
# Claves/CacheWorkflow (067) y GestorVisualizacion (046).
#     python3 generar.py        (deja los ficheros junto a este script)
import base64, bz2, json, os

AQUI = os.path.dirname(os.path.abspath(__file__))
EJER, TIPO, SUBTIPO = 2026, 'ATR', 'ATR'
MOD = dict(FECHA_MODIFICACION='%d-01-01T00:00:00' % EJER, USU_MODIFICACION='IURE')

def alvilia(nombre, texto):
    with open(os.path.join(AQUI, nombre), 'w', encoding='ascii') as f:
        f.write(base64.b64encode(bz2.compress(texto.encode('utf-8'))).decode('ascii'))

def fila(tabla, campos):
    return '<%s>%s</%s>' % (tabla, ''.join('<%s>%s</%s>' % (k, v, k) for k, v in campos.items()), tabla)

# Claves: código, descripción, tipo como lo lee 046 (0 entero, 1 alfanumérico, 2 numérico, 3 booleano, 4 fecha;
# el dominio de 049 no admite más códigos)
CLAVES = [(1010, 'CIF de la sociedad', 1), (1020, 'Denominación social', 1), (1022, 'Domicilio social', 1),
          (1023, 'Municipio', 1), (1024, 'Código postal', 1), (1025, 'Código de provincia', 0),
          (8000001, 'Fecha del fichero de la presentación', 1),
          (8080812, 'Hay otros documentos', 0), (8080814, 'Número de otros documentos', 0),
          (8080827, 'Titular real declarado', 0), (8080828, 'Titular real: primera declaración', 0), (8080829, 'Obligada a declarar el titular real', 0),
          (8081001, 'Código del Registro Mercantil', 1), (8081010, 'Clave de letras', 1),
          (8081205, 'Código postal de la instancia', 1), (8081210, 'Código 2D', 1), (8081211, 'Fecha de la declaración', 1),
          (8090997, 'Resumen SHA-256 de los documentos', 1), (8090998, 'Resumen SHA-256 del formulario', 1), (8090999, 'Resumen SHA-256 del envío', 1),
          (8210001, 'Declarante: domicilio', 1), (8210002, 'Declarante: Registro Mercantil', 1), (8210003, 'Declarante: otro registro', 1),
          (8210004, 'Declarante: LEI', 1), (8234001, 'Titular real: tipo de actualización', 1), (8234002, 'Fecha del cambio en los titulares reales', 1)]
CLAVES += [(8081000 + n, 'Nombre del otro documento %d' % (n - 10), 1) for n in range(11, 100)]
CLAVES += [(p + f * 10 + 5, 'Tabla III del titular real: documento de la sociedad %d' % (f + 1), 1) for p in (8230201, 8232001) for f in range(40)]
# Titulares reales por capital y por derechos de voto, como los leen 024 y el agente 043: tres filas, cada una la anterior más 10
PERSONA = ['denominación', 'país de expedición', 'tipo de documento', 'documento', 'fecha de nacimiento', 'nacionalidad', 'residencia',
           '% participación directa', '% participación indirecta']
CLAVES += [(p + f * 10 + c, '%s %d: %s' % (n, f + 1, col), 2 if col[0] == '%' else 1) for p, n in ((8230001, 'Titular real (capital)'),
           (8230101, 'Titular real (derechos de voto)')) for f in range(3) for c, col in enumerate(PERSONA)]
# Longitud máxima: los números, 15 dígitos; el texto, 4000 caracteres
def longitud(tipo):
    return 15 if tipo in (0, 2) else 4000
claves = [fila('GTC_T_CLAVES', dict(ID=i + 1, COD_PLAN_CONTABLE=2007, COD_TIPO_CUESTIONARIO=TIPO, COD_CLAVE=c, COD_EJERCICIO=EJER,
                                    DESCRIPCION=d, COD_CONFIDENCIALIDAD=2, EXTERNA=0, TEMPORAL=0, COD_TIPO_CLAVE=t,
                                    DECIMALES=2 if t == 2 else 0, IMPORTE=0, GUARDAR_CEROS=-1, EXPORTABLE_DRE=0, USU_MODIFICACION='IURE',
                                    LONG_MAX=longitud(t))) for i, (c, d, t) in enumerate(CLAVES)]
subtipo = [fila('GTC_T_SUBTIPOS_CUESTIONARIO', dict(COD_TIPO_CUESTIONARIO=TIPO, COD_SUBTIPO_CUESTIONARIO=SUBTIPO,
                                                    NOMBRE_LARGO='Declaración de identificación del titular real', **MOD))]
enlaces = [fila('GTC_T_CLAVES_SUBTIPOS_CUEST', dict(COD_PLAN_CONTABLE=2007, COD_TIPO_CUESTIONARIO=TIPO, COD_SUBTIPO_CUESTIONARIO=SUBTIPO,
                                                    COD_CLAVE=c, **MOD)) for c, *_ in CLAVES]
alvilia('Claves_%s_%d.alviLia' % (TIPO, EJER), '<DSTClaves xmlns="http://tempuri.org/DSTClaves.xsd">%s</DSTClaves>' % ''.join(claves + subtipo + enlaces))

# Workflow de depuración (DSTWorkflowDepuracion): relaciones obligatorias (errores) y recomendadas
# (avisos); la del titular real solo se lanza si la declaración dice que lo hay. ValidaCIF y EstaVacio
# son funciones de 012 (configuración ReglasD2/RelacionesD2).
K = dict(COD_PLAN_CONTABLE=2007, COD_TIPO_CUESTIONARIO=TIPO, COD_EJERCICIO=EJER, COD_SUBTIPO_CUESTIONARIO=SUBTIPO)
CONJUNTOS = [('OBLIGATORIAS', -1, [('O1', 'ValidaCIF(C1010) = 1', 'El CIF de la sociedad no es válido', 1, None),
                                   ('O2', 'EstaVacio(C1020) = 0', 'Falta la denominación social', 1, None),
                                   ('O3', 'EstaVacio(C8081001) = 0', 'Falta el Registro Mercantil', 1, None)]),
             ('RECOMENDADAS', 0, [('R1', 'EstaVacio(C1024) = 0', 'Falta el código postal del domicilio social', 2, None),
                                  ('R2', 'EstaVacio(C8230001) = 0', 'Con titular real declarado, falta su nombre', 3, 'TITULAR')])]
filas, id_regrel = [fila('GTC_T_WORKFLOWS', dict(K, COD_WORKFLOW='DEPURACION', TIPO=1, **MOD)),
                    fila('GTC_T_CONDICIONES', dict(K, COD_VERSION=1, COD_CONDICION='TITULAR', EXPRESION_CONDICION='C8080827 = 1',
                                                   DESC_CONDICION='Titular real declarado en @EJERACT', **MOD))], 0
for n, (cjt, obligatorio, reglas) in enumerate(CONJUNTOS):
    c = dict(K, COD_VERSION=1, ES_DE_REGLAS=0, COD_CONJUNTO=cjt)
    filas.append(fila('GTC_T_CONJUNTOS', dict(c, ID_CONJUNTO=n + 1, ES_OBLIGATORIO=obligatorio, ES_EXTERNO=0, ACCESO_CONCEPTOS=0,
                                              ORDEN_AYUDA_ACTIVA=0, ACCESO_DATOS_EXTERNOS=0, **MOD)))
    filas.append(fila('GTC_T_WORKFLOW_CONJUNTOS', dict(c, COD_WORKFLOW='DEPURACION', ORDEN=n + 1, **MOD)))
    for m, (cod, expr, desc, situ, cond) in enumerate(reglas):
        id_regrel += 1
        filas.append(fila('GTC_T_REGLASRELACIONES', dict(K, COD_VERSION=1, ES_REGLA=0, COD_REGLARELACION=cod, ID_REGREL=id_regrel,
                                                         EXPRESION=expr, DESC_REGLARELACION=desc, DESC_CONCEPTO=desc,
                                                         MOTIVO_MODIFICACION='Alta', **MOD)))
        e = dict(c, ID=id_regrel, COD_REGLARELACION=cod, ORDEN=m + 1, SITU=situ, **MOD)
        if cond:
            e.update(COD_CONDICION=cond, ASOCIADA_AL_SI=-1)
        filas.append(fila('GTC_T_EXPRESIONCONJUNTOS', e))
alvilia('Workflow_%s_%s_%d.alviLia' % (TIPO, SUBTIPO, EJER),
        '<DSTWorkflowDepuracion xmlns="http://tempuri.org/XSDWorkflowDepuracion.xsd">%s</DSTWorkflowDepuracion>' % ''.join(filas))

# Visualización del formulario: páginas, claves de cada una y su longitud máxima.
# Las páginas se llaman PG<número>; la del titular real es la PG61, como en los depósitos D2.
PAGINAS = [(1, 'Datos de la sociedad', [1010, 1020, 1022, 1023, 1024, 1025, 8081001, 8210001, 8210002, 8210003, 8210004]),
           (61, 'Titular real', [8080827, 8080829, 8080828, 8234001, 8234002] + [8230001 + c for c in range(30) if c % 10 < 9]),
           (63, 'Titular real: derechos de voto', [8230101 + c for c in range(30) if c % 10 < 9]),
           (62, 'Presentación', [8081010, 8081211, 8081205])]
alvilia('Visual_%s_%s.alviLia' % (TIPO, SUBTIPO), json.dumps(
    {'tipo': TIPO, 'subtipo': SUBTIPO, 'ejercicio': EJER,
     'paginas': [{'pagina': n, 'titulo': t, 'claves': ['C%d' % c for c in cs]} for n, t, cs in PAGINAS],
     'longitudes': {'C%d' % c: longitud(t) for c, d, t in CLAVES}},
    ensure_ascii=False))
