Imports Talledex.UAU.Repositorio

Namespace IntegracaoMobileAPI.Contabil
''' <summary>
''' Componente de integração Mobile com o Service Wcf
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ContabilIntegration

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Método que retorna a lista de HistoricoPadraoInfo
    ''' </summary>
    Public Function ConsultarHistoricoContabilPadrao() As List(Of HistoricoPadraoInfo)
        ' Failures from the repository are rethrown unchanged, so the caller sees the original
        ' exception.
        Try
            Dim historicoPadraoInfo As New HistoricoPadrao
            ' The query always receives the same fixed argument, so callers cannot choose a
            ' subset; rows are mapped into HistoricoPadraoInfo.
            Return (New GerHistoricoPadrao).ConsultarHistoricoPadrao("1").GetToList(Of HistoricoPadraoInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Método que retorna a lista de CategoriasDeMovFinInfo
    ''' </summary>
    Public Function ConsultarCategoriaMovimentacaoFinanceira() As List(Of CategoriasDeMovFinInfo)
        Try
            ' The category query also gets a fixed argument, so every call returns the same full
            ' list.
            Return (New GerCategorias).ConsultarCategMovFinan("").GetToList(Of CategoriasDeMovFinInfo)()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
End Namespace
