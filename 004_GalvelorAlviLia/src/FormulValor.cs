/*
 * Holds the values of a form's fields, keyed by field name, and links them to a form identifier
 * that fills the dictionary when it is assigned and empties it when it is replaced. Values cross
 * to other forms through comparison, import, merge and numeric add or subtract. They cross to
 * DataTables, where a row's code column plus a leading "C" gives the field name. Persistence uses
 * either a compact binary layout (marker string, field count, fields, identifier) or
 * BinaryFormatter, both BZip2-compressed. DeSerialize tells the two apart by trying to read the
 * marker. Transaction begin, rollback and discard calls are forwarded to every field.
 */
namespace Galvelor.AlviLia
{
    using Galvelor.GARRATRA.Zip;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Data;
    using System.IO;
    using System.Runtime.Serialization;
    using System.Runtime.Serialization.Formatters.Binary;
    using System.Security.Permissions;
    using System.Text;

    /// <summary>
    /// Formatter serialization stores only the field dictionary and the identifier; Modificable,
    /// the result map and the debug environment are rebuilt or left unset on load.
    /// </summary>
    [Serializable]
    public class FormulValor : IVariableMap, IFormulValor, ISerializable
    {
        private IEntornDepuracio varEntornDepuracio;
        /// <summary>
        /// Keyed by each field's Nom. The public constructors create a Dictionary&lt;string,
        /// IValorCampExpr&gt;, but it is used through the non-generic IDictionary so Contains and
        /// the indexer take plain names.
        /// </summary>
        private IDictionary campsValor;
        private IIdFormul idForm;
        /// <summary>
        /// Written first by SerializeBinary; DeSerialize compares the first string it reads with
        /// this to pick the binary path.
        /// </summary>
        private const string identificaBinari = "alviLia binario";
        /// <summary>
        /// Every constructor sets this to true, deserialization included, so it is not persisted;
        /// Duplica copies it.
        /// </summary>
        private bool varModificable;
        /// <summary>
        /// A fresh empty map per instance; no constructor or copy carries one over.
        /// </summary>
        private IResFunctionMap varResMap;

        /// <summary>
        /// The dictionary must exist before IdFormul is set, because the setter copies idf and
        /// calls OmpleCamps on this instance to create the form's fields.
        /// </summary>
        public FormulValor(IIdFormul idf)
        {
            this.campsValor = new Dictionary<string, IValorCampExpr>();
            this.IdFormul = idf;
            this.varModificable = true;
            this.varResMap = new ResFunctionMap();
        }

        /// <summary>
        /// Assigns idForm directly, not through the property, so OmpleCamps is not run and the
        /// fields are exactly those read from the stream.
        /// </summary>
        protected FormulValor(SerializationInfo info, StreamingContext context)
        {
            this.campsValor = info.GetValue("campsValor", typeof(IDictionary)) as IDictionary;
            this.idForm = info.GetValue("idForm", typeof(IIdFormul)) as IIdFormul;
            this.varModificable = true;
            this.varResMap = new ResFunctionMap();
        }

        /// <summary>
        /// Reads the layout written by GetObjectData(BinaryWriter): an Int32 count, that many
        /// fields, then the identifier. The caller must already have consumed the marker string. A
        /// repeated field name in the stream makes Add throw.
        /// </summary>
        public FormulValor(BinaryReader info)
        {
            this.campsValor = new Dictionary<string, IValorCampExpr>();
            int count = info.ReadInt32();
            for (int i = 0; i < count; i++)
            {
                ValorCampExpr camp = new ValorCampExpr(info);
                this.campsValor.Add(camp.Nom, camp);
            }
            this.idForm = new IdFormul();
            // DesSerialitzaBinari's return value replaces the placeholder instance, and the field
            // is set directly, so OmpleCamps is not called.
            this.idForm = this.idForm.DesSerialitzaBinari(info);
            this.varModificable = true;
            this.varResMap = new ResFunctionMap();
        }

        /// <summary>
        /// Goes through SetCamp, so a field with the same name is replaced rather than rejected.
        /// </summary>
        public virtual void AddVar(IValorCampExpr camp)
        {
            this.SetCamp(camp);
        }

        /// <summary>
        /// Only starts the transaction on each field; the saved state lives in the fields, and
        /// RollbackTransValor or EliminaTransValor later act on it.
        /// </summary>
        public void BeginTransValor()
        {
            IDictionaryEnumerator enumerator = this.GetEnumerator();
            while (enumerator.MoveNext())
            {
                (enumerator.Value as IValorCampExpr).BeginTransValor();
            }
        }

        /// <summary>
        /// Passes ids unchanged to every field; this class does not interpret it.
        /// </summary>
        public void BeginTransValor(string ids)
        {
            IDictionaryEnumerator enumerator = this.GetEnumerator();
            while (enumerator.MoveNext())
            {
                (enumerator.Value as IValorCampExpr).BeginTransValor(ids);
            }
        }

        public int Count
        {
            get
            {
                return this.campsValor.Count;
            }
        }

