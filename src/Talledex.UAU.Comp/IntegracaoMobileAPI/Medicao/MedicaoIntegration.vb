' Serves mobile requests about measurements by delegating each query to GerMedicao and turning its
' result into a typed DTO list with ExtensionModule.ToList. RetornarMedicoes is the routing point:
' approved items come from SQL text built by GerMedicao and run through a Medicoes repository, and
' pending items are fetched either as one measurement or as a list filtered by company and
' project. Each method creates its own GerMedicao, so no state is shared between calls and they
' can be made in any order. Item results also have their type flag rewritten into a labelled
' string.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.DTOs
Imports Talledex.UAU.Comp.Aprovacao
Namespace IntegracaoMobileAPI.Medicao
<Runtime.InteropServices.ComVisible(False)>
Public Class MedicaoIntegration
    Public Function ContarMedicoes(ByVal usuario As String) As List(Of ContarMedicoesDTO)
        Dim retorno As New List(Of ContarMedicoesDTO)



        Dim regraMedicao As New GerMedicao
        Dim _Repmedicao = New Talledex.UAU.Repositorio.Medicoes()

        ' The user's pending counts are converted directly from the rule object's result, with no
        ' further filtering.
        retorno = Talledex.UAU.Repositorio.ExtensionModule.ToList(Of ContarMedicoesDTO)(regraMedicao.ContaMedicoesPendentes(usuario))

        Return retorno

    End Function

    ''' <summary>
    ''' Only the Aprovados branch uses numero_dias together with empresaobra, and it ignores
    ''' Empresa, Obra, departamento, cargo and limit.
    ''' </summary>
    Public Function RetornarMedicoes(ByVal Medicao As Integer, Usuario As String, Empresa As Integer, Obra As String, contrato As Integer, departamento As String, cargo As String, limit As Integer, Optional empresaobra As String = "", Optional tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes, Optional numero_dias As Integer = 0) As List(Of MedicaoDTO)

        If tipoConsulta = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Aprovados Then
            Dim regraMedicao As New GerMedicao
            Dim sql As Object = ""
            Dim RetMedicao As New List(Of MedicaoDTO)
            Dim _Repmedicao = New Talledex.UAU.Repositorio.Medicoes()
            sql = regraMedicao.SQLConsultarMedicaoAprovadaPorUsuarioEmpresaObra(Usuario, empresaobra, contrato, Medicao, numero_dias)
            ' This overload takes the repository and the SQL text, unlike the single-argument
            ' calls elsewhere.
            Return Talledex.UAU.Repositorio.ExtensionModule.ToList(Of MedicaoDTO)(_Repmedicao, sql.ToString)
        Else
            ' `And` evaluates both sides. For example, Medicao=12 with empresaobra="" does a
            ' single lookup, while Medicao=12 with any non-empty empresaobra goes to the list
            ' query with 12 as a filter.
            If Medicao > 0 And empresaobra = "" Then
                Return ConsultarMedicaoPendente(Usuario, Empresa, Obra, contrato, Medicao, departamento, cargo, tipoConsulta, numero_dias)
            Else
                Return ConsultaMedicoesPendentesPorEmpresaObra(Usuario, limit, departamento, cargo, empresaobra, contrato, Medicao, tipoConsulta, numero_dias)
            End If
        End If


    End Function

    Private Function ConsultarMedicaoPendente(usuario As String, empresa As Integer, obra As String, contrato As Integer, medicao As Integer, ByVal departamento As String, ByVal cargo As String, Optional ByVal tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes, Optional numero_dias As Integer = 0) As List(Of MedicaoDTO)
        Dim regraMedicao As New GerMedicao

        Return regraMedicao.RetornarMedicaoPendente(usuario, empresa, obra, contrato, medicao, departamento, cargo, tipoConsulta, numero_dias)

    End Function

    Private Function ConsultaMedicoesPendentesPorEmpresaObra(usuario As String, limit As Integer, ByVal departamento As String, ByVal cargo As String, empresaobra As String, contrato As Integer, medicao As Integer, Optional ByVal tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes, Optional numero_dias As Integer = 0) As List(Of MedicaoDTO)
        Dim retorno As New List(Of MedicaoDTO)
        Dim regraMedicao As New GerMedicao

        Dim _Repmedicao = New Talledex.UAU.Repositorio.Medicoes()

        ' The literal " 1=1", 0 and "" are fixed positional arguments that callers cannot change;
        ' only the named parameters vary the query.
        retorno = Talledex.UAU.Repositorio.ExtensionModule.ToList(Of MedicaoDTO)(regraMedicao.ConsultaMedicoesPendentes(usuario, limit, " 1=1", 0, "", departamento, cargo, empresaobra, tipoConsulta, contrato, medicao, numero_dias))

        Return retorno
    End Function

    Public Function GetItensMedicao(empresa As Integer, contrato As String, cod_medicao As String) As List(Of GetItensMedicaoDTO)


        Dim regraMedicao As New GerMedicao
        Dim retorno As List(Of GetItensMedicaoDTO)
        retorno = Talledex.UAU.Repositorio.ExtensionModule.ToList(Of GetItensMedicaoDTO)(regraMedicao.ConsultaItensMedicoesPendentes(empresa, contrato, cod_medicao))
        For Each item In retorno
            ' The flag is evaluated as a Boolean and then overwritten in place. When it is true
            ' the item becomes "1 - Material", and any other value becomes "0 - Serviço".
            If item.TipoServMat_Itens Then
                item.TipoServMat_Itens = "1 - Material"
            Else
                item.TipoServMat_Itens = "0 - Serviço"
            End If
        Next
        Return retorno

    End Function

    Public Function GetAprovacaoMedicao(empresa As Integer, contrato As String, cod_medicao As String) As List(Of GetAprovacaoMedicaoDTO)

        Dim regraMedicao As New GerMedicao
        Dim retorno As New List(Of GetAprovacaoMedicaoDTO)
        Dim _repAprovacaoMedicao = New Talledex.UAU.Repositorio.AprovacaoMedicao()


        ' Returns the approval entries of the measurement identified by company, contract and
        ' measurement code.
        retorno = Talledex.UAU.Repositorio.ExtensionModule.ToList(Of GetAprovacaoMedicaoDTO)(regraMedicao.ConsultaAprovacaoMedicao(empresa, contrato, cod_medicao))

        Return retorno

    End Function

End Class
End Namespace
