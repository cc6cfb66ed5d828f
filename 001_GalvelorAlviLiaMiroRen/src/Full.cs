/*
 * Models one form page: an ordered list of Visual fields, one background stream and frame per
 * modality, the print flags, a conditional visibility expression and a set of discriminant
 * rectangles. The list position of each Visual is its z-order, and RecalculaOrdre rewrites every
 * Visual's order after any insert, removal or load. Modality changes go to both the parallel
 * marcs/fons lists and every Visual, so the two keep the same modality count. The page number and
 * the Formul reference are pushed down to each Visual, and the visibility expression can only be
 * compiled or evaluated once a Formul is set. State round-trips through either a SerializationInfo
 * or a hand-written BinaryReader/BinaryWriter layout, both versioned by verSerial.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Drawing;
using System.IO;
using System.Runtime.Serialization;

using Galvelor.GARRATRA.Utiles;

using Galvelor.AlviLia.Expresions;

namespace Galvelor.AlviLia.MiroRen
{
    /// <summary>
    /// Persisted with custom ISerializable logic and with the BinaryWriter/BinaryReader pair
    /// further down; any new field must be added to both writers and both readers, behind a
    /// verSerial check.
    /// </summary>
    [Serializable()]
    public class Full : ISerializable 
    {
        List<Visual> visuals;                                 // visuals d'aquesta modalitat (aqui es diferencien les visualitzacions)
        List<Rectangle> marcs;                                // Marc associat a la imatge de fons
        List<Stream> fons;                                    // fons associat a la modalitat
        int indAct;                                           // índex de la modalitat actual
        bool imp1;                                            // indica si la modalitat s'ha d'imprimir en BN con biro
        bool imp2;                                            // indica si la modalitat s'ha d'imprimir en BN amb impresora
        bool imp3;                                            // indica si la modalitat s'ha d'imprimir en color amb biro
        bool imp4;                                           // indica si la modalitat s'ha d'imprimir en color amb impresora
        bool imprimir_no_visualitzable;                      // indica que s'han d'imprimir els que no son visualitzables

        bool visualitzable;                                 // Si es visualitzable sempre imprimeix, tant editant o no
        /// <summary>
        /// Not persisted; null after construction or load until the Formul setter runs, and while
        /// null the page counts as visible.
        /// </summary>
        Formul formulari;
        /// <summary>
        /// Starts at -1 and is set through NumPag, which also pushes the value to each Visual.
        /// </summary>
        int numPag;

        /// <summary>
        /// Current format version written by both serializers; the readers compare the stored value
        /// to skip fields that older versions lack.
        /// </summary>
        const int verSerial = 5;
        /// <summary>
        /// Reference resolution for field coordinates: changing Resolucio rescales every Visual by
        /// new/old.
        /// </summary>
        int resolucio;	// 16.12.21
        /// <summary>
        /// Index of the FormulValor the visibility expression is compiled against; -1 (or any
        /// out-of-range index) disables the condition.
        /// </summary>
        int nFormulValorVisualitzable = -1;

        string nom;

        /// <summary>
        /// Holds the source text, description, compiled form and last error codes of the visibility
        /// condition.
        /// </summary>
        FormulExpr exprVisualitzable;
        /// <summary>
        /// Rectangles kept without duplicates by AddZonaDiscriminant.
        /// </summary>
        List<Rectangle> zonesDiscriminants;
        bool pasOCR;

        public Full()
        {
            visuals = new List<Visual>();
            marcs = new List<Rectangle>();
            fons = new List<Stream>();
            numPag = -1;
            imp1 = true;    // 06.06.09
            imp2 = false;   // 06.06.09
            imp3 = false;   // 06.06.09
            imp4 = false;   // 06.06.09
            imprimir_no_visualitzable = false;
            visualitzable = true;
            indAct = 0;
            resolucio = 1754;  // 16.12.21
            exprVisualitzable = new FormulExpr();
            nom = string.Empty;
            zonesDiscriminants = new List<Rectangle>();
            pasOCR = false;
        }
        public Full(Full f)
        {
            visuals = new List<Visual>();
            marcs = new List<Rectangle>();
            fons = new List<Stream>();
            numPag = f.numPag;
            imp1 = f.imp1;
            imp2 = f.imp2;
            imp3 = f.imp3;
            imp4 = f.imp4;
            imprimir_no_visualitzable = f.imprimir_no_visualitzable;
            visualitzable = f.visualitzable;
            indAct = f.indAct;
            resolucio = f.resolucio; // 16.12.21
            // Walks fons.Count and indexes marcs with the same i, relying on the two lists having
            // equal length.
            for (int i = 0; i < f.fons.Count; i++)
                AddFons(f.marcs[i], f.fons[i]);
            for (int j = 0; j < f.NumVisuals; j++)
            {
                Visual v = new Visual(f.GetVisual(j));
                // AddVisual runs after the backgrounds are copied so that each cloned Visual gets
                // SetNumModalitats with the right count.
                AddVisual(v);
            }
            exprVisualitzable = new FormulExpr(f.exprVisualitzable);
            nFormulValorVisualitzable = f.nFormulValorVisualitzable;
            nom = f.nom;
            zonesDiscriminants = new List<Rectangle>();
            for (int k = 0; k < f.zonesDiscriminants.Count; k++)
                zonesDiscriminants.Add(f.zonesDiscriminants[k]);
            pasOCR = f.pasOCR;
        }
        public EParsingExceptionID CompilaVisualitzable()
        {
            if (formulari == null) return EParsingExceptionID.e_EPE_NoError;
            if (this.IdxFormulValorVisualitzable < 0 ||
                this.IdxFormulValorVisualitzable >= formulari.NumFormulValors)
                return EParsingExceptionID.e_EPE_NoError;
            if (this.ExprVisualitzable == string.Empty) return EParsingExceptionID.e_EPE_NoError;

            FormulValor fv = formulari.GetFormulValor(this.IdxFormulValorVisualitzable);
            exprVisualitzable.CompilaExpresio(fv, formulari.SintaxiReglesBooleanes);
            return exprVisualitzable.ExcepcioCompilacio;
        }
        public int IdxFormulValorVisualitzable
        {
            get { return nFormulValorVisualitzable; }
            set
            {
                // Recompiles only on a real change, so setting the same index again does not reset
                // the compile state.
                if (nFormulValorVisualitzable != value)
                {
                    nFormulValorVisualitzable = value;
                    CompilaVisualitzable();
                }
            }
        }

        public bool BorrarValoresSiNoVisualizable
        {
            // Stored in the expression as an int flag: any non-zero value reads as true, and the
            // setter writes 1 or 0.
            get { return exprVisualitzable.BorrarInactiu != 0; }
            set { exprVisualitzable.BorrarInactiu = (value) ? 1 : 0; }
        }
        public string ExprVisualitzable
        {
            get { return exprVisualitzable.Expresio; }
            set
            {
                // Same change guard as the index: the text is replaced and recompiled only when it
                // differs.
                if (exprVisualitzable.Expresio != value)
                {
                    exprVisualitzable.Expresio = value;
                    CompilaVisualitzable();
                }
            }
        }
        public string DescVisualitzable
        {
            get { return exprVisualitzable.Desc; }
            set { exprVisualitzable.Desc = value; }
        }
        public bool Visualitzable
        {
            // Not a plain getter: it evaluates the condition, may clear field values and may raise
            // a form event, so each read can have side effects.
            get
            {
                // Matches the disabled cases in CompilaVisualitzable: with no form, a bad index or
                // empty text the page is always visible.
                if (formulari == null) return true;
                if (this.IdxFormulValorVisualitzable < 0 ||
                    this.IdxFormulValorVisualitzable >= formulari.NumFormulValors)
                    return true;
                if (this.ExprVisualitzable == string.Empty) return true;

                bool vis = exprVisualitzable.Evalua();
                // A condition that refers to a form value not yet initialised is treated as
                // visible rather than hidden.
                if (ExcepcioEvaluacioVisualitzable == IValorCampExpr.EEvalException.e_EEE_FormulValorNoInicialitzat)
                    vis = true;
                // Values are cleared only on the visible-to-hidden transition against the cached
                // flag, so repeated reads while hidden do not clear them again.
                if (visualitzable == true && vis == false && this.BorrarValoresSiNoVisualizable)
                    this.BorrarValors();

                // The cached flag changes and InvokeCanviVisuFull(NumPag, value) fires only when
                // the result differs from the last read, so listeners are notified once per
                // transition.
                if (visualitzable != vis)
                {
                    visualitzable = vis;
                    if (Formul != null) Formul.InvokeCanviVisuFull(NumPag, visualitzable);
                }
                return vis; 
            }
        }
        private void BorrarValors() //16.05.13
        {
            for (int idxVisu = 0; idxVisu < visuals.Count; idxVisu++)
            {
                if (!formulari.HayVisual(this.GetVisual(idxVisu).NHashCamps, this.GetVisual(idxVisu).NomCamp, this.NumPag))
                    this.GetVisual(idxVisu).set_VisuStr("");
            }
        }
        public EParsingExceptionID ExcepcioCompilacioVisualitzable 
        {
            get { return exprVisualitzable.ExcepcioCompilacio; }
        }

        public IValorCampExpr.EEvalException ExcepcioEvaluacioVisualitzable
        {
            get { return exprVisualitzable.ExcepcioEvaluacio; }
        }


        public bool ExisteixZonaDiscriminant(Rectangle r)
        {
            foreach (Rectangle r1 in zonesDiscriminants)
                if (r == r1) return true;
            return false;
        }
        public bool AddZonaDiscriminant(Rectangle r)
        {
            // Returns false and leaves the list unchanged when an equal rectangle is already
            // there.
            if (ExisteixZonaDiscriminant(r)) return false;
            zonesDiscriminants.Add(r);
            return true;
        }
        public bool RemoveZonaDiscriminant(Rectangle r)
        {
            // List.Remove drops only the first equal rectangle; AddZonaDiscriminant keeps at most
            // one, so this removes the zone completely.
            return zonesDiscriminants.Remove(r);
        }
        public List<Rectangle> LocalitzaZonaDiscriminant(Point p)
        {
            List<Rectangle> lr = new List<Rectangle>();
            foreach (Rectangle r in zonesDiscriminants)
                if (r.Contains(p)) lr.Add(r);
            return lr;
        }
        public int NumZonesDiscriminants
        {
            get { return zonesDiscriminants.Count; }
        }
        public Rectangle ZonaDiscriminant(int idx)
        {
            // No bounds check: an index outside 0..NumZonesDiscriminants-1 throws from the list
            // indexer.
            return zonesDiscriminants[idx];
        }
        public List<Rectangle>.Enumerator GetEnumeratorZonaDiscriminant()
        {
            return zonesDiscriminants.GetEnumerator();
        }


        public bool PasOCR { get { return pasOCR; } set { pasOCR = value;} }
        



        /// <summary>
        /// Appends a frame and a private copy of the stream at the same index, keeping marcs and
        /// fons parallel, and returns the new modality index.
        /// </summary>
        private int AddFons(Rectangle marc, Stream strm)
        {
            marcs.Add(marc);
            fons.Add(CopyStream(strm));
            return fons.Count - 1;
        }
        private void RemoveFons(int idx)
        {
            marcs.RemoveAt(idx);
            fons.RemoveAt(idx);
            // Clamps the current modality to the last remaining one; when the last modality is
            // removed, indAct becomes -1.
            if (indAct >= fons.Count) indAct = fons.Count - 1;
        }
        private static MemoryStream CopyStream(Stream stream)
        {
            byte[] buffer = new byte[4096];
            int read;
            if (stream == null) return null;
            stream.Position = 0;
            MemoryStream ms = new MemoryStream();
            while ((read = stream.Read(buffer, 0, 4096)) > 0)
            {
                ms.Write(buffer, 0, read);
            }
            return ms;
        }
        private MemoryStream GetFons(int idx)
        {
            if (idx < fons.Count && idx >= 0)
                return fons[idx] as MemoryStream;
            else return null;
        }
        public int SetFons(Rectangle marc, Stream stream)
        {
            // Replaces the frame and background of the current modality only; with no modalities
            // (or indAct of -1) the list indexers throw.
            marcs[indAct] = marc;
            fons[indAct] = CopyStream(stream);
            return indAct;
        }
        private Rectangle GetMarc(int idx)
        {
            if (idx < marcs.Count && idx >= 0)
                return marcs[idx];
            else return new Rectangle(0, 0, 0, 0);
        }
        public Rectangle GetMarc()
        {
            return GetMarc(indAct);
        }
        public MemoryStream GetFons()
        {
            return GetFons(indAct);
        }
        // Deserialization
        protected Full(SerializationInfo info, StreamingContext context)
        {
            // numPag and formulari are not stored, so after loading the caller must set NumPag and
            // Formul before visibility or BorrarValors can work.
            visuals = new List<Visual>();
            marcs = new List<Rectangle>();
            fons = new List<Stream>();
            numPag = -1;
            indAct = 0;
            int numVisuals, numMarcs, numFons, numZ;
            // A local that shadows the constant: it holds the stored version, which decides which
            // of the later keys exist.
            int verSerial = info.GetInt32("verSerial");
            numVisuals = info.GetInt32("numVisuals");
            for (int i = 0; i < numVisuals; i++)
            {
                // Keys are the base name plus the index ("Visual0", "Visual1", ...), written the
                // same way by GetObjectData.
                visuals.Add((Visual)info.GetValue("Visual" + i.ToString(), typeof(Visual)));
            }
            numMarcs = info.GetInt32("numMarcs");
            for (int i = 0; i < numMarcs; i++)
            {
                marcs.Add((Rectangle)info.GetValue("Marc" + i.ToString(), typeof(Rectangle)));
            }
            numFons = info.GetInt32("numFons");
            for (int i = 0; i < numFons; i++)
            {
                fons.Add((MemoryStream)info.GetValue("Fons" + i.ToString(), typeof(MemoryStream)));
            }
            imp1 = info.GetBoolean("imp1");
            imp2 = info.GetBoolean("imp2");
            imp3 = info.GetBoolean("imp3");
            imp4 = info.GetBoolean("imp4");
            //visualizable
            visualitzable = info.GetBoolean("visualitzable"); // 11.07.09
            // Only the overwrite matters here; the stored value is read but not used.
            visualitzable = true; //09.02.12 Visualizable = true de forma forçada, ja que ara no feim servir aquest camp l'hem d'eliminar de tots els DEL's o no fer-lo servir per a res a l'hora de visualitzar.

            resolucio = info.GetInt32("resolucio");  // 16.12.21

            // Fields added in later versions fall back to the constructor defaults when the stored
            // version is too old: version 1 has no condition, 2 has no print-hidden flag, 3 has no
            // name or zones, and 4 has no OCR flag.
            nFormulValorVisualitzable = (verSerial > 1) ? info.GetInt32("nFormulValorVisualitzable") : -1;
            exprVisualitzable = (verSerial > 1) ? (FormulExpr)info.GetValue("exprVisualitzable", typeof(FormulExpr)) : new FormulExpr();
            imprimir_no_visualitzable = (verSerial > 2) ? info.GetBoolean("imprimir_no_visualitzable") : false;
            nom = (verSerial > 3) ? info.GetString("nomFull") : string.Empty;
            zonesDiscriminants = new List<Rectangle>();
            if (verSerial > 3)
            {
                numZ = info.GetInt32("numZonesDiscri");
                for (int i = 0; i < numZ; i++)
                {
                    zonesDiscriminants.Add((Rectangle)info.GetValue("zona" + i.ToString(), typeof(Rectangle)));
                }
            }
            if (verSerial > 4)
                pasOCR = info.GetBoolean("pasOCR");
            // Loaded Visuals take their z-order from their position in the stored list.
            RecalculaOrdre();
        }

        // Serialization
        [System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags = System.Security.Permissions.SecurityPermissionFlag.SerializationFormatter)]
        public virtual void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            // Fixes the assembly name recorded in the stream, so loading resolves the type in that
            // assembly whichever assembly wrote it.
            info.AssemblyName = "Galvelor.AlviLia.MiroRen";
            // Always writes the current version, so every field is written and the reader's
            // version checks all pass.
            info.AddValue("verSerial", verSerial);
            info.AddValue("numVisuals", visuals.Count);
            for (int i = 0; i < visuals.Count; i++)
            {
                info.AddValue("Visual" + i.ToString(), visuals[i]);
            }
            info.AddValue("numMarcs", marcs.Count);
            for (int i = 0; i < marcs.Count; i++)
            {
                info.AddValue("Marc" + i.ToString(), marcs[i]);
            }
            info.AddValue("numFons", fons.Count);
            for (int i = 0; i < fons.Count; i++)
            {
                // Each background stream goes in as its own value under "Fons" plus the index; the
                // reader casts it back to MemoryStream.
                info.AddValue("Fons" + i.ToString(), fons[i]);
            }
            info.AddValue("imp1", imp1);
            info.AddValue("imp2", imp2);
            info.AddValue("imp3", imp3);
            info.AddValue("imp4", imp4);
            info.AddValue("visualitzable", visualitzable); // 11.07.09
            info.AddValue("resolucio", resolucio);
            info.AddValue("nFormulValorVisualitzable", nFormulValorVisualitzable);
            info.AddValue("exprVisualitzable", exprVisualitzable);
            info.AddValue("imprimir_no_visualitzable", imprimir_no_visualitzable);
            info.AddValue("nomFull", nom);
            info.AddValue("numZonesDiscri", zonesDiscriminants.Count);
            for (int i = 0; i < zonesDiscriminants.Count; i++)
                info.AddValue("zona" + i.ToString(), zonesDiscriminants[i]);
            info.AddValue("pasOCR", pasOCR);
         }

        // Deserialization propia
        public Full(BinaryReader info)
        {
            // Reads fields in exactly the order GetObjectData(BinaryWriter) writes them; there are
            // no keys, so any change in order or type breaks every later read.
            visuals = new List<Visual>();
            marcs = new List<Rectangle>();
            fons = new List<Stream>();
            numPag = -1;
            indAct = 0;
            int numVisuals, numMarcs, numFons, numZ, i;
            int verSerial = info.ReadInt32();
            numVisuals = info.ReadInt32();
            for (i = 0; i < numVisuals; i++)
            {
                visuals.Add(new Visual(info));
            }
            numMarcs = info.ReadInt32();
            int x, y, w, h;
            // Rectangle is a value type, so the same variable can be reused: each Add stores a
            // copy of its current values.
            Rectangle r = new Rectangle();
            for (i = 0; i < numMarcs; i++)
            {
                x = info.ReadInt32();
                y = info.ReadInt32();
                w = info.ReadInt32();
                h = info.ReadInt32();
                r.X = x;
                r.Y = y;
                r.Width = w;
                r.Height = h;
                marcs.Add(r);
            }
            numFons = info.ReadInt32();
            for (i = 0; i < numFons; i++)
            {
                // Each background is an Int64 byte length followed by the bytes; the length is
                // cast to int, and a length of 0 gives an empty stream rather than null.
                int l = (int)(info.ReadInt64());
                fons.Add(new MemoryStream(info.ReadBytes(l)));
            }
            imp1 = info.ReadBoolean();
            imp2 = info.ReadBoolean();
            imp3 = info.ReadBoolean();
            imp4 = info.ReadBoolean();
            //visualizable
            visualitzable = info.ReadBoolean(); // 11.07.09
            // The stored byte must still be read so that resolucio and the later fields come from
            // the right position; only its value is replaced.
            visualitzable = true; //09.02.12 Visualizable = true de forma forçada, ja que ara no feim servir aquest camp l'hem d'eliminar de tots els DEL's o no fer-lo servir per a res a l'hora de visualitzar.
            resolucio = info.ReadInt32();

            nFormulValorVisualitzable = (verSerial > 1) ? info.ReadInt32() : -1;
            // The expression reads its own part of the stream, so FormulExpr(BinaryReader) must
            // consume exactly what FormulExpr.GetObjectData(BinaryWriter) writes.
            exprVisualitzable = (verSerial > 1) ? new FormulExpr(info) : new FormulExpr();
            imprimir_no_visualitzable = (verSerial > 2) ? info.ReadBoolean() : false;
            nom = (verSerial > 3) ? info.ReadString() : string.Empty;

            zonesDiscriminants = new List<Rectangle>();
            if (verSerial > 3)
            {
                numZ = info.ReadInt32();
                for (i = 0; i < numZ; i++)
                {
                    x = info.ReadInt32();
                    y = info.ReadInt32();
                    w = info.ReadInt32();
                    h = info.ReadInt32();
                    r.X = x;
                    r.Y = y;
                    r.Width = w;
                    r.Height = h;
                    zonesDiscriminants.Add(r);
                }
            }
            if (verSerial > 4)
                pasOCR = info.ReadBoolean();
            RecalculaOrdre();
        }

        // Serialization propia
        public void GetObjectData(BinaryWriter info)
        {
            int i;
            Rectangle r = new Rectangle();

                info.Write(verSerial);
                info.Write(visuals.Count);
                for (i = 0; i < visuals.Count; i++)
                {
                    // Each Visual writes itself, mirroring the Visual(BinaryReader) constructor
                    // used when reading.
                    this.GetVisual(i).GetObjectData(info);
                }
                info.Write(marcs.Count);
                for (i = 0; i < marcs.Count; i++)
                {
                    r = this.GetMarc(i);
                    info.Write(r.X);
                    info.Write(r.Y);
                    info.Write(r.Width);
                    info.Write(r.Height);
                }
                info.Write(fons.Count);
                for (i = 0; i < fons.Count; i++)
                {
                    // A null background is written as length 0 with no bytes, so it comes back as
                    // an empty MemoryStream, not null. Each non-null stream is written as its
                    // Length followed by ToArray, which ignores the stream position.
                    info.Write(this.GetFons(i) == null ? 0L : this.GetFons(i).Length);
                    info.Write(this.GetFons(i) == null ? new byte[0] : this.GetFons(i).ToArray());
                }
                info.Write(imp1);
                info.Write(imp2);
                info.Write(imp3);
                info.Write(imp4);
                // Written even though the readers force the value to true, so that the byte layout
                // stays as the readers expect.
                info.Write(visualitzable); // 11.07.09
                info.Write(resolucio);
                info.Write(nFormulValorVisualitzable);
                exprVisualitzable.GetObjectData(info);
                info.Write(imprimir_no_visualitzable);
                info.Write(nom);
                info.Write(zonesDiscriminants.Count);
                for (i = 0; i < zonesDiscriminants.Count; i++)
                {
                    r = (Rectangle)zonesDiscriminants[i];
                    info.Write(r.X);
                    info.Write(r.Y);
                    info.Write(r.Width);
                    info.Write(r.Height);
                }
                info.Write(pasOCR);
        }

        public bool Imp1
        {
            get { return imp1; }
            set { imp1 = value; }
        }
        public bool Imp2
        {
            get { return imp2; }
            set { imp2 = value; }
        }
        public bool Imp3
        {
            get { return imp3; }
            set { imp3 = value; }
        }
        public bool Imp4
        {
            get { return imp4; }
            set { imp4 = value; }
        }
        public bool ImprimirNoVisualitzable  // 12.10.22
        {
            get { return imprimir_no_visualitzable; }
            set { imprimir_no_visualitzable = value; }
        }
        public bool Imprimible(int tipusImp)
        {
            bool imp = false;
            switch (tipusImp)
            {
                case 1:
                    imp= Imp1;
                    break;
                case 2:
                    imp= Imp2;
                    break;
                case 3:
                    imp= Imp3;
                    break;
                case 4:
                    imp= Imp4;
                    break;
                case 0:
                    imp= true;
                    break;
                case -1:
                    imp= true;
                    break;
                default:
                    imp= false;
                    break;
            }
            // Reads as (imp && imprimir_no_visualitzable) || (imp && Visualitzable).
            // Visualitzable, with its side effects, is evaluated only when imp is true and hidden
            // pages are not printed. Example: type 2 with Imp2 false returns false without
            // evaluating the condition.
            return imp && this.imprimir_no_visualitzable || imp && Visualitzable;
        }

        public string NomFull { get { return nom; } set { nom = value; } }

        
        
        //Ordenació Visuals per posició z --> posició dins visuals llista
        private void RecalculaOrdre()
        {
            for (int i = 0; i < visuals.Count; i++)
            {
                this.GetVisual(i).SetOrdre(i);
            }
        }
        internal int RemoveVisual(int nomVisual)
        {
            for (int i = 0; i < this.NumVisuals; i++)
                if (this.GetVisual(i).NomVisual == nomVisual)
                {
                    visuals.RemoveAt(i);
                    break;
                }
            // recalcula posiciona z
            RecalculaOrdre();
            return -1;
        }
        internal void SetModalitat(int ia)
        {
            // Not checked against the number of modalities; the value is stored and passed to each
            // Visual as given.
            indAct = ia;
            for (int i = 0; i < this.NumVisuals; i++)
            {
                this.GetVisual(i).SetModalitat(ia);
            }
        }
        public int Modalitat
        {
            get { return indAct; }
        }
        public int NumVisuals
        {
            get { return visuals.Count; }
        }
        public Visual GetVisual(int idx)
        {
            // An invalid index gives null instead of an exception, which is why the search loops
            // test for null.
            try
            {
                return visuals[idx];
            }
            catch (Exception)
            {
                return null;
            }
        }
        public Formul Formul
        {
            get { return formulari; }
            set
            {
                formulari = value;
                for (int i = 0; i < this.NumVisuals; i++)
                {
                    this.GetVisual(i).Formul = formulari;
                }
            }
        }

        public int NumPag
        {
            get { return numPag; }
            set
            {
                numPag = value;
                for (int i = 0; i < this.NumVisuals; i++)
                {
                    this.GetVisual(i).NumPag = value;
                }
            }
        }

        public int AddModalitat()
        {
            for (int i = 0; i < visuals.Count; i++)
                this.GetVisual(i).AddModalitat();
            return AddFons(this.GetMarc(0), this.GetFons(0));
        }

        public void RemoveModalitat(int index)
        {
            for (int i = 0; i < visuals.Count; i++)
                this.GetVisual(i).RemoveModalitat(index);
            RemoveFons(index);
        }
        public void SetNumModalitats(int num) // 13.03.08
        {
            int i;
            // Counts modalities from fons. Example: with 3 modalities and num 1, entries 1 and 2
            // are removed and an indAct of 2 becomes 0. With num 0 everything is removed and
            // indAct becomes -1.
            int numAct = fons.Count;
            if (num < 0) return;
            if (num == numAct) return;
            if (num < numAct)
            { // num modalitats a retallar
                fons.RemoveRange(num, numAct - num);
                marcs.RemoveRange(num, numAct - num);
                if (indAct >= num) indAct = num - 1;
            }
            else
                // num modalitats a posar
                for (i = 0; i < num - numAct; i++)
                    this.AddFons(GetMarc(0), GetFons(0));

            // num modalitats als visuals
            for (i = 0; i < visuals.Count; i++)
                this.GetVisual(i).SetNumModalitats(num);
        }
        public int AddVisual(Visual visual)
        {
            visuals.Add(visual);
            visual.SetOrdre(visuals.Count - 1);
            visual.SetNumModalitats(fons.Count);
            visual.NumPag = NumPag;
            return visual.Ordre;
        }
        public void OrdenaVisuals(int ordreantic, int ordrenou)
        {
            Visual v = this.GetVisual(ordreantic);
            // Unknown source index: GetVisual returns null and nothing moves.
            if (v == null) return;
            visuals.RemoveAt(ordreantic);
            if (ordrenou >= visuals.Count) AddVisual(v); // l'afegim al final
            else visuals.Insert(ordrenou, v);
            RecalculaOrdre();
        }
        public int Resolucio
        {
            get { return resolucio; }
            set 
            {
                // Values of 0 or below are ignored. Positions are rescaled only when an old
                // resolution exists. Example: from 1754 to 3508 each Visual is rescaled by 2.0.
                if (value > 0)
                {
                    if (resolucio > 0)
                        ReescalaCamps((double)value / (double)resolucio);
                    resolucio = value;
                }
            }
        }

        /// <summary>
        /// S'usa per identificar quin camp s'ha clicat amb el ratolí
        /// </summary>
        public Visual LocalitzaVisual(Rectangle rect)
        {
            // Hit test over all visuals in list order. A Dins result of 0 returns that visual at
            // once; -1 keeps the visual whose intersection with rect has the largest area; -2
            // skips it. Ties keep the earlier visual because the comparison is strict. Example:
            // overlaps of 20 and 50 give the second. Returns null when nothing overlaps with
            // positive area.
            double farea = 0;
            double area;
            int k;
            Visual visact;
            Visual visres = null;
            for (k = 0; k < this.NumVisuals; k++)
            {
                visact = this.GetVisual(k);
                if (visact != null)
                {
                    switch (visact.Dins(rect, 0))
                    {
                        case -2:
                            break; // sempre hi ha un true
                        case 0:
                            return visact;
                        case -1:
                            Rectangle rintersec = Rectangle.Intersect(rect, visact.Pos);
                            area = (double)rintersec.Size.Height * (double)rintersec.Size.Width;
                            if (area > farea)
                            {
                                visres = visact;
                                farea = area;
                            }
                            break;
                    }
                }
            }
            return visres;
        }
        /// <summary>
        /// Busca el visual a la posicó p
        /// </summary>
        public Visual LocalitzaVisual(Point p)
        {
            // Returns the first visual in list order whose Dins(p) is 0, or null; the list order
            // decides which of several overlapping visuals wins.
            Visual v;
            for (int k = 0; k < this.NumVisuals; k++)
            {
                v = this.GetVisual(k);
                if (v != null && v.Dins(p) == 0)
                {
                    return v;
                }
            }
            return null;
        }
        /// <summary>
        /// S'usa per identificar quin camp s'ha clicat amb el ratolí
        /// </summary>
        /// <returns>Retorna l'índex dins la llista de Visuals</returns>
        public int LocalitzaVisualIndex(Rectangle rect)
        {
            // Same selection as LocalitzaVisual(Rectangle) but returns the list index, which is
            // also the z-order; -1 means no match.
            double farea = 0;
            double area;
            int k;
            Visual visact;
            int visres = -1;
            for (k = 0; k < this.NumVisuals; k++)
            {
                visact = this.GetVisual(k);
                if (visact != null)
                {
                    switch (visact.Dins(rect, 0))
                    {
                        case -2:
                            break; // sempre hi ha un true
                        case 0:
                            return k;
                        case -1:
                            Rectangle rintersec = Rectangle.Intersect(rect, visact.Pos);
                            area = (double)rintersec.Height * (double)rintersec.Width;
                            if (area > farea)
                            {
                                visres = k;
                                farea = area;
                            }
                            break;
                    }
                }
            }
            return visres;
        }
        
        public int LocalitzaVisualIndexExcluint(Rectangle rect, List<int> i)
        {
            double farea = 0;
            double area;
            int k;
            Visual visact;
            int visres = -1;
            for (k = 0; k < this.NumVisuals; k++)
            {
	            visact = this.GetVisual(k);
	            if (visact != null && !(i.Contains(k)))
                    {
	      	        switch (visact.Dins(rect, 0))
                        {
			    case -2:
				    break; // sempre hi ha un true
			    case 0:
				    return k;
			    case -1:
				    Rectangle rintersec = Rectangle.Intersect(rect, visact.Pos);
				    area = (double)rintersec.Height * (double)rintersec.Width;
				    if (area > farea)
			      	    {
				        visres = k;
				        farea = area;
				    }
				    break;
		    	}
	    	    }
            }
	        return visres;
        }        
        /// <summary>
        /// Torna si el rectangle es dins algún visual amb una tolerancia
        /// </summary>
        public int LocalitzaVisualIndexTol(Rectangle rect, int i)
        {
            Rectangle r = rect;
            for (int k = 0; k < this.NumVisuals; k++)
            {
                if (this.GetVisual(k) != null && k != i)
                {
                    switch (this.GetVisual(k).Dins(r, 2))
                    {
                        case - 2:
                            break; // sempre hi ha un true
                        case 0:
                            return k;
                        case -1:
                            return -1;
                    }
                }
            }
            return -2;
        }
        /// <summary>
        /// Localitza un camp dins el full amb el seu Nom
        /// </summary>
        /// <param name="numHash">Hash dels camps</param>
        /// <param name="nomCamp">Nom del camp</param>
        public Visual LocalitzaVisualNom(int numHash, string nomCamp)
        {
            Visual visact;
            for (int k = 0; k < this.NumVisuals; k++)
            {
                visact = this.GetVisual(k);
                if (visact != null && visact.NHashCamps == numHash && visact.NomCamp.Equals(nomCamp))
                {
                    return visact;
                }
            }
            return null;
        }

        public enum EDireccio { e_ED_Amunt = 1, e_ED_Avall = 2, e_ED_Dreta = 3, e_ED_Esquerra = 4 };
        /// <summary>
        /// Busca el visual més proper a ctIni en la direcció donada
        /// </summary>
        public bool BuscarVisualPerProximitat(int ctIni, ref int ctFi, EDireccio direccio, ref int distMin, bool modificables)
        {
            Visual v;
            Rectangle rectIni;
            int dist = distMin;
            int distVisual;
            int min = -1;

            v = this.GetVisual(ctIni);
            if (v == null) return false;
            rectIni = v.Pos;
            
            for (int k = 0; k < this.NumVisuals; k++)
            {
                if (k != ctIni)
                {
                    v = this.GetVisual(k);
                    // When modificables is true, visuals with ModificableEdicio false are skipped.
                    if (modificables && !v.ModificableEdicio) continue;
                    distVisual = v.Proxim(rectIni, (int)direccio);
                    if (distVisual < dist)
                    {
                        dist = distVisual;
                        min = k;
                    }
                }
            }

            // The starting visual itself is never a candidate because index ctIni is skipped in
            // the loop.
            if (dist < distMin)
            {
                ctFi = min;
                distMin = dist;
                return true;
            }
            return false;
        }
        public int GetVisualIndex(int nomVisual)
        {
            for (int i = 0; i < this.NumVisuals; i++)
                if (this.GetVisual(i).NomVisual == nomVisual)
                    return i;
            return -1;
        }
        public void ReescalaCamps(double factor)
        {
            for (int i = 0; i < visuals.Count; i++)
                this.GetVisual(i).Reescala(factor);
        }
    }
}
