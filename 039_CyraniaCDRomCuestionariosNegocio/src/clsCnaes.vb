Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem
Imports Cyrania.CDRom.Depuracion.Formularios
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.AlviLia.MiroRen

''' <summary>
''' Shared cache of economic activity codes for annual questionnaires. All callers see the same
''' lists, and they are rebuilt when the classification year or the fiscal year changes.
''' </summary>
Public Class clsCnaes

#Region " Variables privadas "

    ''' <summary>
    ''' Holds the classification year of the loaded list (1993, 2009 or 2025), not the fiscal
    ''' year of the questionnaire.
    ''' </summary>
    Private Shared ejercicioCnae As Integer

    ' Ejercicio del cuestionario con el que se cargó la lista
    Private Shared ejercicioCuest As Integer

    Private Shared listaCnaes As New List(Of String)
    ''' <summary>
    ''' Keys are 4-digit zero-padded codes. Lookups with unpadded text such as "111" miss.
    ''' </summary>
    Private Shared codigosCnaes As New Dictionary(Of String, Integer)

    ' Diccionario con clave CNAE y valor descripción
    Private Shared diccCnaeDesc As New Dictionary(Of String, String)

#End Region

    ''' <summary>Se carga una única vez en la aplicación y en caso de cambio de EJERCICIO</summary>
    Public Shared Sub CargarListaCnaes(ByVal idCuest As IDInstCuest)
        Dim sbCnae As New System.Text.StringBuilder
        Dim formul As Formul
        Dim camp As Camp

        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            ' Rebuilds when nothing is loaded yet, when the fiscal year maps to a different
            ' classification than the cached one, or when the fiscal year itself changes.
            If listaCnaes.Count = 0 OrElse clsCnaes.ObtenerEjercicioCnae(idCuest.COD_EJERCICIO) <> clsCnaes.ejercicioCnae OrElse idCuest.COD_EJERCICIO <> clsCnaes.ejercicioCuest Then
                listaCnaes.Clear()
                codigosCnaes.Clear()

                clsCnaes.diccCnaeDesc.Clear()
                clsCnaes.ejercicioCnae = clsCnaes.ObtenerEjercicioCnae(idCuest.COD_EJERCICIO)
                clsCnaes.ejercicioCuest = idCuest.COD_EJERCICIO

                With clsDatosGlobales.Cnaes
                    For Each fila As DSTJerarquiaAAEE.GEM_JERARQUIA_AAEERow In .GEM_JERARQUIA_AAEE.Rows
                        Dim cnae As Integer
                        Dim cnaeStr As String
                        Dim sector As Integer

                        Dim mostrar As Boolean

                        ' The integer round-trip normalises the key. For example, a raw "111"
                        ' gives 111 and then "0111".
                        cnae = Convert.ToInt32(fila.CNAE)
                        cnaeStr = cnae.ToString.PadLeft(4, "0"c)

                        ' The sector is taken from the normalised code. For example, "0111"
                        ' gives sector 1.
                        sector = cnae \ 100

                        ' From 2025 the filter below is skipped and every row is listed.
                        If idCuest.COD_EJERCICIO < 2025 Then
                            Select Case sector
                                Case 0, 65
                                    mostrar = False

                                Case 66                     ' Sólo el CNAE 6621 y a partir del ejercicio 2023
                                    mostrar = (cnae = 6621 AndAlso idCuest.COD_EJERCICIO >= 2023)

                                Case 84, 94, 97, 98, 99
                                    mostrar = False

                                Case 64
                                    mostrar = (cnae = 6420)     ' Actividades financieras de sociedades de cartera (6420). El resto no.

                                Case Else
                                    mostrar = True              ' Se muestran todos los demás
                            End Select
                        Else
                            mostrar = True
                        End If

                        If mostrar Then
                            ' A code repeated in the table keeps its first integer here.
                            If Not codigosCnaes.ContainsKey(cnaeStr) Then codigosCnaes.Add(cnaeStr, cnae)

                            ' Display line format: "0111 - A) Section|01) Division|01.11 :
                            ' Class". Section and division parts are omitted when null.
                            sbCnae.Append(cnaeStr)
                            sbCnae.Append(" - ")

                            ' Sección
                            If Not fila.IsGSECTORNull Then
                                sbCnae.Append(fila.GSECTOR)
                                sbCnae.Append(") ")
                                If Not fila.IsNOMBRE_LARGO_GSECTORNull Then
                                    sbCnae.Append(TransformarDescripcion(fila.NOMBRE_LARGO_GSECTOR))
                                End If
                                sbCnae.Append("|")
                            End If

                            ' División
                            If Not fila.IsSECTORNull Then
                                sbCnae.Append(fila.SECTOR)
                                sbCnae.Append(") ")
                                If Not fila.IsNOMBRE_LARGO_SECTORNull Then
                                    sbCnae.Append(TransformarDescripcion(fila.NOMBRE_LARGO_SECTOR))
                                End If
                                sbCnae.Append("|")
                            End If

                            ' Clase
                            sbCnae.Append(cnaeStr.Substring(0, 2))
                            sbCnae.Append(".")
                            sbCnae.Append(cnaeStr.Substring(2))
                            sbCnae.Append(" : ")

                            Dim desc As String = ""
                            If Not fila.IsNOMBRE_LARGO_CNAENull Then
                                desc = TransformarDescripcion(fila.NOMBRE_LARGO_CNAE)
                                sbCnae.Append(TransformarDescripcion(fila.NOMBRE_LARGO_CNAE))
                            End If

                            clsCnaes.listaCnaes.Add(sbCnae.ToString)
                            ' As in codigosCnaes, a repeated code keeps its first description.
                            If Not clsCnaes.diccCnaeDesc.ContainsKey(cnaeStr) Then clsCnaes.diccCnaeDesc.Add(cnaeStr, desc)

                            ' Empties the builder so the next row starts a fresh line.
                            sbCnae.Remove(0, sbCnae.Length)
                        End If
                    Next
                End With
            End If

            ' Runs on every annual call, even when the cache was reused, so each form's
            ' activity-code fields get the list bound.
            formul = GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(idCuest, True)
            For Each strClave As String In clsDatosGlobales.ListaClavesCnae
                camp = formul.GetCamp(0, strClave)
                If camp IsNot Nothing Then
                    camp.SetDiccionari(clsCnaes.listaCnaes, False)
                End If
            Next strClave
        End If
    End Sub

    ''' <summary>
    ''' Returns False for non-numeric text and before any list has been loaded. Numeric text
    ''' must match the padded key exactly.
    ''' </summary>
    Public Shared Function ExisteCnae(ByVal codigoCnae As String) As Boolean
        Dim res As Boolean
        Dim n As Int32
        Dim bIntOk As Boolean

        bIntOk = Int32.TryParse(codigoCnae, n)
        If bIntOk Then
            res = clsCnaes.codigosCnaes.ContainsKey(codigoCnae)
        Else
            res = False
        End If

        Return res
    End Function

    ''' <summary>
    ''' Examples: 2007 gives 1993, 2008 to 2024 give 2009, and 2025 onwards gives 2025.
    ''' </summary>
    Public Shared Function ObtenerEjercicioCnae(ByVal ejercicio As Integer) As Integer
        'Si el ejercicio < 2008, el Cnae se visualizará con la clasificación del 93.
        'Si el ejercicio >= 2008 y < 2025, el Cnae se visualizará con la clasificación del Cnae09.
        'Si el ejercicio > 2024, el Cnae se visualizará con la clasificación del 2025.

        Dim res As Integer

        If ejercicio < 2008 Then
            res = 1993
        ElseIf ejercicio < 2025 Then
            res = 2009
        Else
            res = 2025
        End If

        Return res
    End Function

    ''' <summary>
    ''' Returns the live shared list, which is cleared and refilled on the next reload.
    ''' </summary>
    Public Shared Function DameListaCnaes() As List(Of String)
        Return clsCnaes.listaCnaes
    End Function

    ''' <summary>
    ''' Returns the live shared dictionary. Descriptions are empty strings where the row had no
    ''' class name.
    ''' </summary>
    Public Shared Function DameDiccCnaeDesc() As Dictionary(Of String, String)
        Return clsCnaes.diccCnaeDesc
    End Function

    ' Pasar la descripción a minúsculas, excepto la primera letra. Por ej: ACTIVIDADES AGRARIAS -> Actividades agrarias
    Private Shared Function TransformarDescripcion(ByVal desc As String) As String
        Dim res As String

        If desc.Length > 1 Then
            res = desc.Substring(0, 1) & desc.Substring(1).ToLower
        Else
            res = desc
        End If

        Return res
    End Function

End Class
