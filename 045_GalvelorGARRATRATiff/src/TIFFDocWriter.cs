/*
 * Builds a multi-page TIFF file incrementally. The constructor writes the header, and AddTiff
 * writes each image's data to the file as it is added. Pages are kept in tiffdoc, carrying
 * StripOffsets and StripByteCounts tags that point at the bytes already written. Close then
 * appends out-of-line tag values and finally the directories.
 */
namespace Galvelor.GARRATRA.Tiff {
  using System;
  using System.IO;
  using System.Text;

  /// <summary>
  /// TIFFDocument escriptor de fitxers.
  /// </summary>
  public class TIFFDocWriter : IDisposable {

    private Stream fileStrm;
    private TIFFDocument tiffdoc = new TIFFDocument();

    #region Constructors

    /// <summary>
    /// Constructor. TIFF on es salvaran les pagines.
    /// </summary>
    /// <param name="fileName">Nom del fitxer.</param>
    public TIFFDocWriter(string fileName) {
      // FileMode.Create truncates an existing file. WriteHeader writes 6 bytes, and seeking to 8
      // reserves bytes 4–7 for the first directory offset that EscriuTags fills in, so image data
      // starts at 8.
      fileStrm = new FileStream(fileName, FileMode.Create, FileAccess.ReadWrite);
      this.WriteHeader();
      fileStrm.Seek(8, SeekOrigin.Begin);
    }

    #endregion

    #region Metodes Publiques

    /// <summary>
    /// Afegeix les pagines d'un tiff al final del document.
    /// </summary>
    /// <param name="fileName">Nom del tiff que es vol afegir.</param>
    public void AddTiff(string fileName) {
      TIFFReader TiffRdr;
      TIFFDocument TiffDoc;
      TiffRdr = new TIFFReader(fileName);
      TiffDoc = TiffRdr.Read(false);
      foreach (TIFFPage page in TiffDoc) {
        AddPage(page);
      }
      TiffRdr.Close();
      TiffRdr.Dispose();
    }

    #endregion

    #region metodes

    /// <summary>
    /// Writes each image's data at the current position and records its offset and length. A single
    /// image gets scalar strip tags, which DadesForaTag keeps inline; several images get int arrays
    /// that EscriuTagData writes out of line.
    /// </summary>
    private void AddPage(TIFFPage page) {
      int[] offsets = new int[page.ImageCount];
      int[] dataCount = new int[page.ImageCount];
      int count = 0;
      foreach (TIFFImage img in page) {
        offsets[count] = (int)fileStrm.Position;
        dataCount[count] = img.Data.Length;
        fileStrm.Write(img.Data, 0, img.Data.Length);
        count++;
      }
      TIFFTag tOffsets;
      TIFFTag tDataCount;
      if (offsets.Length == 1) {
        tOffsets = new TIFFTag(TIFFTag.CodeValue.StripOffsets, offsets[0], TIFFTag.DataType.Long, 1, "StripOffsets", "Offsets of Strips");
        tDataCount = new TIFFTag(TIFFTag.CodeValue.StripByteCounts, dataCount[0], TIFFTag.DataType.Long, 1, "StripByteCounts", "Byte Counts of Strips");
      } else {
        tOffsets = new TIFFTag(TIFFTag.CodeValue.StripOffsets, offsets, TIFFTag.DataType.Long, offsets.Length, "StripOffsets", "Offsets of Strips");
        tDataCount = new TIFFTag(TIFFTag.CodeValue.StripByteCounts, dataCount, TIFFTag.DataType.Long, dataCount.Length, "StripByteCounts", "Byte Counts of Strips");
      }
      page.PageTIFFInfo.AddTag(tOffsets);
      page.PageTIFFInfo.AddTag(tDataCount);
      page.EliminaDataImgs();
      tiffdoc.AddPage(page);
    }

    /// <summary>
    /// Tanca el TIFF i escriu els imageFileDirs i els
    /// elements de imageFileDirs si es necessites.
    /// </summary>
    public void Close() {
      // ArreglaJpegTiff must come first because it copies strip tag data into the JPEG tags that
      // EscriuTagData then writes. EscriuTagData must precede EscriuTags so every TagOffset is set
      // beforehand.
      ArreglaJpegTiff();
      this.EscriuTagData();
      this.EscriuTags();
      fileStrm.Close();
    }

    #endregion

    #region escrptura

