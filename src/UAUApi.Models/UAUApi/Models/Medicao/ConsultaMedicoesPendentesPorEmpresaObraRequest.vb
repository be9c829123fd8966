' Carries a user, company, obra, department and role filter, plus a row limit and the free-text
' where_clausule.
Namespace UAUApi.Models.Medicao
    Public Class ConsultaMedicoesPendentesPorEmpresaObraRequest
        Public Property usuario As String
        ''' <summary>
        ''' Reads 0 when not supplied.
        ''' </summary>
        Public Property limit As Integer
        Public Property where_clausule As String
        Public Property empresa As Integer
        Public Property obra As String
        Public Property departamento As String
        Public Property cargo As String
    End Class
End Namespace
