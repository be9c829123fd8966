' Exposes hour-bank operations to COM callers as a thin layer over GerBancoHoras.
' ListarFuncionariosBancoHoras walks the recordset returned by ConsultarFuncionarioBH and maps
' each row onto a new EntidadeBancoDeHora, stamping the current UAU user. GravarLancamentoHoras
' runs two gateway steps in order, first building the entries with MontarDadosListaLancamentoHoras
' and then saving them, and reduces the outcome to a string. The remaining methods pass their
' arguments and results straight through.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Sistema
Namespace Folha.BancoHoras
<System.Runtime.InteropServices.ComVisible(True)>
Public Class ServicosBancoHoras
#Region "ATRIBUTOS PRIVADOS"
    ''' <summary>
    ''' Instance state kept between calls; result is reassigned by each listing and released at its
    ''' end.
    ''' </summary>
    Private sql As New Text.StringBuilder
    Private result As New Recordset
#End Region

#Region "PUBLICO"

    Public Function ListarFuncionariosBancoHoras(ByVal empresaObra As String, ByVal mesFolha As Date) As List(Of EntidadeBancoDeHora)

        Dim listaRetornoFuncionarios As New List(Of EntidadeBancoDeHora)
        Dim geradorBHoras As New GerBancoHoras
        Dim count As Integer = 0

        Try
            ' The DefaultView of what ConsultarFuncionarioBH returns is stored in result, and the
            ' loop below reads rows from it; the three empty strings and True are passed
            ' unchanged.
            result = geradorBHoras.ConsultarFuncionarioBH(empresaObra, mesFolha, "", "", "", True).DefaultView

            ' Iterates with a counter against RecordCount, moving one row per pass, so with zero
            ' rows the loop never runs and an empty list is returned. Each property is read from
            ' the current row, so MoveNext must stay after the Add.
            While count < result.RecordCount
                listaRetornoFuncionarios.Add(New EntidadeBancoDeHora With {
                                             .NumCapRH = result.Fields("Num_CapRH").Value,
                                             .Empresa = result.Fields("Empresa_CapRH").Value,
                                             .DescEmpresa = result.Fields("Desc_emp").Value,
                                             .Obra = result.Fields("Obra_CapRH").Value,
                                             .DescObra = result.Fields("Descr_obr").Value,
                                             .CodFuncionario = result.Fields("CodPes_CapRH").Value,
                                             .NomeFuncionario = result.Fields("Nome_pes").Value,
                                             .MatriculaFuncionario = result.Fields("MatFunc_CapRH").Value,
                                             .MesFolha = mesFolha,
                                             .QuantidadeHoras = Dbl(result.Fields("Quantidade_CapRhBH").Value),
                                             .CodBancoHora = result.Fields("Codigo_bch").Value,
                                             .DescBancoHora = result.Fields("Descricao_bch").Value,
                                             .HorasMinutosLanc = 0,
                                             .LimiteSaldoHoras = Dbl(result.Fields("LimiteSaldoHoras").Value),
                                             .TipoLimiteSaldoHoras = result.Fields("LimiteHora_bch").Value,
                                             .NumBancoHoraSind = result.Fields("Num_bhs").Value,
                                             .usuario = UAUInfra.ContextoSeguranca.UsuarioUAU})
                result.MoveNext()
                count += 1
            End While

            ' Drops the reference so the recordset is not held by this instance between calls.
            result = Nothing

            Return listaRetornoFuncionarios

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function ListarDadosCompensacao(ByVal empresaObra As String, ByVal mesFolhaInicial As String) As List(Of EntidadeBancoDeHora)
        Dim gerarBHoras As New GerBancoHoras
        Try
            Return gerarBHoras.ListarDadosCompensacao(empresaObra, mesFolhaInicial)
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function GravarCompensacaoDeHoras(ByVal listaCompensacaoHoras As List(Of EntidadeBancoDeHora), ByVal usuario As String) As String
        Dim gerarBHoras As New GerBancoHoras
        Try
            Return gerarBHoras.GravarCompensacaoDeHoras(listaCompensacaoHoras, usuario)
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function GravarLancamentoHoras(ByVal listaLancamentoHoras As List(Of EntidadeBancoDeHora)) As String
        Dim resultadoBeneficio As New ResultadoExecucao
        Dim geradorBHoras As New GerBancoHoras
        Dim listaLancamentoHorasRetorno As New List(Of EntidadeBancoDeHora)

        Try
            ' The gateway first reshapes the input entries, and only the list it returns is saved,
            ' not the caller's list.
            listaLancamentoHorasRetorno = geradorBHoras.MontarDadosListaLancamentoHoras(listaLancamentoHoras)


            resultadoBeneficio = geradorBHoras.GravarLancamentoBancoHorasFuncionario(listaLancamentoHorasRetorno)


            ' An empty Mensagem means success and yields an empty string. Any text is prefixed
            ' with a fixed header and two line breaks, so callers test the result for emptiness.
            If Not resultadoBeneficio.Mensagem.Equals("") Then
                Return "Não foi possível gravar o(s) lançamento(s) de banco de horas. Verifique a(s) seguinte(s) inconsistência(s)." & vbNewLine & vbNewLine + resultadoBeneficio.Mensagem
            End If

            Return ""

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function VerificaMesAbertoFolhaEmpresa(ByVal empresaSel As String) As String
        Dim resultadoBeneficio As New ResultadoExecucao
        Dim geradorBHoras As New GerBancoHoras

        Try
            Return geradorBHoras.VerificaMesAbertoFolhaEmpresa(empresaSel)
        Catch ex As Exception
            Throw ex
        End Try

    End Function
#End Region

End Class
End Namespace
