Imports UAU.Helpers
Imports UAU.Dal.Contracts
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio._FolhaPagamentoFunc
Imports Talledex.UAU.Repositorio._ComplementoFolha
Imports Talledex.UAU.Repositorio._MediaFerias
Imports Talledex.UAU.Repositorio._MediaDecTerc
Imports Talledex.UAU.Repositorio._FolhaFechamento
Imports Talledex.UAU.Repositorio._Empresas
Imports Talledex.UAU.Repositorio._CapacitacaoRH
Imports Talledex.UAU.Repositorio._CapRHBonus
Imports Talledex.UAU.Repositorio._FolhaCalculo
Imports Talledex.UAU.Repositorio._FolhaDescontoFunc
Imports Talledex.UAU.Repositorio._SindicatoProvDesc
Imports Talledex.UAU.Repositorio._PessoasDBLogos
Imports Talledex.UAU.Repositorio._CategoriasProf
Imports Talledex.UAU.Repositorio._CateFaixaTempServCB
Imports Talledex.UAU.Repositorio._ProvisaoUsuario
Imports Talledex.UAU.Repositorio._FolhaSimulacao
Imports Talledex.UAU.Repositorio._FolhaLogSistema
Imports Talledex.UAU.Repositorio._PessoasDadosPessoaFals
Imports Talledex.UAU.Repositorio._Atividade
Imports Talledex.UAU.Repositorio._ProvDesc
Imports Talledex.UAU.Repositorio._ClassProvDesc
Imports Talledex.UAU.Repositorio._ContratosSindicato
Imports Talledex.UAU.Repositorio._ContratosSindPisoSalarial
Imports Talledex.UAU.Repositorio._BancoHoras
Imports Talledex.UAU.Repositorio._BancoHoraSindicato
Imports Talledex.UAU.Repositorio._BancoHoraFechamento
Imports Talledex.UAU.Repositorio._GerenciadorEventoFonte
Imports Talledex.UAU.Repositorio._CapRHBancoHoras
Imports Talledex.UAU.Repositorio._FolhaHoraTrabalhada
Imports Talledex.UAU.Repositorio._CapRH
Imports Talledex.UAU.Repositorio._Frequencia
Imports Talledex.UAU.Repositorio._FolhaConfigInconsistencia
Imports Talledex.UAU.Repositorio._FolhaInconsistencia
Imports Talledex.UAU.Repositorio._ConvencaoEmpresa
Imports Talledex.UAU.Repositorio._ConvencaoMediaVar
Imports Talledex.UAU.BoletoRegistroOnline
Imports OBJ = Talledex.UAU.Comp.Folha.Objetos
Imports Talledex.UAU.Comp.Folha.BancoHoras
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports UAU.Api.Client.Core
Imports UAU.Infra
Imports System.Security.Cryptography
Imports UAU.TeldeLin.Dto.Autenticacao.Login
Imports System.Windows
Imports Talledex.UAU.Utils.Excel
Imports Newtonsoft.Json
Imports UAU.Api.Client
Imports UAU.Api.Contract.Dto.Autenticacao.Login
Imports C1.C1Excel
Imports DocumentFormat.OpenXml.Bibliography
Imports System.Xml.Serialization
Imports C1.Util.Serializing
Imports Talledex.UAU.Repositorio._ProvDescBCR
Imports UAU.BoletoRegistroOnLine.Api.Contract.DadosParceirosBoleto
Imports Talledex.UAU.Repositorio._FuncaoRetorno
Imports System.Data.SqlClient
Imports UAU.Helpers.JwtHelper
Imports Talledex.UAU.Dal.Constants
Imports Talledex.UAU.Comp.Common
Imports UAU.DocumentosDigitais.Contract.Dto
Imports UAU.DocumentosDigitais.Contract.Dto.Envelope
Imports UAU.DocumentosDigitais.Contract.Dto.Evento
Imports UAU.DocumentosDigitais.Contract.Dto.Integrante
Imports UAU.DocumentosDigitais.Contract.Enuns
Imports UAU.DocumentosDigitais.Contract.Enuns.Envelope
Imports UAU.DocumentosDigitais.Contract.Services
Imports UAU.Infra.WcfHelpers
Imports Talledex.UAU.Repositorio._FormUsuario
Imports UAU.Dal.Helpers
Imports Talledex.UAU.Repositorio._BancoHorasCodigoBarras
Imports Talledex.UAU.Repositorio._ParamBancoDeHorasGeral
Imports Talledex.UAU.Repositorio._BancoHorasCodBarras

