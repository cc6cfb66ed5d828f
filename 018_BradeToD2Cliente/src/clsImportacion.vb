Imports BradeTo.D2.Cliente.CNAE
Imports BradeTo.D2.Utiles
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.GestorXBRL

''' <summary>
''' Runs the import of a deposit, either from a ZIP or from a single XBRL file. Results come back
''' through the public fields rather than return values. Callers check the Boolean result first and
''' then read CodError and MsgError, ListaWarnings, ClavesNoImportadas and DepositoCreado. No method
''' here clears ListaWarnings or ClavesNoImportadas, so reusing one instance for a second import
''' keeps the earlier entries.
''' </summary>
Public Class clsImportacion

    ''' <summary>
    ''' Assigned only by ImportarZIP and ImportarXML, after the new deposit folder has been written.
    ''' The _AñoAnterior variants work on Globales.DepositoActual and never touch this field.
    ''' </summary>
    Public DepositoCreado As Deposito
    ''' <summary>
    ''' Zero does not prove success: the missing-DEPOSITO.XBRL path returns False with CodError 0
    ''' and a message set. Use the Boolean result to decide the outcome.
    ''' </summary>
    Public CodError As Integer = 0
    Public MsgError As String = ""
    ''' <summary>
    ''' Collects non-fatal problems as numbered warnings (102, 103, 104, 107, 109) while the import
    ''' continues.
    ''' </summary>
    Public ListaWarnings As New List(Of clsWarning)
    ''' <summary>
    ''' Filled by the two VolcarClaves overloads at the very end of a successful import, with one
    ''' row per key that could not be loaded.
    ''' </summary>
    Public ClavesNoImportadas As DSTClavesNoImportadas = New DSTClavesNoImportadas

    ''' <summary>
    ''' Unzips the archive in memory and requires a DEPOSITO.XML entry. It creates
    ''' dirTrabajo\nombreDep\ with Documentos and Otros Documentos subfolders and sorts every other
    ''' entry by name prefix. It then checks the exercise year, merges XBRL and XML, saves
    ''' DEPOSITO.XML, reloads it as a Deposito, and recalculates and saves the keys. Every failure
    ''' after the folder is created deletes that whole folder recursively before returning False.
    ''' </summary>
    Function ImportarZIP(ficheroZIP As String, nombreDep As String, descripcion As String, TrataXBRL As Boolean, dirTrabajo As String, esBatch As Boolean) As Boolean

        ' Keys that the XBRL translator could not map. They are only used when the import
        ' succeeds.
        Dim listaClavesNoCargadas As New List(Of BradeTo.D2.GestorXBRL.stClaveNoImportada)
        ' Keys rejected while loading the form values, plus CNAE codes that TratarCNAE rejects
        ' later.
        Dim listaClavesNoCargadasEnFV As New List(Of Depuracion.Formularios.Cache.ClaveNoImportadaEnFV)

        Dim nombrefichero As String

        Dim zip As IO.FileStream
        Dim ficherosZip As Dictionary(Of String, Byte())
        Dim xmlDepo As New Xml.XmlDocument
        Dim esXML As Boolean = False

        ' The constructor is outside the Try, so a missing or locked file throws straight to the
        ' caller. The Finally block still closes the stream if decompression fails.
        zip = New IO.FileStream(ficheroZIP, IO.FileMode.Open, IO.FileAccess.Read)
        Try
            ' The result maps each entry name to its full byte content, so the whole archive is
            ' held in memory for the rest of the method.
            ficherosZip = BradeTo.D2.Utiles.Comprimir.DescomprimirEnMemoria(zip)
        Finally
            zip.Close()
        End Try

        ' Only the first entry whose name matches DEPOSITO.XML is loaded. If there is none, esXML
        ' stays False and the method ends with code 201.
        For Each nombrefichero In ficherosZip.Keys
            ' Both sides are upper-cased, so "deposito.xml" or "Deposito.Xml" match too.
            If nombrefichero.ToUpper = "DEPOSITO.XML".ToUpper Then

                Dim memAux As New IO.MemoryStream(ficherosZip(nombrefichero))
                Try
                    xmlDepo.Load(memAux)
                    memAux.Close()
                Catch ex As Exception
                    memAux.Close()
                    ' This return happens before any directory is created, so nothing needs
                    ' deleting.
                    CodError = 202
                    MsgError = "El fichero '" & "DEPOSITO.XML".ToUpper & "' que contiene el ZIP no tiene el formato correcto."
                    Return False
                End Try

                esXML = True
                Exit For
            End If
        Next nombrefichero

        If esXML Then
            ' The path is built by plain concatenation with backslashes. If the folder already
            ' exists, CreateDirectory succeeds and leaves its current contents in place.
            Dim direcDep As String = dirTrabajo
            direcDep &= "\" & nombreDep & "\"

            ' Each folder is created first and then given permissions, because
            ' DarPermisosUsuariosDir works on an existing path.
            IO.Directory.CreateDirectory(direcDep)
            Ficheros.DarPermisosUsuariosDir(direcDep)

            'Creamos el subdirectorio 'Documentos'
            IO.Directory.CreateDirectory(direcDep & "Documentos\")
            Ficheros.DarPermisosUsuariosDir(direcDep & "Documentos\")

            'Creamos el subdirectorio 'Otros Documentos'
            IO.Directory.CreateDirectory(direcDep & "Otros Documentos\")
            Ficheros.DarPermisosUsuariosDir(direcDep & "Otros Documentos\")

            'Comprobamos sin incluimos un fichero XBRL
            Dim xbrl As Xml.XmlDocument = Nothing
            Dim ano As Integer = 0
            Dim infoClaves As New ClavesD2Persistencia.InfoClavesD2
            ' Reads the keys from DEPOSITO.XML alone, before any XBRL is seen. TipoCuestionario
            ' drives the XBRL and ACCIONES/SICAV decisions, and EjercicioDepos feeds the year
            ' check.
            infoClaves = ClavesD2Persistencia.ConsultarXML(xmlDepo, False, False, False, False, False, False)

            ' Second pass over every entry. The first matching branch wins, and any name that
            ' matches no branch only adds warning 102.
            For Each nombrefichero In ficherosZip.Keys
                If nombrefichero.ToUpper = "DEPOSITO.XML".ToUpper Then
                    'Ya tratado
                ElseIf nombrefichero.ToUpper = "DEPOSITO.XBRL" Then
                    ' When XBRL handling is off, or the subtype says the deposit is resolved
                    ' without XBRL, the file is ignored with warning 107. xbrl is set to an empty
                    ' document, but the merge below takes the XML-only path in both of these
                    ' cases.
                    If Not TrataXBRL OrElse Comunes.DataSets.SubtipoCuest.Parse(infoClaves.TipoCuestionario) = SubtipoCuest.Subtipos.InstanciaQuedaResueltoElDepositoSinXBRL Then 'Warning
                        ListaWarnings.Add(New clsWarning(107, "El zip contiene un fichero XBRL. No se ha utilizado en la importación."))
                        xbrl = New Xml.XmlDocument
                    Else
                        Dim trad As New Traductor
                        Dim mensa As String = String.Empty


                        Dim memAux As New IO.MemoryStream(ficherosZip(nombrefichero))

                        Dim xbrlAux As New Xml.XmlDocument
                        xbrlAux.Load(memAux)


                        Try
                            ' The -1 argument is the value this code then checks for on the next
                            ' test to mean "no supported taxonomy". Exceptions are mapped to code
                            ' 222 instead.
                            ano = trad.DameAñoTaxonomia(xbrlAux, -1)
                        Catch ex As Exception
                            CodError = 222
                            MsgError = "El formato del fichero a importar no es válido. No se ha encontrado ninguna taxonomía soportada."

                            ' The recursive delete also removes any document files already copied
                            ' from entries processed earlier in this loop.
                            IO.Directory.Delete(direcDep, True)

                            Return False
                        End Try

                        If ano = -1 Then
                            CodError = 219
                            MsgError = "El fichero 'DEPOSITO.XBRL' que contiene el ZIP no corresponde con ninguna taxonomía soportada."

                            IO.Directory.Delete(direcDep, True)

                            Return False
                        Else

                            ' xbrl, mensa and the list are passed in to receive the translated D2
                            ' document, an error text and the unmapped keys. The check on xbrl Is
                            ' Nothing further down depends on xbrl staying Nothing when no
                            ' DEPOSITO.XBRL entry was handled.
                            Dim obtenido As Boolean = trad.ObtenerD2(xbrlAux, ano, "", 2007, "CBB", xbrl, mensa, listaClavesNoCargadas)
                            memAux.Dispose()
                            If obtenido = False Then
                                CodError = 220
                                MsgError = "El fichero 'DEPOSITO.XBRL' que contiene el ZIP no tiene el formato correcto." & vbCrLf & mensa

                                IO.Directory.Delete(direcDep, True)

                                Return False
                            End If
                        End If
                    End If
                ElseIf nombrefichero.ToUpper.StartsWith("OTROS") Then
                    ' OTROS files go to Otros Documentos and every other accepted prefix goes to
                    ' Documentos. Each prefix carries its own semicolon-separated list of allowed
                    ' extensions, and CopiarFichero turns any rejection into warning 102.
                    CopiarFichero(direcDep & "Otros Documentos\", nombrefichero, ficherosZip(nombrefichero), "TXT;JPG;JPEG;TIF;TIFF;PDF", ListaWarnings)
                ElseIf nombrefichero.ToUpper.StartsWith("GESTION") Then
                    CopiarFichero(direcDep & "Documentos\", nombrefichero, ficherosZip(nombrefichero), "TXT;JPG;JPEG;TIF;TIFF;PDF", ListaWarnings)
                ElseIf nombrefichero.ToUpper.StartsWith("MEMORIA") Then
                    CopiarFichero(direcDep & "Documentos\", nombrefichero, ficherosZip(nombrefichero), "TXT;JPG;JPEG;TIF;TIFF;PDF", ListaWarnings)
                ElseIf nombrefichero.ToUpper.StartsWith("ACCIONES") AndAlso Comunes.DataSets.SubtipoCuest.Parse(infoClaves.TipoCuestionario) <> Comunes.DataSets.SubtipoCuest.Subtipos.InstanciaPresentacionSinXBRL _
                    AndAlso Comunes.DataSets.SubtipoCuest.Parse(infoClaves.TipoCuestionario) <> Comunes.DataSets.SubtipoCuest.Subtipos.InstanciaQuedaResueltoElDepositoSinXBRL Then
                    CopiarFichero(direcDep & "Documentos\", nombrefichero, ficherosZip(nombrefichero), "JPG;JPEG;TIF;TIFF;PDF", ListaWarnings)
                ElseIf nombrefichero.ToUpper.StartsWith("SICAV") AndAlso Comunes.DataSets.SubtipoCuest.Parse(infoClaves.TipoCuestionario) <> Comunes.DataSets.SubtipoCuest.Subtipos.InstanciaPresentacionSinXBRL _
                    AndAlso Comunes.DataSets.SubtipoCuest.Parse(infoClaves.TipoCuestionario) <> Comunes.DataSets.SubtipoCuest.Subtipos.InstanciaQuedaResueltoElDepositoSinXBRL Then
                    CopiarFichero(direcDep & "Documentos\", nombrefichero, ficherosZip(nombrefichero), "JPG;JPEG;TIF;TIFF;PDF", ListaWarnings)
                ElseIf nombrefichero.ToUpper.StartsWith("AUDITORIA") Then
                    CopiarFichero(direcDep & "Documentos\", nombrefichero, ficherosZip(nombrefichero), "JPG;JPEG;TIF;TIFF;PDF", ListaWarnings)
                ElseIf nombrefichero.ToUpper.StartsWith("CONVOCATORIA") Then
                    CopiarFichero(direcDep & "Documentos\", nombrefichero, ficherosZip(nombrefichero), "JPG;JPEG;TIF;TIFF;PDF", ListaWarnings)
                ElseIf nombrefichero.ToUpper.StartsWith("NOFINANCIERA") AndAlso Constantes.EjercicioAplicacion >= 2017 Then
                    CopiarFichero(direcDep & "Documentos\", nombrefichero, ficherosZip(nombrefichero), "JPG;JPEG;TIF;TIFF;PDF", ListaWarnings)
                ElseIf nombrefichero.ToUpper.StartsWith("TITULARREAL") AndAlso Constantes.EjercicioAplicacion <= 2016 Then
                    CopiarFichero(direcDep & "Documentos\", nombrefichero, ficherosZip(nombrefichero), "JPG;JPEG;TIF;TIFF;PDF", ListaWarnings)
                ElseIf nombrefichero.ToUpper.StartsWith("ESEF") Then
                    ' ESEF entries must themselves be ZIP files. ISPXP entries must be XHTML or
                    ' PDF.
                    CopiarFichero(direcDep & "Documentos\", nombrefichero, ficherosZip(nombrefichero), "ZIP", ListaWarnings)
                ElseIf nombrefichero.ToUpper.StartsWith("ISPXP") Then
                    CopiarFichero(direcDep & "Documentos\", nombrefichero, ficherosZip(nombrefichero), "XHTML;PDF", ListaWarnings)
                Else
                    ListaWarnings.Add(New clsWarning(102, "El fichero '" & nombrefichero & "' no es un archivo esperado. No se va a importar."))
                End If
            Next nombrefichero

            ' Let E be Constantes.EjercicioAplicacion. With XBRL the accepted years are E-1 to
            ' E+1; without XBRL they are E to E+1; anything before 2008 is always rejected.
            ' Example with E = 2024: a 2023 deposit passes with TrataXBRL True but fails with code
            ' 204 when it is False.
            If (TrataXBRL And infoClaves.EjercicioDepos < Constantes.EjercicioAplicacion - 1) Or (Not TrataXBRL And infoClaves.EjercicioDepos < Constantes.EjercicioAplicacion) Or infoClaves.EjercicioDepos > Constantes.EjercicioAplicacion + 1 OrElse infoClaves.EjercicioDepos < 2008 Then
                Dim strMsgError = "Se ha producido un error al importar el depósito. Este aplicativo es apto para tratar con depósitos de los ejercicios " &
                Constantes.EjercicioAplicacion & " y " & Constantes.EjercicioAplicacion + 1 & "." & vbCrLf & "El fichero indicado contiene datos del ejercicio: " & infoClaves.EjercicioDepos

                CodError = 204
                MsgError = strMsgError

                IO.Directory.Delete(direcDep, True)

                Return False
            Else
                ' Receives the merged key document that is later saved as DEPOSITO.XML.
                Dim xmlOriYAnt As Xml.XmlDocument
                Dim esAñoAnterior As Boolean

                ' XBRL and XML are merged only when XBRL is processed and the subtype is not
                ' resolved without XBRL. Otherwise the deposit comes from DEPOSITO.XML alone.
                If TrataXBRL AndAlso Comunes.DataSets.SubtipoCuest.Parse(infoClaves.TipoCuestionario) <> Comunes.DataSets.SubtipoCuest.Subtipos.InstanciaQuedaResueltoElDepositoSinXBRL Then
                    ' Nothing here means the ZIP had no DEPOSITO.XBRL entry, because only the
                    ' ObtenerD2 branch fills xbrl when XBRL is required.
                    If xbrl Is Nothing Then
                        CodError = 0
                        MsgError = "El fichero ZIP no cumple el formato especificado en el BOE. No se ha encontrado el archivo deposito.xbrl"
                        IO.Directory.Delete(direcDep, True)
                        Return False
                    End If
                    xmlOriYAnt = ClavesD2Persistencia.FusionarDepositos(xbrl, xmlDepo, infoClaves.MemoriaNormalizada)
                Else
                    xmlOriYAnt = BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.FusionarDepositoXML(xmlDepo, infoClaves.MemoriaNormalizada)
                End If

                If infoClaves.EjercicioDepos = Constantes.EjercicioAplicacion - 1 Then
                    ' A previous-year deposit is saved with its keys remapped to current codes by
                    ' ImportarClavesEjercicioAnterior. The document subfolders are then emptied by
                    ' deleting and recreating them.
                    ImportarClavesEjercicioAnterior(xmlOriYAnt).Save(direcDep & "DEPOSITO.XML".ToUpper)
                    'Borramos los ficheros digitalizados, pues no sirven para el ejercicio actual
                    IO.Directory.Delete(direcDep & "Documentos\", True)
                    ' The subfolders are recreated here and given permissions again, so the later
                    ' GetFiles call on Otros Documentos finds an existing, empty folder.
                    Ficheros.DarPermisosUsuariosDir(direcDep)
                    IO.Directory.CreateDirectory(direcDep & "Documentos\")
                    IO.Directory.Delete(direcDep & "Otros Documentos\", True)
                    Ficheros.DarPermisosUsuariosDir(direcDep & "Documentos\")
                    IO.Directory.CreateDirectory(direcDep & "Otros Documentos\")
                    Ficheros.DarPermisosUsuariosDir(direcDep & "Otros Documentos\")
                    esAñoAnterior = True
                Else
                    ' A current-year or next-year deposit is saved as merged, without remapping.
                    xmlOriYAnt.Save(direcDep & "DEPOSITO.XML".ToUpper)
                    esAñoAnterior = False
                End If

                'Warning control de taxonomía y ejercicio
                If ano <> 0 AndAlso ((esAñoAnterior AndAlso (ano < Constantes.EjercicioAplicacion - 1 OrElse ano > Constantes.EjercicioAplicacion)) _
                        OrElse (Not esAñoAnterior AndAlso ano <> Constantes.EjercicioAplicacion)) Then
                    ' ano stays 0 when no XBRL was translated, and then no check is made. A
                    ' previous-year deposit accepts taxonomy E-1 or E, while any other deposit
                    ' needs exactly E. Example with E = 2024: a 2023 deposit with taxonomy 2022
                    ' gets warning 109.
                    ListaWarnings.Add(New clsWarning(109, "La taxonomía no coincide con el ejercicío del depósito. Se utilizará la taxonomía del ejercicio " & Constantes.EjercicioAplicacion & "."))
                End If

                ' Reloads the deposit from the folder, so it must follow the Save above.
                DepositoCreado = GestorDepositos.DameDeposito(direcDep)

                ' Rejected keys from the form load go into listaClavesNoCargadasEnFV, which
                ' TratarCNAE extends and VolcarClaves later dumps.
                DepositoCreado.CargarFormulValor(False, listaClavesNoCargadasEnFV)
                DepositoCreado.Descripcion = descripcion

                Dim fv As Galvelor.alviLia.FormulValor = DepositoCreado.DameFormulValor
                Dim valeLetraImport As String
                ' The form may have no C8081010 field, and then the imported value counts as
                ' empty.
                If fv.GetCamp("C8081010") IsNot Nothing Then
                    valeLetraImport = fv.GetCamp("C8081010").ValStr
                Else
                    valeLetraImport = ""
                End If
                ' Warning 103 fires only for deposits that are not from the previous year and
                ' whose imported letter key differs from the computed one. Some length differences
                ' are tolerated: from 2018, computed 21 and imported 20 characters with the first
                ' 19 equal; from 2020 to 2024, computed 23 and imported 21 as an exact prefix;
                ' from 2025, computed 24 and imported 23 as an exact prefix.
                Dim valeLetraCalculado As String = ClaveLetras.CalculaClaveDeLetras(fv, Constantes.EjercicioAplicacion)

                'Warning de clave de letras
                If Not esAñoAnterior AndAlso Not valeLetraCalculado = valeLetraImport _
                        AndAlso Not (Constantes.EjercicioAplicacion >= 2018 AndAlso valeLetraCalculado.Length = 21 AndAlso valeLetraImport.Length = 20 _
                        AndAlso valeLetraImport.Substring(0, valeLetraImport.Length - 1) = valeLetraCalculado.Substring(0, valeLetraImport.Length - 1)) _
                        AndAlso Not (Constantes.EjercicioAplicacion >= 2020 AndAlso Constantes.EjercicioAplicacion < 2025 AndAlso valeLetraCalculado.Length = 23 AndAlso valeLetraImport.Length = 21 _
                        AndAlso valeLetraImport = valeLetraCalculado.Substring(0, valeLetraImport.Length)) _
                        AndAlso Not (Constantes.EjercicioAplicacion >= 2025 AndAlso valeLetraCalculado.Length = 24 AndAlso valeLetraImport.Length = 23 _
                        AndAlso valeLetraImport = valeLetraCalculado.Substring(0, valeLetraImport.Length)) Then
                    ListaWarnings.Add(New clsWarning(103, "La clave de letras (código C8081010) es incorrecta. Su valor es: " & valeLetraImport & " y debería ser: " & valeLetraCalculado & "."))
                End If

                'Warning de ficheros con nombre no válido
                Dim nombres() As String = IO.Directory.GetFiles(direcDep & "Otros Documentos\")
                ' Each file named OTROS<n> is matched to key C80810 followed by the two-digit
                ' value of 10+n. For example, OTROS3.pdf gives 13, so key C8081013, and its value
                ' becomes the new file name.
                For Each nombre As String In nombres
                    Dim nombreSinDirectorio As String = IO.Path.GetFileNameWithoutExtension(nombre).ToUpper
                    Dim op As Integer
                    ' Removing OTROS must leave a number. A bare "OTROS" leaves an empty string,
                    ' which is not numeric, and gets warning 104.
                    If IsNumeric(nombreSinDirectorio.Replace("OTROS", "")) Then
                        op = nombreSinDirectorio.Replace("OTROS", "")
                        Dim cod As String = "C80810XX".Replace("XX", (10 + op).ToString.PadLeft(2, "0"))
                        ' An empty key value means the deposit gives no name for this file, so it
                        ' keeps its OTROS name and gets a warning.
                        If DepositoCreado(cod) <> "" Then
                            'Renombramos el fichero
                            If IO.Path.GetFileName(DepositoCreado(cod)) <> DepositoCreado(cod) Then
                                ' A key value that includes directory parts (GetFileName differs
                                ' from the whole value) is not used as a name.
                                ListaWarnings.Add(New clsWarning(104, "El fichero '" & nombreSinDirectorio & "' no tiene el formato esperado."))
                            ElseIf Not IO.File.Exists(direcDep & "Otros Documentos\" & DepositoCreado(cod) & IO.Path.GetExtension(nombre) & ".tmp") Then
                                ' The rename goes to name + extension + ".tmp" in this first pass,
                                ' so a new name equal to another OTROS file still waiting its turn
                                ' cannot clash. If the .tmp target already exists, two keys share
                                ' a name and the second file keeps its OTROS name.
                                IO.File.Move(nombre, direcDep & "Otros Documentos\" & DepositoCreado(cod) & IO.Path.GetExtension(nombre) & ".tmp")
                            Else
                                ListaWarnings.Add(New clsWarning(104, "El fichero '" & DepositoCreado(cod) & "' está repetido."))
                            End If
                        Else
                            ListaWarnings.Add(New clsWarning(104, "El fichero '" & nombreSinDirectorio & "' no tiene rellena la correspondiente clave con el nombre."))
                        End If
                    Else
                        ListaWarnings.Add(New clsWarning(104, "El fichero '" & nombreSinDirectorio & "' no tiene el formato esperado."))
                    End If
                Next

                'Ahora los renombraremos como toca...
                Dim nombresMod() As String = IO.Directory.GetFiles(direcDep & "Otros Documentos\")
                ' Second pass: the 4 characters of ".tmp" are stripped, so "Informe.pdf.tmp"
                ' becomes "Informe.pdf". If the final name is already taken, the file keeps its
                ' .tmp suffix.
                For Each nombre As String In nombresMod
                    If nombre.EndsWith(".tmp") AndAlso Not IO.File.Exists(nombre.Substring(0, nombre.Length - 4)) Then
                        IO.File.Move(nombre, nombre.Substring(0, nombre.Length - 4))
                    End If
                Next

                ' Runs after the form is loaded, because it reads and rewrites CNAE keys on the
                ' deposit and records rejected codes in the form-load list.
                TratarCNAE(DepositoCreado, listaClavesNoCargadasEnFV, esBatch)
                ' Only when the application exercise is 2018 and C8080831 is not already "1", the
                ' value is computed from the form.
                If Constantes.EjercicioAplicacion = 2018 AndAlso DepositoCreado("C8080831") <> "1" Then
                    DepositoCreado("C8080831") = ClaveLetras.DameValorSR(fv, False)
                End If

                ' The calculation steps run after every key change above and before
                ' GuardarSoloClaves, so the saved keys include their results.
                DepositoCreado.CalculaClavesDependientesCabecera()

                DepositoCreado.RellenaNuevasClavesSR()

                DepositoCreado.CalculaClavesCabeceraFechas()
                DepositoCreado.CalculaClavesMemoria()

                ' Runs after the Otros Documentos files have their final names.
                DepositoCreado.CalculaClavesDependientesDocumentos()

                DepositoCreado.GuardarSoloClaves()

                If DepositoCreado.ExisteFicheroDef("ACCIONES", True) Then 'Si tiene ficheros
                    ' This assignment comes after GuardarSoloClaves.
                    DepositoCreado("C8009050") = "0" 'porque cuando se guarda ponemos aquí el valor
                End If

                ' Both rejection lists are dumped only on this successful path. Every earlier
                ' return leaves ClavesNoImportadas unchanged.
                VolcarClaves(listaClavesNoCargadas)
                VolcarClaves(listaClavesNoCargadasEnFV)

                Return True
            End If
        Else
            ' No DEPOSITO.XML entry was found. No folder has been created at this point.
            CodError = 201
            MsgError = "El fichero ZIP no tiene el formato correcto."
            Return False
        End If

    End Function

#Region "Importa del ejercicio Anterior"

    ''' <summary>
    ''' Reads a previous-year ZIP and copies its remapped keys straight into
    ''' Globales.DepositoActual, which must be set. No folder is created and no document files are
    ''' copied; entries other than DEPOSITO.XML and DEPOSITO.XBRL are skipped without warnings. The
    ''' deposit must be from exactly E-1 and its CIF must match the active deposit.
    ''' </summary>
    Function ImportarZIP_AñoAnterior(ficheroZIP As String) As Boolean

        'Por ahora es solo para un deposito ya importado o cargado nuevo.

        Dim TrataXBRL As Boolean = True
        Dim listaClavesNoCargadas As New List(Of BradeTo.D2.GestorXBRL.stClaveNoImportada)
        Dim listaClavesNoCargadasEnFV As New List(Of Depuracion.Formularios.Cache.ClaveNoImportadaEnFV)

        Dim nombrefichero As String

        Dim zip As IO.FileStream
        Dim ficherosZip As Dictionary(Of String, Byte())
        Dim xmlDepo As New Xml.XmlDocument
        Dim esXML As Boolean = False

        zip = New IO.FileStream(ficheroZIP, IO.FileMode.Open, IO.FileAccess.Read)
        Try
            ficherosZip = BradeTo.D2.Utiles.Comprimir.DescomprimirEnMemoria(zip)
        Finally
            zip.Close()
        End Try

        For Each nombrefichero In ficherosZip.Keys
            If nombrefichero.ToUpper = "DEPOSITO.XML".ToUpper Then

                Dim memAux As New IO.MemoryStream(ficherosZip(nombrefichero))
                Try
                    xmlDepo.Load(memAux)
                    memAux.Close()
                Catch ex As Exception
                    memAux.Close()
                    CodError = 202
                    MsgError = "El fichero '" & "DEPOSITO.XML".ToUpper & "' que contiene el ZIP no tiene el formato correcto."
                    Return False
                End Try
                esXML = True
                Exit For
            End If
        Next nombrefichero

        If esXML Then

            'Comprobamos sin incluimos un fichero XBRL
            Dim xbrl As Xml.XmlDocument = Nothing
            Dim ano As Integer = 0
            Dim infoClaves As New ClavesD2Persistencia.InfoClavesD2
            infoClaves = ClavesD2Persistencia.ConsultarXML(xmlDepo, False, False, False, False, False, False)

            ' The resolved-without-XBRL subtype removes the need for DEPOSITO.XBRL. Every other
            ' subtype requires it.
            If Comunes.DataSets.SubtipoCuest.Parse(infoClaves.TipoCuestionario) = Comunes.DataSets.SubtipoCuest.Subtipos.InstanciaQuedaResueltoElDepositoSinXBRL Then
                TrataXBRL = False
            End If


            ' Unlike ImportarZIP, errors here have no folder to delete, and unmatched entries
            ' produce no warning.
            For Each nombrefichero In ficherosZip.Keys
                If nombrefichero.ToUpper = "DEPOSITO.XML".ToUpper Then
                    'Ya tratado
                ElseIf nombrefichero.ToUpper = "DEPOSITO.XBRL" Then
                    Dim trad As New Traductor
                    Dim mensa As String = String.Empty


                    Dim memAux As New IO.MemoryStream(ficherosZip(nombrefichero))

                    Dim xbrlAux As New Xml.XmlDocument
                    xbrlAux.Load(memAux)

                    Try
                        ' Same taxonomy detection as ImportarZIP, where -1 means no supported
                        ' taxonomy was found.
                        ano = trad.DameAñoTaxonomia(xbrlAux, -1)
                    Catch ex As Exception
                        CodError = 222
                        MsgError = "El formato del fichero a importar no es válido. No se ha encontrado ninguna taxonomía soportada."

                        Return False
                    End Try

                    If ano = -1 Then
                        CodError = 219
                        MsgError = "El fichero 'DEPOSITO.XBRL' que contiene el ZIP no corresponde con ninguna taxonomía soportada."

                        Return False
                    Else

                        ' xbrl is expected to come back filled here. The xbrl Is Nothing check
                        ' below relies on it staying Nothing when no DEPOSITO.XBRL entry was
                        ' present.
                        Dim obtenido As Boolean = trad.ObtenerD2(xbrlAux, ano, "", 2007, "CBB", xbrl, mensa, listaClavesNoCargadas)
                        memAux.Dispose()
                        If obtenido = False Then
                            CodError = 220
                            MsgError = "El fichero 'DEPOSITO.XBRL' que contiene el ZIP no tiene el formato correcto."

                            Return False
                        End If
                    End If

                End If
            Next nombrefichero

            ' Only E-1 is accepted. For example, with E = 2024 only 2023 deposits pass and any
            ' other year gets code 204.
            If infoClaves.EjercicioDepos <> Constantes.EjercicioAplicacion - 1 OrElse infoClaves.EjercicioDepos < 2008 Then
                Dim strMsgError = "Se ha producido un error al importar el depósito. Este aplicativo es apto para tratar con depósitos del ejercicio " &
                Constantes.EjercicioAplicacion - 1 & vbCrLf & "El fichero indicado contiene datos del ejercicio: " & infoClaves.EjercicioDepos

                CodError = 204
                MsgError = strMsgError

                Return False
            ElseIf infoClaves.CIF <> Globales.DepositoActual.CIF Then
                CodError = 223
                MsgError = "El CIF del fichero a importar no coincide con el CIF del depósito activo."
                Return False
            Else
                Dim xmlOriYAnt As Xml.XmlDocument

                If TrataXBRL Then
                    If xbrl Is Nothing Then
                        CodError = 0
                        MsgError = "El fichero ZIP no cumple el formato especificado en el BOE. No se ha encontrado el archivo deposito.xbrl"
                        Return False
                    End If
                    ' Merges the same way as ImportarZIP, but the result is only used as the key
                    ' source for the remapping below.
                    xmlOriYAnt = ClavesD2Persistencia.FusionarDepositos(xbrl, xmlDepo, infoClaves.MemoriaNormalizada)
                Else
                    xmlOriYAnt = ClavesD2Persistencia.FusionarDepositoXML(xmlDepo, infoClaves.MemoriaNormalizada)
                End If

                ' With True, the remapped keys are written directly into Globales.DepositoActual
                ' and the returned XML is not used. This method makes no save call.
                ImportarClavesEjercicioAnterior(xmlOriYAnt, True)

                ' Checks the CNAE keys of the active deposit after they have been overwritten.
                ' Rejections are recorded in the form-load list.
                TratarCNAE(Globales.DepositoActual, listaClavesNoCargadasEnFV, False)

                VolcarClaves(listaClavesNoCargadas)
                VolcarClaves(listaClavesNoCargadasEnFV)

                Return True
            End If
        Else
            CodError = 201
            MsgError = "El fichero ZIP no tiene el formato correcto."
            Return False
        End If

    End Function

    ''' <summary>
    ''' Remaps keys from a previous-year document to current codes using ImpAnterior.txt from the
    ''' current exercise's metadata folder. Each line holds an old code and a new code separated by
    ''' one space. The method returns a new document that contains only mapped keys under their new
    ''' codes, with the exercise set to E. When bAñoAnterior is True it also writes those values
    ''' into Globales.DepositoActual.
    ''' </summary>
    Private Function ImportarClavesEjercicioAnterior(xmlAnterior As Xml.XmlDocument, Optional bAñoAnterior As Boolean = False) As Xml.XmlDocument
        Dim infoClaves As New ClavesD2Persistencia.InfoClavesD2
        Dim clavesAEnAp As New Dictionary(Of String, String)

        infoClaves = ClavesD2Persistencia.ConsultarXML(xmlAnterior, True, False, False, False, False, False)
        ' Setting the exercise to the current one makes the generated XML describe a current-year
        ' deposit.
        infoClaves.EjercicioDepos = Constantes.EjercicioAplicacion

        Dim fichero As String = Ficheros.DameRutaMetadatos(Constantes.EjercicioAplicacion) & "\ImpAnterior.txt"

        Dim clavesEnAv As New Dictionary(Of String, String)
        Dim ca, cp As String
        For Each linea As String In IO.File.ReadAllLines(fichero)
            ' Lines are split on a single space, so each line needs at least two fields. trozos(1)
            ' on a line without a space throws.
            Dim trozos() As String = linea.Split(" ")
            ca = trozos(0)
            cp = trozos(1)
            ' If the same old code appears on several lines, the first line's target wins.
            If Not clavesEnAv.ContainsKey(ca) Then
                clavesEnAv.Add(ca, cp)
            End If
            ' When writing into the active deposit, every target code that differs from its source
            ' is cleared first. A renamed key missing from the old file therefore ends up empty
            ' instead of keeping its current value.
            If bAñoAnterior AndAlso ca <> cp Then
                If Globales.DepositoActual("C" & cp) <> String.Empty Then
                    Globales.DepositoActual("C" & cp) = String.Empty
                End If
            End If
        Next

        ' Old keys with no mapping are dropped. If several old codes map to the same new code, the
        ' first one reached in the key iteration supplies the value in the returned XML.
        For Each ca In infoClaves.Claves.Keys
            If clavesEnAv.ContainsKey(ca) Then
                Dim cpAnt As String = clavesEnAv(ca)
                If Not clavesAEnAp.ContainsKey(cpAnt) Then
                    clavesAEnAp.Add(cpAnt, infoClaves.Claves(ca))
                End If
                If bAñoAnterior Then
                    ' A key that keeps its code only fills an empty value in the active deposit. A
                    ' renamed key is always written, onto a target that was cleared above.
                    If ca = cpAnt Then
                        If Globales.DepositoActual("C" & ca) = String.Empty Then
                            Globales.DepositoActual("C" & ca) = infoClaves.Claves(ca)
                        End If
                    Else
                        Globales.DepositoActual("C" & cpAnt) = infoClaves.Claves(ca)
                    End If
                End If
            End If

        Next

        ' The new key set replaces the original one before generating the XML, so no unmapped or
        ' old-code key survives.
        infoClaves.Claves = clavesAEnAp

        Return ClavesD2Persistencia.GenerarXML(infoClaves, True, False)

    End Function

#End Region

    ''' <summary>
    ''' Writes one ZIP entry into carpetaDestino after three checks: the resolved path must stay
    ''' inside the folder, the extension must be in the allowed list, and the content must pass
    ''' ArchivoValido. Every rejection adds warning 102 instead of throwing.
    ''' </summary>
    Private Sub CopiarFichero(carpetaDestino As String, nombre As String, contenido As Byte(), extensionesPosibles As String, listaWarnings As List(Of clsWarning))
        Dim rutaCarpeta As String = IO.Path.GetFullPath(carpetaDestino)
        ' The trailing separator stops a sibling folder from passing the prefix test. For example,
        ' "...\Documentos\" is not a prefix of "...\DocumentosX\file.pdf".
        If Not rutaCarpeta.EndsWith(IO.Path.DirectorySeparatorChar) Then
            rutaCarpeta &= IO.Path.DirectorySeparatorChar
        End If
        Dim rutaDestino As String = IO.Path.GetFullPath(carpetaDestino & nombre)
        ' An entry name such as "..\x.pdf" resolves outside the folder and is skipped with a
        ' warning.
        If Not rutaDestino.StartsWith(rutaCarpeta, StringComparison.OrdinalIgnoreCase) Then
            listaWarnings.Add(New clsWarning(102, "El fichero '" & nombre & "' no es un archivo esperado. No se va a importar."))
            Return
        End If
        ' extensionesPosibles is a semicolon-separated list like "JPG;PDF", checked against the
        ' entry name.
        If ValidacionFicheros.ExtensionValida(nombre, extensionesPosibles) Then
            Dim strError As String = ""

            Dim ms As New IO.MemoryStream(contenido)

            ' The content is checked through a memory stream over the bytes, and strError receives
            ' the reason for a rejection.
            If ValidacionFicheros.ArchivoValido(nombre, ms, strError) Then
                ' CreateNew makes the write throw if a file with this name already exists, instead
                ' of overwriting it. The exception is not caught here.
                Dim fstr As New IO.FileStream(rutaDestino, IO.FileMode.CreateNew, IO.FileAccess.Write)
                Try
                    fstr.Write(contenido, 0, contenido.Length)
                Finally
                    fstr.Close()
                End Try
            Else
                Dim msg = strError & " No se va a importar."
                listaWarnings.Add(New clsWarning(102, msg))
            End If
            ms.Close()
            ms.Dispose()
        Else
            listaWarnings.Add(New clsWarning(102, "El fichero '" & nombre & "' no es un tipo de archivo válido. No se va a importar."))
        End If
    End Sub

    ''' <summary>
    ''' Imports a standalone XBRL file into a new folder under the current working directory. The
    ''' flow is the same as ImportarZIP, without document files, XBRL options or letter-key and
    ''' file-name warnings. Every failure after the folder is created deletes it recursively.
    ''' </summary>
    Function ImportarXML(fichero As String, nombreDep As String, descripcion As String) As Boolean

        Dim listaClavesNoCargadas As New List(Of BradeTo.D2.GestorXBRL.stClaveNoImportada)
        Dim listaClavesNoCargadasEnFV As New List(Of Depuracion.Formularios.Cache.ClaveNoImportadaEnFV)

        Dim direcDep As String
        Dim xbrl As Xml.XmlDocument
        Dim mensa As String
        Dim trad As Traductor
        Dim ano As Integer = -1

        direcDep = PathTrabajo.DameDirectorioTrabajoActual
        direcDep &= "\" & nombreDep & "\"

        IO.Directory.CreateDirectory(direcDep)
        Ficheros.DarPermisosUsuariosDir(direcDep)

        'Creamos el subdirectorio 'Documentos'
        IO.Directory.CreateDirectory(direcDep & "Documentos\")
        Ficheros.DarPermisosUsuariosDir(direcDep & "Documentos\")

        'Creamos el subdirectorio 'Otros Documentos'
        IO.Directory.CreateDirectory(direcDep & "Otros Documentos\")
        Ficheros.DarPermisosUsuariosDir(direcDep & "Otros Documentos\")

        trad = New Traductor
        xbrl = Nothing
        mensa = String.Empty

        Dim xbrlAux As New Xml.XmlDocument
        xbrlAux.Load(fichero)

        Try
            ' The -1 argument is the value tested just below to mean "no supported taxonomy".
            ' Exceptions become code 222.
            ano = trad.DameAñoTaxonomia(xbrlAux, -1)
        Catch ex As Exception
            CodError = 222
            MsgError = "El formato del fichero a importar no es válido. No se ha encontrado ninguna taxonomía soportada."

            IO.Directory.Delete(direcDep, True)

            Return False
        End Try
        If ano = -1 Then
            CodError = 221
            MsgError = "El fichero XBRL no corresponde con ninguna taxonomía soportada."

            IO.Directory.Delete(direcDep, True)

            Return False
        ElseIf trad.ObtenerD2(xbrlAux, ano, "", 2007, "CBB", xbrl, mensa, listaClavesNoCargadas) = False Then
            CodError = 211
            MsgError = mensa

            IO.Directory.Delete(direcDep, True)

            Return False
        Else

            Dim infoClaves As New ClavesD2Persistencia.InfoClavesD2
            ' The exercise check reads the translated document, since there is no separate
            ' DEPOSITO.XML here.
            infoClaves = ClavesD2Persistencia.ConsultarXML(xbrl, False, False, False, False, False, False)

            ' With E = 2024, deposits from 2023 to 2025 pass, and earlier or later years get code
            ' 204 and lose the folder.
            If infoClaves.EjercicioDepos < Constantes.EjercicioAplicacion - 1 OrElse infoClaves.EjercicioDepos > Constantes.EjercicioAplicacion + 1 _
                OrElse infoClaves.EjercicioDepos < 2008 Then
                Dim strMsgError = "Se ha producido un error al importar el depósito. Este aplicativo es apto para tratar con depósitos de los ejercicios " &
                Constantes.EjercicioAplicacion & " y " & Constantes.EjercicioAplicacion + 1 & "." & vbCrLf & "El fichero indicado contiene datos del ejercicio: " & infoClaves.EjercicioDepos
                CodError = 204
                MsgError = strMsgError

                IO.Directory.Delete(direcDep, True)

                Return False
            Else
                Dim esAñoAnterior As Boolean
                If infoClaves.EjercicioDepos = Constantes.EjercicioAplicacion - 1 Then
                    ' A previous-year file is saved with remapped keys. There are no document
                    ' folders to reset, unlike ImportarZIP.
                    ImportarClavesEjercicioAnterior(xbrl).Save(direcDep & "DEPOSITO.XML".ToUpper)
                    esAñoAnterior = True
                Else
                    xbrl.Save(direcDep & "DEPOSITO.XML".ToUpper)
                    esAñoAnterior = False
                End If

                'Warning control de taxonomía y ejercicio
                If (esAñoAnterior AndAlso (ano < Constantes.EjercicioAplicacion - 1 OrElse ano > Constantes.EjercicioAplicacion)) _
                        OrElse (Not esAñoAnterior AndAlso ano <> Constantes.EjercicioAplicacion) Then
                    ' ano is never -1 at this point, so the check always runs. For a current
                    ' deposit with E = 2024, taxonomy 2023 gives warning 109.
                    ListaWarnings.Add(New clsWarning(109, "La taxonomía no coincide con el ejercicío del depósito. Se utilizará la taxonomía del ejercicio " & Constantes.EjercicioAplicacion & "."))
                End If

                ' Must follow the Save above, because the deposit is read from that folder.
                DepositoCreado = GestorDepositos.DameDeposito(direcDep)

                DepositoCreado.CargarFormulValor(False, listaClavesNoCargadasEnFV)
                DepositoCreado.Descripcion = descripcion

                ' Runs before the header defaults and the calculation steps, so they see the
                ' checked CNAE values.
                TratarCNAE(DepositoCreado, listaClavesNoCargadasEnFV, False)

                'Control que nos guarda el tipo de ejercicio
                'En el caso de 2017 dejaba de cumplimentarse el tipo de ejercicio en la cabecera. Le damos el valor por defecto '1'
                If Constantes.EjercicioAplicacion >= 2017 AndAlso DepositoCreado("C8080829") = String.Empty Then
                    ' Only an empty C8080829 gets the default "1". From 2018 that default also
                    ' clears C8080828.
                    DepositoCreado("C8080829") = "1"
                    If Constantes.EjercicioAplicacion >= 2018 Then
                        DepositoCreado("C8080828") = ""
                    End If
                End If

                If Constantes.EjercicioAplicacion = 2018 AndAlso DepositoCreado("C8080831") <> "1" Then
                    ' Same 2018-only rule as ImportarZIP, reading the form from the deposit just
                    ' loaded.
                    DepositoCreado("C8080831") = ClaveLetras.DameValorSR(DepositoCreado.DameFormulValor, False)
                End If

                ' Same calculation order as ImportarZIP, except that
                ' CalculaClavesDependientesDocumentos is not called here.
                DepositoCreado.CalculaClavesDependientesCabecera()

                DepositoCreado.RellenaNuevasClavesSR()

                DepositoCreado.CalculaClavesCabeceraFechas()

                DepositoCreado.CalculaClavesMemoria()

                DepositoCreado.GuardarSoloClaves()

                ' The form-load list is dumped first here, the reverse of ImportarZIP, so those
                ' rows come first in ClavesNoImportadas.
                VolcarClaves(listaClavesNoCargadasEnFV)
                VolcarClaves(listaClavesNoCargadas)
                Return True
            End If
        End If
    End Function

#Region "Importa del ejercicio Anterior"

    ''' <summary>
    ''' Applies a previous-year XBRL file to Globales.DepositoActual with the same checks as
    ''' ImportarZIP_AñoAnterior: only year E-1 and only a matching CIF. No folder is created, so
    ''' errors have nothing to clean up.
    ''' </summary>
    Function ImportarXML_AñoAnterior(fichero As String) As Boolean

        Dim listaClavesNoCargadas As New List(Of BradeTo.D2.GestorXBRL.stClaveNoImportada)
        Dim listaClavesNoCargadasEnFV As New List(Of Depuracion.Formularios.Cache.ClaveNoImportadaEnFV)

        Dim xbrl As Xml.XmlDocument
        Dim mensa As String
        Dim trad As Traductor
        Dim ano As Integer = -1

        trad = New Traductor
        xbrl = Nothing
        mensa = String.Empty

        Dim xbrlAux As New Xml.XmlDocument
        xbrlAux.Load(fichero)

        Try
            ano = trad.DameAñoTaxonomia(xbrlAux, -1)
        Catch ex As Exception
            CodError = 222
            MsgError = "El formato del fichero a importar no es válido. No se ha encontrado ninguna taxonomía soportada."

            Return False
        End Try
        If ano = -1 Then
            CodError = 221
            MsgError = "El fichero XBRL no corresponde con ninguna taxonomía soportada."

            Return False
        ElseIf trad.ObtenerD2(xbrlAux, ano, "", 2007, "CBB", xbrl, mensa, listaClavesNoCargadas) = False Then
            CodError = 211
            MsgError = mensa

            Return False
        Else

            Dim infoClaves As New ClavesD2Persistencia.InfoClavesD2
            infoClaves = ClavesD2Persistencia.ConsultarXML(xbrl, False, False, False, False, False, False)

            ' For example, with E = 2024 only a 2023 file passes, and anything else gets code 204.
            If infoClaves.EjercicioDepos <> Constantes.EjercicioAplicacion - 1 OrElse infoClaves.EjercicioDepos < 2008 Then
                Dim strMsgError = "Se ha producido un error al importar el depósito. Este aplicativo es apto para tratar con depósitos de ejercicio " &
                Constantes.EjercicioAplicacion - 1 & vbCrLf & "El fichero indicado contiene datos del ejercicio: " & infoClaves.EjercicioDepos

                CodError = 204
                MsgError = strMsgError

                Return False
            ElseIf infoClaves.CIF <> Globales.DepositoActual.CIF Then
                CodError = 223
                MsgError = "El CIF del fichero a importar no coincide con el CIF del depósito activo."
                Return False
            Else
                ' Writes the remapped keys into the active deposit. The returned XML is discarded
                ' and no save is made here.
                ImportarClavesEjercicioAnterior(xbrl, True)

                TratarCNAE(Globales.DepositoActual, listaClavesNoCargadasEnFV, False)

                VolcarClaves(listaClavesNoCargadasEnFV)
                VolcarClaves(listaClavesNoCargadas)
                Return True
            End If
        End If
    End Function

#End Region

    ''' <summary>
    ''' Adds one row per translator-rejected key, with its code, original XBRL value and
    ''' description.
    ''' </summary>
    Private Sub VolcarClaves(listaClaves As List(Of BradeTo.D2.GestorXBRL.stClaveNoImportada))
        For Each cli As BradeTo.D2.GestorXBRL.stClaveNoImportada In listaClaves
            Me.ClavesNoImportadas.CLAVES_NO_IMPORTADAS.AddCLAVES_NO_IMPORTADASRow(cli.codigoClave, cli.valorXBRL, cli.Descripcion)
        Next
    End Sub

    ''' <summary>
    ''' Same row layout for keys rejected while loading the form or by TratarCNAE.
    ''' </summary>
    Private Sub VolcarClaves(listaClaves As List(Of Depuracion.Formularios.Cache.ClaveNoImportadaEnFV))
        For Each cli As Depuracion.Formularios.Cache.ClaveNoImportadaEnFV In listaClaves
            Me.ClavesNoImportadas.CLAVES_NO_IMPORTADAS.AddCLAVES_NO_IMPORTADASRow(cli.codigoClave, cli.valorXBRL, cli.Descripcion)
        Next
    End Sub

    ''' <summary>
    ''' Checks the CNAE keys for the application exercise. Up to EjercicioFinCNAE09 it checks C2001,
    ''' and from EjercicioInicioCNAE25 it checks C2014. An invalid code is cleared and recorded; a
    ''' valid one is left-padded with zeros to 4 characters, so "123" becomes "0123". In years where
    ''' both ranges apply, C2001 is also converted into C2014 and C2009.
    ''' </summary>
    Private Sub TratarCNAE(deposito As Deposito, listaClavesNoCargadas As List(Of Depuracion.Formularios.Cache.ClaveNoImportadaEnFV), esBatch As Boolean)
        Dim codigo As String
        Dim codigoA25 As String
        Dim cli As Depuracion.Formularios.Cache.ClaveNoImportadaEnFV

        If Constantes.EjercicioAplicacion <= Constantes.EjercicioFinCNAE09 Then
            codigo = deposito("C2001")

            If Not clsCnaes.CodigoCNAEValido(codigo, Constantes.EjercicioAplicacion) Then
                cli = New Depuracion.Formularios.Cache.ClaveNoImportadaEnFV
                ' The recorded code drops the leading "C", so this is stored as "2001".
                cli.codigoClave = "C2001".Replace("C", "")
                cli.Descripcion = "El CNAE no es válido"
                cli.valorXBRL = codigo
                listaClavesNoCargadas.Add(cli)
                codigo = ""
            End If

            If codigo <> "" Then
                deposito("C2001") = codigo.PadLeft(4, "0")
            Else
                deposito("C2001") = ""
            End If
        End If

        If Constantes.EjercicioAplicacion >= Constantes.EjercicioInicioCNAE25 Then
            codigoA25 = deposito("C2014")

            If Not clsCnaes25.CodigoCNAEValido(codigoA25, Constantes.EjercicioAplicacion) Then
                cli = New Depuracion.Formularios.Cache.ClaveNoImportadaEnFV
                cli.codigoClave = "C2014".Replace("C", "")
                cli.Descripcion = "El CNAE no es válido"
                cli.valorXBRL = codigoA25
                listaClavesNoCargadas.Add(cli)
                codigoA25 = ""
            End If

            If codigoA25 <> "" Then
                deposito("C2014") = codigoA25.PadLeft(4, "0")
            Else
                deposito("C2014") = ""
            End If
        End If
        ' In the overlap years the conversion starts from the C2001 value already checked and
        ' padded above. Whatever codigoA25 and fCambioCoA25 hold afterwards is written back to
        ' C2014 and C2009 whether or not the conversion succeeds, and a failure also records
        ' strError.
        If Constantes.EjercicioAplicacion >= Constantes.EjercicioInicioCNAE25 AndAlso Constantes.EjercicioAplicacion <= Constantes.EjercicioFinCNAE09 Then
            codigoA25 = deposito("C2014")
            Dim fCambioCoA25 As String = deposito("C2009")
            Dim strError As String = ""
            If Not clsValidarConversionCNAE09a25.ConvertirCampoCNAE09(deposito("C2001"), codigoA25, fCambioCoA25, esBatch, strError) Then
                cli = New Depuracion.Formularios.Cache.ClaveNoImportadaEnFV
                cli.codigoClave = "C2014".Replace("C", "")
                cli.Descripcion = strError
                cli.valorXBRL = codigoA25
                listaClavesNoCargadas.Add(cli)
            End If
            deposito("C2014") = codigoA25
            deposito("C2009") = fCambioCoA25
        End If
    End Sub

    ''' <summary>
    ''' Uses the fixed year 2024 instead of the CNAE constants. Up to 2024 it checks C2001; later
    ''' years check C2014, with the same clear-or-pad rule as TratarCNAE. For exactly 2024 the
    ''' conversion result always overwrites C2014 and C2009, and its return value and strError are
    ''' not checked.
    ''' </summary>
    Private Sub TratarCNAE_AñoAnterior(deposito As Deposito, listaClavesNoCargadas As List(Of Depuracion.Formularios.Cache.ClaveNoImportadaEnFV))
        Dim codigo As String
        Dim cli As Depuracion.Formularios.Cache.ClaveNoImportadaEnFV

        If Constantes.EjercicioAplicacion <= 2024 Then
            codigo = deposito("C2001")

            If Not clsCnaes.CodigoCNAEValido(codigo, Constantes.EjercicioAplicacion) Then
                cli = New Depuracion.Formularios.Cache.ClaveNoImportadaEnFV
                cli.codigoClave = "C2001".Replace("C", "")
                cli.Descripcion = "El CNAE no es válido"
                cli.valorXBRL = codigo
                listaClavesNoCargadas.Add(cli)
                codigo = ""
            End If

            If codigo <> "" Then
                deposito("C2001") = codigo.PadLeft(4, "0")
            Else
                deposito("C2001") = ""
            End If
        Else

            codigo = deposito("C2014")

            If Not clsCnaes25.CodigoCNAEValido(codigo, Constantes.EjercicioAplicacion) Then
                cli = New Depuracion.Formularios.Cache.ClaveNoImportadaEnFV
                cli.codigoClave = "C2014".Replace("C", "")
                cli.Descripcion = "El CNAE no es válido"
                cli.valorXBRL = codigo
                listaClavesNoCargadas.Add(cli)
                codigo = ""
            End If

            If codigo <> "" Then
                deposito("C2014") = codigo.PadLeft(4, "0")
            Else
                deposito("C2014") = ""
            End If
        End If
        If Constantes.EjercicioAplicacion = 2024 Then
            Dim CNAE2025 As String = ""
            Dim C2009 As String = ""
            Dim strError As String = ""
            clsValidarConversionCNAE09a25.ConvertirCampoCNAE09(deposito("C2001"), CNAE2025, C2009, False, strError)
            deposito("C2014") = CNAE2025
            deposito("C2009") = C2009
        End If
    End Sub

    ''' <summary>
    ''' Pairs a numeric warning code with its message for the caller to show.
    ''' </summary>
    Public Class clsWarning
        Public Codigo As Integer
        Public Descripcion As String

        Public Sub New(cod As Integer, desc As String)
            Codigo = cod
            Descripcion = desc
        End Sub

    End Class

End Class
