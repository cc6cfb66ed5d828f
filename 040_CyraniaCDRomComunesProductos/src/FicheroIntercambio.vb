Imports Cyrania.CDRom.Comunes.Datos.DataSets.Bd
Imports Galvelor.GARRATRA.EncriptadorDesencriptador
Imports System.IO
Imports Galvelor.GARRATRA.Zip
Imports System.Text
Public Class FicheroIntercambio

    ''' <summary>
    ''' Recupera el contenido de los productos de un fichero de intercabio creado previamente.
    ''' </summary>
    ''' <param name="rutaFicheroOrigen">Ruta completa del fichero de intercambio</param>
    ''' <param name="cif">Cif de la CA que realiza la operación de importación</param>
    ''' <param name="codigo">Código de la delegación</param>
    ''' <returns>Listado de productos</returns>
    Public Shared Function RecuperaContenido(ByVal rutaFicheroOrigen As String, ByVal cif As String, ByVal codigo As String) As List(Of datosProducto)

        Dim listaProductos As New List(Of datosProducto)
        Dim tipo As String
        Dim desencriptador As New Desencriptador()

        If Not File.Exists(rutaFicheroOrigen) Then
            Throw New Exception(String.Format(My.Resources.Missatges.FicheroNoEncontrado, rutaFicheroOrigen))
        End If

        Try

            Dim dicOrigen As Dictionary(Of String, Byte()) = MemoryZip.DesComprime(File.ReadAllBytes(rutaFicheroOrigen))
            For Each fichero As KeyValuePair(Of String, Byte()) In dicOrigen

                tipo = Path.GetDirectoryName(fichero.Key)
                Select Case tipo.ToUpper()

                    Case Constantes.cDirectorioDuplicado
                        listaProductos.Add(New datosProducto(eTipoProducto.Duplicado, desencriptador.desencriptarMemoriaCYRANIA3DES(cif, codigo, fichero.Value)))

                    Case Constantes.cDirectorioPregrabado
                        listaProductos.Add(New datosProducto(eTipoProducto.Pregrabado, desencriptador.desencriptarMemoriaCYRANIA3DES(cif, codigo, fichero.Value)))

                    Case Constantes.cDirectorioEstudioSinCifrar
                        listaProductos.Add(New datosProducto(eTipoProducto.Estudio, fichero.Value))

                    Case Constantes.cDirectorioEstudioCifrado
                        listaProductos.Add(New datosProducto(eTipoProducto.EstudioCifrado, desencriptador.desencriptarMemoriaCYRANIA3DES(cif, codigo, fichero.Value)))

                    Case Else
                        Throw New Exception(String.Format(My.Resources.Missatges.TipoDeProductoNoTratable, tipo))

                End Select

            Next

            Return listaProductos

        Catch ex As Exception

            Throw

        End Try


    End Function

    ''' <summary>
    ''' A partir de un producto (de tipo duplicado o pregrabado) calcula su dataset correspondiente.
    ''' </summary>
    Public Shared Function Producto2DsClaveValor(ByVal producto As datosProducto) As DSTClaveValor

        'Si es duplicado o pregrabado recupremos
        If producto.tipoProducto <> eTipoProducto.Pregrabado AndAlso producto.tipoProducto <> eTipoProducto.Duplicado Then
            Throw New Exception(My.Resources.Missatges.ProductoNoEsperado)
        End If

        'Deserializamos el dataset al fichero, pero antes cargamos el contenido
        'Podemos encontrarnos que no se haya podido crear el fichero de disquete por falta de contenido en el estudio
        'En este caso creamos un ds vacio
        Dim contenido As String = System.Text.Encoding.Default.GetString(producto.contenido)
        Dim dsClave As DSTClaveValor
        Try

            dsClave = New DSTClaveValor()
            DSTClaveValor.DeserializaComp(contenido, dsClave)
            Return dsClave

        Catch ex As Exception

            dsClave = DSTClaveValor.CrearDS(contenido)
            Return dsClave

        End Try

    End Function

    ''' <summary>
    ''' Genera un fichero de intercambio a partir de un contenido en memoria
    ''' </summary>
    ''' <param name="listaProductos">Listado de productos a incluir en el fichero</param>
    ''' <param name="cif">Cif de la CA</param>
    ''' <param name="codigo">Código de la delegación</param>
    Public Shared Function GeneraContenidoMem(ByVal listaProductos As List(Of datosProducto), ByVal cif As String, ByVal codigo As String) As Byte()

        Dim rutaFichero As String
        Dim ficheroCod() As Byte
        Dim ficheroEnc As String

        Dim encriptador As New Encriptador()
        Dim contenidoMem As New Dictionary(Of String, Byte())
        Dim dicContadores As New Dictionary(Of eTipoProducto, Integer)
        Dim existeCompartidos As Boolean = False

        'Primero miramos si existen mas de un mismo tipo de producto. En ese caso hay que insertarles un número
        For Each producto As datosProducto In listaProductos

            If dicContadores.ContainsKey(producto.tipoProducto) Then
                existeCompartidos = True
                Exit For
            Else
                Call dicContadores.Add(producto.tipoProducto, 1)
            End If

        Next

        'Creamos los zips de duplicados y pregrabados
        Dim num As Integer = 1
        For Each producto As datosProducto In listaProductos

            Select Case producto.tipoProducto

                Case eTipoProducto.Pregrabado

                    'Dialogo entre dos pregrabados...
                    If existeCompartidos Then
                        ficheroEnc = String.Format(Constantes.cNombreFicheroDupliPre, num)
                        num += 1
                    Else
                        ficheroEnc = String.Format(Constantes.cNombreFicheroDupliPre, String.Empty)
                    End If
                    rutaFichero = Path.Combine(Constantes.cDirectorioPregrabado, ficheroEnc)
                    ficheroCod = encriptador.encriptarMemoriaCYRANIA3DES(cif, codigo, producto.contenido)
                    contenidoMem.Add(rutaFichero, ficheroCod)

                Case eTipoProducto.Duplicado

                    'Dialogo entre dos duplicados
                    If existeCompartidos Then
                        ficheroEnc = String.Format(Constantes.cNombreFicheroDupliPre, num)
                        num += 1
                    Else
                        ficheroEnc = String.Format(Constantes.cNombreFicheroDupliPre, String.Empty)
                    End If
                    rutaFichero = Path.Combine(Constantes.cDirectorioDuplicado, ficheroEnc)
                    ficheroCod = encriptador.encriptarMemoriaCYRANIA3DES(cif, codigo, producto.contenido)
                    contenidoMem.Add(rutaFichero, ficheroCod)

                Case eTipoProducto.Estudio

                    'Dialogo entre dos estudios sin cifrar...
                    If existeCompartidos Then
                        ficheroEnc = String.Format(Constantes.cNombreFicheroEstudio, num)
                        num += 1
                    Else
                        ficheroEnc = String.Format(Constantes.cNombreFicheroEstudio, String.Empty)
                    End If
                    rutaFichero = Path.Combine(Constantes.cDirectorioEstudioSinCifrar, ficheroEnc)
                    ficheroCod = producto.contenido
                    contenidoMem.Add(rutaFichero, ficheroCod)

                Case eTipoProducto.EstudioCifrado

                    'Dialogo entre dos estudios cifrados...
                    If existeCompartidos Then
                        ficheroEnc = String.Format(Constantes.cNombreFicheroEstudio, num)
                        num += 1
                    Else
                        ficheroEnc = String.Format(Constantes.cNombreFicheroEstudio, String.Empty)
                    End If
                    rutaFichero = Path.Combine(Constantes.cDirectorioEstudioCifrado, ficheroEnc)
                    ficheroCod = encriptador.encriptarMemoriaCYRANIA3DES(cif, codigo, producto.contenido)
                    contenidoMem.Add(rutaFichero, ficheroCod)

            End Select

        Next

        'Comprimimos todo el contenido
        Return MemoryZip.Comprime(contenidoMem, 1)

    End Function

    ''' <summary>
    ''' A partir de un dsClaveValor genera un producto (duplicado o pregrabado)
    ''' </summary>
    ''' <param name="ds">Dataset a importar</param>
    ''' <remarks>Si el param esPregrabado es verdadero, genera pregrabado, 
    ''' en caso de ser falso genera duplicado.
    ''' </remarks>
    Public Shared Function DsClaveValor2Producto(ByVal ds As DSTClaveValor, ByVal esPregrabado As Boolean) As datosProducto

        Dim tipo As eTipoProducto

        'Configuramos el tipo segun esPregrabado
        If esPregrabado Then
            tipo = eTipoProducto.Pregrabado
        Else
            tipo = eTipoProducto.Duplicado
        End If

        'Montamos el producto que va a la BD
        Dim enviar() As Byte = System.Text.Encoding.Default.GetBytes(ds.SerializaComp)
        Return New datosProducto(tipo, enviar)

    End Function


End Class
