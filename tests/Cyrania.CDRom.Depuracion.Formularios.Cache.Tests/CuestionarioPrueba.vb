Imports Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Cyrania.CuestCyrania

' ICuestionario de las pruebas (el de la aplicación es clsCuestionario, de 039): los datos de cada
' cuestionario se guardan en memoria; el FormulValor lleva las claves 1, 100..500 del CBA.
Public Class CuestionarioPrueba
    Implements ICuestionario

    ''' <summary>
    ''' Stores every questionnaire registered through Alta or GuardaCuestionarioID under its
    ''' identifier, and ConsultaCuestionarioID reads from it. A second write for the same key
    ''' replaces the earlier dataset instead of merging with it.
    ''' </summary>
    Public ReadOnly Guardados As New Dictionary(Of IDInstCuest, DSTInstCuestCDRom)

    ''' <summary>
    ''' Fixes the company code, plan 2007 and quarter 0, so only type, subtype and year vary between
    ''' the identifiers the tests build.
    ''' </summary>
    Public Shared Function Id(ByVal tipo As String, ByVal subtipo As String, ByVal ejercicio As Integer) As IDInstCuest
        Return New IDInstCuest With {.COD_ID_EMPRESA = "A00000001", .COD_TIPO_CUESTIONARIO = tipo, .COD_SUBTIPO_CUESTIONARIO = subtipo,
                                     .COD_PLAN_CONTABLE = 2007, .COD_EJERCICIO = ejercicio, .COD_TRIMESTRE = 0}
    End Function

    ''' <summary>Da de alta el cuestionario con valores "clave=valor".</summary>
    Public Sub Alta(ByVal idCuest As IDInstCuest, ByVal ParamArray valores As String())
        Dim ds As New DSTInstCuestCDRom
        ' Rows.Add takes its values by position, so the six key fields must stay in the column
        ' order of CDROM_INST_CUESTIONARIOS. This one header row is all the dataset holds when no
        ' values are passed.
        ds.CDROM_INST_CUESTIONARIOS.Rows.Add(idCuest.COD_ID_EMPRESA, idCuest.COD_TIPO_CUESTIONARIO, idCuest.COD_SUBTIPO_CUESTIONARIO,
                                             idCuest.COD_PLAN_CONTABLE, idCuest.COD_EJERCICIO, idCuest.COD_TRIMESTRE)
        ' Each "key=value" text becomes one CDROM_INST_CLAVES row that carries the same six key
        ' fields as the header. A text without "=" makes Split()(1) throw. With an extra "=",
        ' "100=5=6" stores VALOR "5".
        For Each v As String In valores
            Dim fila = ds.CDROM_INST_CLAVES.NewCDROM_INST_CLAVESRow
            fila.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
            fila.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
            fila.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
            fila.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
            fila.COD_EJERCICIO = idCuest.COD_EJERCICIO
            fila.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
            fila.COD_CLAVE = v.Split("="c)(0)
            fila.VALOR = v.Split("="c)(1)
            ds.CDROM_INST_CLAVES.AddCDROM_INST_CLAVESRow(fila)
        Next
        Guardados(idCuest) = ds
    End Sub

    Public Function ConsultaCuestionarioID(ByVal idCuest As IDInstCuest) As DSTInstCuestCDRom Implements ICuestionario.ConsultaCuestionarioID
        If Not Guardados.ContainsKey(idCuest) Then Return Nothing
        ' Returns a copy, so callers can add rows or call AcceptChanges without touching the
        ' stored dataset. The cast is needed because Copy is declared as returning DataSet. An
        ' unknown identifier gives Nothing.
        Return CType(Guardados(idCuest).Copy(), DSTInstCuestCDRom)
    End Function

    Public Sub GuardaCuestionarioID(ByVal idCuest As IDInstCuest, ByVal ds As DSTInstCuestCDRom) Implements ICuestionario.GuardaCuestionarioID
        ' Stores a copy, so later edits the caller makes to ds do not reach the saved state.
        Guardados(idCuest) = CType(ds.Copy(), DSTInstCuestCDRom)
    End Sub

    Public Function DameFormulValor(ByVal idCuest As IDInstCuest) As FormulValor Implements ICuestionario.DameFormulValor
        ' IdFormulCyrania takes the numeric key parts as text. With the identifiers from Id,
        ' PlanContable is "2007" and Trimestre is "0".
        Dim idFormul As New IdFormulCyrania With {.Empresa = idCuest.COD_ID_EMPRESA, .Tipo = idCuest.COD_TIPO_CUESTIONARIO,
            .SubTipo = idCuest.COD_SUBTIPO_CUESTIONARIO, .PlanContable = idCuest.COD_PLAN_CONTABLE.ToString,
            .Ejercicio = idCuest.COD_EJERCICIO.ToString, .Trimestre = idCuest.COD_TRIMESTRE.ToString}
        Dim fv As New FormulValor(idFormul)
        ' Every call builds a fresh FormulValor with these six fields, named "C" plus the key
        ' number. The stored key values are not loaded here, so "300=Total activo" becomes a
        ' decimal field C300 whose description is "Total activo".
        For Each clave As String In {"1=Denominación social", "100=Activo no corriente", "200=Activo corriente", "300=Total activo",
                                     "400=Total patrimonio neto y pasivo", "500=Cifra de negocios"}
            Dim camp As New ValorCampExpr()
            ' Only key 1 is text. StartsWith("1=") does not match "100=..." because the character
            ' after the "1" there is "0".
            camp.Init("C" & clave.Split("="c)(0), If(clave.StartsWith("1="), EVisuTipus.e_VT_TEXTE, EVisuTipus.e_VT_DECIMAL))
            camp.Descripcion = clave.Split("="c)(1)
            fv.AddVar(camp)
        Next
        Return fv
    End Function
End Class
