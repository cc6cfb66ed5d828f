using System.Collections;
using System.IO;

namespace Galvelor.GARRATRA.Tiff {
    public enum JpegMarkers: byte {
			APP0 = 0xE0, APP1 = 0xE1, APP10 = 0xEA, APP11 = 0xEB,
			APP12 = 0xEC, APP13 = 0xED, APP14 = 0xEE, APP15 = 0xEF,
			APP2 = 0xE2, APP3 = 0xE3, APP4 = 0xE4, APP5 = 0xE5,
			APP6 = 0xE6, APP7 = 0xE7, APP8 = 0xE8, APP9 = 0xE9,
			COM = 0xFE,	DHT = 0xC4,	DNL = 0xDC,	DQT = 0xDB,
			DRI = 0xDD,	EOI = 0xD9,	RST0 = 0xD0, RST1 = 0xD1,
			RST2 = 0xD2, RST3 = 0xD3, RST4 = 0xD4, RST5 = 0xD5,
			RST6 = 0xD6, RST7 = 0xD7, SOF0 = 0xC0, SOF2 = 0xC2,
			SOI = 0xD8,	SOS = 0xDA, UNK = 0xFF
	};

	public class TIFFPage {
		private bool compressed;
        private TIFFInfo tiffinf;
		private ArrayList imgs = new ArrayList();

        /// <summary>
        /// Construeix una pàgina a partir de la informació del TIFF.
        /// </summary>
        /// <param name="tiffInfo">Informació del tif.</param>
		public TIFFPage(TIFFInfo tiffInfo) {
			tiffinf = tiffInfo;
			compressed = true;
		}

        /// <summary>
        /// Crea una TIFFPage a partir d'un jpeg.
        /// </summary>
        /// <param name="jpeg">El jpeg que voleu tiffar.</param>
        /// <returns></returns>
        public static TIFFPage CreaTIFFPage(byte[] jpeg) {
			TIFFInfo tiffinf = new TIFFInfo();
			if (tiffinf.OmpleTagsJpeg(jpeg)) {
				TIFFPage tp = new TIFFPage(tiffinf);
				TIFFImage img = new TIFFImage(tiffinf.ImageWidth,tiffinf.ImageLength);
                img.Data = jpeg;
				tp.AddImage(img);
				return tp;
			} else {
				return null;
			}
		}
		
		/// <summary>
		/// Afegeix una imatge a la pàgina.
		/// </summary>
		/// <param name="img">La imatge que voleu afegir.</param>
		public void AddImage(TIFFImage img) {
			imgs.Add(img);
		}

		/// <summary>
		/// Afegeix una llista de imatges a la pàgina.
		/// </summary>
		/// <param name="imgs">La llista d'imatges.</param>
		public void AddImages(TIFFImage[] imgs) {
			this.imgs.AddRange(imgs);
		}
		
        public IEnumerator GetEnumerator() {
			return new TiffPageImgEnum(this);
        }
		
        /// <summary>
		/// Rera l'imatge de l'índex <paramref name="index"/>.
		/// </summary>
		/// <param name="index">L'índex de la imatge que voleu rebre.</param>
		/// <returns>Retorna la imatge de la llista de la posició resta en l'índex.</returns>
		public TIFFImage GetImage(int index) {
			return (TIFFImage)imgs[index];
		}

        ///<summary>
        ///Elimina una imatge d'una pàgina tiff.
        ///</summary>
        ///<param name="i">La imatge a eliminar.</param>
        public void RemoveImage(TIFFImage i) {
			imgs.Remove(i);
		}
		
		/// <summary>
		/// Elimina una imatge d'una pàgina tiff.
		/// </summary>
		/// <param name="index">La posició de la imatge dins l'array d'imatges.</param>
		public void RemoveImage(int index) {
			imgs.RemoveAt(index);
		}
		
		/// <summary>
		/// Reemplaça la imatge de l'índex <paramref name="index"/> per la nova imatge.
		/// </summary>
		/// <param name="index">El punt d'inserció de la nova imatge.</param>
		/// <param name="img">La nova imatge.</param>
		public void ReplaceImage(int index,TIFFImage img) {
			imgs[index] = img;
		}

		/// <summary>
		/// Mira o estableix el bool que indica si es compressible o no.
		/// </summary>
		public bool Compressed {
			get {
				return compressed;
			}
			set {
				compressed = value;
			}
		}

		/// <summary>
		/// Recupera el número d'imatges d'una pàgina.
		/// </summary>
		public int ImageCount {
			get {
				return imgs.Count;
			}
		}

		/// <summary>
		/// Recupera la llista d'imatges de la pàgina.
		/// </summary>
		public TIFFImage[] Images {
			get {
				return (TIFFImage[])imgs.ToArray(typeof(TIFFImage));
			}
		}
		
		/// <summary>
		/// Mira o estableix la informació del tiff de la pàgina.
		/// </summary>
		public TIFFInfo PageTIFFInfo {
			get {
				return tiffinf;
			}
			set {
				tiffinf = value;
			}
		}

		/// <summary>
		/// Posa els tags en ordre.
		/// </summary>
		public void ReorderTags() {
			TIFFTag tt;
			for (var i = 0; i < tiffinf.FieldCount-1; i++) {
				for (var j = i+1; j < tiffinf.FieldCount; j++) {
					if (tiffinf.GetIdxTag(j).TagNumber < tiffinf.GetIdxTag(i).TagNumber) {
						tt = tiffinf.GetIdxTag(j);
						tiffinf.SetIdxTag(j,tiffinf.GetIdxTag(i));
						tiffinf.SetIdxTag(i,tt);
					}
				}
			}
		}

		/// <summary>
		/// Escriu els tags del tif a l'stream
		/// </summary>
		/// <param name="memstrm">L'stream a on escriure.</param>
		public void EscriuTags(Stream memstrm) {
			for (var i = 0; i < PageTIFFInfo.TIFFTags.Count; i++) {
				PageTIFFInfo.GetIdxTag(i).EscriuTag(memstrm);
			}
		}

		/// <summary>
		/// Reescriu els tags a l'stream.
		/// </summary>
		/// <param name="memstrm">El stream a on reescriure els tags.</param>
		public void ReEscriuTags(Stream memstrm) {
			for (var i = 0; i < PageTIFFInfo.TIFFTags.Count; i++) {
				PageTIFFInfo.GetIdxTag(i).ReEscriuTag(memstrm);
				
			}
		}

		internal void EliminaDataImgs() {
			foreach (TIFFImage t in imgs) {
				t.Data = null;
			}
		}

        private class TiffPageImgEnum : IEnumerator {
			TIFFPage tiffpage;
			int enter1 = -1;
			public TiffPageImgEnum(TIFFPage pp) {
				tiffpage = pp;
			}
			public void Reset() {
				enter1 = -1;
			}
            public bool MoveNext() {
				if (enter1 < tiffpage.ImageCount-1) {
					enter1++;
					return true;
				} else {
					return false;
				}
			}

			object IEnumerator.Current {
				get {
                    return tiffpage.GetImage(enter1);
				}
			}
		}
	}
}
