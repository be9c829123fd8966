' Batches several AprovaMedicaoRequest entries under one usuario, departamento and cargo.
Namespace UAUApi.Models.Medicao
    Public Class AprovaMedicoesRequest
        Public Property usuario As String
        Public Property departamento As String
        Public Property cargo As String
        ''' <summary>
        ''' Stays Nothing unless the caller sets it.
        ''' </summary>
        Public Property Medicoes As List(Of AprovaMedicaoRequest)
    End Class
End Namespace