Partial Public Class GerBancoHoras

    ''' <summary>
    '''  Grava o lançamento de compensação de horas efetuado pelo usuário.
    ''' </summary>
    ''' <param name="capRHBancoHoras">Instância da entidade CapRHBancoHoras</param>
    Public Sub GravarCompensacaoDeHoras(ByVal capRHBancoHoras As CapRHBancoHoras)
        Try
            capRHBancoHoras.Save(False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function MontarDadosListaLancamentoHoras(ByVal listLancamento As List(Of EntidadeBancoDeHora)) As List(Of EntidadeBancoDeHora)
        Dim ListaBanco As New List(Of EntidadeBancoDeHora)
        Try
            ' The sign of the text only decides Tipo. QuantidadeHoras, HorasLanc and MinutosLanc
            ' are all non-negative. Zero, or text that fails HoraValida, gives a zero-hour debit.
            ' DataLancamento is taken separately for each item when the list is built.
            Return (From item In listLancamento.AsEnumerable
                   Select New EntidadeBancoDeHora With {
                .NumCapRH = item.NumCapRH,
                .Empresa = item.Empresa,
                .Obra = item.Obra,
                .CodFuncionario = item.CodFuncionario,
                .MesFolha = item.MesFolha,
                .QuantidadeHoras = Math.Abs(RetornarQtdeHorasLancamento(InserirFormatacaoHoras(item.HorasMinutosLanc))),
                .Tipo = RetornarTipoLancamento(RetornarQtdeHorasLancamento(InserirFormatacaoHoras(item.HorasMinutosLanc))),
                .Status = enStatusBanco.saldoHoras,
                .NumBancoHoraSind = item.NumBancoHoraSind,
                .HorasLanc = RetornarHoras(InserirFormatacaoHoras(item.HorasMinutosLanc)),
                .MinutosLanc = RetornarMinutos(InserirFormatacaoHoras(item.HorasMinutosLanc)),
                .usuario = item.usuario,
                .DataLancamento = Now(),
                .MatriculaFuncionario = item.MatriculaFuncionario
            }).ToList
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function InserirFormatacaoHoras(ByVal horas As String) As String
        Try
            ' Puts the colon two characters from the end, so the last two digits are the minutes:
            ' "0830" becomes "08:30" and "-130" becomes "-1:30". Text shorter than two characters
            ' gives a negative index, and Insert throws.
            Return horas.Insert(horas.Length - 2, ":")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function RetornarHoras(ByVal horasMin As String) As Integer
        Try
            If HoraValida(horasMin) = False Then
                Return 0
            End If

            Dim horasMinSemSinal As String = Replace(horasMin, "-", "")
            ' The sign is removed first, so "-01:30" gives 1. The direction is kept in the entry
            ' type, not here.
            RetornarHoras = CInt(Mid(horasMinSemSinal, 1, InStr(horasMinSemSinal, ":") - 1))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function RetornarMinutos(ByVal horasMin As String) As Integer
        Try
            If HoraValida(horasMin) = False Then
                Return 0
            End If

            ' Takes the text after the first colon. A leading "-" stays with the hours part, so
            ' "-01:30" still gives 30.
            RetornarMinutos = CInt(Split(horasMin, ":")(1))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function RetornarTipoLancamento(ByVal qtdeHoras As Double) As Byte
        Try
            ' Zero is not positive, so a zero-hour entry is recorded as a debit.
            If qtdeHoras > 0 Then
                Return enTipoLancamento.Credito
            Else
                Return enTipoLancamento.Debito
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function RetornarQtdeHorasLancamento(ByVal horas As String) As Double
        Dim convHoras As New ConversaoDatas
        Dim tempoformatado As String
        Try
            ' Invalid text returns 0 instead of throwing.
            If HoraValida(horas) = False Then
                Return 0
            End If

            tempoformatado = convHoras.FormatarHoras(horas)
            Return convHoras.ConverterHorasStringParaDecimal(tempoformatado)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function HoraValida(ByVal horas As String) As Boolean

        Try
            Dim valido As Boolean = False
            Dim horasSemSinal As String = Replace(horas, "-", "")
            Dim horasRetirandoPontuacao As String = Replace(horasSemSinal, ":", "")

            ' Valid text has a colon and is numeric once every "-" and ":" is removed. The part
            ' after the first colon must be exactly two digits below 60. "08:30" and "-1:05" pass;
            ' "8:5" and "8:75" do not.
            If IsNumeric(horasRetirandoPontuacao) AndAlso horasSemSinal.Contains(":") AndAlso (Split(horasSemSinal, ":")(1).Length = 2 AndAlso CDbl(Split(horasSemSinal, ":")(1)) < 60) Then
                valido = True
            End If

            Return valido

        Catch ex As Exception
            Throw
        End Try
    End Function

''' <summary>
''' Loga as alterações efetuadas nos bancos de horas e sindicatos na tabela de comentários.
''' </summary>
''' <param name="objetoAnterior">Representa o objeto com as informações anteriores a alteração.</param>
''' <param name="objetoNovo">Representa o objeto com as informações atuais, resultantes da alteração</param>
''' <param name="numBH">Número do banco de horas que será vinculado ao comentário gerado.</param>
''' <param name="origem">Tipo da origem de onde está vindo a solicitação (1-Parametrizações do banco de horas; 2-Parametrizações do sindicato)</param>
''' <returns>True ao concluir o processamento</returns>
    Public Function MontaComentarioDeAlteracaoDoBH(ByVal objetoAnterior As Talledex.UAU.DAL.Info, ByVal objetoNovo As Talledex.UAU.DAL.Info, _
                                                   ByVal numBH As Integer, ByVal origem As Integer, _
                                                   ByVal usrAlteracao As String, Optional ByVal mesesDaFreqFechamento As String = "") As Boolean

        Dim excluir As Boolean = False
        Dim comentario As String = ""
        Dim strComparacao As String = ""
        Dim comentarioNovo As String = ""
        Dim aDiferencasAlteracao(), aPropriedadeNovaAntiga() As String
        Dim intContador As Integer
        Dim lstPropAComparar As List(Of String) = Nothing 'Variável que irá conter a lista com as propriedades que deverão ser comparadas

        Dim strTitulo As String = ""

        Try
            ' Any other origem leaves lstPropAComparar as Nothing and strTitulo empty when the
            ' comparison runs.
            If origem = Enumeradores.OrigemChamadaClasse.frmBancoHoras_ParamBH Then
                lstPropAComparar = New List(Of String) From {"Descricao_bch", "InicioVigencia_bch", _
                                                             "TerminoVigencia_bch", "LimiteHora_bch", "QtdeLimiteSaldo_bch", _
                                                             "LancAviso_bch", "ProvDescSaldoInfo_bch", "ProvDescDebitoInfo_bch", _
                                                             "ProvDescPagto_bch", "ProvDescDesconto_bch"}
                strTitulo = "Parametrizações do banco de horas"
            ElseIf origem = Enumeradores.OrigemChamadaClasse.frmBancoHoras_ParamSind Then
                lstPropAComparar = New List(Of String) From {"CodBch_bhs", "CodSind_bhs", "CodEmp_bhs", _
                                                             "DataInicio_bhs", "DataTermino_bhs"}
                strTitulo = "Parametrizações do sindicato"
            End If

            'Compara os objetos retornando as diferenças encontradas para as propriedades gerenciáveis
            comentarioNovo = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(objetoNovo, objetoAnterior, lstPropAComparar)

            If Trim(comentarioNovo) <> "" Then
                'Se for encontrado alguma diferença, vamos montar o conteúdo do comentário que será gerado
                aDiferencasAlteracao = Split(comentarioNovo, ";")
                ' Each difference is expected as "property|value|value". Fewer than three fields
                ' makes the lookup of index 2 throw. Index 1 fills the column under the
                ' "anteriores" header and index 2 the column under "atuais".
                For intContador = 0 To UBound(aDiferencasAlteracao)
                    aPropriedadeNovaAntiga = Split(aDiferencasAlteracao(intContador), "|")
                    comentario = comentario & MontaCabecalhoComentario(1, "", RetornaDescricaoDaPropAlterada(aPropriedadeNovaAntiga(0)) & ": " & _
                                aPropriedadeNovaAntiga(1), RetornaDescricaoDaPropAlterada(aPropriedadeNovaAntiga(0)) & ": " & aPropriedadeNovaAntiga(2), _
                            26, 50)
                Next
            End If
   
            ' Incluindo no comentário as alterações de frequência de fechamento - Iniciando o processamento (GED-57447)
            If mesesDaFreqFechamento <> "" Then
                comentario = comentario & MontaMsgFrequenciaFechamento(numBH, mesesDaFreqFechamento) ' Chamada para montar a string de comentário para o GED
            End If
            ' finalização do processamento de alterações das frequências de fechamento - (GED-57447)
            
            If comentario <> "" Then
                ' The header block is built only when a property or the closing months changed, so
                ' a save with no changes writes no comment.
                excluir = True
                'Se tiver havido alguma diferença, prepara o comentário para ser incluso nos Comentários
                strComparacao = MontaCabecalhoComentario(0, "Tipo de alteração: ", "", "Manual(Pelo usuário)", 19, 0)
                strComparacao = strComparacao & MontaCabecalhoComentario(1, "", strTitulo & " anteriores:", strTitulo & " atuais:", _
                                                                         26, 50)
                strComparacao = strComparacao & comentario
            End If
            'Executa a inclusão do comentário, caso estejamos na situação de edição
            If excluir = True Then
                ' The key ties the comment to this bank; numBH 12 gives "BANCOHORAS 12".
                GravaComentarioAlteracao("BANCOHORAS " & numBH, strComparacao, usrAlteracao)
            End If
            ' Returns True whether or not a comment was written; failures are rethrown.
            MontaComentarioDeAlteracaoDoBH = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function MontaMsgFrequenciaFechamento(numBH As Integer, mesesDaFreqFechamento As String) As String
        Dim comentarioNovo As String = ""
        Dim bhf As New BancoHoraFechamento
        Dim sQuery As String = ""
        Dim mesesDaFreqFechamentoNovo As String = ""

        Try
            If mesesDaFreqFechamento <> "" Then ' verifica se foi informado um valor (ou seja, se foi acionado o "ok" do uctlMesesFechamento
                ' The stored months are joined in ascending order with commas and no spaces. The
                ' comparison below is exact text, so the caller must pass the same form, or an
                ' unchanged set is still logged.
                sQuery = String.Format("SELECT MesFechamento_bchf FROM BancoHoraFechamento WHERE Numbh_bchf = {0} ORDER BY MesFechamento_bchf", numBH) ' consulta a primeira vez para tratativa de comparação
                bhf.loadDefaultView(sQuery)
                While Not bhf.DefaultView.EOF
                    mesesDaFreqFechamentoNovo = mesesDaFreqFechamentoNovo & IIf(mesesDaFreqFechamentoNovo = "", bhf.MesFechamento_bchf, "," & bhf.MesFechamento_bchf)
                    bhf.MoveNext()
                End While
                'comparação entre mesesDaFreqFechamentoNovo e mesesDaFreqFechamento
                If mesesDaFreqFechamentoNovo <> mesesDaFreqFechamento Then
                    ' The value read from BancoHoraFechamento goes in the first column and the
                    ' value passed in goes in the second.
                    comentarioNovo = MontaCabecalhoComentario(1, "", RetornaDescricaoDaPropAlterada("MesFechamento_bchf") & ": " & _
                                mesesDaFreqFechamentoNovo, RetornaDescricaoDaPropAlterada("MesFechamento_bchf") & ": " & mesesDaFreqFechamento, _
                            26, 50)
                End If
            End If
            MontaMsgFrequenciaFechamento = comentarioNovo

        Catch ex As Exception
            Throw
        End Try


    End Function

''' <summary>
''' Monta o cabeçalho do comentário que será gerado
''' </summary>
''' <param name="bytOpcao">Opção de montagem do cabeçalho do comentário que será gerado</param>
''' <param name="strDesc">Valor que identifica a coluna que está sendo alterada</param>
''' <param name="strOpcaoAnt">Valor anterior do campo que está sendo alterado</param>
''' <param name="strOpcaoNova">Valor novo, após a edição, do campo que está sendo alterado</param>
''' <param name="intEspacoIn">Tamanho ideal para os titulos das colunas</param>
''' <param name="intEspaco">Tamanho ideal para a leitura dos campos valores</param>
''' <returns>Valor concatenado que será gerado no comentário</returns>
    Private Function MontaCabecalhoComentario(ByVal bytOpcao As Byte, ByVal strDesc As String, _
                                              ByVal strOpcaoAnt As String, ByVal strOpcaoNova As String, _
                                              ByVal intEspacoIn As Integer, ByVal intEspaco As Integer) As String

        Dim strCabecalho As String = ""
        Dim strOpcao As String = ""
        Dim strNovaOpc As String = ""

        Try
            Select Case bytOpcao
                Case 0
                    'Situação na qual iremos apenas montar o cabeçalho de montagem do comentário
                    strCabecalho = "****** Alterações efetuadas *****" & vbNewLine
                    ' LSet pads with spaces or cuts to a fixed width, which keeps the labels lined
                    ' up before the colon.
                    strOpcao = LSet(strDesc, intEspacoIn)
                    strOpcao = strOpcao & ":"
                    strCabecalho = strCabecalho & strOpcao & strOpcaoNova & vbNewLine & vbNewLine
                Case 1
                    'Caso em que iremos montar os dados do que está sendo alterado
                    strCabecalho = strCabecalho & LSet(strOpcaoAnt, intEspaco)
                    strNovaOpc = strNovaOpc & LSet(strOpcaoNova, intEspaco)
                    strCabecalho = strCabecalho & strNovaOpc & vbNewLine
            End Select

            MontaCabecalhoComentario = strCabecalho
        Catch ex As Exception
            Throw
        End Try

    End Function

''' <summary>
''' Retorna a descrição do campo segundo o título de cada coluna, de acordo com o arquivo de titulos.txt.
''' </summary>
''' <param name="campoAlterado">Nome da propriedade.</param>
''' <returns>Descrição da propriedade de acordo com o arquivo de titulos.txt</returns>
    Private Function RetornaDescricaoDaPropAlterada(ByVal campoAlterado As String) As String
        Dim descricao As String = ""

        Try
            ' Names with no case get an empty description. CodBch_bhs and CodSind_bhs from the
            ' union list are among them, so their comment lines begin with ": ".
            Select Case campoAlterado
                Case "Descricao_bch"
                    descricao = "Descrição"
                Case "InicioVigencia_bch"
                    descricao = "Início da vigência"
                Case "TerminoVigencia_bch"
                    descricao = "Término da vigência"
                Case "LimiteHora_bch"
                    descricao = "Limite de horas"
                Case "QtdeLimiteSaldo_bch"
                    descricao = "Limite de saldo"
                Case "LancAviso_bch"
                    descricao = "Lançamento em período de aviso prévio"
                Case "ProvDescSaldoInfo_bch"
                    descricao = "Rubrica informativa de crédito"
                Case "ProvDescDebitoInfo_bch"
                    descricao = "Rubrica informativa de débito"
                Case "ProvDescPagto_bch"
                    descricao = "Rubrica de pagamento"
                Case "ProvDescDesconto_bch"
                    descricao = "Rubrica de desconto"
                Case "CodEmp_bhs"
                    descricao = "Empresa"
                Case "DataInicio_bhs"
                    descricao = "Início da vigência"
                Case "DataTermino_bhs"
                    descricao = "Término da vigência"
                Case "MesFechamento_bchf" ' preparando parametrização dos meses de fechamento de frequência, para fins de comentário (GED-57447) INICIANDO processamento
                    descricao = "Meses de fechamento"
            End Select

            RetornaDescricaoDaPropAlterada = descricao
        Catch ex As Exception
            Throw
        End Try
    End Function

''' <summary>
''' Inclui comentário com as alterações realizadas.
''' </summary>
''' <param name="chaveAnexo">Chave do anexo</param>
''' <param name="msg">Conteúdo do comentário</param>
    Private Sub GravaComentarioAlteracao(ByVal chaveAnexo As String, ByVal msg As String, ByVal usrAlteracao As String)
        Dim objGerAnexo As GerAnexo = Nothing

        Try
            objGerAnexo = New GerAnexo

            ' The comment is inserted first, then the links for the same key are refreshed.
            objGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chaveAnexo, msg, Now(), usrAlteracao, 0, Nothing, _
                                          GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            objGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveAnexo, "", True)

            objGerAnexo = Nothing
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    '''   Verifica se todas as empresas informadas estão com competência do mesmo mês aberta 
    ''' </summary>
    ''' <returns>Mês de competência comum entre as empresas</returns>
    Public Function VerificaMesAbertoFolhaEmpresa(ByVal empresasSel As String) As String
        Try
            Dim objGerEmpresas As GerEmpresas = New GerEmpresas
            Dim strSQL As New StringBuilder

            VerificaMesAbertoFolhaEmpresa = ""

            ' Only a single company (no comma) gets its open month, as MM/yyyy. A comma-separated
            ' list returns an empty string without any check.
            If InStr(empresasSel, ",") = 0 Then
                VerificaMesAbertoFolhaEmpresa = Format(objGerEmpresas.RetornaMesAberto(empresasSel), "MM/yyyy")
            End If

            VerificaMesAbertoFolhaEmpresa = VerificaMesAbertoFolhaEmpresa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''   Retorna o filtro para selecionar as rubricas que não estão sendo usadas no banco de horas
    ''' </summary>
    ''' <param name="Excluir">Caso true irá retornar o filtro para retornar as provisões que não estão no banco de horas, 
    ''' caso contrário imprime o contrário, retornando apenas as provisões que estão no banco de horas</param>
    ''' <param name="ColunaCodProvDesc">Coluna de CodProvDesc na tabela de PD. Ex.: Pd.CodProvDesc_pd</param>
    ''' <returns>String com o filtro para a query</returns>
    ''' <remarks>Usada para filtro em PD</remarks>
    Public Function ObtenhaFiltroRubricasBancoHoras(Optional ByVal Excluir As Boolean = True, Optional ByVal ColunaCodProvDesc As String = "CodProvDesc_PD", Optional ByVal TemAnd As Boolean = True) As String
        Dim SQL As StringBuilder = New StringBuilder()
        Dim Prefixo As String = ""

        ' Prefixo ends up as "AND NOT", "AND ", "NOT" or empty. With the defaults this gives " AND
        ' NOT EXISTS (SELECT 1 FROM BancoHoras WHERE ProvDescSaldoInfo_bch = CodProvDesc_PD ...)".
        If TemAnd Then
            Prefixo = "AND "
        End If

        If Excluir Then
            Prefixo &= "NOT"
        End If

        Try
            With SQL
                ' ColunaCodProvDesc is placed into the SQL as raw text, so it must name a column
                ' that the outer query can see.
                .AppendLine(String.Format(" {0} EXISTS ", Prefixo))
                .AppendLine("(SELECT 1 FROM BancoHoras ")
                .AppendLine(String.Format("  WHERE ProvDescSaldoInfo_bch  = {0} ", ColunaCodProvDesc))
                .AppendLine(String.Format("     OR ProvDescDebitoInfo_bch = {0} ", ColunaCodProvDesc))
                .AppendLine(String.Format("     OR ProvDescPagto_bch      = {0} ", ColunaCodProvDesc))
                .AppendLine(String.Format("     OR ProvDescDesconto_bch   = {0}) ", ColunaCodProvDesc))


            End With

            ObtenhaFiltroRubricasBancoHoras = SQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca o saldo de horas disponível para cada funcionário no período em questão, com base na data da alteração de seu lançamento, 
    ''' ou seja, no período de competência do mesmo.
    ''' </summary>
    ''' <param name="numCapRH">Numero do funcionário</param>
    ''' <returns>Retorna o saldo total, ou seja, a diferença entre os créditos e débitos Retorno em minutos.</returns>
    Public Function ObtenhaSaldoDeHorasDoFuncionario(numCapRH As Integer, Optional ByVal mesFolhaAtual As String = "") As Double
        Try
            Dim banco As New CapRHBancoHoras
            Dim SQL As New StringBuilder
            Dim qtdeHorasCredito As Double = 0
            Dim qtdeHorasDebito As Double = 0


            With SQL
                .AppendLine(" SELECT NumCapRh_CapRhBH, DataFolha_CapRhBH, NumBhs_CapRhBH, TipoLanc_CapRhBH," & vbCrLf &
                            "                                     Quantidade_CapRhBH, StatusBanco_CapRhBH, Anexos_CapRhBH, UsrAlt_CapRhBH, DataAlt_CapRhBH," & vbCrLf &
                            "                                     HorasLanc_CapRhBH, MinutosLanc_CapRhBH ")
                .AppendLine("   FROM CapRHBancoHoras ")
                .AppendLine(String.Format(" WHERE NumCapRh_CapRhBH = {0} ", numCapRH))

                If mesFolhaAtual <> "" Then
                    ' Only entries whose DataFolha is on or before the given month are counted.
                    ' Without this filter every entry of the employee is summed. The text must be
                    ' a date that CDate accepts.
                    .AppendLine(String.Format(" AND DataFolha_CapRhBH <= {0} ", MetodosGerais.FormatarDataBD(CDate(mesFolhaAtual), False)))
                End If
            End With

            banco.loadDefaultView(SQL.ToString)


            If banco.RowCount = 0 Then
                Return 0 'Retorna não ter saldo. Não tem lançamento
            End If

            ' Pending and non-pending entries end up with the same sign: a credit raises the
            ' result and a debit lowers it, because the second total is subtracted at the end.
            ' Example: a pending credit of 2, a pending debit of 0.5 and a non-pending credit of 1
            ' give (2 - 0.5) - (-1) = 2.5.
            For intContador As Integer = 1 To banco.RowCount

                If banco.StatusBanco_CapRhBH = enStatusBanco.saldoHoras Then

                    If banco.TipoLanc_CapRhBH = enTipoLancamento.Credito Then
                        qtdeHorasCredito += banco.Quantidade_CapRhBH
                    Else
                        qtdeHorasCredito -= banco.Quantidade_CapRhBH
                    End If

                Else

                    If banco.TipoLanc_CapRhBH = enTipoLancamento.Credito Then
                        qtdeHorasDebito -= banco.Quantidade_CapRhBH
                    Else
                        qtdeHorasDebito += banco.Quantidade_CapRhBH
                    End If

                End If
                banco.MoveNext()
            Next

            ObtenhaSaldoDeHorasDoFuncionario = qtdeHorasCredito - qtdeHorasDebito
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub GerenciaSaldoHorasNaTransferencia(numCap As Integer, empresaDestino As Integer, _
                                                 empresaOrigem As Integer, mesFolha As Date, _
                                                 codPesSindicato As Integer, usuario As String)
        Try

            Dim bancoHoraSind As New BancoHoraSindicato
            ' The month is turned into text here and parsed back with CDate in the balance query,
            ' so both steps depend on the current culture.
            Dim saldoHorasDoFuncionario As Object = ObtenhaSaldoDeHorasDoFuncionario(numCap, mesFolha.ToString)
            Dim geraChoraAPagar As Boolean = False
            Dim codBH As Integer

            ' A zero balance skips everything, including the union checks.
            If saldoHorasDoFuncionario <> 0 Then

                ' The bank code comes from the origin company, while the checks below use the
                ' destination company. It is 0 when the origin has no link for this union, and it
                ' is passed on as it is.
                codBH = ObtenhaCodigoBancoDeHorasSindicato(codPesSind_CapRh:=codPesSindicato, empresa:=empresaOrigem)

                ' Sindicato não está associado a Banco de Horas (acontece quando sindicato é escolhido em cadastro de Banco de Horas, mas o mesmo não é vigente)
                If Not SindicatoEstaNoBancoDeHoras(codPesSindicato, empresaDestino) Then
                    geraChoraAPagar = True
                    ' Não existe sindicato com vigência para Banco de Horas 
                ElseIf ConsultaBancoHorasSindicaPorVigencia(0, codPesSindicato, empresaDestino, MetodosGerais.FormatarDataBD(CDate(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha).ToString), False), _
                                                        MetodosGerais.FormatarDataBD(CDate(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesFolha).ToString), False)).RowCount <= 0 Then
                    geraChoraAPagar = True
                End If

            End If

            If geraChoraAPagar Then
                GeraCompensacaoAutomatica(saldoHorasDoFuncionario, mesFolha, numCap, usuario, codBH, enStatusBanco.compensacaoTransferencia)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub GerenciaSaldoHorasMudancaSindicato(numCap As Integer, empresa As Integer, mesFolha As Date, codPesSindicato As Integer, usuario As String)
        Try
            Dim numBH As Integer = 0
            Dim bancoHoraSind As New BancoHoraSindicato
            Dim geraCompensacao As Boolean = False
            Dim capBH As New CapRHBancoHoras
            Dim objEntidadeBH As New EntidadeBancoDeHora
            Dim capRH As New CapacitacaoRH
            Dim gerCapacitacao As New GerCapacitacao()

            Dim saldoHorasDoFuncionario As Object = ObtenhaSaldoDeHorasDoFuncionario(numCap, mesFolha.ToString)

            ' With no union the flag is set even when the balance is zero. The bank code then
            ' comes from the last compensation, and nothing is generated if that code is also 0.
            If codPesSindicato = 0 Then geraCompensacao = True

            If saldoHorasDoFuncionario <> 0 And codPesSindicato <> 0 Then
                numBH = ObtenhaCodigoBancoDeHorasSindicato(codPesSind_CapRh:=codPesSindicato, empresa:=empresa)

                'Exclui compensacao da mudanca de sindicato
                capBH = BuscaCompesacaoDoFuncionario(numCap, mesFolha, "4")

                ' Any earlier compensation for the month is removed before deciding again. Moving
                ' to a union whose bank is valid therefore leaves no compensation.
                If Not capBH.DefaultView.EOF Then
                    GerenciaSaldodeHoraExclusaoMudancaSind(capBH, mesFolha, numCap, usuario)
                End If

                ' Sindicato não está associado a Banco de Horas (acontece quando sindicato é escolhido em cadastro de Banco de Horas, mas o mesmo não é vigente)
                If Not SindicatoEstaNoBancoDeHoras(codPesSindicato, empresa) Then
                    geraCompensacao = True
                    ' Não existe sindicato com vigência para Banco de Horas 
                ElseIf ConsultaBancoHorasSindicaPorVigencia(0, codPesSindicato, empresa, MetodosGerais.FormatarDataBD(CDate(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha).ToString), False), _
                                                        MetodosGerais.FormatarDataBD(CDate(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesFolha).ToString), False)).RowCount = 0 Then
                    geraCompensacao = True
                End If

            End If

            ' numBH is still 0 here when no union was given, when the balance was zero, or when
            ' the union has no link for the company.
            If numBH = 0 Then
                numBH = ObtenhaCodigoBhsPelaUltimaCompensacao(numCap, mesFolha)
            End If

            If geraCompensacao And numBH <> 0 Then
                GeraCompensacaoNaMudancaSindicato(saldoHorasDoFuncionario, mesFolha, numCap, usuario, numBH)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function ObtenhaCodigoBancoDeHorasSindicato(codPesSind_CapRh As Integer, empresa As Integer, Optional numCapRH As Integer = 0) As Integer
        Try
            ' A positive numCapRH replaces the given union with the one stored for that employee.
            If numCapRH > 0 Then
                Using cap As New CapacitacaoRH
                    cap.LoadByPrimaryKey(numCapRH)
                    codPesSind_CapRh = cap.CodPesSind_CapRh
                End Using
            End If

            Using bancoHoraSind As New BancoHoraSindicato
                With bancoHoraSind
                    .Query.AddResultColumn("Num_bhs")
                    .Where.CodSind_bhs.Value = codPesSind_CapRh
                    .Where.CodEmp_bhs.Value = empresa
                    ' No date filter is applied. If several rows match, the first row loaded is
                    ' returned. A result of 0 means no link, and callers treat that as no bank.
                    .Query.Load("AND")
                    If .RowCount > 0 Then
                        Return .Num_bhs
                    Else
                        Return 0
                    End If
                End With

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
