namespace BradeTo.GrafosTR.InfoTR2PDF
{
    public class Apartado
    {
        /// <summary>
        /// Se trata de un campo que determina la separacion con el apartado anterior. 
        /// </summary>
        public const int SEPARACION_CON_APARTADO_ANTERIOR_POR_DEFECTO = 20;

        /// <summary>
        /// Representa la altura del apartado de tipo campo o parrafo
        /// </summary>
        public const int ALTURA_TITULO_POR_DEFECTO = 60;

        #region Campos

        public const int MARGEN_INTERIOR_IZQUIERDO = 5;
        public const int MARGEN_INTERIOR_DERECHO = 5;
        public const int MARGEN_ENTRE_CAMPOS = 5;
        public const int SEPARACION_ENTRE_LINEAS = 5;

        #endregion /Campos

        #region Public Properties
        public bool SaltoPagina { get; set; }
        public int SeparacionSuperior { get; set; }
        #endregion

        protected Apartado(bool saltoPagina)
        {
            SaltoPagina = saltoPagina;
            SeparacionSuperior = SEPARACION_CON_APARTADO_ANTERIOR_POR_DEFECTO;
        }
    }
}