        /// <summary>
        /// The constructor applies a copy of the identifier, so the copy first gets the fields
        /// OmpleCamps creates. Each field here is then copied with the ValorCampExpr copy
        /// constructor and replaces the same-named one. Fields the identifier creates that this
        /// instance lacks stay in the copy. Neither the result map nor the debug environment is
        /// copied.
        /// </summary>
        public IFormulValor Duplica()
        {
            FormulValor valor = new FormulValor(this.idForm.Duplica());
            valor.Modificable = this.Modificable;
            IDictionaryEnumerator enumerator = this.GetEnumerator();
            while (enumerator.MoveNext())
            {
                var valor2 = new ValorCampExpr(enumerator.Value as IValorCampExpr);
                valor.SetCamp(valor2);
            }
            return valor;
        }

        /// <summary>
        /// The dictionary is cleared first, so the old identifier's BuidaCamps runs on an empty
        /// map; then the new identifier fills it.
        /// </summary>
        public void DropCamps(IIdFormul id)
        {
            this.campsValor.Clear();
            this.IdFormul = id;
        }

        /// <summary>
        /// Forwards ids to every field's EliminaTransValor.
        /// </summary>
        public void EliminaTransValor(string ids)
        {
            IDictionaryEnumerator enumerator = this.GetEnumerator();
            while (enumerator.MoveNext())
            {
                (enumerator.Value as IValorCampExpr).EliminaTransValor(ids);
            }
        }

        public virtual bool ExistVar(string varId)
        {
            return this.campsValor.Contains(varId);
        }

        /// <summary>
        /// Decompresses the whole stream into memory, then chooses a reader. If the data starts
        /// with the marker string, it uses the binary constructor. Otherwise it rewinds and uses
        /// BinaryFormatter. Every failure surfaces as an Exception with a fixed message and the
        /// cause as its inner exception.
        /// </summary>
        public static FormulValor DeSerialize(Stream istm)
        {
            string identificador = string.Empty;
            MemoryStream descomp = new MemoryStream();
            try
            {
                BZip2.Decompress(istm, descomp);
            }
            catch (Exception exception)
            {
                descomp.Close();
                throw new Exception("No ha sido posible descomprimir la definición de formulario.", exception);
            }
            descomp.Position = 0L;
            BinaryReader info = new BinaryReader(descomp);
            try
            {
                // Data that does not begin with a readable length-prefixed string throws here; the
                // error is swallowed and identificador stays empty, which routes to the formatter
                // path.
                identificador = info.ReadString();
            }
            catch (Exception)
            {
            }
            if (identificador.Equals(identificaBinari))
            {
                try
                {
                    // The reader is positioned just after the marker, which the binary constructor
                    // expects.
                    return new FormulValor(info);
                }
                catch (Exception exception)
                {
                    throw new Exception("No ha sido posible des-serializar la definición de formulario.", exception);
                }
                finally
                {
                    info.Close();
                    descomp.Dispose();
                }
            }
            // ReadString advanced the stream, so it must go back to the start before the formatter
            // reads it.
            descomp.Position = 0L;
            BinaryFormatter formatter = new BinaryFormatter();
            // Type names in the stream are resolved through DefinicioFormulariBinder.
            formatter.Binder = new DefinicioFormulariBinder();
            try
            {
                // If the stream holds some other type, the cast fails and is reported with the
                // same message as a corrupt stream.
                return (FormulValor)formatter.Deserialize(descomp);
            }
            catch (Exception exception)
            {
                throw new Exception("No ha sido posible des-serializar la definición de formulario.", exception);
            }
            finally
            {
                info.Close();
                descomp.Dispose();
            }
        }

        /// <summary>
        /// Same steps as the Stream overload, for the text that SerializeBinary() and Serialize()
        /// return. A null or empty string is rejected before any decompression.
        /// </summary>
        public static FormulValor DeSerialize(string str)
        {
            string identificador = string.Empty;
            MemoryStream descomp = new MemoryStream();
            if ((str == null) || (str.Length == 0))
            {
                throw new Exception("La definición de formulario está vacía");
            }
            try
            {
                BZip2.Decompress(str, descomp);
            }
            catch (Exception exception)
            {
                descomp.Close();
                throw new Exception("No ha sido posible descomprimir la definición de formulario.", exception);
            }
            descomp.Position = 0L;
            BinaryReader info = new BinaryReader(descomp);
            try
            {
                identificador = info.ReadString();
            }
            catch (Exception)
            {
            }
            if (identificador.Equals(identificaBinari))
            {
                try
                {
                    return new FormulValor(info);
                }
                catch (Exception exception)
                {
                    throw new Exception("No ha sido posible des-serializar la definición de formulario.", exception);
                }
                finally
                {
                    info.Close();
                    descomp.Dispose();
                }
            }
            descomp.Position = 0L;
            BinaryFormatter formatter = new BinaryFormatter();
            formatter.Binder = new DefinicioFormulariBinder();
            try
            {
                return (FormulValor)formatter.Deserialize(descomp);
            }
            catch (Exception exception)
            {
                throw new Exception("No ha sido posible des-serializar la definición de formulario.", exception);
            }
            finally
            {
                info.Close();
                descomp.Dispose();
            }
        }

