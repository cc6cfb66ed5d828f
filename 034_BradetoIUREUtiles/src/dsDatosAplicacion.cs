/*
 * Defines a typed DataSet named dsDatosAplicacion with a single table, Datos, of update-check and
 * proxy settings. The constructor creates that table and registers it in Tables. DatosDataTable
 * defines the eight columns and, through its two overrides, makes every row it creates a DatosRow,
 * whose properties read and write the columns by name. AddDatosRow fills a new row from eight
 * values given in column order and appends it.
 */
using System;
using System.Data;

namespace Bradeto.IURE.Utiles
{
    /// <summary>
    /// Datos de la aplicación que se guardan en ds.xml: una fila con la configuración de la comprobación
    /// de versiones y del proxy.
    /// </summary>
    public class dsDatosAplicacion : DataSet
    {
        private readonly DatosDataTable tablaDatos;

        public dsDatosAplicacion()
        {
            DataSetName = "dsDatosAplicacion";
            // DataSetName and Namespace give the root element name and its XML namespace when the
            // set is written or read as XML.
            Namespace = "http://tempuri.org/dsDatosAplicacion.xsd";
            tablaDatos = new DatosDataTable();
            Tables.Add(tablaDatos);
        }

        public DatosDataTable Datos
        {
            get { return tablaDatos; }
        }

        public class DatosDataTable : DataTable
        {
            public DatosDataTable() : base("Datos")
            {
                // AddDatosRow's ItemArray follows this column order, so inserting or reordering a
                // column shifts every value after it into the wrong column.
                Columns.Add("DiasActualizacion", typeof(int));
                Columns.Add("FechaUltimaComprobacion", typeof(DateTime));
                Columns.Add("VerificarActualizaciones", typeof(bool));
                Columns.Add("UsuarioProxy", typeof(string));
                Columns.Add("DireccionProxy", typeof(string));
                Columns.Add("PuertoProxy", typeof(string));
                Columns.Add("FechaUltimaComprobacionBatch", typeof(DateTime));
                Columns.Add("UltimaVersionWeb", typeof(string));
            }

            public DatosRow this[int index]
            {
                // Throws IndexOutOfRangeException when no row exists at that position, e.g. index
                // 0 on an empty table.
                get { return (DatosRow)Rows[index]; }
            }

            public DatosRow AddDatosRow(int DiasActualizacion, DateTime FechaUltimaComprobacion, bool VerificarActualizaciones, string UsuarioProxy,
                                        string DireccionProxy, string PuertoProxy, DateTime FechaUltimaComprobacionBatch, string UltimaVersionWeb)
            {
                DatosRow fila = (DatosRow)NewRow();
                fila.ItemArray = new object[] { DiasActualizacion, FechaUltimaComprobacion, VerificarActualizaciones, UsuarioProxy,
                                                DireccionProxy, PuertoProxy, FechaUltimaComprobacionBatch, UltimaVersionWeb };
                Rows.Add(fila);
                return fila;
            }

            /// <summary>
            /// GetRowType and NewRowFromBuilder make NewRow produce a DatosRow, which the casts in
            /// AddDatosRow and in the indexer depend on.
            /// </summary>
            protected override Type GetRowType()
            {
                return typeof(DatosRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new DatosRow(builder);
            }
        }

        public class DatosRow : DataRow
        {
            internal DatosRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Each getter casts the stored object directly. A column left null holds DBNull, and
            /// casting it throws InvalidCastException, so test it first with IsNull on the row; the
            /// batch date has its own helper for this.
            /// </summary>
            public int DiasActualizacion { get { return (int)this["DiasActualizacion"]; } set { this["DiasActualizacion"] = value; } }
            public DateTime FechaUltimaComprobacion { get { return (DateTime)this["FechaUltimaComprobacion"]; } set { this["FechaUltimaComprobacion"] = value; } }
            public bool VerificarActualizaciones { get { return (bool)this["VerificarActualizaciones"]; } set { this["VerificarActualizaciones"] = value; } }
            public string UsuarioProxy { get { return (string)this["UsuarioProxy"]; } set { this["UsuarioProxy"] = value; } }
            public string DireccionProxy { get { return (string)this["DireccionProxy"]; } set { this["DireccionProxy"] = value; } }
            public string PuertoProxy { get { return (string)this["PuertoProxy"]; } set { this["PuertoProxy"] = value; } }
            public DateTime FechaUltimaComprobacionBatch { get { return (DateTime)this["FechaUltimaComprobacionBatch"]; } set { this["FechaUltimaComprobacionBatch"] = value; } }
            public string UltimaVersionWeb { get { return (string)this["UltimaVersionWeb"]; } set { this["UltimaVersionWeb"] = value; } }

            public bool IsFechaUltimaComprobacionBatchNull()
            {
                return IsNull("FechaUltimaComprobacionBatch");
            }
        }
    }
}
