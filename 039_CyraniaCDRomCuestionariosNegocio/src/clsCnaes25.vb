Imports System.Text
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Depuracion.Formularios
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Cyrania.CDRom.Depuracion.Formularios.Cache
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem
Imports Galvelor.AlviLia.MiroRen

''' <summary>
''' Shared cache of activity codes, built once per process and reused by every later
''' questionnaire.
''' </summary>
Public Class clsCnaes25
    Private Shared listaCnaes25 As New List(Of String)
    Private Shared codigosCnaes25 As New Dictionary(Of String, Integer)
    Private Shared diccCnaeDesc25 As New Dictionary(Of String, String)

    ''' <summary>
    ''' Cargar las listas de CNAEs(actividades) en el combo necesario
    ''' </summary>
    ''' <param name="idCuest"></param>
    ''' <remarks></remarks>
    ''' 
    Public Shared Sub CargarListaCnaes(ByVal idCuest As IDInstCuest)
        'Cargamos como diccionario de cada CLAU_INTERNA(realmente aquí coge solo la primera, si hubiera más de una)
        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" AndAlso idCuest.COD_EJERCICIO >= 2024 Then
            Dim form As Formul
            Dim camp As Camp

            Dim str As StringBuilder = New StringBuilder

            ' The cache is loaded only while the list is empty, so once it is filled, later
            ' calls only assign the list to the form.
            If listaCnaes25.Count = 0 Then
                ' The dictionaries are cleared too, since a load that stopped before the first
                ' list item may have left entries in them.
                listaCnaes25.Clear()
                codigosCnaes25.Clear()
                diccCnaeDesc25.Clear()

                'se debe cargar la 1º vez que se accede a un CBA a partir de 2024
                Dim listaJerarquiaCNAEs As DSTJerarquiaAAEE
                listaJerarquiaCNAEs = clsDatosGlobales.Cnaes25

                Dim cod25 As Integer
                Dim cod25Str As String
                Dim codSector25 As Integer
                Dim desc25 As String
                For Each jerarquia As DSTJerarquiaAAEE.GEM_JERARQUIA_AAEERow In listaJerarquiaCNAEs.GEM_JERARQUIA_AAEE.Rows
                    ' A non-numeric CNAE throws here. Leading zeros are dropped and then
                    ' restored by padding, e.g. "0111" gives 111 and then "0111".
                    cod25 = Convert.ToInt32(jerarquia.CNAE)
                    cod25Str = cod25.ToString.PadLeft(4, "0"c)
                    codSector25 = Convert.ToInt32(jerarquia.CNAE.Substring(0, 2))
                    If Not codigosCnaes25.ContainsKey(cod25Str) Then
                        codigosCnaes25.Add(key:=cod25Str, value:=cod25)
                    End If
                    str.Append(cod25Str)
                    str.Append(" - ")
                    'Datos del G.Sector
                    If Not jerarquia.IsGSECTORNull Then
                        str.Append(jerarquia.GSECTOR)
                        str.Append(") ")
                        If Not jerarquia.IsNOMBRE_LARGO_GSECTORNull Then
                            str.Append(TransformarDescripcion(jerarquia.NOMBRE_LARGO_GSECTOR))
                        End If
                        ' The "|" separates the lines drawn for one dropdown entry.
                        str.Append("|") 'separador para pintar 2 filas
                    End If

                    'Datos del Sector
                    If Not jerarquia.IsSECTORNull Then
                        str.Append(jerarquia.SECTOR)
                        str.Append(") ")
                        If Not jerarquia.IsNOMBRE_LARGO_SECTORNull Then
                            str.Append(TransformarDescripcion(jerarquia.NOMBRE_LARGO_SECTOR))
                        End If
                        str.Append("|")
                    End If

                    'especifico del CNAE25
                    str.Append(cod25Str.Substring(0, 2))
                    str.Append(".")
                    str.Append(cod25Str.Substring(2))
                    str.Append(" : ")
                    desc25 = ""
                    If Not jerarquia.IsNOMBRE_LARGO_CNAENull Then
                        desc25 = TransformarDescripcion(jerarquia.NOMBRE_LARGO_CNAE)
                        str.Append(TransformarDescripcion(jerarquia.NOMBRE_LARGO_CNAE))
                    End If
                    ' List order follows the row order of the hierarchy table.
                    listaCnaes25.Add(str.ToString)
                    ' As in the code dictionary, a repeated code keeps its first description.
                    If Not diccCnaeDesc25.ContainsKey(cod25Str) Then diccCnaeDesc25.Add(key:=cod25Str, value:=desc25)
                    str.Remove(0, str.Length)
                Next
            End If
            ' This runs on every call, so each newly opened form gets the list even when the
            ' cache is already loaded.
            form = GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(idCuest, True)
            'Cargar la lista-desplegable cuando hay un desplegable que apunta a la forma antigua
            For Each form25 As String In clsDatosGlobales.ListaClavesCnae25
                ' Fields that this form lacks return Nothing and are skipped.
                camp = form.GetCamp(0, form25)
                If camp IsNot Nothing Then
                    ' Every field gets the same shared list instance.
                    camp.SetDiccionari(listaCnaes25, False)
                End If
            Next
        End If
    End Sub


    ''' <summary>
    '''"mira si el código cnae recibido es válido(existe en la lista de cnaes anteriormente rellenada)"
    ''' </summary>
    ''' <param name="codigoCnae">es un código cnae25</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ExisteCnae(ByVal codigoCnae As String) As Boolean

        Dim salida As Boolean
        Dim valor As Integer
        ' Needs the exact 4-character padded key, so "111" fails where "0111" passes. It
        ' always returns False until CargarListaCnaes has filled the cache.
        If Integer.TryParse(codigoCnae, valor) AndAlso (codigosCnaes25.ContainsKey(codigoCnae)) Then
            'Validar que es un código numérico correcto
            salida = True
        Else
            salida = False
        End If
        Return salida
    End Function

    ''' <summary>
    ''' Devuelve la lista de CNAEs
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DameListaCnaes() As List(Of String)
        ' Returns the cache itself. Emptying it makes the next CargarListaCnaes reload.
        Return listaCnaes25
    End Function

    ''' <summary>
    ''' devuelve los codigos cnae25(4 carac.) correspondientes a un cnae09
    ''' si el cnae09 no tiene equivalentes se devuelve lista vacía(aunque no debería pasar ya que los de 2009 que quedan por asignar jamás se deberán elegir en el 2024)
    ''' </summary>
    ''' <param name="codCNAE09"></param>
    ''' <returns></returns>
    ''' 
    Public Shared Function Cnae9ACnae25(ByVal codCNAE09 As String) As List(Of String)
        'en la lectura del fichero de configuración se carga en un diccionario las los 4 carac. de los cnae09 
        'existen que contienen claves cnaes25 a las que están asociadas
        'Si el codigo pasado no existiera(casos antiguos correspondientes a según que CI) se deja pasar la posibilidad 
        'de que tenga mas de un cnae25, suponemos que para esos casos la aplicación solo coge la primera(según que CBA)
        Dim salida As List(Of String)
        ' A known code returns the same list instance stored in the mapping, and an unknown
        ' one returns a new empty list.
        If clsDatosGlobales.DiccCnae09a25.ContainsKey(codCNAE09) Then
            salida = clsDatosGlobales.DiccCnae09a25.Item(codCNAE09)
        Else
            salida = New List(Of String)
        End If
        Return salida
    End Function

    ''' <summary>
    ''' devolverá el Código de claveCNAE25 que  el codClaveCNAE09 recibido como parámetro que servirá
    ''' para clave+Codigo si la hubiera.
    ''' </summary>
    ''' <param name="codClaveCNAE09"></param>
    ''' <returns></returns>
    Public Shared Function DameCodClaveCNAE25(ByVal codClaveCNAE09 As String) As String
        'la lista clsDatosGlobales.ListaClavesCnae09Tiene25 contiene las claves cnae09 que han sido sustituidas por cnae25
        '--Tiene3=S
        Dim index As Integer = clsDatosGlobales.ListaClavesCnae09Tiene25.FindIndex(Function(x) x = codClaveCNAE09)

        Dim salida As String
        If index >= 0 Then
            salida = clsDatosGlobales.ListaClavesCnae25(index)
        Else
            salida = String.Empty
        End If
        Return salida
    End Function


    ''' <summary>
    ''' Keyed by padded code. The value is "" when the row has no long name.
    ''' </summary>
    Public Shared Function DameDiccCnaeDesc() As Dictionary(Of String, String)
        Return diccCnaeDesc25
    End Function

    ''' <summary>
    ''' para que las cadenas que se visualizan lleguen en el caso estandar(solo la letra 1ª en mayuscula y el resto todas en minuscula)
    ''' </summary>
    ''' <param name="desc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function TransformarDescripcion(desc As String) As String
        ' Only lowercases the rest of the text, leaving the first character unchanged, e.g.
        ' "AGRICULTURA" gives "Agricultura". Texts of length 0 or 1 are returned unchanged.
        If desc.Length > 1 Then
            Return desc.Substring(0, 1) & desc.Substring(1).ToLower
        Else
            Return desc
        End If
    End Function
End Class