        /// <summary>
        /// Returns one row per difference and no rows for fields whose text matches. The cases are:
        /// a field only here, a field in both with different ValStr, and a field only in fvComp.
        /// DIFERENCIA is the compared value minus the current one, a missing side counting as 0.
        /// For example, C10 = 5 here and 8 there gives 3; C10 = 5 only here gives -5. Both
        /// difference columns stay DBNull when the numeric difference is zero.
        /// </summary>
        public System.Data.DataSet Comparacio(IFormulValor fvComp, bool comparaTemp)
        {
            System.Data.DataSet set = new System.Data.DataSet("ComparaFormulValor");
            System.Data.DataTable table = new System.Data.DataTable("ComparaFv");
            // The numeric column is filled from the field name without its first character, e.g.
            // "C125" gives 125.
            table.Columns.Add("COD_CLAVE", Type.GetType("System.String"));
            table.Columns.Add("COD_CLAVE_ENTERO", Type.GetType("System.Decimal"));
            table.Columns.Add("DESC_CLAVE", Type.GetType("System.String"));
            table.Columns.Add("VALOR_ACTUAL", Type.GetType("System.String"));
            table.Columns.Add("VALOR_COMPARAR", Type.GetType("System.String"));
            table.Columns.Add("ABS_DIFERENCIA", Type.GetType("System.Decimal"));
            table.Columns.Add("DIFERENCIA", Type.GetType("System.Decimal"));
            table.Columns.Add("EXISTE_ACTUAL", Type.GetType("System.String"));
            table.Columns.Add("EXISTE_COMPARAR", Type.GetType("System.String"));
            set.Tables.Add(table);
            IDictionaryEnumerator enumerator = this.GetEnumerator();
            while (enumerator.MoveNext())
            {
                DataRow row;
                IValorCampExpr expr = enumerator.Value as IValorCampExpr;
                // Temporal fields take part only when comparaTemp is true.
                if (comparaTemp || !expr.Temporal)
                {
                    IValorCampExpr exprComp = fvComp.GetCamp(expr.Nom);
                    if (exprComp == null)
                    {
                        row = table.NewRow();
                        row["COD_CLAVE"] = expr.Nom;
                        try
                        {
                            // A name whose remainder does not parse with nfibd leaves the column
                            // DBNull; the error is swallowed.
                            row["COD_CLAVE_ENTERO"] = Convert.ToDecimal(expr.Nom.Substring(1), Formatejadors.nfibd);
                        }
                        catch (Exception)
                        {
                        }
                        row["DESC_CLAVE"] = expr.Descripcion;
                        row["VALOR_ACTUAL"] = expr.ValStr;
                        row["VALOR_COMPARAR"] = string.Empty;
                        row["EXISTE_ACTUAL"] = "SI";
                        row["EXISTE_COMPARAR"] = "NO";
                        if (0.0M != expr.Valor)
                        {
                            row["ABS_DIFERENCIA"] = Math.Abs(0.0M - expr.Valor);
                            row["DIFERENCIA"] = 0.0M - expr.Valor;
                        }
                        table.Rows.Add(row);
                    }
                    else if (!exprComp.ValStr.Equals(expr.ValStr))
                    {
                        row = table.NewRow();
                        row["COD_CLAVE"] = expr.Nom;
                        try
                        {
                            row["COD_CLAVE_ENTERO"] = Convert.ToDecimal(expr.Nom.Substring(1), Formatejadors.nfibd);
                        }
                        catch (Exception)
                        {
                        }
                        row["DESC_CLAVE"] = expr.Descripcion;
                        row["VALOR_ACTUAL"] = expr.ValStr;
                        row["VALOR_COMPARAR"] = exprComp.ValStr;
                        if (exprComp.Valor != expr.Valor)
                        {
                            row["ABS_DIFERENCIA"] = Math.Abs(exprComp.Valor - expr.Valor);
                            row["DIFERENCIA"] = exprComp.Valor - expr.Valor;
                        }
                        row["EXISTE_ACTUAL"] = "SI";
                        row["EXISTE_COMPARAR"] = "SI";
                        table.Rows.Add(row);
                    }
                }
            }
            // The second pass adds only fields missing here; fields present in both forms were
            // already handled above, so none are listed twice.
            enumerator = fvComp.GetEnumerator();
            while (enumerator.MoveNext())
            {
                IValorCampExpr exprComp = enumerator.Value as IValorCampExpr;
                // Here the temporal filter uses the fvComp field's own flag.
                if ((comparaTemp || !exprComp.Temporal) && !this.ExistVar(exprComp.Nom))
                {
                    DataRow row = table.NewRow();
                    row["COD_CLAVE"] = exprComp.Nom;
                    try
                    {
                        row["COD_CLAVE_ENTERO"] = Convert.ToDecimal(exprComp.Nom.Substring(1), Formatejadors.nfibd);
                    }
                    catch (Exception)
                    {
                    }
                    row["DESC_CLAVE"] = exprComp.Descripcion;
                    row["VALOR_ACTUAL"] = string.Empty;
                    row["VALOR_COMPARAR"] = exprComp.ValStr;
                    if (exprComp.Valor != 0.0M)
                    {
                        row["ABS_DIFERENCIA"] = Math.Abs(exprComp.Valor);
                        row["DIFERENCIA"] = exprComp.Valor;
                    }
                    row["EXISTE_ACTUAL"] = "NO";
                    row["EXISTE_COMPARAR"] = "SI";
                    table.Rows.Add(row);
                }
            }
            // Marks every added row Unchanged, so the returned set carries no pending changes.
            set.AcceptChanges();
            return set;
        }