    /// <summary>
    /// Escriu el directori de tags de cada pagina i enllaça
    /// cada directori amb l'offset del seguent.
    /// </summary>
    private void EscriuTags() {
      // const_pos is where the next-directory pointer goes: first the header field at 4, then the
      // zero placeholder after each directory. Each directory patches the previous pointer with
      // its own start, and the last keeps 0. Example: directories at 5000 and 5200 put 5000 at
      // byte 4 and 5200 after the first directory.
      long const_pos = 4;
      long pos;
      byte[] bytes;
      foreach (TIFFPage page in tiffdoc) {
        page.ReorderTags();
        long posicio = fileStrm.Position;
        // The entry count is written as a low byte plus a zero byte; Convert.ToByte throws
        // OverflowException above 255 tags.
        fileStrm.WriteByte(Convert.ToByte(page.PageTIFFInfo.TIFFTags.Count));
        fileStrm.WriteByte(Convert.ToByte(0));
        page.EscriuTags(fileStrm);
        pos = fileStrm.Position;
        bytes = BitConverter.GetBytes((int)posicio);
        fileStrm.Seek(const_pos, SeekOrigin.Begin);
        fileStrm.Write(bytes, 0, bytes.Length);
        fileStrm.Seek(pos, SeekOrigin.Begin);
        const_pos = fileStrm.Position;
        bytes = BitConverter.GetBytes(0);
        fileStrm.Write(bytes, 0, bytes.Length);
      }
    }

    /// <summary>
    /// Escriu els valos associats als tags en cas que els valos
    /// es mes gran que 4 bytes o hi hagi que escriu la data.
    /// </summary>
    private void EscriuTagData() {
      byte[] bytes;
      foreach (TIFFPage page in tiffdoc) {
        for (int ii = 0; ii < page.PageTIFFInfo.FieldCount; ii++) {
          TIFFTag tag = page.PageTIFFInfo.GetIdxTag(ii);
          if (DadesForaTag(tag)) {
            if (!tag.WriteTag) continue;
            TIFFTag.DataType t = tag.TagDataType;
            switch (t) {
              case TIFFTag.DataType.Byte:
              case TIFFTag.DataType.Undefined: {
                  tag.TagOffset = (int)fileStrm.Position;
                  if (tag.TagDataCount <= 0) break;
                  byte[] byteArr = new byte[((Array)tag.TagData).Length];
                  Array.Copy(((Array)tag.TagData), byteArr, byteArr.Length);
                  WriteByteArr(byteArr, 0, tag.TagDataCount);
                  byteArr = null;
                }
                break;
              case TIFFTag.DataType.ASCII: {
                  tag.TagOffset = (int)fileStrm.Position;
                  // Pads the text with zero bytes to TagDataCount; ConvertStrToByteArr throws if
                  // the text is longer or holds a character above 255.
                  WriteByteArr(ConvertStrToByteArr(Convert.ToString(tag.TagData),
                               tag.TagDataCount), 0, tag.TagDataCount);
                }
                break;
              case TIFFTag.DataType.Short: {
                  tag.TagOffset = (int)fileStrm.Position;
                  for (int jj = 0; jj < tag.TagDataCount; jj++) {
                    // Each Short takes 2 bytes: byte values widen to Int16, and int values give 4
                    // bytes of which only the first 2 are written. Any other data writes two zero
                    // bytes.
                    if (tag.TagData.GetType().Name == "Byte[]")
                      bytes = BitConverter.GetBytes((Int16)(byte)((Byte[])(tag.TagData)).GetValue(jj));
                    else if ((tag.TagData.GetType() == typeof(int[])) &&
                             (((int[])tag.TagData).GetValue(jj).GetType() == typeof(int)))
                      bytes = BitConverter.GetBytes((int)((int[])(tag.TagData)).GetValue(jj));
                    else
                      bytes = new byte[2];
                    WriteByteArr(bytes, 0, 2);
                  }
                }
                break;
              case TIFFTag.DataType.Long: {
                  tag.TagOffset = (int)fileStrm.Position;
                  int[] lg = (int[])tag.TagData;
                  for (int jj = 0; jj < lg.Length; jj++) {
                    bytes = BitConverter.GetBytes(lg[jj]);
                    WriteByteArr(bytes, 0, 4);
                  }
                }
                break;
              case TIFFTag.DataType.Rational:
              case TIFFTag.DataType.SRational: {
                  double[] dd;
                  // A single rational stored as a scalar is wrapped in a one-element array. Each
                  // value becomes a Fraction whose absolute numerator and denominator are written
                  // as 4 bytes each.
                  if (tag.TagDataCount > 1) dd = (double[])tag.TagData;
                  else {
                    dd = new double[1];
                    dd[0] = Convert.ToDouble(tag.TagData);
                  }
                  tag.TagOffset = (int)fileStrm.Position;
                  for (int jj = 0; jj < tag.TagDataCount; jj++) {
                    Fraction val = new Fraction(Convert.ToDouble(dd[jj]));
                    bytes = BitConverter.GetBytes(System.Math.Abs(val.Numerator()));
                    WriteByteArr(bytes, 0, 4);
                    bytes = BitConverter.GetBytes(System.Math.Abs(val.Denominator()));
                    WriteByteArr(bytes, 0, 4);
                  }
                }
                break;
              default:
                break;
            }
          }
        }
      }
    }

