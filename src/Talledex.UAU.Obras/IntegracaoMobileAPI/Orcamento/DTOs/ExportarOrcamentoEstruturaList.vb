' Data shapes for exporting a budget structure. Each ExportarOrcamentoEstruturaList is one
' structure row, and ExportarOrcamentoEstruturaResponsePaginada wraps a page of those rows with
' page counters.
Namespace IntegracaoMobileAPI.Orcamento.DTOs

    ''' <summary>
    ''' Hidden from COM, so these rows are used only from .NET code.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ExportarOrcamentoEstruturaList

        Property CodigoEmpresa As Int16

        Property CodigoObra As String

        Property Item As String

        Property CodigoServico As String

        Property CodigoOrcamento As Int16

        Property Descricao As String

        Property CodigoEstrutura As String

        Property Estrutura As String

        Property Quantidade As Double

        Property Sequencia As String

        Property DataInicio As Date

        Property DataFim As Date

        Property Unidade As String

        Property Integrado As Boolean

        Property CodigoExternoIntegracao As String

        Property Tipo As String

        Property totalPage As Integer

    End Class

    Public Class ExportarOrcamentoEstruturaResponsePaginada

        Property Page As Integer
        Property TotalPage As Integer

        ''' <summary>
        ''' Holds the rows for the page given by Page, out of TotalPage pages.
        ''' </summary>
        Property Lista As List(Of ExportarOrcamentoEstruturaList)

    End Class

End Namespace