        /// <summary>
        /// Filters the named table with a DataTable.Select expression and syncs only the matching
        /// rows.
        /// </summary>
        public void GetDataset(DataSet datas, string filtreCamps, string nomTaula, string nomCodicamp, string nomVcamp, object[] vsRow, bool borraClavesNoDef)
        {
            DataRow[] dr = datas.Tables[nomTaula].Select(filtreCamps);
            this.GetDataset(dr, datas.Tables[nomTaula], nomCodicamp, nomVcamp, vsRow, borraClavesNoDef);
        }

        /// <summary>
        /// Lists each field with its type label: string, date and time-increment fields fill
        /// VALOR_CADENA, and numeric fields fill VALOR_NUMERICO. Any exception while filling is
        /// swallowed, and the set is returned with the rows added so far.
        /// </summary>
        public DataSet GetDataset(bool temporals)
        {
            System.Data.DataSet set = new System.Data.DataSet();
            System.Data.DataTable table = set.Tables.Add();
            System.Data.DataColumn column = new System.Data.DataColumn("COD_CLAVE", Type.GetType("System.String"));
            table.Columns.Add(column);
            column = new System.Data.DataColumn("COD_CLAVE_ENTERO", Type.GetType("System.Decimal"));
            table.Columns.Add(column);
            column = new System.Data.DataColumn("DESCRIPCION", Type.GetType("System.String"));
            table.Columns.Add(column);
            column = new System.Data.DataColumn("TIPO", Type.GetType("System.String"));
            table.Columns.Add(column);
            column = new System.Data.DataColumn("VALOR_CADENA", Type.GetType("System.String"));
            table.Columns.Add(column);
            column = new System.Data.DataColumn("VALOR_NUMERICO", Type.GetType("System.Decimal"));
            table.Columns.Add(column);
            try
            {
                IDictionaryEnumerator enumerator = this.campsValor.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    IValorCampExpr expr = enumerator.Value as IValorCampExpr;
                    if (!temporals && expr.Temporal)
                    {
                        continue;
                    }
                    if (expr.ValStr.Length < 0)
                    {
                        continue;
                    }
                    DataRow row = table.NewRow();
                    row["COD_CLAVE"] = expr.Nom;
                    try
                    {
                        row["COD_CLAVE_ENTERO"] = Convert.ToDecimal(expr.Nom.Substring(1), Formatejadors.nfibd);
                    }
                    catch (Exception)
                    {
                    }
                    row["DESCRIPCION"] = expr.Descripcion;
                    // A field of any other VCTipus still gets a row, with TIPO and both value
                    // columns left empty.
                    switch (expr.VCTipus)
                    {
                        case EVCTipus.VCT_CADENA:
                        {
                            row["TIPO"] = "CADENA";
                            row["VALOR_CADENA"] = expr.ValStr;
                            break;
                        }
                        case EVCTipus.VCT_FECHA:
                        {
                            row["TIPO"] = "FECHA";
                            row["VALOR_CADENA"] = expr.ValStr;
                            break;
                        }
                        case EVCTipus.VCT_TEMPORAL:
                        {
                            row["TIPO"] = "INCTIEMPO";
                            row["VALOR_CADENA"] = expr.ValStr;
                            break;
                        }
                        case EVCTipus.VCT_NUMERICO:
                        {
                            // The label depends on Decimals, but the value is written unchanged in
                            // both cases.
                            if (expr.Decimals > 0)
                            {
                                row["TIPO"] = "DECIMAL";
                            }
                            else
                            {
                                row["TIPO"] = "ENTERO";
                            }
                            decimal valor = expr.Valor;
                            row["VALOR_NUMERICO"] = valor;
                            break;
                        }
                    }
                    table.Rows.Add(row);
                }
            }
            catch (Exception)
            {
            }
            return set;
        }

        /// <summary>
        /// Returns null for an unknown name instead of throwing.
        /// </summary>
        public IValorCampExpr GetCamp(string nom)
        {
            if (!this.campsValor.Contains(nom))
            {
                return null;
            }
            return (this.campsValor[nom] as IValorCampExpr);
        }

