Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' The XML namespaces of the fiscal documents, given to XMLSerializador.NameSpaceSerializarAdd
    ''' before a document of that kind is read.
    ''' </summary>
    Public Module NameSpaces

        Public Const NameSpaceCTe As String = "http://www.portalfiscal.inf.br/cte"

    End Module

End Namespace
