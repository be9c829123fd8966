' Carries the keys and approval value for one service-control record, plus the user name, as plain
' auto-properties that the class itself never validates.
Namespace UAUApi.Models.Fvs
    Public Class AprovarFvsNivelServicoRequest

        'CodServico_ContServ, Num_ContServ, Emp_ContServ,
        'Obra_ContServ, Aprovado_ContServ

        Public Property Num_ContServ As Int32
        Public Property Aprovado_ContServ As Int32
        Public Property CodServico_ContServ As String
        Public Property Emp_ContServ As Int32
        Public Property Obra_ContServ As String
        Public Property usuario As String
    End Class
End Namespace