    /// <summary>
    /// Determina si cal en algun moment escriure les dades en algun
    /// lloc fora del tag.
    /// </summary>
    /// <param name="tag">El tag que es vol anlitzar.</param>
    /// <returns>Cert si el tag necesita valos extres.</returns>
    private bool DadesForaTag(TIFFTag tag) {
      // Keeps a value inline only when it fits the entry field. Among arrays, only Int32[] with
      // fewer than 3 Short or Byte values stays inline, while enums and Int32 scalars always do.
      // Strings, doubles and longer arrays go out of line, so a one-element Long int[] is written
      // out of line but a single strip's scalar offset is not.
      System.Type t = tag.TagData.GetType();
      if (t.BaseType.Name == "Array") {
        if ((t.Name == "Int32[]") &&
            (tag.TagDataCount < 3) &&
            ((tag.TagDataType == TIFFTag.DataType.Short) || (tag.TagDataType == TIFFTag.DataType.Byte))) return false;
        else return true;
      } else if (t.BaseType.Name == "Enum") return false;
      else if ((t.Name == "Int32") && (tag.TagDataCount == 1)) return false;
      else if (t.Name == "Int32") return false;
      else if (t.Name == "Int32[]") return false;
      else return true;
    }

    private byte[] ConvertStrToByteArr(string txt, int longitud) {
      char[] charTxt = txt.ToCharArray();
      byte[] tmpTxt = new byte[longitud];
      for (int ii = 0; ii < longitud; ii++) {
        tmpTxt[ii] = Convert.ToByte('\u0000');
      }
      for (int ii = 0; ii < txt.Length; ii++) {
        tmpTxt[ii] = Convert.ToByte(charTxt[ii]);
      }
      return tmpTxt;
    }

    private void WriteByteArr(byte[] data, int start, int size) {
      fileStrm.Write(data, start, size);
    }

    #endregion

    #region patch

    /// <summary>
    /// Tots els tiffs que contenen un imageJpeg han de
    /// tenir el tag jpegifoffset i jpeginfobytecounts.
    /// </summary>
    public void ArreglaJpegTiff() {
      // Pages with one image that already carry JPEGIFOffset get it and JPEGIFByteCount pointed at
      // their strip tag data. Every other page loses both tags.
      foreach (TIFFPage page in tiffdoc) {
        if (page.ImageCount == 1 && page.PageTIFFInfo.TagExists(TIFFTag.CodeValue.JPEGIFOffset)) {
          page.PageTIFFInfo.GetTag(TIFFTag.CodeValue.JPEGIFOffset).TagData = page.PageTIFFInfo.GetTag(TIFFTag.CodeValue.StripOffsets).TagData;
          page.PageTIFFInfo.GetTag(TIFFTag.CodeValue.JPEGIFByteCount).TagData = page.PageTIFFInfo.GetTag(TIFFTag.CodeValue.StripByteCounts).TagData;
        } else {
          page.PageTIFFInfo.RemoveTag(TIFFTag.CodeValue.JPEGIFOffset);
          page.PageTIFFInfo.RemoveTag(TIFFTag.CodeValue.JPEGIFByteCount);
        }
      }
    }

    #endregion

    #region Metodes Privats

    private void WriteHeader() {
      byte[] bytes;
      //Indica l'ordre dels bytes
      bytes = Encoding.ASCII.GetBytes("II");
      fileStrm.Write(bytes, 0, bytes.Length);
      //TIFF identifer
      bytes = BitConverter.GetBytes(42);
      fileStrm.Write(bytes, 0, bytes.Length);
    }

    #endregion

    #region IDisposable Members

    /// <summary>
    /// Allibera el arxiu.
    /// </summary>
    public void Dispose() {
      // Only releases the stream; without Close the file keeps image data but has no directories.
      if (fileStrm != null) fileStrm.Dispose();
    }

    #endregion
  }
}
