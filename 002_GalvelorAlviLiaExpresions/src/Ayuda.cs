using System;
using System.Collections.Generic;

namespace Galvelor.AlviLia.Expresions
{
    /// <summary>
    /// Para implementar nuevas funciones, usaremos la clase definida 
    /// para operadores que nos obliga a declarar la siguiente 
    /// información de ayuda:
    /// 
    /// Nombre
    /// Descripcion
    /// Parámetros
    /// Tipos de los valores retornados por las funciones que nos 
    /// encontremos en la expresión.
    /// El formato de la clase donde definimos la ayuda de la nueva 
    /// función, sería el siguiente:
    /// 
    ///     Ayuda ayudaM;
    ///     ayudaM = new Ayuda();
    ///     ayudaM.Nombre = "INDICADORPARAMETRO";
    ///     ayudaM.Descripcion = "Función que espera dos parámetros de 
    ///     ///tipo fecha.";
    ///     ayudaM.AnadirParametro("par1", "Valor 1 a comparar", 
    ///       ETipoParametro.e_FECHA, true,null);
    ///     ayudaM.AnadirParametro("par2", "Valor 2 a comparar", 
    ///       ETipoParametro.e_FECHA, false,"2001/01/01");
    ///     ayudaM.AnadirRetorno("Devuelve cierto o 
    ///       falso", ETipoParametro.e_BOLEANO);
    /// </summary>
    public class Ayuda
    {
        private class AyudaParametro
        {
            public string nombre;
            public string descripcion;
            public ETipoParametro tipo;
            public bool obligatorio;
            public string valordefecto;
        }

        private string nombre;
        private string descripcion;

        private string descfuncpars;


        private List<AyudaParametro> parametros;
        private AyudaParametro retorno;

        private string remarks;
        private string ejemplo;

        public Ayuda()
        {
            nombre = "";
            descripcion = "";
            descfuncpars = "";

            remarks = "";
            ejemplo = "";
            parametros = new List<AyudaParametro>();
        }

        /// <summary>
        /// Nombre de la función
        /// </summary>
        public string Nombre
        {
            get 
            { 
                return nombre; 
            }
            set
            {
                nombre = value;
            }
        }

        /// <summary>
        /// Descripcion de la función
        /// </summary>
        public string Descripcion
        {
            get 
            { 
                return descripcion; 
            }
            set
            {
                descripcion = value;
            }
        }

        /// <summary>
        /// Descripción de los campos de los parámetros de las funciones.
        /// </summary>
        public string DescripcionFuncPars
        {
            get
            {
                return descfuncpars;
            }
            set
            {
                descfuncpars = value;
            }
        }

        /// <summary>
        /// Descripción de la función
        /// </summary>
        public string Remarks
        {
            get 
            { 
                return remarks; 
            }
            set
            {
                remarks = value;
            }
        }

        /// <summary>
        /// Ejemplo de uso de la función
        /// </summary>
        public string Ejemplo
        {
            get 
            { 
                return ejemplo; 
            }
            set
            {
                ejemplo = value;
            }
        }


        /// <summary>
        /// Añade a la descripción de la función los datos de un nuevo parámetro.
        /// </summary>
        /// <param name="nom">Nombre del parámetro</param>
        /// <param name="desc">Descripción sobre el parámetro</param>
        /// <param name="tipo">Tipo de datos del parámetro</param>
        /// <param name="obligatorio">Se indica si el parámetro es obligatorio
        /// o no. En el caso de no serlo especificamos un valor por omisión.</param>
        /// <param name="valordefecto">Valor por omisión del parámetro</param>
        public void AnadirParametro(string nom, string desc, ETipoParametro tipo, 
                                    bool obligatorio, string valordefecto)
        {
            AyudaParametro par = new AyudaParametro();
            par.nombre = nom;
            par.descripcion = desc;
            par.tipo = tipo;
            par.obligatorio = obligatorio;
            par.valordefecto = valordefecto;

            parametros.Add(par);
        }

        /// <summary>
        /// Obtiene el número de parámetros de la función.
        /// </summary>
        public int ObtenerNumeroParametros()
        {
            return parametros.Count;
        }

        /// <summary>
        /// Dado un parámetro de la función (en orden), devuelve los datos sobre él.
        /// </summary>
        /// <param name="numpar">Numero de parámetro a usar. El primero es el 0.</param>
        /// <param name="nom">Devuelve el nombre del parámetro.</param>
        /// <param name="desc">Devuelve la descripción del parámetro.</param>
        /// <param name="tipo">Devuelve el tipo del parámetro.</param>
        /// <param name="obligatorio">Parámetro obligatorio o no.</param>
        /// <param name="valordefecto">Valor por omisión del parámetro.</param>
        /// <returns>Cierto si ha podido encontrar el parámetro número numpar y
        /// la función devuelve a true en los datos nom, desc, tipo, obligatorio 
        /// y valordefecto.</returns>
        public bool ObtenerParametro(int numpar, ref string nom, ref string desc, 
                                    ref ETipoParametro tipo, ref bool obligatorio, 
                                    ref string valordefecto)
        {
            nom = "";
            desc = "";
            tipo = ETipoParametro.e_NODEFINIDO;
            obligatorio = false;
            valordefecto = "";
            if (numpar >= 0 && numpar < parametros.Count)
            {
                AyudaParametro par = parametros[numpar];
                nom = par.nombre;
                desc = par.descripcion;
                tipo = par.tipo;
                obligatorio = par.obligatorio;
                valordefecto = par.valordefecto;
                return true;
            }

            return false;
        }


        /// <summary>
        /// Añadimos a la descripción el parámetro de retorno de la función.
        /// </summary>
        /// <param name="desc">Descripción sobre el parámetro de retorno.</param>
        /// <param name="tipo">Tipo de datos del parámetro de retorno.</param>
        public void AnadirRetorno(string desc, ETipoParametro tipo)
        {
            if (retorno == null)
            {
                retorno = new AyudaParametro();
            }
            retorno.descripcion = desc;
            retorno.tipo = tipo;
        }


        /// <summary>
        /// Obtenemos el parámetro de retorno de la función.
        /// </summary>
        /// <param name="desc">Descripción sobre el parámetro de retorno.</param>
        /// <param name="tipo">Tipo de datos del parámetro de retorno.</param>
        /// <returns>Cierto si hay parámetro de retorno y falso en caso contrario.</returns>
        public bool ObtenerRetorno(ref string desc, ref ETipoParametro tipo)
        {
            desc = "";
            tipo = ETipoParametro.e_NODEFINIDO;

            if (retorno != null)
            {
                desc = retorno.descripcion;
                tipo = retorno.tipo;
                return true;
            }

            return false;
        }

    }

}
