' Combines a NivelFVS value and a unit-structure flag with the company, obra, service code and
' contract number of the target.
Imports DTOs.QAO

Namespace UAUApi.Models.Fvs

    Public Class VincularQuestionarioRequest
        Public Property nivelaplicfv_s As NivelFVS
        Public Property temunidade_estrutura As Boolean
        ''' <summary>
        ''' Declared Short, so only values up to 32767 fit.
        ''' </summary>
        Public Property empresa As Short
        Public Property obra As String
        Public Property cod_servico As String
        Public Property numcont_serv As Integer
    End Class

End Namespace
