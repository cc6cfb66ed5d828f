# Escribe en NodeExplorer.resx ("imatgesArbre.ImageStream", 3 imágenes) y PaginaExplorer.resx
# ("ilSolutionTree.ImageStream", 4 imágenes) un ImageListStreamer de imágenes en blanco de 16x16
# (el marcador de Recursos/), en el formato "MSFt" (cabecera IL y BMP comprimidos por pares
# cuenta/valor) que lee ImageListStreamer, serializado en NRBF (BinaryFormatter).
import base64, struct, re

def bmp(w, h):
    fila = (w * 3 + 3) // 4 * 4
    pix = b'\xff' * (fila * h)
    info = struct.pack('<IiiHHIIiiII', 40, w, h, 1, 24, 0, 0, 2835, 2835, 0, 0)
    return b'BM' + struct.pack('<IHHI', 14 + 40 + len(pix), 0, 0, 54) + info + pix

def rle(data):
    out = bytearray()
    i = 0
    while i < len(data):
        j = i
        while j < len(data) and data[j] == data[i] and j - i < 255:
            j += 1
        out += bytes([j - i, data[i]])
        i = j
    return bytes(out)

def lps(s):
    b = s.encode('utf-8')
    return bytes([len(b)]) + b

def stream(n, cx=16, cy=16, grow=4):
    il = b'IL' + b'\x01\x01' + struct.pack('<HHHHHIH', n, n, grow, cx, cy, 0xFFFFFFFF, 0) + struct.pack('<hhhh', -1, -1, -1, -1)
    data = b'MSFt' + rle(il + bmp(cx * grow, cy * ((n + grow - 1) // grow)))
    lib = 'System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089'
    return (b'\x00' + struct.pack('<iiii', 1, -1, 1, 0)
            + b'\x0c' + struct.pack('<i', 2) + lps(lib)
            + b'\x05' + struct.pack('<i', 1) + lps('System.Windows.Forms.ImageListStreamer') + struct.pack('<i', 1)
            + lps('Data') + b'\x07' + b'\x02' + struct.pack('<i', 2)
            + b'\x09' + struct.pack('<i', 3)
            + b'\x0f' + struct.pack('<ii', 3, len(data)) + b'\x02' + data
            + b'\x0b')

for fitxer, nom, n in [('NodeExplorer.resx', 'imatgesArbre.ImageStream', 3),
                       ('PaginaExplorer.resx', 'ilSolutionTree.ImageStream', 4)]:
    entrada = ('  <data name="' + nom + '" mimetype="application/x-microsoft.net.object.binary.base64">\n'
               '    <value>' + base64.b64encode(stream(n)).decode() + '</value>\n  </data>\n')
    resx = open(fitxer, encoding='utf-8').read()
    resx = re.sub(r'  <data name="' + re.escape(nom) + r'".*?</data>\n', '', resx, flags=re.S)
    resx = resx.replace('</root>', entrada + '</root>')
    open(fitxer, 'w', encoding='utf-8').write(resx)
