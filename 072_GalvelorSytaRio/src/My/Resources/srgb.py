# Genera srgb.icc: perfil ICC v2 sRGB (primarios adaptados a D50, curva sRGB en tabla de 1024 puntos),
# el perfil de color que CreaPDFA pone en la intención de salida de un PDF/A.
import struct

def s15(v):
    return struct.pack('>i', int(round(v * 65536)))

def xyz(x, y, z):
    return b'XYZ ' + b'\0' * 4 + s15(x) + s15(y) + s15(z)

def desc(texto):
    t = texto.encode('ascii') + b'\0'
    return (b'desc' + b'\0' * 4 + struct.pack('>I', len(t)) + t + b'\0' * 4 + b'\0' * 4
            + b'\0' * 3 + b'\0' * 67)

def text(texto):
    return b'text' + b'\0' * 4 + texto.encode('ascii') + b'\0'

def curva():
    puntos = []
    for i in range(1024):
        v = i / 1023.0
        lin = v / 12.92 if v <= 0.04045 else ((v + 0.055) / 1.055) ** 2.4
        puntos.append(int(round(lin * 65535)))
    return b'curv' + b'\0' * 4 + struct.pack('>I', len(puntos)) + struct.pack('>%dH' % len(puntos), *puntos)

trc = curva()
etiquetas = [
    (b'desc', desc('sRGB IEC61966-2.1')),
    (b'cprt', text('Sin copyright, uso libre')),
    (b'wtpt', xyz(0.9642, 1.0, 0.8249)),
    (b'rXYZ', xyz(0.4361, 0.2225, 0.0139)),
    (b'gXYZ', xyz(0.3851, 0.7169, 0.0971)),
    (b'bXYZ', xyz(0.1431, 0.0606, 0.7141)),
    (b'rTRC', trc), (b'gTRC', trc), (b'bTRC', trc),
]

tabla = struct.pack('>I', len(etiquetas))
datos = b''
desplazamiento = 128 + 4 + 12 * len(etiquetas)
vistos = {}
for firma, contenido in etiquetas:
    if contenido in vistos:
        tabla += firma + struct.pack('>II', vistos[contenido], len(contenido))
        continue
    while (desplazamiento + len(datos)) % 4:
        datos += b'\0'
    vistos[contenido] = desplazamiento + len(datos)
    tabla += firma + struct.pack('>II', vistos[contenido], len(contenido))
    datos += contenido

total = 128 + len(tabla) + len(datos)
cabecera = (struct.pack('>I', total) + b'none' + bytes([2, 0x10, 0, 0]) + b'mntr' + b'RGB ' + b'XYZ '
            + struct.pack('>6H', 2024, 1, 1, 0, 0, 0) + b'acsp' + b'\0' * 4 + struct.pack('>I', 0)
            + b'\0' * 4 + b'\0' * 4 + b'\0' * 8 + struct.pack('>I', 0)
            + s15(0.9642) + s15(1.0) + s15(0.8249) + b'\0' * 4 + b'\0' * 16 + b'\0' * 28)
assert len(cabecera) == 128
with open('srgb.icc', 'wb') as f:
    f.write(cabecera + tabla + datos)
