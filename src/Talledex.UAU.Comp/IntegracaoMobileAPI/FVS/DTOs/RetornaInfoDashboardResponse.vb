' Three plain data shapes for a dashboard: a response with integer counts per status and a list of
' permissions, a grouped row pairing a status code with service and contract counts, and a
' per-user, per-program permission entry.
Namespace IntegracaoMobileAPI.FVS.DTOs

    ''' <summary>
    ''' Hidden from COM; the other two classes here carry no such attribute.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class RetornaInfoDashboardResponse

        Public Property Abertos As Integer
        Public Property Aprovados As Integer
        Public Property Medidos As Integer
        Public Property ComRessalvas As Integer
        Public Property NaoAprovados As Integer
        Public Property SemFVSs As Integer
        Public Property Servicos As Integer
        Public Property Contratos As Integer
        ''' <summary>
        ''' Not initialized, so it stays Nothing until a caller assigns a list.
        ''' </summary>
        Public Property permissoes As List(Of PermissaoUsuarioDTO)

    End Class

    Public Class RetornaInfoDashboardAgrupada

        Public Property Status_aec As Integer
        Public Property QntServ As Integer
        Public Property QntCont As Integer

    End Class

    Public Class PermissaoUsuarioDTO

        Public Property Usuario As String
        Public Property Programa As String
        Public Property TipoPermissao As Integer
        Public Property TemPermissao As Boolean

    End Class
End Namespace
