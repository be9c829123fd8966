' Declares two request models and ties each one, through the Validator attribute, to the class
' that holds its rules; the models carry no checks of their own.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Composicoes
    ''' <summary>
    ''' Rules for descricao come from ComposicaoRequestValidation.
    ''' </summary>
    <Validator(GetType(ComposicaoRequestValidation))>
    Public Class ComposicaoRequest

        Public descricao As String
    End Class

    <Validator(GetType(ComposicaoComFiltroRequestValidation))>
    Public Class ComposicaoComFiltroRequest

        Public filtro As String
    End Class
End Namespace
