''' <summary>
''' Names the embedded XML resource, with the assembly name as its prefix.
''' </summary>
Module MGeneralRuta

    Public RecursosApp As String = System.Reflection.Assembly.GetExecutingAssembly.GetName().Name & ".xRecursosApp.xml"

End Module