        /// <summary>
        /// Writes the non-temporal field values into dt. Rows are indexed by "C" plus their code;
        /// when borraClavesNoDef is set, rows whose code names no field are deleted. If a code
        /// repeats, the first row is indexed and the later ones are left alone. A matched field
        /// with text updates the row, a matched field with empty text deletes it, and an unmatched
        /// field with text gets a new row.
        /// </summary>
        public void GetDataset(System.Data.DataRow[] dr, System.Data.DataTable dt, string nomCodicamp, string nomVcamp, object[] vsRow, bool borraClavesNoDef)
        {
            try
            {
                IEnumerator enumerator = dr.GetEnumerator();
                Dictionary<string, System.Data.DataRow> dictionary = new Dictionary<string, System.Data.DataRow>();
                enumerator.Reset();
                while (enumerator.MoveNext())
                {
                    System.Data.DataRow row = enumerator.Current as System.Data.DataRow;
                    string key = "C" + row[nomCodicamp].ToString();
                    if (borraClavesNoDef && (this.GetCamp(key) == null))
                    {
                        // Delete removes a row that was only Added and marks any other row
                        // Deleted, so the change reaches the database on update.
                        row.Delete();
                    }
                    else if (!dictionary.ContainsKey(key))
                    {
                        dictionary.Add(key, row);
                    }
                }
                IDictionaryEnumerator enumCamps = this.campsValor.GetEnumerator();
                while (enumCamps.MoveNext())
                {
                    IValorCampExpr expr = (IValorCampExpr)enumCamps.Value;
                    if (expr.Temporal)
                        continue;

                    System.Data.DataRow row;
                    if (dictionary.ContainsKey(expr.Nom))
                    {
                        if (expr.ValStr.Length > 0)
                        {
                            row = dictionary[expr.Nom];
                            // Assigning only when the text differs leaves unchanged rows
                            // Unchanged, so they are not written back.
                            if (!expr.ValStr.Equals(row[nomVcamp].ToString()))
                            {
                                row[nomVcamp] = expr.ValStr;
                            }
                            continue;
                        }
                        row = dictionary[expr.Nom];
                        row.Delete();
                    }
                    else if (expr.ValStr.Length > 0)
                    {
                        row = dt.NewRow();
                        // vsRow fills columns by position from column 0, e.g. key columns shared
                        // by every row; code and value are set afterwards and win if they overlap.
                        if (vsRow != null)
                        {
                            enumerator = vsRow.GetEnumerator();
                            int i = 0;
                            while (enumerator.MoveNext())
                            {
                                row[i] = enumerator.Current;
                                i++;
                            }
                        }
                        // Removing the first character reverses the "C" prefix added when
                        // indexing, so "C125" is stored as "125".
                        row[nomCodicamp] = expr.Nom.Substring(1);
                        row[nomVcamp] = expr.ValStr;
                        dt.Rows.Add(row);
                    }

                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        public void GetDatasetOperacions(DataSet datas, string filtreOperacions, string nomTaula, string nomCodiCamp, string nomOperacions, string nomComentari, object[] vsRow, bool borraClavesNoDef)
        {
            DataRow[] dr = datas.Tables[nomTaula].Select(filtreOperacions);
            this.GetDatasetOperacions(dr, datas.Tables[nomTaula], nomCodiCamp, nomOperacions, nomComentari, vsRow, borraClavesNoDef);
        }

        /// <summary>
        /// Follows the same sync steps as GetDataset, but writes the operations comment and the
        /// pipe-joined breakdown list. A row is kept while either the comment is non-empty or the
        /// list has entries, and deleted once both are empty.
        /// </summary>
        public void GetDatasetOperacions(System.Data.DataRow[] dr, System.Data.DataTable dt, string nomCodiCamp, string nomOperacions, string nomComentari, object[] vsRow, bool borraClavesNoDef)
        {
            try
            {
                IEnumerator enumerator = dr.GetEnumerator();
                Dictionary<string, System.Data.DataRow> dictionary = new Dictionary<string, System.Data.DataRow>();
                enumerator.Reset();
                while (enumerator.MoveNext())
                {
                    System.Data.DataRow row = enumerator.Current as System.Data.DataRow;
                    string key = "C" + row[nomCodiCamp].ToString();
                    if (borraClavesNoDef && (this.GetCamp(key) == null))
                    {
                        row.Delete();
                    }
                    else if (!dictionary.ContainsKey(key))
                    {
                        dictionary.Add(key, row);
                    }
                }
                IDictionaryEnumerator enumCamps = this.campsValor.GetEnumerator();
                while (enumCamps.MoveNext())
                {
                    IValorCampExpr expr = enumCamps.Value as IValorCampExpr;
                    if (!expr.Temporal)
                    {
                        System.Data.DataRow row;
                        if (dictionary.ContainsKey(expr.Nom))
                        {
                            if ((expr.OperacionsComentari.Length > 0) || (expr.OperacionsDesglos.Count > 0))
                            {
                                row = dictionary[expr.Nom];
                                if (!expr.OperacionsComentari.Equals(row[nomComentari].ToString()))
                                {
                                    row[nomComentari] = expr.OperacionsComentari;
                                }
                                // Joined with a trailing pipe, e.g. ["A", "B"] becomes "A|B|", and
                                // written only when it differs from the stored text.
                                string operacions = this.OperacionsDesglos2String(expr.OperacionsDesglos);
                                if (!operacions.Equals(row[nomOperacions].ToString()))
                                {
                                    row[nomOperacions] = operacions;
                                }
                                continue;
                            }
                            row = dictionary[expr.Nom];
                            row.Delete();
                        }
                        else
                        {
                            // With neither a comment nor operations there is nothing to store, so
                            // no row is created.
                            if ((expr.OperacionsComentari.Length <= 0) && (expr.OperacionsDesglos.Count <= 0))
                            {
                                continue;
                            }
                            row = dt.NewRow();
                            if (vsRow != null)
                            {
                                enumerator = vsRow.GetEnumerator();
                                int i = 0;
                                while (enumerator.MoveNext())
                                {
                                    row[i] = enumerator.Current;
                                    i++;
                                }
                            }
                            row[nomCodiCamp] = expr.Nom.Substring(1);
                            row[nomComentari] = expr.OperacionsComentari;
                            string operacions = this.OperacionsDesglos2String(expr.OperacionsDesglos);
                            row[nomOperacions] = operacions;
                            dt.Rows.Add(row);
                        }
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        public System.Collections.IDictionaryEnumerator GetEnumerator()
        {
            return this.campsValor.GetEnumerator();
        }

        /// <summary>
        /// Writes the Int32 count, each field in its own format, then the identifier, which the
        /// BinaryReader constructor reads back in the same order. Every entry must be a
        /// ValorCampExpr and idForm must be set.
        /// </summary>
        public void GetObjectData(BinaryWriter info)
        {
            info.Write(this.campsValor.Count);
            IDictionaryEnumerator enumerator = this.campsValor.GetEnumerator();
            while (enumerator.MoveNext())
            {
                (enumerator.Value as ValorCampExpr).GetObjectData(info);
            }
            this.idForm.SerialitzaBinari(info);
        }

        /// <summary>
        /// Stores the two values under the names the protected constructor reads; AssemblyName sets
        /// the assembly name recorded for this type in the stream.
        /// </summary>
        [SecurityPermission(SecurityAction.LinkDemand, Flags=SecurityPermissionFlag.SerializationFormatter)]
        public void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            info.AssemblyName = "Galvelor.AlviLia.NetTramitBase";
            info.AddValue("campsValor", this.campsValor);
            info.AddValue("idForm", this.idForm);
        }

        /// <summary>
        /// Copies ValStr from origen into this form and returns how many fields were written.
        /// Without diccio, each origen field goes to the same name here. With diccio, keys are
        /// source names and values are destination names, e.g. {"C1" -&gt; "C7"} copies origen's C1
        /// into C7. Pairs missing on either side are skipped.
        /// </summary>
        public int Importa(IFormulValor origen, System.Collections.IDictionaryEnumerator diccio)
        {
            int num = 0;
            bool diccioDonat = true;
            if (diccio == null)
            {
                diccio = origen.GetEnumerator();
                diccioDonat = false;
            }
            diccio.Reset();
            while (diccio.MoveNext())
            {
                IValorCampExpr camp = origen.GetCamp(diccio.Key.ToString());
                if (camp != null)
                {
                    IValorCampExpr desti;
                    string key = diccioDonat ? diccio.Value.ToString() : diccio.Key.ToString();
                    desti = this.GetCamp(key);
                    if (desti != null)
                    {
                        desti.ValStr = camp.ValStr;
                        num++;
                    }
                }
            }
            return num;
        }

        /// <summary>
        /// Builds the name map from the table, adding prefix to both codes; with prefix "C", a row
        /// (1, 7) maps "C1" to "C7". A source code that repeats makes Dictionary.Add throw.
        /// </summary>
        public int Importa(IFormulValor origen, System.Data.DataTable dtt, string nomCodOrigen, string nomCodDesti, string prefix)
        {
            IEnumerator enumerator = dtt.Rows.GetEnumerator();
            System.Data.DataRow current;
            string codOrigen;
            string codDesti;
            Dictionary<string, string> diccio = new Dictionary<string, string>();
            enumerator.Reset();
            while (enumerator.MoveNext())
            {
                current = enumerator.Current as System.Data.DataRow;
                codOrigen = prefix + current[nomCodOrigen].ToString();
                codDesti = prefix + current[nomCodDesti].ToString();
                diccio.Add(codOrigen, codDesti);
            }
            return this.Importa(origen, diccio.GetEnumerator());
        }

        /// <summary>
        /// Adds only the origen fields whose names are missing here. AddVar as defined here stores
        /// the same instance, so both forms then share those field objects.
        /// </summary>
        public void Merge(IFormulValor origen)
        {
            System.Collections.IDictionaryEnumerator enumerator = origen.GetEnumerator();
            enumerator.Reset();
            while (enumerator.MoveNext())
            {
                IValorCampExpr value = (IValorCampExpr)enumerator.Value;
                if (!this.ExistVar(value.Nom))
                {
                    this.AddVar(value);
                }
            }
        }

        /// <summary>
        /// For each name in camps, adds or subtracts fvOrig's value into this form's field when
        /// both fields exist and are numeric, and counts them. For example, Resta with C3 = 10 here
        /// and 4 there leaves 6 and counts 1. Other types and missing names are skipped silently,
        /// and a null list returns 0.
        /// </summary>
        public int Opera(IFormulValor.EOperacions oper, IList camps, IFormulValor fvOrig)
        {
            if (camps == null)
            {
                return 0;
            }
            int num = 0;
            IEnumerator enumerator = camps.GetEnumerator();
            while (enumerator.MoveNext())
            {
                string nom = enumerator.Current.ToString();
                IValorCampExpr camp = this.GetCamp(nom);
                IValorCampExpr campOrig = fvOrig.GetCamp(nom);
                if ((campOrig != null) && (camp != null))
                {
                    if (oper == IFormulValor.EOperacions.Suma)
                    {
                        if ((campOrig.VCTipus == EVCTipus.VCT_NUMERICO) && (camp.VCTipus == EVCTipus.VCT_NUMERICO))
                        {
                            camp.Valor += campOrig.Valor;
                            num++;
                        }
                    }
                    else if ((oper == IFormulValor.EOperacions.Resta) && ((campOrig.VCTipus == EVCTipus.VCT_NUMERICO) && (camp.VCTipus == EVCTipus.VCT_NUMERICO)))
                    {
                        camp.Valor -= campOrig.Valor;
                        num++;
                    }
                }
            }
            return num;
        }

        /// <summary>
        /// An unknown name is a no-op.
        /// </summary>
        public virtual void RemoveVar(string varId)
        {
            if (this.campsValor.Contains(varId))
            {
                this.campsValor.Remove(varId);
            }
        }

        /// <summary>
        /// Undoes each field's open transaction inside the field itself.
        /// </summary>
        public void RollbackTransValor()
        {
            IDictionaryEnumerator enumerator = this.GetEnumerator();
            while (enumerator.MoveNext())
            {
                (enumerator.Value as IValorCampExpr).RollbackTransValor();
            }
        }

        public void RollbackTransValor(string ids)
        {
            IDictionaryEnumerator enumerator = this.GetEnumerator();
            while (enumerator.MoveNext())
            {
                (enumerator.Value as IValorCampExpr).RollbackTransValor(ids);
            }
        }

        public void Serialize(Stream os)
        {
            Serialitzador.Serialize(os, this);
        }

        public string Serialize()
        {
            return Serialitzador.Serialize(this);
        }

        /// <summary>
        /// Writes the marker, then the GetObjectData layout, and rewinds to 0 so the compressor
        /// reads from the start; BZip2 level 9 output goes to os. DeSerialize expects exactly this
        /// order.
        /// </summary>
        public void SerializeBinary(Stream os)
        {
            MemoryStream input = new MemoryStream();
            BinaryWriter info = new BinaryWriter(input);
            info.Write(identificaBinari);
            this.GetObjectData(info);
            input.Position = 0L;
            BZip2.Compress(input, os, 9);
            info.Close();
            input.Dispose();
        }

        /// <summary>
        /// Same layout as the Stream overload, returned as the text DeSerialize(string) accepts.
        /// </summary>
        public string SerializeBinary()
        {
            MemoryStream input = new MemoryStream();
            BinaryWriter info = new BinaryWriter(input);
            info.Write(identificaBinari);
            this.GetObjectData(info);
            input.Position = 0L;
            string str = BZip2.Compress(input, 9);
            info.Close();
            input.Dispose();
            return str;
        }

        /// <summary>
        /// Replaces any field with the same name, and ignores null. Exceptions are swallowed, so a
        /// field the dictionary rejects, such as one with a null Nom, is simply not stored.
        /// </summary>
        public void SetCamp(IValorCampExpr c)
        {
            try
            {
                if (c != null)
                {
                    if (this.campsValor.Contains(c.Nom))
                    {
                        this.campsValor.Remove(c.Nom);
                        this.campsValor.Add(c.Nom, c);
                    }
                    else
                    {
                        this.campsValor.Add(c.Nom, c);
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Loads values from a table. Reset first clears every field and re-runs OmpleCamps. Each
        /// row's code plus "C" selects a field, and rows naming unknown fields are ignored. Finally
        /// the modified flags are cleared, so the loaded state counts as unmodified.
        /// </summary>
        public void SetDataset(System.Data.DataSet datas, string nomTaula, string nomCodicamp, string nomVcamp)
        {
            try
            {
                this.Reset();
                IEnumerator enumerator = datas.Tables[nomTaula].Rows.GetEnumerator();
                enumerator.Reset();
                while (enumerator.MoveNext())
                {
                    System.Data.DataRow current = enumerator.Current as System.Data.DataRow;
                    string varId = "C" + current[nomCodicamp].ToString();
                    if (this.ExistVar(varId))
                    {
                        // A value that is not a string, such as DBNull, becomes null here.
                        string valStr = current[nomVcamp] as string;
                        this.GetCamp(varId).ValStr = valStr;
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }
            this.ResetModificat();
        }

        /// <summary>
        /// Loads values as the four-argument overload does, then comments and operation lists from
        /// the second table. Both tables are keyed by the same code column name.
        /// </summary>
        public void SetDataset(System.Data.DataSet datas, string nomTaulaVcamp, string nomCodicamp, string nomVcamp, string nomTaulaOperacions, string nomOperacions, string nomComentari)
        {
            try
            {
                IEnumerator enumerator;
                System.Data.DataRow current;
                string varId;
                this.Reset();
                IEnumerator rows = datas.Tables[nomTaulaVcamp].Rows.GetEnumerator();
                rows.Reset();
                while (rows.MoveNext())
                {
                    current = rows.Current as System.Data.DataRow;
                    varId = "C" + current[nomCodicamp].ToString();
                    if (this.ExistVar(varId))
                    {
                        string valStr = current[nomVcamp] as string;
                        this.GetCamp(varId).ValStr = valStr;
                    }
                }
                enumerator = datas.Tables[nomTaulaOperacions].Rows.GetEnumerator();
                enumerator.Reset();
                while (enumerator.MoveNext())
                {
                    current = enumerator.Current as System.Data.DataRow;
                    varId = "C" + current[nomCodicamp].ToString();
                    if (this.ExistVar(varId))
                    {
                        string comentari = current[nomComentari] as string;
                        string operacions = current[nomOperacions] as string;
                        IValorCampExpr camp = this.GetCamp(varId);
                        camp.OperacionsComentari = comentari;
                        // Reverses OperacionsDesglos2String, e.g. "A|B|" gives ["A", "B"].
                        List<string> list = this.String2OperacionsDesglos(operacions);
                        camp.OperacionsDesglos = list;
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }
            this.ResetModificat();
        }

        /// <summary>
        /// Empties each field's text, comment and operation list, then lets the identifier fill the
        /// fields again; with no identifier that step is skipped.
        /// </summary>
        public void Reset()
        {
            IDictionaryEnumerator enumerator = this.campsValor.GetEnumerator();
            while (enumerator.MoveNext())
            {
                IValorCampExpr expr = enumerator.Value as IValorCampExpr;
                expr.ValStr = string.Empty;
                expr.OperacionsComentari = string.Empty;
                expr.OperacionsDesglos.Clear();
            }

            this.idForm?.OmpleCamps(this);
        }

        /// <summary>
        /// Clears every field's flag, which makes Modificat false until a field changes again.
        /// </summary>
        public void ResetModificat()
        {
            IDictionaryEnumerator enumerator = this.campsValor.GetEnumerator();
            while (enumerator.MoveNext())
            {
                (enumerator.Value as IValorCampExpr).Modificat = false;
            }
        }

        public IEntornDepuracio EntornDepuracio
        {
            get
            {
                return this.varEntornDepuracio;
            }
            set
            {
                this.varEntornDepuracio = value;
            }
        }

        /// <summary>
        /// The getter returns a copy, so changing it does not affect this form. The setter first
        /// lets the old identifier empty the fields, then stores a copy of the new one and lets it
        /// fill them; null leaves no identifier.
        /// </summary>
        public IIdFormul IdFormul
        {
            get
            {
                if (this.idForm != null)
                {
                    return this.idForm.Duplica();
                }
                return null;
            }
            set
            {
                if (this.idForm != null)
                {
                    this.idForm.BuidaCamps(this);
                }
                if (value != null)
                {
                    this.idForm = value.Duplica();
                }
                else
                {
                    this.idForm = null;
                }
                if (this.idForm != null)
                {
                    this.idForm.OmpleCamps(this);
                }
            }
        }

        public bool Modificable
        {
            get
            {
                return this.varModificable;
            }
            set
            {
                this.varModificable = value;
            }
        }

        public virtual IResFunctionMap ResMap
        {
            get
            {
                return this.varResMap;
            }
        }

        /// <summary>
        /// Unlike GetCamp, this uses the indexer directly; with the Dictionary the constructors
        /// create, an unknown name yields null.
        /// </summary>
        public virtual IVariableEvaluator GetVar(string varId)
        {
            return (this.campsValor[varId] as IVariableEvaluator);
        }

        /// <summary>
        /// Appends a pipe after every entry, so an empty list gives "" and ["A"] gives "A|".
        /// </summary>
        private string OperacionsDesglos2String(List<string> llistaOperacions)
        {
            StringBuilder builder = new StringBuilder();
            foreach (string str in llistaOperacions)
            {
                builder.Append(str);
                builder.Append('|');
            }
            return builder.ToString();
        }

        /// <summary>
        /// Splits on '|' and drops empty pieces, so trailing or doubled separators add nothing;
        /// null or empty input gives an empty list.
        /// </summary>
        private List<string> String2OperacionsDesglos(string operacions)
        {
            List<string> list = new List<string>();
            if (!string.IsNullOrEmpty(operacions))
            {
                string[] strArray = operacions.Split(new char[] { '|' });
                for (int i = 0; i < strArray.Length; i++)
                {
                    string item = strArray[i];
                    if (!string.IsNullOrEmpty(item))
                    {
                        list.Add(item);
                    }
                }
            }
            return list;
        }

        /// <summary>
        /// True as soon as any field reports a change; an empty form gives false.
        /// </summary>
        public bool Modificat
        {
            get
            {
                IDictionaryEnumerator enumerator = this.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    if ((enumerator.Value as IValorCampExpr).Modificat)
                    {
                        return true;
                    }
                }
                return false;
            }
        }

        /// <summary>
        /// Falls back to an empty string when no identifier is set.
        /// </summary>
        public string Descripcion
        {
            get
            {
                if (this.idForm != null)
                {
                    return this.idForm.Descripcion;
                }
                return "";
            }
        }
    }
}
