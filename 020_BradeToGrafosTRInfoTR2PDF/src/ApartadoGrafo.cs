namespace BradeTo.GrafosTR.InfoTR2PDF
{
    // Clase que utilizamos para la inserción de la imagen del grafo en el PDF
    public class ApartadoGrafo : Apartado
    {
        public float Altura;
        public System.Drawing.Bitmap ImgTB;
        public System.Drawing.Bitmap ImgLR;

        public ApartadoGrafo(string titulo, System.Drawing.Bitmap bmpTB, System.Drawing.Bitmap bmpLR, float altura, bool saltoPagina)
            :base (saltoPagina)
        {
            ImgTB = bmpTB;
            ImgLR = bmpLR;
            Altura = altura;
        }


    }
}
