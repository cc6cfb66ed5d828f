' Validates an XBRL instance held in memory against the questionnaire being filled in, and imports
' its values into that questionnaire if it passes. A single shared function creates one
' clsImportacionXBRL importer. It first reads only the instance's header data (taxonomy code,
' exercise years, currency, company tax ID) and rejects mismatches. Then it loads the full data,
' runs the exercise and closing-date steps for the PGC and CONTAEP taxonomies, and rechecks the
' tax ID from the loaded values. Where the exercise to import is ambiguous, the user decides. Any
' failure returns False with descripcionError set, and success ends by refreshing the
' questionnaire page.
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Cuestionarios.Controles
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.XBRL.Negocio
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports System.Windows.Forms
Imports System.IO
Imports Cyrania.CDRom.Comunes.Utils

Public Class clsValidarImportacionXBRL

    ''' <summary>
    ''' Returns True only when every check passes and the keys were imported. On any False return,
    ''' descripcionError holds the message to show. subtipoCuestionario is assigned only once the
    ''' taxonomy checks pass, so early failures leave it as the caller passed it.
    ''' </summary>
    Public Shared Function ImportarDatos(ByVal contenidoFichero As MemoryStream, _
                                         ByVal soloPGC2007 As Boolean, ByVal idCuest As IDInstCuest, _
                                         ByVal importacionDesdeDepuracion As Boolean, ByVal tituloMensaje As String, _
                                         ByVal ventanaPadre As Form, ByRef tipoImportacionXBRL As String, _
                                         ByRef subtipoCuestionario As enumSubTipoCuestionario, _
                                         ByRef hayComaValoresXBRL As Boolean, ByRef descripcionError As String _
                                         ) As Boolean

        ' Cleared first so that a rejection before the type is known leaves no stale value in the
        ' caller.
        tipoImportacionXBRL = String.Empty

        ' Vamos a cargar los tipos de cuestionario soportados por la importación desde XBRL
        Dim dirMetadatosXbrlXsd = DirectoriosCuestionarios.MetadatosXBRL

        Dim ficheroTiposCuestionario As String = IO.Path.Combine(dirMetadatosXbrlXsd, "tiposCuestionario.xml")

        hayComaValoresXBRL = False
        descripcionError = String.Empty

        ' The same importer instance is used for the header read, the full load and the key
        ' import, so these calls must stay in this order on one object.
        Dim importarXBRL As New clsImportacionXBRL(clsDatosGlobales.IdCuest, contenidoFichero, importacionDesdeDepuracion)

        Dim DadesInstancia As DadesTipusQuestionari = importarXBRL.CargaInfoInstancia(ficheroTiposCuestionario, dirMetadatosXbrlXsd)
        ' An empty type code means CargaInfoInstancia found no supported taxonomy. The message
        ' depends on whether only PGC2007 instances are allowed.
        If DadesInstancia.CodiTipus = String.Empty Then
            If soloPGC2007 Then
                descripcionError = My.Resources.Missatges.XBRLTaxonomiaNoAdmitidaPGC2007
            Else
                descripcionError = My.Resources.Missatges.XBRLTaxonomiaNoAdmitida
            End If
            Return False
        End If

        ' Sólo pueden importarse XBRL del PGC2007
        If soloPGC2007 AndAlso DadesInstancia.CodiTipus <> "PGCN" AndAlso DadesInstancia.CodiTipus <> "PGCR" Then
            descripcionError = My.Resources.Missatges.XBRLTaxonomiaNoAdmitidaPGC2007
            Return False
        End If

        tipoImportacionXBRL = DadesInstancia.CodiTipus

        ' Any code not in the two lists, such as one outside these eight, falls through to
        ' Reducido.
        Select Case DadesInstancia.CodiTipus
            Case "CBAN", "PGCN", "CONTAEPN", "CONTAEPM"
                subtipoCuestionario = enumSubTipoCuestionario.Normal
            Case "CBAR", "PGCR", "CONTAEPR", "CONTAEPP"
                subtipoCuestionario = enumSubTipoCuestionario.Reducido
            Case Else
                subtipoCuestionario = enumSubTipoCuestionario.Reducido
        End Select

        ' These checks apply only to CBA instances: the Normal/Reducido subtype must match the
        ' questionnaire's COD_SUBTIPO_CUESTIONARIO ("N" or "R").
        If DadesInstancia.CodiTipus = "CBAN" OrElse DadesInstancia.CodiTipus = "CBAR" Then
            If DadesInstancia.CodiTipus = "CBAN" AndAlso idCuest.COD_SUBTIPO_CUESTIONARIO <> "N" Then
                ' La instancia es de CBA Normal y el cuestionario que se está tratando de importar es de CBA reducido
                descripcionError = String.Format(My.Resources.Missatges.XBRLImportacionCuestionarioDiferente, "Normal", "Reducido")
                Return False
            ElseIf DadesInstancia.CodiTipus = "CBAR" AndAlso idCuest.COD_SUBTIPO_CUESTIONARIO <> "R" Then
                ' La instancia es de CBA Reducido y el cuestionario que se está tratando de importar es de CBA normal
                descripcionError = String.Format(My.Resources.Missatges.XBRLImportacionCuestionarioDiferente, "Reducido", "Normal")
                Return False
            End If

            ' Rejects only when both years are off. For a 2020 questionnaire, an instance of
            ' 2019–2020 passes, while 2018–2019 fails because 2019 ≠ 2020 and 2018 ≠ 2019.
            If DadesInstancia.ExerciciFinal <> idCuest.COD_EJERCICIO AndAlso DadesInstancia.ExerciciInicial <> idCuest.COD_EJERCICIO - 1 Then
                descripcionError = String.Format(My.Resources.Missatges.XBRLEjerciciosNoValidos, CStr(DadesInstancia.ExerciciInicial), CStr(DadesInstancia.ExerciciFinal))
                Return False
            End If
        End If

        ' The instance must declare euro units, whatever its taxonomy.
        If Not DadesInstancia.HiHaUnitatsEuros Then
            descripcionError = My.Resources.Missatges.XBRLMonedaNoEuro
            Return False
        End If

        ' A non-empty header tax ID that passes Cif.ComprobarCIF must equal the questionnaire's,
        ' ignoring case. An empty or invalid one instead prompts the user, with Si as the default
        ' answer.
        If DadesInstancia.IdEmpresa <> String.Empty AndAlso Cif.ComprobarCIF(DadesInstancia.IdEmpresa) Then
            If DadesInstancia.IdEmpresa.ToUpper <> idCuest.COD_ID_EMPRESA.ToUpper Then
                descripcionError = String.Format(My.Resources.Missatges.XBRLCIFDiferenteAlCuestionario, DadesInstancia.IdEmpresa)
                Return False
            End If
        Else
            If Mensaje.MostrarPregunta(My.Resources.Missatges.XBRLCIFIndeterminadoDeseaContinuar,
                tituloMensaje, Mensaje.Respuesta.Si,
                False, ventanaPadre) = Mensaje.Respuesta.No Then

                descripcionError = My.Resources.Missatges.ImportacionCanceladaUsuario
                Return False
            End If
        End If

        ' Cargamos los datos del XBRL
        Dim ResultadoCarga As stResultadoCargarInstancia = importarXBRL.CargaDatosInstancia()

        ' The full data is loaded only after the header checks. On failure, the generic message is
        ' joined with the importer's own detail.
        If Not ResultadoCarga.Correcto Then
            descripcionError = My.Resources.Missatges.XBRLErrorImportacion & ":" & vbNewLine & ResultadoCarga.DescripcionError
            Return False
        End If

        hayComaValoresXBRL = ResultadoCarga.HayComaValoresXBRL

        ' PGC instances may cover the questionnaire year or the year before. For 2020, both
        ' 2019–2020 and 2018–2019 pass, while 2017–2018 fails all four comparisons. The exercise
        ' step runs before this check, and the closing date is added only after it passes.
        If DadesInstancia.CodiTipus = "PGCN" OrElse DadesInstancia.CodiTipus = "PGCR" Then
            importarXBRL.DeterminarEjerciciosD2(DadesInstancia.ExerciciInicial, DadesInstancia.ExerciciFinal)
            If DadesInstancia.ExerciciFinal <> idCuest.COD_EJERCICIO AndAlso DadesInstancia.ExerciciInicial <> idCuest.COD_EJERCICIO - 1 AndAlso
                DadesInstancia.ExerciciFinal <> idCuest.COD_EJERCICIO - 1 AndAlso DadesInstancia.ExerciciInicial <> idCuest.COD_EJERCICIO - 2 Then

                descripcionError = String.Format(My.Resources.Missatges.XBRLEjerciciosPGC2007NoValidos, CStr(DadesInstancia.ExerciciInicial), CStr(DadesInstancia.ExerciciFinal))
                Return False
            End If
            importarXBRL.AñadirFechaCierreD2()
        End If

        ' CONTAEP instances follow the same year rule as PGC, using the importer's
        ' CONTAEP-specific exercise and closing-date steps.
        If DadesInstancia.CodiTipus = "CONTAEPN" OrElse DadesInstancia.CodiTipus = "CONTAEPR" OrElse
           DadesInstancia.CodiTipus = "CONTAEPM" OrElse DadesInstancia.CodiTipus = "CONTAEPP" Then
            importarXBRL.DeterminarEjerciciosCONTAEP(DadesInstancia.ExerciciInicial, DadesInstancia.ExerciciFinal)
            If DadesInstancia.ExerciciFinal <> idCuest.COD_EJERCICIO AndAlso DadesInstancia.ExerciciInicial <> idCuest.COD_EJERCICIO - 1 AndAlso
                DadesInstancia.ExerciciFinal <> idCuest.COD_EJERCICIO - 1 AndAlso DadesInstancia.ExerciciInicial <> idCuest.COD_EJERCICIO - 2 Then

                descripcionError = String.Format(My.Resources.Missatges.XBRLEjerciciosPGC2007NoValidos, CStr(DadesInstancia.ExerciciInicial), CStr(DadesInstancia.ExerciciFinal))
                Return False
            End If
            importarXBRL.AñadirFechaCierreCONTAEP()
        End If

        Dim cifXBRL As String = String.Empty
        ' A second tax ID check uses the value loaded under ClaveCifEmpresa. This covers instances
        ' whose header ID was empty or invalid and the user chose to continue. An empty value
        ' skips the check.
        importarXBRL.ObtenerCampoValor(clsDatosGlobales.ClaveCifEmpresa, cifXBRL)
        If cifXBRL <> String.Empty AndAlso cifXBRL.ToUpper <> idCuest.COD_ID_EMPRESA.ToUpper Then
            descripcionError = String.Format(My.Resources.Missatges.XBRLCIFDiferenteAlCuestionario, cifXBRL)
            Return False
        End If

        ' CBA instances are always imported as the current exercise, since their years were
        ' already checked above.
        If DadesInstancia.CodiTipus = "CBAN" OrElse DadesInstancia.CodiTipus = "CBAR" Then
            importarXBRL.ImportarClavesCuestionario(clsImportacionXBRL.enumEjercicioImportacion.Actual)
        Else
            ' An instance spanning exactly the two prior years (for 2020, 2018–2019) can only feed
            ' the previous exercise, so the user just confirms before
            ' ImportarClavesCuestionarioAnterior runs.
            If (DadesInstancia.ExerciciFinal = idCuest.COD_EJERCICIO - 1 AndAlso DadesInstancia.ExerciciInicial = idCuest.COD_EJERCICIO - 2) Then
                If Mensaje.MostrarPregunta(String.Format(My.Resources.Missatges.XBRLConfirmarImportaAnterior,
                                                   idCuest.COD_EJERCICIO - 1, idCuest.COD_EJERCICIO),
                                                   tituloMensaje, Mensaje.Respuesta.Si, False, ventanaPadre) =
                        Mensaje.Respuesta.No Then
                    descripcionError = My.Resources.Missatges.ImportacionCanceladaUsuario
                    Return False
                Else
                    importarXBRL.ImportarClavesCuestionarioAnterior()
                End If
            Else
                ' In every other case the user picks the exercise in a dialog, and cancelling
                ' aborts the import. Using disposes the form on both the cancel return and the
                ' normal path.
                Using frmTipoImportacionD2 As New frmTipoImportacionD2
                Dim tipoImportacion As clsImportacionXBRL.enumEjercicioImportacion
                If frmTipoImportacionD2.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    tipoImportacion = frmTipoImportacionD2.TipoImportacion
                Else
                    descripcionError = My.Resources.Missatges.ImportacionCanceladaUsuario
                    Return False
                End If

                importarXBRL.ImportarClavesCuestionario(tipoImportacion)
                End Using
            End If
        End If

        ' Once the keys are imported, the questionnaire page is refreshed for the global
        ' questionnaire type and this company, with page argument 1.
        clsConfigurador.ActualizaPaginaCuestionario(clsDatosGlobales.TipoCuestionario, idCuest.COD_ID_EMPRESA, 1)

        Return True

    End Function

End Class
