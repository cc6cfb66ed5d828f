namespace BradeTo.GrafosTR.InfoTR2PDF
{
    // Clase que utilizamos para la inserción de la imagen del TR en el PDF
    public class ApartadoImagen : Apartado
    {
        public byte[] Imagen { get; set; }

        public ApartadoImagen(byte[] imagen, bool saltoPagina)
            :base (saltoPagina)
        {
            Imagen = imagen;
        }
    }
}
