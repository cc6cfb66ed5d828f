''' <summary>
''' Holds the data for a print request. Each shorter constructor forwards to a longer one, ending in
''' the six-argument form that sets every field. Omitted arguments default to an empty printer name,
''' print type 0, resolution 0, watermark printing True and a Nothing page list. That last
''' constructor always sets field-content printing to True, and only the (tipus, imprimirCamps)
''' overload overrides it afterwards. All fields are public and writable, so receivers can still
''' change them after construction.
''' </summary>
Public Class PrintEventArgs
    Inherits EventArgs

    Public tipusImpressio As eTipusImpressio
    Public nomImpressoraDirecta As String

    Public tipimp As Integer
    Public resolucio As Integer
    Public pags As Generic.List(Of Integer)
    Public imprimirContingutCamps As Boolean

    Public imprimirMarcaAigua As Boolean
    Public Sub New(ByVal tipus As eTipusImpressio)
        Me.New(tipus, String.Empty, 0, 0)
    End Sub

    Public Sub New(ByVal tipus As eTipusImpressio, ByVal imprimirCamps As Boolean)
        Me.New(tipus, String.Empty, 0, 0)
        Me.imprimirContingutCamps = imprimirCamps
    End Sub

    Public Sub New(ByVal tipus As eTipusImpressio, ByVal nomImpressora As String)
        Me.New(tipus, nomImpressora, 0, 0)
    End Sub

    Public Sub New(ByVal tipus As eTipusImpressio, ByVal nomImpressora As String, ByVal tipusImp As Integer)
        Me.New(tipus, nomImpressora, tipusImp, 0)
    End Sub

    Public Sub New(ByVal tipus As eTipusImpressio, ByVal nomImpressora As String, ByVal tipusImp As Integer, ByVal resolucioImp As Integer)
        Me.New(tipus, nomImpressora, tipusImp, resolucioImp, True)
    End Sub

    Public Sub New(ByVal tipus As eTipusImpressio, ByVal nomImpressora As String, ByVal tipusImp As Integer, ByVal resolucioImp As Integer, ByVal impMarcaAigua As Boolean)
        Me.New(tipus, nomImpressora, tipusImp, resolucioImp, impMarcaAigua, Nothing)

    End Sub

    Public Sub New(ByVal tipus As eTipusImpressio, ByVal nomImpressora As String, ByVal tipusImp As Integer, ByVal resolucioImp As Integer, ByVal impMarcaAigua As Boolean, ByVal pagines As List(Of Integer))
        Me.tipusImpressio = tipus
        Me.nomImpressoraDirecta = nomImpressora
        Me.tipimp = tipusImp
        Me.resolucio = resolucioImp
        Me.pags = pagines
        Me.imprimirContingutCamps = True
        Me.imprimirMarcaAigua = impMarcaAigua
    End Sub

End Class
