Imports UAUApi.Models.Prospect.ProspectTelefone

Namespace UAUApi.Models.Prospect
''' <summary>
''' A Prospect with the responsible user's name added. All other fields come from Prospect.
''' </summary>
Public Class ProspectResponsavel
    Inherits Prospect

    Public Property nomeResponsavel As String

End Class

Public Class ProspectTelefone

    Public Property ddd As String
    Public Property telefone As String
    Public Property complemento As String
    Public Property tipoTelefone As EnumTipoTelefoneProspect
    Public Property principal As Boolean

End Class
End Namespace
