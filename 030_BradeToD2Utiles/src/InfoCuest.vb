Namespace Global.BradeTo.D2.Depuracion.Interfaz

    ''' <summary>
    ''' Identifica la instancia de cuestionario de un depósito y lleva sus datos de cabecera. Dos
    ''' InfoCuest son iguales (también como clave de diccionario) cuando coinciden los seis campos
    ''' que forman la clave de CDROM_INST_CUESTIONARIOS.
    ''' </summary>
    Public Structure InfoCuest
        Public COD_ID_EMPRESA As String
        Public COD_TIPO_CUESTIONARIO As String
        Public COD_SUBTIPO_CUESTIONARIO As String
        Public COD_PLAN_CONTABLE As Integer
        Public COD_EJERCICIO_METADATOS As Integer
        Public COD_EJERCICIO_DEPOSITO As Integer
        Public COD_TRIMESTRE As Integer
        Public CIF As String
        Public RAZON_SOCIAL As String
        Public DESCRIPCION As String
        Public MEMORIA_NORMALIZADA As Boolean
        Public CLAVE_VERSION As BradeTo.D2.Utiles.ClaveVersion

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If Not TypeOf obj Is InfoCuest Then Return False
            Dim otro As InfoCuest = DirectCast(obj, InfoCuest)
            Return String.Equals(COD_ID_EMPRESA, otro.COD_ID_EMPRESA) AndAlso
                String.Equals(COD_TIPO_CUESTIONARIO, otro.COD_TIPO_CUESTIONARIO) AndAlso
                String.Equals(COD_SUBTIPO_CUESTIONARIO, otro.COD_SUBTIPO_CUESTIONARIO) AndAlso
                COD_PLAN_CONTABLE = otro.COD_PLAN_CONTABLE AndAlso
                COD_EJERCICIO_METADATOS = otro.COD_EJERCICIO_METADATOS AndAlso
                COD_TRIMESTRE = otro.COD_TRIMESTRE
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return If(COD_ID_EMPRESA, "").GetHashCode() Xor If(COD_TIPO_CUESTIONARIO, "").GetHashCode() Xor
                If(COD_SUBTIPO_CUESTIONARIO, "").GetHashCode() Xor (COD_PLAN_CONTABLE * 31 + COD_EJERCICIO_METADATOS) * 31 + COD_TRIMESTRE
        End Function
    End Structure

End Namespace
