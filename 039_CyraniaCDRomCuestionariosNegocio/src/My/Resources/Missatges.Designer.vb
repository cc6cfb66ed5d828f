Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  Una clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Missatges
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Cuestionarios.Negocio.Missatges", GetType(Missatges).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
        '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Los años de inicio y fin de los cuestionarios no son compatibles..
        '''</summary>
        Friend Shared ReadOnly Property AnyosCuestionariosIncorrectos() As String
            Get
                Return ResourceManager.GetString("AnyosCuestionariosIncorrectos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se encuentra la categoria en la ruta pasada.
        '''</summary>
        Friend Shared ReadOnly Property CategoriaNoEncontrada() As String
            Get
                Return ResourceManager.GetString("CategoriaNoEncontrada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El CI especificado ya existe en el fichero de configuración. No se sobreescribe..
        '''</summary>
        Friend Shared ReadOnly Property CIFIFicheroExistenteConfiguracion() As String
            Get
                Return ResourceManager.GetString("CIFIFicheroExistenteConfiguracion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El CI especificado no existe en el fichero de configuración..
        '''</summary>
        Friend Shared ReadOnly Property CIFInexistenteFicheroConfiguracion() As String
            Get
                Return ResourceManager.GetString("CIFInexistenteFicheroConfiguracion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Se ha producido un error al generar el fichero cifrado y comprimido..
        '''</summary>
        Friend Shared ReadOnly Property Compresion_ErrorComprimiendoFichero() As String
            Get
                Return ResourceManager.GetString("Compresion_ErrorComprimiendoFichero", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Error durante la copia de los ficheros de envío..
        '''</summary>
        Friend Shared ReadOnly Property CopiaFicherosEnvioError() As String
            Get
                Return ResourceManager.GetString("CopiaFicherosEnvioError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a En el fichero de copia de datos de empresa aparece en campo &quot;CONTENIDO&quot; además de los XML esperados..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadContenidoNoEsperado() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadContenidoNoEsperado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Se ha producido un error al analizar el cuestionario original y el recuperado..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadErrorAnalizando() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadErrorAnalizando", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Se ha producido un error al generar un fichero de copia de seguridad..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadErrorGenerando() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadErrorGenerando", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Se ha producido un error al generar el fichero con datos de cuestionarios antiguos recuperados por el plugin..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadErrorRecuperando() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadErrorRecuperando", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El fichero no existe..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadFicheroNoExiste() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadFicheroNoExiste", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El formato de fichero de cuestionarios generado no es el esperado..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadFormatoIncorrectoCuestionario() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadFormatoIncorrectoCuestionario", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El formato de fichero generado no es el esperado. No se puede importar..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadFormatoIncorrectoEmpresas() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadFormatoIncorrectoEmpresas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El valor de tipo o subtipo del cuestionario no coinciden..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadNoCoincidenSubtipos() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadNoCoincidenSubtipos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se encuentra la empresa que se quiere actualizar en la copia de seguridad..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadNoContieneEmpresa() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadNoContieneEmpresa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No hay datos de cuestionario en la copia de seguridad que se quiere importar..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadNoDatosCuestionario() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadNoDatosCuestionario", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No hay información de ninguna empresa. No se puede importar..
        '''</summary>
        Friend Shared ReadOnly Property CopiaSeguridadNoInfoEmpresas() As String
            Get
                Return ResourceManager.GetString("CopiaSeguridadNoInfoEmpresas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a &lt;Datos de presentación.
        '''</summary>
        Friend Shared ReadOnly Property DatosCuestionarioNoCargados() As String
            Get
                Return ResourceManager.GetString("DatosCuestionarioNoCargados", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se han podido obtener los datos de la empresa.
        '''</summary>
        Friend Shared ReadOnly Property DatosEmpresaNoCargados() As String
            Get
                Return ResourceManager.GetString("DatosEmpresaNoCargados", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El directorio especificado no existe o está inaccesible..
        '''</summary>
        Friend Shared ReadOnly Property DirectorioEspecificadoInaccesible() As String
            Get
                Return ResourceManager.GetString("DirectorioEspecificadoInaccesible", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se ha podido crear el directorio temporal..
        '''</summary>
        Friend Shared ReadOnly Property DirectorioTemporalErrorCreando() As String
            Get
                Return ResourceManager.GetString("DirectorioTemporalErrorCreando", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se han podido obtener los datos del cuestionario.
        '''</summary>
        Friend Shared ReadOnly Property DocumentosCuestionarioNoCargados() As String
            Get
                Return ResourceManager.GetString("DocumentosCuestionarioNoCargados", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Se ha producido un error al encriptar el fichero..
        '''</summary>
        Friend Shared ReadOnly Property Encriptacion_ErrorEncriptandoFichero() As String
            Get
                Return ResourceManager.GetString("Encriptacion_ErrorEncriptandoFichero", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El valor de entrada al trimestre actual no existe en el fichero de configuración..
        '''</summary>
        Friend Shared ReadOnly Property EntradaTrimestreActualInexistenteFicheroConfiguracion() As String
            Get
                Return ResourceManager.GetString("EntradaTrimestreActualInexistenteFicheroConfiguracion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Estableciendo de datos el estado AGREGANDO_DATOS, atendidas las validaciones.
        '''</summary>
        Friend Shared ReadOnly Property EstablecerProcColaboracion_Error() As String
            Get
                Return ResourceManager.GetString("EstablecerProcColaboracion_Error", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El fichero está abierto..
        '''</summary>
        Friend Shared ReadOnly Property FicheroAdjuntoAbiertoBloqueo() As String
            Get
                Return ResourceManager.GetString("FicheroAdjuntoAbiertoBloqueo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El fichero no puede ser modificado. (El usuario no tiene permiso de escritura).
        '''</summary>
        Friend Shared ReadOnly Property FicheroAdjuntoNoEscribible() As String
            Get
                Return ResourceManager.GetString("FicheroAdjuntoNoEscribible", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se puede leer el fichero origen. (El fichero debe existir y el usuario debe tener permiso de lectura).
        '''</summary>
        Friend Shared ReadOnly Property FicheroAdjuntoOrigenNoLeible() As String
            Get
                Return ResourceManager.GetString("FicheroAdjuntoOrigenNoLeible", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No existe el fichero especificado con campos adicionales de la empresa..
        '''</summary>
        Friend Shared ReadOnly Property FicheroIncluirEnvioNoExiste() As String
            Get
                Return ResourceManager.GetString("FicheroIncluirEnvioNoExiste", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El fichero especificado no existe: {0} en el trimestre {1}.
        '''</summary>
        Friend Shared ReadOnly Property FicheroIncluirEnvioNoExisteTrim() As String
            Get
                Return ResourceManager.GetString("FicheroIncluirEnvioNoExisteTrim", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se soporta el intercambio de datos entre cuestionarios de distintos productos..
        '''</summary>
        Friend Shared ReadOnly Property FicheroIntercambioConVariosProductos() As String
            Get
                Return ResourceManager.GetString("FicheroIntercambioConVariosProductos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se puede realizar el intercambio porque no hay ningún cuestionario de referencia disponible..
        '''</summary>
        Friend Shared ReadOnly Property FicheroIntercambioSinProductos() As String
            Get
                Return ResourceManager.GetString("FicheroIntercambioSinProductos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se encuentra el fichero .
        '''</summary>
        Friend Shared ReadOnly Property FicheroNoEncontrado() As String
            Get
                Return ResourceManager.GetString("FicheroNoEncontrado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Valor numérico no válido. .
        '''</summary>
        Friend Shared ReadOnly Property FormatoNumericoNoValidoEnXBRL() As String
            Get
                Return ResourceManager.GetString("FormatoNumericoNoValidoEnXBRL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El identificador del cuestionario no está completo. No se puede especificar el tipo.
        '''</summary>
        Friend Shared ReadOnly Property IDInstCuestNoCompleto() As String
            Get
                Return ResourceManager.GetString("IDInstCuestNoCompleto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Se intenta acceder a un indice de nodo fuera de su rango..
        '''</summary>
        Friend Shared ReadOnly Property IndiceNodoFueraRango() As String
            Get
                Return ResourceManager.GetString("IndiceNodoFueraRango", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se ha podido marcar el trimestre para envio.
        '''</summary>
        Friend Shared ReadOnly Property MarcarTrimestreEnvio_Error() As String
            Get
                Return ResourceManager.GetString("MarcarTrimestreEnvio_Error", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Se ha encontrado más de un nodo (Claus, Opcions, Camps ...) de los que indica la configuración prevista para el mismo..
        '''</summary>
        Friend Shared ReadOnly Property MasDeUnNodeEncontrado() As String
            Get
                Return ResourceManager.GetString("MasDeUnNodeEncontrado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El producto especificado en el fichero no coincide con el esperado..
        '''</summary>
        Friend Shared ReadOnly Property ProductoNoEsperado() As String
            Get
                Return ResourceManager.GetString("ProductoNoEsperado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a La ruta para acceso a los datos del cuestionario no existe.
        '''</summary>
        Friend Shared ReadOnly Property RutaDatosCuestionariosInexistente() As String
            Get
                Return ResourceManager.GetString("RutaDatosCuestionariosInexistente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a La ruta para acceso a los datos de empresa no existe. .
        '''</summary>
        Friend Shared ReadOnly Property RutaDatosEmpresaInexistente() As String
            Get
                Return ResourceManager.GetString("RutaDatosEmpresaInexistente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No se está especificando el subtipo de cuestionario. No se puede completar la acción..
        '''</summary>
        Friend Shared ReadOnly Property SubtipoCuestionarioNoDefinido() As String
            Get
                Return ResourceManager.GetString("SubtipoCuestionarioNoDefinido", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El tipo de cuestionario no puede tratarse con la aplicación..
        '''</summary>
        Friend Shared ReadOnly Property TipoCuestionarioNoTratatable() As String
            Get
                Return ResourceManager.GetString("TipoCuestionarioNoTratatable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Las entidades que treguen 1 y 4 trimestres no pueden enviar la información anual por Sede-e..
        '''</summary>
        Friend Shared ReadOnly Property TrimestreEnteUnoYCuatro() As String
            Get
                Return ResourceManager.GetString("TrimestreEnteUnoYCuatro", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
