namespace BradeTo.GrafosTR.InfoTR2PDF
{
    /// <summary>
    /// Metodos de ayuda para obtener el tamaño en puntos de un mapa de bits.
    /// </summary>
    public static class BitmapExtensions
    {
        public static float GetWidthInPoints(this System.Drawing.Bitmap bitmap)
        {
            return bitmap.Width / bitmap.HorizontalResolution * 72f;
        }

        public static float GetHeightInPoints(this System.Drawing.Bitmap bitmap)
        {
            return bitmap.Height / bitmap.VerticalResolution * 72f;
        }
    }
}
