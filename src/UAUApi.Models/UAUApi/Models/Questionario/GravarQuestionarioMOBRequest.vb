' Request object holding a questionnaire as a single string, a company number and a flag for
' whether it is new.
Namespace UAUApi.Models.Questionario
Public Class GravarQuestionarioMOBRequest
    Public Property Questionario As String
    Public Property Empresa As Integer
    Public Property SeNovoQuestionario As Boolean
End Class
End Namespace
