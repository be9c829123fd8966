' Response carrying an error text, the available and linked questionnaire lists, and identifier
' strings; each Questionario is a number and description pair held as strings.
Namespace IntegracaoMobileAPI.FVS.DTOs
    Public Class RetornaIdentificadorQuestResponse

        Public Property Erro As String
        Public Property QuestionariosDisponiveis As List(Of Questionario)
        Public Property QuestionariosVinculados As List(Of Questionario)
        Public Property identificadorQuest As String
        Public Property FVS As String

    End Class

    Public Class Questionario
        Public Property NumForm As String
        Public Property DescForm As String

    End Class




End Namespace
