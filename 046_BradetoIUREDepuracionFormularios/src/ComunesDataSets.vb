Imports System.Xml

Namespace Global.Bradeto.IURE.Comunes.DataSets

    ''' <summary>
    ''' Lectura y escritura del FORMULARIO.XML de un formulario IURE: cabecera (Esquema/Cabecera) y
    ''' claves (Esquema/Claves/Clave con Codigo, sin la "C", y Valor).
    ''' </summary>
    Public Class Persistencia

        ''' <summary>
        ''' Cabecera y claves de un formulario. Las claves van por su código sin la "C".
        ''' </summary>
        Public Structure InfoFormulario
            Dim CIF As String
            Dim RazonSocial As String
            Dim Descripcion As String
            Dim TipoCuestionario As String
            Dim SubtipoCuestionario As String
            Dim IdiomaCuestionario As String
            Dim Ejercicio As Integer
            Dim EjercicioMetadatos As Integer
            Dim Version As String
            Dim Claves As Dictionary(Of String, String)
        End Structure

        ''' <summary>
        ''' Un elemento de la cabecera que falta deja su campo sin valor. Las claves se leen solo con
        ''' conClaves; una clave sin Valor no se guarda y una repetida hace fallar la lectura.
        ''' </summary>
        Public Shared Function ConsultarXML(ByVal xmlDoc As XmlDocument, ByVal conClaves As Boolean) As InfoFormulario
            Dim info As New InfoFormulario
            info.CIF = Cabecera(xmlDoc, "CIF")
            info.RazonSocial = Cabecera(xmlDoc, "RazonSocial")
            info.Descripcion = Cabecera(xmlDoc, "Descripcion")
            info.TipoCuestionario = Cabecera(xmlDoc, "TipoCuestionario")
            info.SubtipoCuestionario = Cabecera(xmlDoc, "SubtipoCuestionario")
            info.IdiomaCuestionario = Cabecera(xmlDoc, "IdiomaCuestionario")
            If String.IsNullOrEmpty(info.IdiomaCuestionario) Then info.IdiomaCuestionario = "Castellano"
            If Not String.IsNullOrEmpty(Cabecera(xmlDoc, "Ejercicio")) Then info.Ejercicio = CInt(Cabecera(xmlDoc, "Ejercicio"))
            If Not String.IsNullOrEmpty(Cabecera(xmlDoc, "EjercicioMetadatos")) Then info.EjercicioMetadatos = CInt(Cabecera(xmlDoc, "EjercicioMetadatos"))
            info.Version = Cabecera(xmlDoc, "Version")

            info.Claves = New Dictionary(Of String, String)
            If conClaves Then
                For Each nodo As XmlNode In xmlDoc.SelectNodes("Esquema/Claves/Clave")
                    Dim valor As XmlNode = nodo.SelectSingleNode("Valor")
                    If valor IsNot Nothing Then info.Claves.Add(nodo.SelectSingleNode("Codigo").InnerText, valor.InnerText)
                Next
            End If
            Return info
        End Function

        Private Shared Function Cabecera(ByVal xmlDoc As XmlDocument, ByVal nombre As String) As String
            Dim nodo As XmlNode = xmlDoc.SelectSingleNode("Esquema/Cabecera/" & nombre)
            If nodo Is Nothing Then Return Nothing
            Return nodo.InnerText
        End Function

        ''' <summary>
        ''' formatoBOE deja fuera la descripción, que solo usa el programa.
        ''' </summary>
        Public Shared Function GenerarXML(ByVal info As InfoFormulario, ByVal generaDeclaracion As Boolean, ByVal formatoBOE As Boolean) As XmlDocument
            Dim xmlDoc As New XmlDocument
            If generaDeclaracion Then xmlDoc.AppendChild(xmlDoc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            Dim raiz As XmlElement = xmlDoc.CreateElement("Esquema")
            xmlDoc.AppendChild(raiz)
            Dim cab As XmlElement = Nodo(raiz, "Cabecera", Nothing)
            Nodo(cab, "CIF", info.CIF)
            Nodo(cab, "RazonSocial", info.RazonSocial)
            If Not formatoBOE Then Nodo(cab, "Descripcion", info.Descripcion)
            Nodo(cab, "TipoCuestionario", info.TipoCuestionario)
            Nodo(cab, "SubtipoCuestionario", info.SubtipoCuestionario)
            Nodo(cab, "IdiomaCuestionario", info.IdiomaCuestionario)
            Nodo(cab, "Ejercicio", CStr(info.Ejercicio))
            Nodo(cab, "EjercicioMetadatos", CStr(info.EjercicioMetadatos))
            Nodo(cab, "Version", info.Version)
            Dim claves As XmlElement = Nodo(raiz, "Claves", Nothing)
            For Each clave As KeyValuePair(Of String, String) In info.Claves
                Dim c As XmlElement = Nodo(claves, "Clave", Nothing)
                Nodo(c, "Codigo", clave.Key.Replace("C", ""))
                Nodo(c, "Valor", clave.Value)
            Next
            Return xmlDoc
        End Function

        Private Shared Function Nodo(ByVal padre As XmlNode, ByVal nombre As String, ByVal valor As String) As XmlElement
            Dim nuevo As XmlElement = padre.OwnerDocument.CreateElement(nombre)
            If valor IsNot Nothing Then nuevo.InnerText = valor
            padre.AppendChild(nuevo)
            Return nuevo
        End Function

    End Class

    ''' <summary>
    ''' Instancias de cuestionario de un formulario IURE: las tablas y búsquedas de DSTInstCuestD2 (D2).
    ''' </summary>
    Public Class DSTInstCuestD2
        Inherits BradeTo.D2.Comunes.DataSets.DSTInstCuestD2
    End Class

    ''' <summary>
    ''' Claves de un ZIP importado que el formulario no ha podido cargar.
    ''' </summary>
    Public Class DSTClavesNoImportadas
        Inherits DataSet

        Public ReadOnly CLAVES_NO_IMPORTADAS As New CLAVES_NO_IMPORTADASDataTable

        Public Sub New()
            DataSetName = "DSTClavesNoImportadas"
            Tables.Add(CLAVES_NO_IMPORTADAS)
        End Sub

        Public Class CLAVES_NO_IMPORTADASDataTable
            Inherits DataTable

            Public ReadOnly CODIGOColumn As DataColumn = Columns.Add("CODIGO", GetType(String))
            Public ReadOnly VALORColumn As DataColumn = Columns.Add("VALOR", GetType(String))
            Public ReadOnly DESCRIPCIONColumn As DataColumn = Columns.Add("DESCRIPCION", GetType(String))

            Public Sub New()
                MyBase.New("CLAVES_NO_IMPORTADAS")
            End Sub

            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property

            Public Function AddCLAVES_NO_IMPORTADASRow(ByVal CODIGO As String, ByVal VALOR As String, ByVal DESCRIPCION As String) As DataRow
                Return Rows.Add(CODIGO, VALOR, DESCRIPCION)
            End Function
        End Class
    End Class

End Namespace
