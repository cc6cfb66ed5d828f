' Typed dataset for keys ("claves"), their questionnaire subtypes and the lookup tables they
' reference, extended with setup, validation and query logic. Column limits are recorded once as
' MaxLength and as "Enteros"/"Decimales" extended properties, and the Initialized handler makes
' the key ID auto-increment. Domain tables are filled from the shared Dominios classes. Valida
' checks pending rows of GTC_T_CLAVES and GTC_T_CLAVES_SUBTIPOS_CUEST, leaves the failure text in
' strMensaje for MensajeValidacion, and passes each accepted key row to LimpiarCamposClave.
' TiposCuestionario gathers the distinct questionnaire type codes touched by both tables,
' including deleted rows.
Namespace Metadatos
    Partial Public Class DSTClaves

        ' Columnas en las que se establecen diferentes propiedades que acotan determinados valores (decimales, número de enteros, etc.)
        Private Sub EstablecerPropiedadesColumnas()
            ' Enteros and Decimales are only metadata in the column's ExtendedProperties
            ' collection; the DataTable does not enforce them, so they bind only code that reads
            ' them. Here 2 integer digits and 0 decimals allow codes up to 99.
            Me.GTC_T_DOMINIO_CONFIDENCIALIDAD.COD_CONFIDENCIALIDADColumn.ExtendedProperties("Enteros") = 2
            Me.GTC_T_DOMINIO_CONFIDENCIALIDAD.COD_CONFIDENCIALIDADColumn.ExtendedProperties("Decimales") = 0
            ' MaxLength is enforced by the DataColumn itself, so assigning a 201-character TEXTO
            ' raises an exception rather than truncating.
            Me.GTC_T_DOMINIO_CONFIDENCIALIDAD.TEXTOColumn.MaxLength = 200

            Me.GTC_T_DOMINIO_TIPOS_CLAVE.COD_TIPO_CLAVEColumn.ExtendedProperties("Enteros") = 2
            Me.GTC_T_DOMINIO_TIPOS_CLAVE.COD_TIPO_CLAVEColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_DOMINIO_TIPOS_CLAVE.TEXTOColumn.MaxLength = 200

            Me.GTC_T_DOMINIO_AGREGADOS.COD_AGREGADOColumn.ExtendedProperties("Enteros") = 2
            Me.GTC_T_DOMINIO_AGREGADOS.COD_AGREGADOColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_DOMINIO_AGREGADOS.TEXTOColumn.MaxLength = 200

            ' Eighteen integer digits, the same width given to MINIMO and MAXIMO below, covers
            ' values up to 999,999,999,999,999,999.
            Me.GTC_T_CLAVES.IDColumn.ExtendedProperties("Enteros") = 18
            Me.GTC_T_CLAVES.IDColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.COD_PLAN_CONTABLEColumn.ExtendedProperties("Enteros") = 4
            Me.GTC_T_CLAVES.COD_PLAN_CONTABLEColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
            Me.GTC_T_CLAVES.COD_CLAVEColumn.ExtendedProperties("Enteros") = 7
            Me.GTC_T_CLAVES.COD_CLAVEColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.COD_EJERCICIOColumn.ExtendedProperties("Enteros") = 4
            Me.GTC_T_CLAVES.COD_EJERCICIOColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.EJERCICIO_BAJAColumn.ExtendedProperties("Enteros") = 4
            Me.GTC_T_CLAVES.EJERCICIO_BAJAColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.DESCRIPCIONColumn.MaxLength = 1000
            Me.GTC_T_CLAVES.ETIQUETA_XBRLColumn.MaxLength = 4000
            Me.GTC_T_CLAVES.AYUDAColumn.MaxLength = 2000
            Me.GTC_T_CLAVES.COD_CLAVE_ANTERIORColumn.ExtendedProperties("Enteros") = 7
            Me.GTC_T_CLAVES.COD_CLAVE_ANTERIORColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.COD_CONFIDENCIALIDADColumn.ExtendedProperties("Enteros") = 2
            Me.GTC_T_CLAVES.COD_CONFIDENCIALIDADColumn.ExtendedProperties("Decimales") = 0
            ' EXTERNA, TEMPORAL, IMPORTE, VALOR_ABSOLUTO, ACUMULABLE, LONG_EXACTA, GUARDAR_CEROS
            ' and EXPORTABLE_DRE are all declared as single-digit integers with no decimals, i.e.
            ' values 0 to 9.
            Me.GTC_T_CLAVES.EXTERNAColumn.ExtendedProperties("Enteros") = 1
            Me.GTC_T_CLAVES.EXTERNAColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.TEMPORALColumn.ExtendedProperties("Enteros") = 1
            Me.GTC_T_CLAVES.TEMPORALColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.COD_TIPO_CLAVEColumn.ExtendedProperties("Enteros") = 2
            Me.GTC_T_CLAVES.COD_TIPO_CLAVEColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.DECIMALESColumn.ExtendedProperties("Enteros") = 2
            Me.GTC_T_CLAVES.DECIMALESColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.MINIMOColumn.ExtendedProperties("Enteros") = 18
            Me.GTC_T_CLAVES.MINIMOColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.MAXIMOColumn.ExtendedProperties("Enteros") = 18
            Me.GTC_T_CLAVES.MAXIMOColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.IMPORTEColumn.ExtendedProperties("Enteros") = 1
            Me.GTC_T_CLAVES.IMPORTEColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.VALOR_ABSOLUTOColumn.ExtendedProperties("Enteros") = 1
            Me.GTC_T_CLAVES.VALOR_ABSOLUTOColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.COD_AGREGADOColumn.ExtendedProperties("Enteros") = 2
            Me.GTC_T_CLAVES.COD_AGREGADOColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.COD_CLAVE_PONDERADORAColumn.ExtendedProperties("Enteros") = 7
            Me.GTC_T_CLAVES.COD_CLAVE_PONDERADORAColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.ACUMULABLEColumn.ExtendedProperties("Enteros") = 1
            Me.GTC_T_CLAVES.ACUMULABLEColumn.ExtendedProperties("Decimales") = 0
            ' LONG_MAX gets 5 integer digits, so a maximum length up to 99999 can be recorded.
            Me.GTC_T_CLAVES.LONG_MAXColumn.ExtendedProperties("Enteros") = 5
            Me.GTC_T_CLAVES.LONG_MAXColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.LONG_EXACTAColumn.ExtendedProperties("Enteros") = 1
            Me.GTC_T_CLAVES.LONG_EXACTAColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.GUARDAR_CEROSColumn.ExtendedProperties("Enteros") = 1
            Me.GTC_T_CLAVES.GUARDAR_CEROSColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.COD_CLAVE_COMPENSARColumn.ExtendedProperties("Enteros") = 7
            Me.GTC_T_CLAVES.COD_CLAVE_COMPENSARColumn.ExtendedProperties("Decimales") = 0
            ' Date.Now is evaluated once, when this method runs, so every row added afterwards
            ' defaults to that same timestamp rather than to its own creation time.
            Me.GTC_T_CLAVES.FECHA_MODIFICACIONColumn.DefaultValue = Date.Now
            Me.GTC_T_CLAVES.USU_MODIFICACIONColumn.MaxLength = 40
            Me.GTC_T_CLAVES.COD_TIPO_COMPENSACIONColumn.ExtendedProperties("Enteros") = 1
            Me.GTC_T_CLAVES.COD_TIPO_COMPENSACIONColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.COD_CLAVE_COMP_DESGLOSEColumn.ExtendedProperties("Enteros") = 7
            Me.GTC_T_CLAVES.COD_CLAVE_COMP_DESGLOSEColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES.EXPORTABLE_DREColumn.ExtendedProperties("Enteros") = 1
            Me.GTC_T_CLAVES.EXPORTABLE_DREColumn.ExtendedProperties("Decimales") = 0

            Me.GTC_T_SUBTIPOS_CUESTIONARIO.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
            Me.GTC_T_SUBTIPOS_CUESTIONARIO.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10
            Me.GTC_T_SUBTIPOS_CUESTIONARIO.NOMBRE_LARGOColumn.MaxLength = 200
            Me.GTC_T_SUBTIPOS_CUESTIONARIO.DESCRIPCIONColumn.MaxLength = 400
            Me.GTC_T_SUBTIPOS_CUESTIONARIO.FECHA_MODIFICACIONColumn.DefaultValue = Date.Now
            Me.GTC_T_SUBTIPOS_CUESTIONARIO.USU_MODIFICACIONColumn.MaxLength = 40

            Me.GTC_T_CLAVES_SUBTIPOS_CUEST.COD_PLAN_CONTABLEColumn.ExtendedProperties("Enteros") = 4
            Me.GTC_T_CLAVES_SUBTIPOS_CUEST.COD_PLAN_CONTABLEColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES_SUBTIPOS_CUEST.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
            Me.GTC_T_CLAVES_SUBTIPOS_CUEST.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10
            Me.GTC_T_CLAVES_SUBTIPOS_CUEST.COD_CLAVEColumn.ExtendedProperties("Enteros") = 7
            Me.GTC_T_CLAVES_SUBTIPOS_CUEST.COD_CLAVEColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_CLAVES_SUBTIPOS_CUEST.FECHA_MODIFICACIONColumn.DefaultValue = Date.Now
            ' This table allows 120 characters for USU_MODIFICACION, while GTC_T_CLAVES and
            ' GTC_T_SUBTIPOS_CUESTIONARIO allow 40; Valida compares the same user string against
            ' both.
            Me.GTC_T_CLAVES_SUBTIPOS_CUEST.USU_MODIFICACIONColumn.MaxLength = 120

            Me.GTC_T_DOMINIO_TIPOS_COMPENSA.COD_TIPO_COMPENSACIONColumn.ExtendedProperties("Enteros") = 1
            Me.GTC_T_DOMINIO_TIPOS_COMPENSA.COD_TIPO_COMPENSACIONColumn.ExtendedProperties("Decimales") = 0
            Me.GTC_T_DOMINIO_TIPOS_COMPENSA.TEXTOColumn.MaxLength = 200
        End Sub

        ''' <summary>
        ''' Holds the text of the last failed Valida call; a successful call does not clear it, so
        ''' it is meaningful only after Valida returns False.
        ''' </summary>
        Public ReadOnly Property MensajeValidacion() As String
            Get
                Return strMensaje
            End Get
        End Property

        ''' <summary>
        ''' Runs when the dataset raises Initialized, so every new GTC_T_CLAVES row receives a
        ''' generated ID without the caller assigning one.
        ''' </summary>
        Private Sub InicializarDS() Handles Me.Initialized
            Me.GTC_T_CLAVES.IDColumn.AutoIncrement = True
        End Sub

        ''' <summary>
        ''' Each Dominios class fills its matching lookup table; GTC_T_DOMINIO_SINO is filled here
        ''' but gets no column limits in EstablecerPropiedadesColumnas.
        ''' </summary>
        Private Sub LlenarTablasDominios()
            Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios.SiNo.LlenaTabla(Me.GTC_T_DOMINIO_SINO)
            Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios.TipoClave.LlenaTabla(Me.GTC_T_DOMINIO_TIPOS_CLAVE)
            Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios.TipoCompensacion.LlenaTabla(Me.GTC_T_DOMINIO_TIPOS_COMPENSA)
            Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios.Confidencialidad.LlenaTabla(Me.GTC_T_DOMINIO_CONFIDENCIALIDAD)
            Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios.Agregados.LlenaTabla(Me.GTC_T_DOMINIO_AGREGADOS)
        End Sub

        ''' <summary>
        ''' Only Added and Modified rows are checked; deleted and unchanged rows are skipped. The
        ''' first failing rule sets strMensaje and returns False at once, so key rows visited
        ''' earlier have already been cleaned by LimpiarCamposClave while later ones have not.
        ''' </summary>
        Public Function Valida(ByVal usuario As String) As Boolean
            For Each GTC_T_CLAVESRow As GTC_T_CLAVESRow In Me.GTC_T_CLAVES.Rows
                If Not GTC_T_CLAVESRow.RowState = DataRowState.Deleted AndAlso Not GTC_T_CLAVESRow.RowState = DataRowState.Unchanged Then
                    ' Every pending row must carry the calling user as USU_MODIFICACION; one row
                    ' stamped by another user rejects the whole batch.
                    If usuario <> GTC_T_CLAVESRow.USU_MODIFICACION Then
                        strMensaje = "Usuario incorrecto"
                        Return False
                    End If
                    ' Withdrawal must come strictly after creation: COD_EJERCICIO 2020 with
                    ' EJERCICIO_BAJA 2020 fails, 2021 passes, and a null EJERCICIO_BAJA skips the
                    ' check.
                    If Not GTC_T_CLAVESRow.IsEJERCICIO_BAJANull AndAlso GTC_T_CLAVESRow.EJERCICIO_BAJA <= GTC_T_CLAVESRow.COD_EJERCICIO Then
                        strMensaje = "El ejercicio de baja no puede ser menor o igual que el de alta."
                        Return False
                    End If
                    ' Only applied when both bounds are present: MINIMO 20 with MAXIMO 10 fails,
                    ' while equal bounds pass.
                    If Not GTC_T_CLAVESRow.IsMAXIMONull AndAlso Not GTC_T_CLAVESRow.IsMINIMONull AndAlso GTC_T_CLAVESRow.MAXIMO < GTC_T_CLAVESRow.MINIMO Then
                        strMensaje = "El ejercicio máximo de una clave debe ser mayor o igual que el mínimo."
                        Return False
                    End If
                    ' Cleaning happens only after the row has passed all three checks, and it
                    ' edits the row in place before the dataset is saved.
                    LimpiarCamposClave(GTC_T_CLAVESRow)
                End If
            Next

            ' Link rows between keys and questionnaire subtypes are checked only for the modifying
            ' user; no range rules apply to them.
            For Each GTC_T_CLAVES_SUBTIPOS_CUESTRow As GTC_T_CLAVES_SUBTIPOS_CUESTRow In Me.GTC_T_CLAVES_SUBTIPOS_CUEST.Rows
                If Not GTC_T_CLAVES_SUBTIPOS_CUESTRow.RowState = DataRowState.Deleted AndAlso Not GTC_T_CLAVES_SUBTIPOS_CUESTRow.RowState = DataRowState.Unchanged _
                        AndAlso usuario <> GTC_T_CLAVES_SUBTIPOS_CUESTRow.USU_MODIFICACION Then
                    strMensaje = "Usuario incorrecto"
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' The Hashtable is used as a set: key and value are both the questionnaire type code.
        ''' Every row state is included, so key rows with codes "A", "B", "A" plus a deleted row
        ''' with "C" give {A, B, C}, to which codes from the subtype link table are added.
        ''' </summary>
        Public Function TiposCuestionario() As Hashtable
            Dim htbTiposCuestionario As New Hashtable
            For Each GTC_T_CLAVESRow As GTC_T_CLAVESRow In Me.GTC_T_CLAVES.Rows
                Dim codTipoCuestionario As String
                If Not GTC_T_CLAVESRow.RowState = DataRowState.Deleted Then
                    codTipoCuestionario = GTC_T_CLAVESRow.COD_TIPO_CUESTIONARIO
                Else
                    ' A deleted row's current values cannot be read, so the code is taken from its
                    ' Original version; without this branch the loop would throw on the first
                    ' deleted row.
                    With Me.GTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn
                        codTipoCuestionario = CStr(GTC_T_CLAVESRow.Item(.ColumnName, DataRowVersion.Original))
                    End With
                End If
                If Not htbTiposCuestionario.Contains(codTipoCuestionario) Then
                    htbTiposCuestionario.Add(codTipoCuestionario, codTipoCuestionario)
                End If
            Next

            ' The same collection over the subtype link table, sharing the one Hashtable so a code
            ' found in both tables appears once.
            For Each GTC_T_CLAVES_SUBTIPOS_CUESTRow As GTC_T_CLAVES_SUBTIPOS_CUESTRow In Me.GTC_T_CLAVES_SUBTIPOS_CUEST.Rows
                Dim codTipoCuestionario As String
                If Not GTC_T_CLAVES_SUBTIPOS_CUESTRow.RowState = DataRowState.Deleted Then
                    codTipoCuestionario = GTC_T_CLAVES_SUBTIPOS_CUESTRow.COD_TIPO_CUESTIONARIO
                Else
                    With Me.GTC_T_CLAVES_SUBTIPOS_CUEST.COD_TIPO_CUESTIONARIOColumn
                        codTipoCuestionario = CStr(GTC_T_CLAVES_SUBTIPOS_CUESTRow.Item(.ColumnName, DataRowVersion.Original))
                    End With
                End If
                If Not htbTiposCuestionario.Contains(codTipoCuestionario) Then
                    htbTiposCuestionario.Add(codTipoCuestionario, codTipoCuestionario)
                End If
            Next
            Return htbTiposCuestionario
        End Function

        ''' <summary>
        ''' Shared, so it can be applied to any GTC_T_CLAVES row, not only rows of this instance.
        ''' The COD_TIPO_CLAVE value selects which attribute columns do not apply to that key type
        ''' and sets them to null. A type code outside 0 to 4 matches no Case and leaves the row as
        ''' it is. Each column is nulled only if it currently holds a value.
        ''' </summary>
        Public Shared Sub LimpiarCamposClave(ByVal fila As GTC_T_CLAVESRow)
            Select Case fila.COD_TIPO_CLAVE 'TipoClave

                ' Descriptive keys lose every numeric, aggregate, weighting and compensation field
                ' but keep LONG_EXACTA and LONG_MAX.
                Case 0       ''Descriptiva
                    If Not fila.IsCOD_AGREGADONull Then fila.SetCOD_AGREGADONull()
                    If Not fila.IsACUMULABLENull Then fila.SetACUMULABLENull()
                    If Not fila.IsIMPORTENull Then fila.SetIMPORTENull()
                    If Not fila.IsMAXIMONull Then fila.SetMAXIMONull()
                    If Not fila.IsMINIMONull Then fila.SetMINIMONull()
                    If Not fila.IsVALOR_ABSOLUTONull Then fila.SetVALOR_ABSOLUTONull()
                    If Not fila.IsDECIMALESNull Then fila.SetDECIMALESNull()
                    If Not fila.IsCOD_CLAVE_PONDERADORANull Then fila.SetCOD_CLAVE_PONDERADORANull()
                    If Not fila.IsGUARDAR_CEROSNull Then fila.SetGUARDAR_CEROSNull()
                    If Not fila.IsCOD_CLAVE_COMPENSARNull Then fila.SetCOD_CLAVE_COMPENSARNull()
                    If Not fila.IsCOD_TIPO_COMPENSACIONNull Then fila.SetCOD_TIPO_COMPENSACIONNull()
                    If Not fila.IsCOD_CLAVE_COMP_DESGLOSENull Then fila.SetCOD_CLAVE_COMP_DESGLOSENull()


                ' Free-text keys lose only the two length fields; numeric and compensation fields
                ' are left as set.
                Case 4      ''Texto Libre

                    If Not fila.IsLONG_EXACTANull Then fila.SetLONG_EXACTANull()
                    If Not fila.IsLONG_MAXNull Then fila.SetLONG_MAXNull()


                ' Numeric keys lose the length fields and DECIMALES but keep MINIMO, MAXIMO,
                ' IMPORTE and the compensation fields.
                Case 1      ''Numerica

                    If Not fila.IsLONG_EXACTANull Then fila.SetLONG_EXACTANull()
                    If Not fila.IsLONG_MAXNull Then fila.SetLONG_MAXNull()
                    If Not fila.IsDECIMALESNull Then fila.SetDECIMALESNull()


                ' Codes 2 and 3 are handled alike and clear the widest set: the length fields and
                ' all numeric, aggregate, weighting, compensation and accumulation fields.
                Case 2, 3     ''ImportePorcentaje, Porcentaje

                    If Not fila.IsCOD_AGREGADONull Then fila.SetCOD_AGREGADONull()
                    If Not fila.IsIMPORTENull Then fila.SetIMPORTENull()
                    If Not fila.IsMAXIMONull Then fila.SetMAXIMONull()
                    If Not fila.IsMINIMONull Then fila.SetMINIMONull()
                    If Not fila.IsVALOR_ABSOLUTONull Then fila.SetVALOR_ABSOLUTONull()
                    If Not fila.IsLONG_EXACTANull Then fila.SetLONG_EXACTANull()
                    If Not fila.IsLONG_MAXNull Then fila.SetLONG_MAXNull()
                    If Not fila.IsDECIMALESNull Then fila.SetDECIMALESNull()
                    If Not fila.IsCOD_CLAVE_PONDERADORANull Then fila.SetCOD_CLAVE_PONDERADORANull()
                    If Not fila.IsGUARDAR_CEROSNull Then fila.SetGUARDAR_CEROSNull()
                    If Not fila.IsCOD_CLAVE_COMPENSARNull Then fila.SetCOD_CLAVE_COMPENSARNull()
                    If Not fila.IsCOD_TIPO_COMPENSACIONNull Then fila.SetCOD_TIPO_COMPENSACIONNull()
                    If Not fila.IsCOD_CLAVE_COMP_DESGLOSENull Then fila.SetCOD_CLAVE_COMP_DESGLOSENull()
                    If Not fila.IsACUMULABLENull Then fila.SetACUMULABLENull()

            End Select
        End Sub
    End Class

End Namespace
