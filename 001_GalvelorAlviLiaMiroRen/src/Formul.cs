/*
 * Holds a form definition: its ordered pages (Full), its named modalities, the collection of form
 * values with their fields, a numbered dictionary of visuals and a navigation tree. It keeps these
 * parts consistent as pages, visuals, modalities and values are added, moved or removed. Each
 * visual lives both in its page's list and in the dictionary, keyed by a number taken from a
 * counter that only grows. Visuals refer to a form value by index (NHashCamps) and to a field by
 * name, so changing or removing a value re-binds, recompiles or drops those visuals. Saving uses
 * either ISerializable keys or a hand-written binary layout with a marker, compressed with BZip2,
 * and loading rebinds all values and compiles every expression.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using System.IO;

namespace Galvelor.AlviLia.MiroRen
{
	// DELEGADOS DE FORMULVALOR ( !!! DEBEN COINCIDIR CON DELEGADOS DE FULL,VISUAL, CAMP, FORMULCAMP
	// ASI COMO  DEFINICIONES FORMULCAMP EN RESPECTO A PUBLIC MODE AddChangeValorFormul  ELLO GARANTIZA QUE AL MARCAR Y EJECUTAR
	// GESTION EN EL FORMULARIO SE ESCOJA AddChangeValorFormul EN MARCAR Y EN EJECUTAR GESTIONE CORRECTAMENTE
	[Serializable()]
	public class Formul: ISerializable
	{
        /// <summary>
        /// Marker string written at the start of the hand-written binary format; DeSerialize reads
        /// it back to choose between the custom reader and BinaryFormatter.
        /// </summary>
        private const String identificaBinari = "alviLia binario";
        
		#region ATRIBUTOS

		private string nomForm;
		private string descForm;

		/// <summary>
		/// Pages in display order; each page's NumPag is kept equal to its position here by every
		/// method that inserts, removes or swaps pages.
		/// </summary>
		private List<Full> fulls;

		/// <summary>
		/// Modality names and descriptions are parallel lists: index i in one matches index i in
		/// the other, and every add or remove touches both.
		/// </summary>
		private List<string> nomModalitats;
		private List<string> descModalitats;

		/// <summary>
		/// Form values and their fields; the position of a value in this collection is the number
		/// that visuals store in NHashCamps.
		/// </summary>
		private ArrayCamps arrFormulValor;
		private Dictionary<int,Visual> visuals;   // Esto se ha hecho con IdictionaryEnumerator para que en ANTLR se puedan hacer enumeradores.
		private ArbreNavegacio arbreNav;

		/// <summary>
		/// Next number to hand to a new visual. It is only ever incremented, so removed visuals
		/// leave gaps and numbers are not reused; loops that scan 0..ultVisual-1 expect GetVisual
		/// to return null for those gaps.
		/// </summary>
		private int ultVisual;

		/// <summary>
		/// Written with a post-increment on every save, so the stored value is the count before the
		/// save and the in-memory value moves one ahead.
		/// </summary>
		private int verFis;    // Versión del fichero.
		private int verLog;
		private int subVerLog;

		private int indAct;    // Por si el cliente no utiliza SetModalitat(i) nos aseguramos de guardar el último valor seleccionado.
		/// <summary>
		/// Serialization format number written by both save paths; readers load the watermark only
		/// when the stored number is above 1.
		/// </summary>
		private const int verSerial = 2;
		#endregion

        private String sintaxiRegles;
        /// <summary>
        /// Optional watermark bytes; null means none, and the binary writer stores a zero length
        /// for it.
        /// </summary>
        private System.IO.MemoryStream marcaAigua;

        #region CONSTRUCTORES
        /// <summary>
        /// The two indexer objects are created before IniFormul because they only hold a back
        /// reference to this instance and read the lists on each access.
        /// </summary>
        public Formul()
        {
            NomModalitat = new indexedNomModalitat(this);
            DescModalitat = new indexedDescModalitat(this);
            IniFormul();
        }

        /// <summary>
        /// Same setup as the parameterless constructor, then the given name replaces the empty name
        /// set by IniFormul.
        /// </summary>
        public Formul(string nForm)
        {
            NomModalitat = new indexedNomModalitat(this);
            DescModalitat = new indexedDescModalitat(this);
            IniFormul();
            nomForm = nForm;
        }

        #endregion

        #region PROPIEDADES

        public int VerFis
		{
			get {return verFis;}
		}

		public int VerLog
		{
			get { return verLog; }
			set { verLog = value; }
		}

		public int SubVerLog
		{
			get { return subVerLog; }
			set { subVerLog = value; }
		}
		#endregion

		#region SERIALIZACION NUEVA



		#region Constructor y GetObjectData
		/// <summary>
		/// Restores a form from the keys written by GetObjectData(SerializationInfo); key names and
		/// order of dependent steps must stay in step with that method.
		/// </summary>
		protected Formul(SerializationInfo info, StreamingContext context)
		{
			NomModalitat = new indexedNomModalitat(this);
			DescModalitat = new indexedDescModalitat(this);
			fulls = new List<Full>();
			nomModalitats = new List<string>();
			descModalitats = new List<string>();
			indAct = 0;
			
			// Format number of the stored data, used further down to decide whether a watermark
			// key exists.
			int verSerialLec = info.GetInt32("verSerial");
			nomForm = info.GetString("nomForm");
			descForm = info.GetString("Desc");
			verFis = info.GetInt32("verFis");
			verLog = info.GetInt32("verLog");
			subVerLog = info.GetInt32("subVerLog");
			ultVisual = info.GetInt32("ultVisual");

			sintaxiRegles = info.GetString("sintaxiRegles");

			int numPags = info.GetInt32("numFulls");

			/* HACEMOS NumPag = i porque si se hace un inertar y se guarda, se produce un efecto no deseado */
			int i;
			// Pages are read from keys "Full0", "Full1", … up to numFulls-1; each page gets this
			// form as owner and its list position as page number, whatever number it had when
			// saved.
			for (i = 0; i < numPags; i++)
			{
				Full nuevo = (info.GetValue("Full" + i.ToString(), typeof(Full))) as Full;
				fulls.Add(nuevo);
				nuevo.Formul = this;
				nuevo.NumPag = i;
			}

			int numModalitats = info.GetInt32("numModalitats");
            
			// Names and descriptions are stored as paired keys per index, so both lists come back
			// with the same length.
			for (i = 0; i < numModalitats; i++)
			{
				string modalitat = info.GetString("nomModalitat" + i.ToString());
				nomModalitats.Add(modalitat);
				modalitat = info.GetString("descModalitat" + i.ToString());
				descModalitats.Add(modalitat);
			}

			arrFormulValor = (info.GetValue("arrFormulValor", typeof(ArrayCamps))) as ArrayCamps;
			arbreNav = info.GetValue("arbreNavegacio", typeof(ArbreNavegacio)) as ArbreNavegacio;
			// The navigation tree needs its owner back after loading, because the owner reference
			// is set here rather than taken from the stream.
			arbreNav.Formul = this;

			visuals = new Dictionary<int,Visual>();

			// Data written with format 1 has no watermark key, so asking for it would fail; such
			// forms load with no watermark.
			if (verSerialLec > 1)
			{
				marcaAigua = info.GetValue("marcaAigua", typeof(System.IO.MemoryStream)) as MemoryStream;
			}
			else
			{
				marcaAigua = null;
			}
			// Rebuilds the number→visual dictionary from the visuals now held by the pages, using
			// the numbers they were saved with.
			IndexaVisuals();

			// The page-lookup cache used by HayVisual starts empty and is filled lazily.
			diccCampsVisu = new Dictionary<int,Dictionary<string,List<int>>>();
		}

		/// <summary>
		/// Writes every part of the form under named keys; the assembly name is fixed so the data
		/// records that assembly name.
		/// </summary>
		[System.Security.Permissions.SecurityPermissionAttribute(System.Security.Permissions.SecurityAction.LinkDemand, Flags=System.Security.Permissions.SecurityPermissionFlag.SerializationFormatter)]
		public virtual void GetObjectData(SerializationInfo info, StreamingContext context)
		{
			info.AssemblyName = "Galvelor.AlviLia.MiroRen";
			info.AddValue("verSerial", verSerial);
			info.AddValue("nomForm", nomForm);
			info.AddValue("Desc", descForm);
			// Stores the current physical version and then advances the in-memory counter by one.
			info.AddValue("verFis", verFis++);
			info.AddValue("verLog", verLog);
			info.AddValue("subVerLog", subVerLog);
			info.AddValue("ultVisual", ultVisual);

			info.AddValue("sintaxiRegles", sintaxiRegles);

			info.AddValue("numFulls", NumFulls);
			int i;
            // One key per page, "Full" plus its index, matching the loop in the deserializing
            // constructor.
            for (i = 0; i < NumFulls; i++)
			{
			    info.AddValue("Full" + i.ToString(), GetFull(i));
			}

			info.AddValue("numModalitats", NumModalitats);

			for (i = 0; i < NumModalitats; i++)
			{
				info.AddValue("nomModalitat" + i.ToString(), NomModalitat[i]);
				info.AddValue("descModalitat" + i.ToString(), DescModalitat[i]);
			}

			info.AddValue("arrFormulValor", arrFormulValor);
			info.AddValue("arbreNavegacio", arbreNav);

            // Always written, even when null, and read back only when the format number is above
            // 1.
            info.AddValue("marcaAigua", marcaAigua);            
        }


        /// <summary>
        /// Delegates to Serialitzador with this form; the stream variant writes to the given
        /// stream, the other returns a string.
        /// </summary>
        public void Serialize(System.IO.Stream os)
        {
            Serialitzador.Serialize(os, this);
        }

        public string Serialize()
        {
            return Serialitzador.Serialize(this);
        }


        #endregion

        #endregion

        #region Nueva Serialización Propia

        /// <summary>
        /// Reads the hand-written binary layout produced by GetObjectData(BinaryWriter); every read
        /// must match the writer's order and types exactly, or all later fields are misread.
        /// </summary>
        protected Formul(BinaryReader info)
        {
            NomModalitat = new indexedNomModalitat(this);
            DescModalitat = new indexedDescModalitat(this);
            fulls = new List<Full>();
            nomModalitats = new List<string>();
            descModalitats = new List<string>();
            indAct = 0;

            // The marker string has already been consumed by DeSerialize before this constructor
            // runs, so the first value here is the format number.
            int verSerialLec = info.ReadInt32();
            nomForm = info.ReadString();
            descForm = info.ReadString();
            verFis = info.ReadInt32();
            verLog = info.ReadInt32();
            subVerLog = info.ReadInt32();
            ultVisual = info.ReadInt32();

            sintaxiRegles = info.ReadString();

            int numPags = info.ReadInt32();

            /* HACEMOS NumPag = i porque si se hace un insertar y se guarda, se produce un efecto no deseado */
            int i;
            // Pages are read in sequence by Full's own reader constructor, then take this form as
            // owner and their list position as page number.
            for (i = 0; i < numPags; i++)
            {
                Full nuevo = new Full(info);
                fulls.Add(nuevo);
                nuevo.Formul = this;
                nuevo.NumPag = i;
            }

            int numModalitats = info.ReadInt32();

            for (i = 0; i < numModalitats; i++)
            {
                String modalitat = info.ReadString();
                nomModalitats.Add(modalitat);
                modalitat = info.ReadString();
                descModalitats.Add(modalitat);
            }

            // Field values and the navigation tree each read their own part of the stream, in the
            // same order GetObjectData writes them.
            arrFormulValor = new ArrayCamps(info);
            arbreNav = new ArbreNavegacio(info);
            arbreNav.Formul = this;

            visuals = new Dictionary<int, Visual>();

            this.marcaAigua = null;
            // From format 2 on, the watermark is stored as an Int64 length followed by that many
            // bytes; a length of 0 leaves the watermark null, and the length is narrowed to int
            // before the bytes are read.
            if (verSerialLec > 1)
            {
                int longMarcaAigua = (int)info.ReadInt64();
                if (longMarcaAigua > 0)
                    this.marcaAigua = new MemoryStream(info.ReadBytes(longMarcaAigua));
            }
            
            // Visual numbers come from the pages just read, so the dictionary can only be filled
            // after all pages are loaded.
            IndexaVisuals();

            diccCampsVisu = new Dictionary<int, Dictionary<string, List<int>>>();
        }

        /// <summary>
        /// Writes the binary layout read by the BinaryReader constructor; any change here needs the
        /// same change there and a new format number if old data must still load.
        /// </summary>
        public virtual void GetObjectData(BinaryWriter info)
        {
            info.Write(verSerial);
            info.Write(nomForm);
            info.Write(descForm);
            // Same post-increment as in the keyed writer: the old value is stored and the counter
            // then grows by one.
            info.Write(verFis++);
            info.Write(verLog);
            info.Write(subVerLog);
            info.Write(ultVisual);
            info.Write(sintaxiRegles);

            info.Write(NumFulls);
            int i;
            for (i = 0; i < NumFulls; i++)
            {
                GetFull(i).GetObjectData(info);
            }


            info.Write(NumModalitats);
            for (i = 0; i < NumModalitats; i++)
            {
                info.Write(NomModalitat[i]);
                info.Write(DescModalitat[i]);
            }

            arrFormulValor.GetObjectData(info);
            arbreNav.GetObjectData(info);

            // A missing watermark is written as length 0, which the reader turns back into null.
            if (marcaAigua == null)
            {
                info.Write((long)0);
            }
            else
            {
                // Length is a long here, matching the ReadInt64 on the reading side, followed by
                // the raw bytes.
                info.Write(marcaAigua.Length);
                info.Write(marcaAigua.ToArray());
            }
        }

        /// <summary>
        /// Builds the uncompressed image in memory (marker first, then the form) and rewinds it so
        /// BZip2 compresses it from the start into the output stream, using level 9.
        /// </summary>
        public void SerializeBinary(System.IO.Stream os)
        {
            MemoryStream memStream = new MemoryStream();

            BinaryWriter binaryWriter = new BinaryWriter(memStream);
            
            binaryWriter.Write(identificaBinari);
            this.GetObjectData(binaryWriter);
            memStream.Position = 0;
            Galvelor.GARRATRA.Zip.BZip2.Compress(memStream, os, 9);
            binaryWriter.Close();
            memStream.Dispose();
        }

        /// <summary>
        /// Same image as the stream overload, but the compressed result is returned as a string
        /// produced by the BZip2 helper.
        /// </summary>
        public string SerializeBinary()
        {
            MemoryStream memStream = new MemoryStream();

            BinaryWriter binaryWriter = new BinaryWriter(memStream);

            binaryWriter.Write(identificaBinari);
            this.GetObjectData(binaryWriter);
            memStream.Position = 0;
            string resultado = Galvelor.GARRATRA.Zip.BZip2.Compress(memStream, 9);
            binaryWriter.Close();
            memStream.Dispose();
            return resultado;
        }


        /// <summary>
        /// Loads a form from a compressed stream: decompress to memory, read the leading string,
        /// and use the custom reader when it equals the marker or BinaryFormatter otherwise.
        /// </summary>
        public static Formul DeSerialize(System.IO.Stream ism)
        {
            Formul curr;
            String idBin = String.Empty;

            MemoryStream memStream = new MemoryStream();

            try
            {
                // A decompression failure is wrapped with a Spanish message and the original
                // exception kept as inner exception.
                Galvelor.GARRATRA.Zip.BZip2.Decompress(ism, memStream);
            }
            catch (Exception ex)
            {
                memStream.Close();
                throw new Exception("No ha sido posible descomprimir la definición de formulario.", ex);
            }
            memStream.Position = 0;
            BinaryReader binaryReader = new BinaryReader(memStream);
            // Reading the marker can fail on data in the older format; the failure is ignored so
            // idBin stays empty and the formatter path is taken.
            try
            {
                idBin = binaryReader.ReadString();
            }
            catch (Exception)
            {
            }

            if (idBin.Equals(identificaBinari))
            {
                try
                {
                    curr = new Formul(binaryReader);
                }
                catch (Exception ex)
                {
                    throw new Exception("No ha sido posible des-serializar la definición de formulario.", ex);
                }
                finally
                {
                    binaryReader.Close();
                    memStream.Dispose();
                }
            }
            else
            {
                // The formatter must start at byte 0, because reading the marker attempt moved the
                // position.
                memStream.Position = 0;
                BinaryFormatter binaryFormatter = new BinaryFormatter();
                binaryFormatter.Binder = new DefinicioFormulariBinder();
                try
                {
                    curr = (Formul)binaryFormatter.Deserialize(memStream);
                }
                catch (Exception ex)
                {
                    throw new Exception("No ha sido posible des-serializar la definición de formulario.", ex);
                }
                finally
                {
                    binaryReader.Close();
                    memStream.Dispose();
                }
                
            }

            // Passing every loaded value back through SetFormulValor recompiles its expressions
            // and re-binds the fields of the visuals that use it; CompilaExpresions then compiles
            // all pages and visuals.
            for (int i = 0; i < curr.NumFormulValors; i++)
            {
                curr.SetFormulValor(curr.GetFormulValor(i));
            }
            curr.CompilaExpresions();

            return curr;
        }


        /// <summary>
        /// Same steps as the stream overload but starting from a compressed string; a null or empty
        /// string is refused before any decompression.
        /// </summary>
        public static Formul DeSerialize(String str)
        {
            Formul curr;
            String idBin = String.Empty;

            MemoryStream memStream = new MemoryStream();

            if (str == null || str.Length == 0)
            {
                throw new Exception("La definición de formulario está vacía");
            }

            try
            {
                Galvelor.GARRATRA.Zip.BZip2.Decompress(str, memStream);
            }
            catch (Exception ex)
            {
                memStream.Close();
                throw new Exception("No ha sido posible descomprimir la definición de formulario.", ex);
            }
            memStream.Position = 0;
            BinaryReader binaryReader = new BinaryReader(memStream);
            try
            {
                idBin = binaryReader.ReadString();
            }
            catch (Exception)
            {
            }

            if (idBin.Equals(identificaBinari))
            {
                try
                {
                    curr = new Formul(binaryReader);
                }
                catch (Exception ex)
                {
                    throw new Exception("No ha sido posible des-serializar la definición de formulario.", ex);
                }
                finally
                {
                    binaryReader.Close();
                    memStream.Dispose();
                }
            }
            else
            {
                memStream.Position = 0;
                BinaryFormatter binaryFormatter = new BinaryFormatter();
                binaryFormatter.Binder = new DefinicioFormulariBinder();
                try
                {
                    curr = (Formul)binaryFormatter.Deserialize(memStream);
                }
                catch (Exception ex)
                {
                    throw new Exception("No ha sido posible des-serializar la definición de formulario.", ex);
                }
                finally
                {
                    binaryReader.Close();
                    memStream.Dispose();
                }
            }

            for (int i = 0; i < curr.NumFormulValors; i++)
            {
                curr.SetFormulValor(curr.GetFormulValor(i));
            }
            curr.CompilaExpresions();

            return curr;
        }
        #endregion

		#region ACCESO
		public string NomForm
		{
			set {nomForm = value;}
			get {return nomForm;}
		}
		public string DescForm
		{
			set {descForm = value;}
			get {return descForm;}
		}
		public int NumFulls
		{
			get {return fulls.Count;}
		}

		/// <summary>
		/// Reports the modified state held by the form values collection; page or modality changes
		/// are not reflected here.
		/// </summary>
		public bool Modificat
		{
			get {return arrFormulValor.Modificat;}
		}

		public int NumFormulValors
		{
			get {return arrFormulValor.Count;}
		}

		#endregion

		#region MODALITATS
		public int NumModalitats
		{
			get {return nomModalitats.Count;}
		}

		/// <summary>
		/// An index outside 0..NumModalitats-1 is ignored, leaving the current modality unchanged;
		/// otherwise every page is switched to the same modality.
		/// </summary>
		public void SetModalitat(int index)
		{
			if ((index >= 0)&&(index < NumModalitats))
			{
				indAct = index;
				for (int i=0; i < NumFulls; i++)
				{
					GetFull(i).SetModalitat(index);
				}
			}
		}

		public int Modalitat
		{
			get {return indAct;}
		}

        public System.IO.MemoryStream MarcaAigua
        {
            set { marcaAigua = value; }
            get { return marcaAigua; }
        }

        /// <summary>
        /// Returns -1 when the name already exists; otherwise adds the description, lets each page
        /// add a slot for the new modality, then adds the name and returns its index (for example 1
        /// after the default "PRINCIPAL").
        /// </summary>
        public int AddModalitat(string nomModalitat, string descModalitat)
		{
			if (nomModalitats.Contains(nomModalitat))
				return -1;
			else
			{
				descModalitats.Add(descModalitat);
	
				for (int i=0;i<fulls.Count;i++)
				{
					GetFull(i).AddModalitat();
				}

				nomModalitats.Add(nomModalitat);
				return nomModalitats.Count - 1;
			}
		}


		/// <summary>
		/// Names and descriptions are removed only for an index in range, but every page is asked
		/// to remove that index in either case.
		/// </summary>
		public void RemoveModalitat(int index)
		{
			if ((index >= 0)&&(index < NumModalitats))
			{
				nomModalitats.RemoveAt(index);
				descModalitats.RemoveAt(index);
			}
			for (int i=0;i<fulls.Count;i++)
			{
				GetFull(i).RemoveModalitat(index);
			}
		}


		public readonly indexedNomModalitat NomModalitat;

		/// <summary>
		/// Indexer over modality names. Out-of-range reads return null, writes outside the range
		/// are ignored, and a name already present anywhere in the list is refused, so names stay
		/// unique.
		/// </summary>
		public class indexedNomModalitat
		{
			private readonly Formul form;
			internal indexedNomModalitat(Formul f)
			{
				form=f;
			}
			public string this[int index]
			{
				set
				{
					if (form.nomModalitats.Contains(value))
						return;
					if ((index >= 0)&&(index < form.NumModalitats))
					{
						// RemoveAt followed by Insert at the same index replaces the entry in
						// place without shifting other modalities.
						form.nomModalitats.RemoveAt(index);
						form.nomModalitats.Insert(index, value);
					}
				}
				get
				{
					if ((index >= 0)&&(index < form.NumModalitats))
					{
						return form.nomModalitats[index];
					}
					else
						return null;
				}
			}
		}
		public readonly indexedDescModalitat DescModalitat;
		/// <summary>
		/// Indexer over modality descriptions; unlike names, duplicates are allowed and only the
		/// range is checked.
		/// </summary>
		public class indexedDescModalitat
		{
			private readonly Formul form;
			internal indexedDescModalitat(Formul f)
			{
				form=f;
			}
			public string this[int index]
			{
				set
				{
					if ((index >= 0)&&(index < form.NumModalitats))
					{
						form.descModalitats.RemoveAt(index);
						form.descModalitats.Insert(index, value);
					}
				}
				get
				{
					if ((index >= 0)&&(index < form.NumModalitats))
					{
						return form.descModalitats[index];
					}
					else
						return null;
				}
			}
		}
		#endregion

		#region ABB
		public ArbreNavegacio ArbreNavegacioPagines
		{
			get {return arbreNav;}
		}
		#endregion

		#region FULLS
		/// <summary>
		/// Returns null for any index outside the page list instead of throwing.
		/// </summary>
		public Full GetFull(int index)
		{
			if ((index >= fulls.Count)||(index < 0))
				return null;
			else
				return fulls[index];
		}
		/// <summary>
		/// Appends a page: it becomes owned by this form, takes the next page number, gets slots
		/// for every modality, and each of its visuals is renumbered from ultVisual, registered in
		/// the dictionary and linked to its field.
		/// </summary>
		public int AddFull(Full f)
		{
			f.Formul = this;
			f.NumPag = fulls.Count;
			f.SetNumModalitats(NumModalitats);
			fulls.Add(f);
			for (int i = 0; i < f.NumVisuals; i++)
			{
				Visual vis = f.GetVisual(i);
				vis.NomVisual = ultVisual;
				visuals.Add(ultVisual, vis);

				ultVisual++;

				AfegirSincroCampVisual(vis);
			}
			return fulls.Count - 1;
		}

		/// <summary>
		/// An index outside 0..NumFulls-1 appends instead. Otherwise the page is inserted, its
		/// visuals are numbered and registered as in AddFull, pages from idx onward are renumbered,
		/// and the navigation tree shifts its page references up.
		/// </summary>
		public int InsertaFull(int idx, Full f)
		{
			if ((idx < 0)||(idx >= fulls.Count))
				return AddFull(f);

			f.Formul = this;
			fulls.Insert(idx,f);
			int i;
			for (i = 0; i < f.NumVisuals; i++)
			{
				Visual vis = f.GetVisual(i);
				vis.NomVisual = ultVisual;
				visuals.Add(ultVisual, vis);

				ultVisual++;

				AfegirSincroCampVisual(vis);
			}
			
			for (i = idx; i < NumFulls; i++)
			{
				GetFull(i).NumPag = i;
			}

			arbreNav.RenumeraPags(idx, true);

			f.SetNumModalitats(NumModalitats);
			return idx;
		}


		/// <summary>
		/// Copies page idx with Full's copy constructor and inserts the copy right after it; for
		/// the last page idx+1 equals the count, so InsertaFull appends. Example: 3 pages, idx 2 →
		/// copy becomes page 3.
		/// </summary>
		public bool DuplicaFull(int idx)
		{
			if ((idx < 0)|| (idx >= fulls.Count))
				return false;
			
			Full nuevo = new Full(GetFull(idx));
			
			InsertaFull(idx + 1, nuevo);
			return true;
		}

		/// <summary>
		/// Swaps two pages and gives each its new position as page number; both indices must be in
		/// range or nothing changes and false is returned.
		/// </summary>
		public bool IntercanviaFull(int idx1, int idx2)
		{
			if ((idx1 < 0)||(idx1 >= fulls.Count))
				return false;
			if ((idx2 < 0)||(idx2 >= fulls.Count))
				return false;
			Full aux = fulls[idx1];
			fulls[idx1] = fulls[idx2];
			fulls[idx1].NumPag = idx1;
			fulls[idx2] = aux;
			fulls[idx2].NumPag = idx2;
			return true;
		}


		/// <summary>
		/// Drops the page's visuals from the dictionary first, since the page keeps them, then
		/// removes the page, renumbers later pages and lets the navigation tree shift its page
		/// references down.
		/// </summary>
		public void RemoveFull(int idx)
		{
			if ((idx < 0)||(idx >= fulls.Count))
				return;
			Full ePag = fulls[idx];
			if (ePag != null)
			{
				for (int i = 0; i < ePag.NumVisuals; i++)
				{
					Visual vis = ePag.GetVisual(i);
					if (vis != null)
					{
						int Vis = vis.NomVisual;
						visuals.Remove(Vis);
					}
				}
			}

			fulls.RemoveAt(idx);
			for (int i = idx; i < NumFulls; i++)
			{
				GetFull(i).NumPag = i;
			}
			arbreNav.RenumeraPags(idx, false);
		}


		
		/// <summary>
		/// Clamps a page index into the page list: -1 gives 0, and 7 with 5 pages gives 4.
		/// </summary>
		private int RangFulls(int idxPag)
		{
			if (idxPag < 0)
				return 0;
			if (idxPag > (NumFulls - 1))
				return NumFulls - 1;
			return idxPag;
		}



		/// <summary>
		/// Finds the page to show after moving forward: the first visible page after idxPag, else
		/// idxPag itself, else the nearest visible one before it, else -1. Example with 3 pages and
		/// idxPag 1: checks 2, then 1, then 0.
		/// </summary>
		public int AvPagVisualitzable(int idxPag)
		{
			if (NumFulls == 0)
				return -1;
			
			int i = RangFulls(idxPag + 1);
			
			for (;i < NumFulls; i++)
			{
				if (GetFull(i).Visualitzable)
					return i;
			}
			if (GetFull(RangFulls(idxPag)).Visualitzable)
				return (RangFulls(idxPag));
			
			for (i = RangFulls(idxPag-1); i>=0; i--)
			{
				if (GetFull(i).Visualitzable)
					return i;
			}
			return -1;
		}

		/// <summary>
		/// Mirror of AvPagVisualitzable for moving backward: nearest visible page before idxPag,
		/// else idxPag, else the first visible one after it, else -1.
		/// </summary>
		public int RePagVisualitzable(int idxPag)
		{
			if (NumFulls == 0)
				return -1;

			int i;
			for (i = RangFulls(idxPag-1); i>=0; i--)
			{
				if (GetFull(i).Visualitzable)
					return i;
			}

			if (GetFull(RangFulls(idxPag)).Visualitzable)
				return (RangFulls(idxPag));

			for (i = RangFulls(idxPag + 1); i < NumFulls; i++)
			{
				if (GetFull(i).Visualitzable)
					return i;
			}
			return -1;
		}

		/// <summary>
		/// Aquesta funció recalcularà les hipotètiques visualitzacions
		/// </summary>
		/// <param name="idxPag"></param>
		/// <returns></returns>
		public int RecalculaVisualitzables(int idxPag)
		{
			// Keeps idxPag when that page is visible; otherwise searches forward and then backward
			// for the nearest visible page, returning -1 when no page is visible.
			int visual = -1;
			for (int i = 0; i < NumFulls; i++)
			{
				if (GetFull(i).Visualitzable && i == idxPag)
					visual = i;
			}
			if (visual < 0)
				visual = AvPagVisualitzable(idxPag);
			if (visual < 0)
				visual = RePagVisualitzable(idxPag);
			return visual;
		}

		#endregion

		#region VISUALS
		/// <summary>
		/// Creates a visual on page numfull bound to value index numHash and field codica, in the
		/// current modality, and registers it under the next visual number; returns null for a page
		/// index out of range.
		/// </summary>
		public Visual NewVisual(int numfull, string codica, int numHash)
		{
			if ((numfull < 0)|| (numfull >= fulls.Count))
				return null;
			Visual visual = new Visual();
			visual.Formul = this;
			visual.NomVisual = ultVisual;
			visual.NHashCamps = numHash;
			visual.NomCamp = codica;
			visual.SetModalitat(indAct);
			// Checkbox visuals get JustiDreta 0.
			if (visual.CampVisu.VisuTipus == EVisuTipus.checkbox)
			{
				visual.JustiDreta = 0;
			}

			GetFull(numfull).AddVisual(visual);

			visuals.Add(ultVisual, visual);
			ultVisual++;
			return visual;
		}

		/// <summary>
		/// Copies an existing visual onto page numfull under a new number and binds it to its field
		/// through CompletarCampVisual; returns null for a page index out of range.
		/// </summary>
		public Visual NewVisual(int numfull, Visual vis)
		{
			if ((numfull < 0)|| (numfull >= fulls.Count))
				return null;

			Visual visual = new Visual(vis);
			visual.NomVisual = ultVisual;
			visual.Formul = this;
			CompletarCampVisual(visual);


			GetFull(numfull).AddVisual(visual);

			visuals.Add(ultVisual, visual);
			ultVisual++;
			return visual;
		}

		/// <summary>
		/// Removes the visual from the dictionary and asks every page to drop it; any exception
		/// raised on the way is swallowed, leaving removal possibly partial.
		/// </summary>
		public void RemoveVisual(int nomVisual)
		{
			try
			{
				visuals.Remove(nomVisual);
				for (int i = 0; i < NumFulls; i++)
				{
					GetFull(i).RemoveVisual(nomVisual);
				}
			}
			catch(Exception)
			{
            }
		}

		public Visual GetVisual(int nomVisual)
		{
			if (visuals.ContainsKey(nomVisual))
			{
				return visuals[nomVisual];
			}
			return null;
		}

		/// <summary>
		/// Cache for HayVisual: value index → field name → page numbers holding a visual for that
		/// field. Each value index is filled on its first query and reused afterwards.
		/// </summary>
		private Dictionary<int, Dictionary<string, List<int>>> diccCampsVisu;
		/// <summary>
		/// True when the field nomCamp of value numHash appears on more than one page. Example:
		/// visuals for the field on pages 0 and 2 give list [0, 2], so the result is true; a single
		/// page gives false.
		/// </summary>
		public bool HayVisual(int numHash, string nomCamp, int numPag)
		{
			if (!diccCampsVisu.ContainsKey(numHash))
			{
				Dictionary<string, List<int>> diccPag = new Dictionary<string, List<int>>();
				diccCampsVisu.Add(numHash, diccPag);
				for (int i = 0; i < ultVisual; i++)
				{
					Visual vis = GetVisual(i);
					if (vis != null && vis.NHashCamps == numHash)
					{
						List<int> listPags;
						if (!diccPag.ContainsKey(vis.NomCamp))
						{
							listPags = new List<int>();
							diccPag.Add(vis.NomCamp, listPags);
						}
						else
						{
							listPags = diccPag[vis.NomCamp];
						}
						if (!listPags.Contains(vis.NumPag))
						{
							listPags.Add(vis.NumPag);
						}
					}
				}
			}
			Dictionary<string, List<int>> diccCampsPag;
			diccCampsPag = diccCampsVisu[numHash];

			if (diccCampsPag.ContainsKey(nomCamp) && diccCampsPag[nomCamp].Count > 1)
				return true;

            return false;
		}


		/// <summary>
		/// Scans visual numbers after posInicial (or from 0 when posInicial is negative) for the
		/// given value and field. The first match that is editable and activable is returned at
		/// once; otherwise the last other match seen is returned, or -1 if none.
		/// </summary>
		public int LocalizaNumVisual(int numHash, string nomCamp, int posInicial)
		{
			if (posInicial < 0)
				posInicial = 0;
			else
				posInicial ++;
			int NVisualDoblada = -1;
			
			for (;posInicial < ultVisual; posInicial++)
			{
				Visual px = GetVisual(posInicial);
				if ((px != null)&&(px.NHashCamps == numHash)&&(px.NomCamp.Equals(nomCamp)))
				{
					if (px.ModificableEdicio && px.Activable())
						return posInicial;
					else
						NVisualDoblada = posInicial;
				}
			}
			return NVisualDoblada;
		}

		/// <summary>
		/// Resolves the id to its value index first; an unknown id gives whatever index GetIndexFV
		/// returns for it.
		/// </summary>
		public int LocalizaNumVisual(IIdFormul idHash, string nomCamp, int posInicial)
		{
			return LocalizaNumVisual(GetIndexFV(idHash), nomCamp, posInicial);
		}

		public int LocalizaNumVisual(int numHash, string nomCamp)
		{
			return LocalizaNumVisual(numHash, nomCamp, -1);
		}

		public int LocalizaNumVisual(IIdFormul idHash, string nomCamp)
		{
			return LocalizaNumVisual(idHash,nomCamp,-1);
		}
		public Visual LocalizaVisualHoja(int numHash, String nomCamp, int f)
		{
			Full ePag = GetFull(f);
			if (ePag != null)
				return ePag.LocalitzaVisualNom(numHash, nomCamp);
			return null;
		}

		#endregion

		#region CAMPFORMUL
		/// <summary>
		/// Stores the value and gets its index; a negative index is returned unchanged with nothing
		/// else done. Otherwise expressions that depend on that index are recompiled and every
		/// visual bound to it is re-linked to its field.
		/// </summary>
		public int SetFormulValor(FormulValor fValor)
		{
			int i = arrFormulValor.SetFormulValor(fValor);
			if (i < 0)
				return i;
			CompilaExpresions(i);
			// Actualizar los visuales a causa de cambiar Referencia campValor
			System.Collections.IDictionaryEnumerator pos = (System.Collections.IDictionaryEnumerator)(visuals.GetEnumerator());
			pos.Reset();
			Visual vis;
			while(pos.MoveNext())
			{
				vis = (pos.Value as Visual);
				if (i == vis.NHashCamps)
				{
					CompletarCampVisual(vis);
				}
			}
			return i;
		}

		public FormulValor GetFormulValor(int index)
		{
			return arrFormulValor.GetFormulValor(index);
		}

		public int AddFormulValor(FormulValor arr)
		{
			return arrFormulValor.AddFormulValor(arr);
		}

		/// <summary>
		/// After a successful removal, visuals of the removed value are deleted and later indices
		/// shift down, so visuals keep pointing at the same values.
		/// </summary>
		public int RemoveFormulValor(IIdFormul id)
		{
			int i = arrFormulValor.RemoveFormulValor(id);
			if (i >= 0)
			{
				SincroHashVisuals(i);
			}
			return i;
		}

		public int RemoveFormulValor(int idx)
		{
			int i = arrFormulValor.RemoveFormulValor(idx);
			if (i >= 0)
			{
				SincroHashVisuals(i);
			}
			return i;
		}

		public int GetIndexFV(IIdFormul id)
		{
			return arrFormulValor.GetIndexFV(id);
		}

		public IIdFormul GetIdFV(int index)
		{
			return arrFormulValor.GetIdFV(index);
		}

        // PER ANTLR
        public string GetDescFV(int index)
        {
            return arrFormulValor.GetDescFV(index);
        }

        public string GetDescFV(IIdFormul id)
        {
            return arrFormulValor.GetDescFV(id);
        }

		/// <summary>
		/// Resets each stored value, skipping null entries.
		/// </summary>
		public void Reset()
		{
			IFormulValor ArrVal;
			for (int i = 0; i < NumFormulValors; i++)
			{
				ArrVal = GetFormulValor(i);
				if (ArrVal != null)
					ArrVal.Reset();
			}
		}

		public IValorCampExpr GetValor(int idx, string nom)
		{
			return arrFormulValor.GetValor(idx, nom);
		}

		public Camp GetCamp(int idx, string nom)
		{
			return arrFormulValor.GetCamp(idx, nom);
		}
		#endregion

        #region REGLES DE NEGOCI
        public string SintaxiRegles 
        {
            get { return sintaxiRegles; }
            set { sintaxiRegles = value; }
        }

        public string SintaxiReglesBooleanes
        {
            // Derived names append a suffix to the rule syntax; with the default from IniFormul
            // this gives "NetTramitBool" and "NetTramitGen".
            get { return sintaxiRegles + "Bool"; }
        }

        public string SintaxiReglesGeneracio
        {
            get { return sintaxiRegles + "Gen"; }
        }
 
        #endregion

        #region MACROS
        /// <summary>
        /// Runs over every visual of every page.
        /// </summary>
        public void ResetMacros()
        {
            for (int i = 0; i < fulls.Count; i++)
			{
				Full Pag = GetFull(i);
				for (int j = 0; j < Pag.NumVisuals; j++)
				{
					Pag.GetVisual(j).ResetMacros();
				}
			}
		}

		/// <summary>
		/// Sets the macro on every visual of every page and on the navigation tree.
		/// </summary>
		public void SetValorMacros(string nom, string valor)
		{
			for (int i = 0; i < fulls.Count; i++)
			{
				Full Pag = GetFull(i);
				for (int j = 0; j < Pag.NumVisuals; j++)
				{
					Pag.GetVisual(j).SetValorMacros(nom, valor);
				}
			}
			arbreNav.SetValorMacros(nom, valor);
		}
		#endregion
		/// <summary>
		/// Para ANTLR
		/// </summary>
		/// <param name="idfv"></param>
		/// <returns></returns>
		public System.Collections.IList GetLListaCamps(IIdFormul idfv)
		{
			// Looks up the value index for the id and returns its field list, or null when the id
			// is not known.
			int nHash = arrFormulValor.GetIndexFV(idfv);
			if (nHash < 0)
				return null;
			return arrFormulValor.GetFormulCamp(nHash).GetLlistaCamps();
		}


		

		/// <summary>
		/// Drops the fields of each stored value and marks it as not modifiable; null entries are
		/// skipped.
		/// </summary>
		public void DropCamps()
		{
			IFormulValor ArrVal;
			for (int i = 0; i < NumFormulValors; i++)
			{
				ArrVal = GetFormulValor(i);
				if (ArrVal != null)
				{
					ArrVal.DropCamps(null);
					ArrVal.Modificable = false;
				}
			}
		}

		
        /// <summary>
        /// Recompiles each page's visibility expression and then the expressions of all its
        /// visuals; DeSerialize relies on this after rebinding values.
        /// </summary>
        public void CompilaExpresions()
        {
            for (int i = 0; i < fulls.Count; i++)
            {
                Full Pag = GetFull(i);
                Pag.CompilaVisualitzable();
                for (int j = 0; j < Pag.NumVisuals; j++)
                {
                    Pag.GetVisual(j).CompilarExpresions();
                }
            }
        }
        
        /// <summary>
        /// Recompiles only what depends on value index nHash: the visibility of pages whose
        /// visibility value is nHash and the visuals bound to nHash.
        /// </summary>
        public void CompilaExpresions(int nHash)
        {
            for (int i = 0; i < fulls.Count; i++)
            {
                Full Pag = GetFull(i);
                if (Pag.IdxFormulValorVisualitzable == nHash)
                {
                    Pag.CompilaVisualitzable();
                }
                for (int j = 0; j < Pag.NumVisuals; j++)
                {
                    if (Pag.GetVisual(j).NHashCamps == nHash)
                    {
                        Pag.GetVisual(j).CompilarExpresions();
                    }
                }
            }
        }

		/// <summary>
		/// Retorna el número del visual en un full donde està el primer visual activable
		/// començant en aparilr, pujant o baixant segons increment que pot ser +1 o -1
		/// </summary>
		/// <param name="full">Número de Full</param>
		/// <param name="apartir">No del visual</param>
		/// <param name="increment">+1 o -1</param>
		/// <returns>No del visual</returns>
		public int LocalitzaActivable(int full, int apartir, int increment)
		{
			
			Full fPag = GetFull(full);
			
			if (fPag == null)
				return -1;
			if (fPag.NumVisuals == 0)
				return -1;
			
			// A negative start becomes 0 and a start beyond the count becomes the last index; the
			// walk then moves by increment until an activable visual is found or the list ends.
			// Example: 5 visuals, start 9, increment -1 → checks 4, 3, 2, 1, 0.
			int j = apartir;
			if (j < 0)
				j = 0;
			if (j > fPag.NumVisuals)
				j = fPag.NumVisuals - 1;
			
			while (j   < fPag.NumVisuals  && j >= 0)
			{
				if (fPag.GetVisual(j).Activable())
					return j;
				j = j + increment;
			}
			return -1;
		}



		
		/// <summary>
		/// Returns the dictionary's enumerator cast to IDictionaryEnumerator, so callers read
		/// number and visual through Key and Value.
		/// </summary>
		public System.Collections.IDictionaryEnumerator GetVisualEnumerator()
		{
			if (visuals != null)
			{
				System.Collections.IDictionaryEnumerator pos = (System.Collections.IDictionaryEnumerator)(visuals.GetEnumerator());
				return pos;
			}
			return null;
		}

		/// <summary>
		/// Reads the visual at the enumerator's current entry; a null enumerator gives null.
		/// </summary>
		public static Visual GetVisual(System.Collections.IDictionaryEnumerator pos)
		{
			if (pos == null)
				return null;
			return pos.Value as Visual;
		}

		
		#region MODIFICACION NOTIFICACION REE

		#region Para las aplicaciones
		public virtual void AddFireCanviVisuFull(FireCanviVisuFull f)
		{
			// Combine adds the handler to the existing chain; Remove takes it back out, and
			// removing the last one leaves null.
			this.fireCanviVisuFull = System.Delegate.Combine(this.fireCanviVisuFull, f) as FireCanviVisuFull;
		}

		public virtual void RemoveCanviVisuFull(FireCanviVisuFull f)
		{
			this.fireCanviVisuFull = System.Delegate.Remove(this.fireCanviVisuFull, f) as FireCanviVisuFull;
		}


		/// <summary>
		/// Activa el delegado para indicarle a las aplicaciones que se ha producido un cambio de visibilidad en un full.
		/// </summary>
		/// <param name="numPag">Número de página.</param>
		/// <param name="visualitzable">TRUE = visible / FALSE = invisible.</param>
		public virtual void InvokeCanviVisuFull(int numPag, bool visualitzable)
		{
			// If there are no listeners then the field will be null
			if (fireCanviVisuFull != null)
				fireCanviVisuFull(numPag, visualitzable);
		}


		public virtual void AddFireBotoFormul(FireBotoFormul f)
		{
			this.fireBotoFormul = System.Delegate.Combine(this.fireBotoFormul, f) as FireBotoFormul;
		}

		public virtual void RemoveFireBotoFormul(FireBotoFormul f)
		{
			this.fireBotoFormul = System.Delegate.Remove(this.fireBotoFormul, f) as FireBotoFormul;
		}


		/// <summary>
		/// Activa el delegado para indicarle a las aplicaciones que se ha producido la pulsacion de un boton en el formulario.
		/// Es una manera de notificar la posibilidad de "llamar al backend" desde un formulario HTML.
		/// </summary>
		/// <param name="numVisual">Número visual (opcional).</param>
		/// <param name="numPag">Número de página.</param>
		/// <param name="idxFormulValor">Número del form fondo.</param>
		/// <param name="codiCamp">Código del campo (opcional).</param>
		public virtual void InvokeFireBotoFormul(int numVisual, int numPag, int idxFormulValor, string codiCamp)
		{
			// If there are no listeners then the field will be null
			if (fireBotoFormul != null)
				fireBotoFormul(numVisual, numPag, idxFormulValor, codiCamp);
		}

		/// <summary>
		/// Takes a general Delegate; Combine requires both delegates to have the same type, so a
		/// handler not of type FireChangeFormul raises ArgumentException.
		/// </summary>
		public virtual void AddFireFormul(System.Delegate f)
		{
			this.fireChangeFormul = System.Delegate.Combine(this.fireChangeFormul, f) as FireChangeFormul;
		}

		public virtual void RemoveFireFormul(System.Delegate f)
		{
			this.fireChangeFormul = System.Delegate.Remove(this.fireChangeFormul, f) as FireChangeFormul;
		}
        #endregion

        public delegate void FireCanviVisuFull(int numPag, bool visualitzable);
        private FireChangeFormul fireChangeFormul;
        public delegate void FireBotoFormul(int numVisual, int numPag, int idxFormulValor, string codiCamp);
        private FireBotoFormul fireBotoFormul;
        private FireCanviVisuFull fireCanviVisuFull;


        /// <summary>
        /// Activa el delegado para indicarle a las aplicaciones que se ha producido algun cambio en el formulario
        /// </summary>
        /// <param name="numVisual">Numero del visual</param>
        /// <param name="numPag">Numero de la pagina</param>
        public virtual void InvokeFireChangeFormul(int numVisual, int numPag)
		{
			// If there are no listeners then the field will be null
			if (fireChangeFormul != null)
				fireChangeFormul(numVisual, numPag);
		}

        public delegate void FireChangeFormul(int numVisual, int numPag);
        #endregion

        #region Privados
        /// <summary>
        /// Sets up an empty form with one default modality, so NumModalitats starts at 1, version
        /// 1.0 with physical version 1, visual numbering from 0 and the default rule syntax.
        /// </summary>
        private void IniFormul()
		{
			arbreNav = new ArbreNavegacio();
			arbreNav.Formul = this;
			fulls = new List<Full>();
			arrFormulValor = new ArrayCamps();
			visuals = new Dictionary<int,Visual>();

			nomForm = "";
			descForm = "";

			nomModalitats = new List<string>();
			nomModalitats.Add("PRINCIPAL");
			descModalitats = new List<string>();
			descModalitats.Add("Tipo de fondo principal del cuestionario");

			ultVisual = 0;
			verFis = 1;
			verLog = 1;
			subVerLog = 0;
			indAct = 0;
			sintaxiRegles = "NetTramit";

            fireChangeFormul = null;
            marcaAigua = null;
            
            diccCampsVisu = new Dictionary<int,Dictionary<string,List<int>>>();
		}


		/// <summary>
		/// Adds every page's visuals under their stored numbers; Dictionary.Add throws when two
		/// visuals share a number.
		/// </summary>
		private void IndexaVisuals()
		{
			for (int i = 0; i < fulls.Count; i++)
			{
				Full Pag = GetFull(i);
				for (int j = 0; j < Pag.NumVisuals; j++)
				{
					visuals.Add(Pag.GetVisual(j).NomVisual, Pag.GetVisual(j));
				}
			}
		}
		internal ArrayCamps ArrayCampsValor
		{
			get {return arrFormulValor;}
		}

		/// <summary>
		/// Links a visual to the field named by its NomCamp in value NHashCamps. A field object is
		/// created and stored only when the value has that name but no field object yet; the visual
		/// then gets the field, or null when the value lacks the name, and a non-null field
		/// announces the change.
		/// </summary>
		internal void CompletarCampVisual(Visual vis)
		{
			string nomCamp = vis.NomCamp;
			int numHash = vis.NHashCamps;
			
			Camp ca = arrFormulValor.GetCamp(numHash, nomCamp);
			if (arrFormulValor.GetValor(numHash, nomCamp) != null && ca == null)
			{
				ca = new Camp();
				ca.Nom = nomCamp;
				ca.IndexFormuls = numHash;
				ca.SincroCamp(GetFormulValor(numHash));
				arrFormulValor.SetCamp(numHash, ca);
			}
			vis.CampVisu = ca;
			if (ca != null)
				ca.InvokeFireChangeCamp();
		}

		/// <summary>
		/// Used when a page arrives with its own visuals: the array ends up holding the visual's
		/// own CampVisu for that value, and a non-null field announces the change.
		/// </summary>
		internal void AfegirSincroCampVisual(Visual vis)
		{
			string nomCamp = vis.NomCamp;
			int numHash = vis.NHashCamps;

			Camp ca = arrFormulValor.GetCamp(numHash, nomCamp);
			if (ca == null)
			{
				ca = new Camp();
				ca.Nom = nomCamp;
				ca.IndexFormuls = numHash;
				ca.SincroCamp(GetFormulValor(numHash));
			}
			// El BV no emmagatzema el camp en el ArrayCamps!!!
			ca = vis.CampVisu;
			arrFormulValor.SetCamp(numHash, ca);
			if (ca != null)
				ca.InvokeFireChangeCamp();
		}

		/// <summary>
		/// Called after value idx is removed. Visuals bound to idx are deleted and those bound to
		/// higher indices move down by one; the loop runs backward because RemoveVisual takes
		/// visuals out of the page being walked. Example: removing 2 turns index 3 into 2.
		/// </summary>
		private void SincroHashVisuals(int idx)
		{
			for (int i = 0; i < fulls.Count; i++)
			{
				Full Pag = GetFull(i);
				for (int j = Pag.NumVisuals - 1; j >= 0; j--)
				{
					Visual vis = Pag.GetVisual(j);
					if (vis != null)
					{
						if (vis.NHashCamps == idx)
							RemoveVisual(vis.NomVisual);
						if (vis.NHashCamps > idx)
						{
							vis.NHashCamps = vis.NHashCamps - 1;
						}
					}
				}
			}
		}
		#endregion
	}
}
