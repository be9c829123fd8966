Imports System.Runtime.InteropServices
#Region "Imports"

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp.ClassesXML
Imports Talledex.UAU.Comp.ClassesXML.SincronismoBoleto
Imports Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline
Imports Talledex.UAU.Comp.ClassesXML.RetornoCargaBoletoOffline
Imports Talledex.UAU.Comp.ServicoBoletoOffline

#End Region

Partial Public Class GerBoletoOffLine
    Implements IDisposable

#Region " IDisposable Support "
    ' IDisposable

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The class holds no resources, so Dispose only records that it ran.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Returns interest as the daily late amount times the days from the later of the issue and due
    ''' dates to the new due date. It returns 0 while the new date is on or before the grace date.
    ''' </summary>
    Public Function CalculaJurosBoletoReimpresso(ByVal Boleto As Repositorio.BoletoInfo, ByVal NovaDataVencimento As Date, ByVal DiasCarencia As Integer) As Double

        Dim Controle As Integer
        Dim NovoValor As Double
        Dim DataInicial As Date

        Try
            'Verifica qual é a data base para o cálculo dos juros
            'esta verificação é feita porque existe boleto que pode ter 
            'nascido com data de vencimento menor que a data de emissão, ex (DigiBanco).
            If Boleto.DataEmis_Bol > Boleto.DataVenc_bol Then
                DataInicial = Boleto.DataEmis_Bol
            Else
                DataInicial = Boleto.DataVenc_bol
            End If

            Dim DataCarencia As Date
            DataCarencia = DateAdd(DateInterval.DayOfYear, DiasCarencia, Boleto.DataVenc_bol)
            ' Weekday returns 1 for Sunday and 7 for Saturday by default, which match
            ' FirstDayOfWeek.Sunday and FirstDayOfWeek.Saturday. A grace date that lands on a
            ' weekend moves to Monday. For example, a Thursday due date with 2 grace days gives
            ' Saturday, which becomes Monday.
            If Weekday(DataCarencia) = FirstDayOfWeek.Sunday Then
                DataCarencia = DateAdd(DateInterval.DayOfYear, 1, DataCarencia)
            ElseIf Weekday(DataCarencia) = FirstDayOfWeek.Saturday Then
                DataCarencia = DateAdd(DateInterval.DayOfYear, 2, DataCarencia)
            End If

            ' The grace period only decides whether interest applies at all. Once the new date is
            ' past it, interest counts from DataInicial, so the grace days are charged too.
            If NovaDataVencimento > DataCarencia Then
                ' For example, a due date on the 10th, a new date on the 20th and ValDiaAtraso_Bol
                ' of 1.50 give 10 days x 1.50 = 15.00. A new date equal to the grace date still
                ' gives 0.
                Controle = DateDiff(DateInterval.DayOfYear, DataInicial, NovaDataVencimento)
                NovoValor = (Boleto.ValDiaAtraso_Bol * Controle)
            Else
                NovoValor = 0
            End If

            Return NovoValor
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the flat late fine, not a per-day amount. The fine is charged in full once the new
    ''' due date is past the weekend-adjusted grace date.
    ''' </summary>
    Public Function CalculaMultaBoletoReimpresso(ByVal Boleto As Repositorio.BoletoInfo, ByVal NovaDataVencimento As Date, ByVal DiasCarencia As Integer) As Double

        Try
            ' A slip issued after its own due date never gets a fine, although
            ' CalculaJurosBoletoReimpresso still charges it interest from the issue date.
            If Boleto.DataEmis_Bol > Boleto.DataVenc_bol Then
                Return 0
            End If

            Dim DataCarencia As Date
            ' This is the same grace-date rule as in CalculaJurosBoletoReimpresso. Both must
            ' change together or interest and fine will disagree on when lateness starts.
            DataCarencia = DateAdd(DateInterval.DayOfYear, DiasCarencia, Boleto.DataVenc_bol)
            If Weekday(DataCarencia) = FirstDayOfWeek.Sunday Then
                DataCarencia = DateAdd(DateInterval.DayOfYear, 1, DataCarencia)
            ElseIf Weekday(DataCarencia) = FirstDayOfWeek.Saturday Then
                DataCarencia = DateAdd(DateInterval.DayOfYear, 2, DataCarencia)
            End If

            ' A null fine column counts as no fine. The null check must come before reading
            ' ValMultaAtraso_Bol.
            If (Not Boleto.IsColumnNull(Boleto.ColumnNames.ValMultaAtraso_Bol)) AndAlso NovaDataVencimento > DataCarencia Then
                Return Boleto.ValMultaAtraso_Bol
            End If

            Return 0
        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "BoletoOffHistorico"

    Private Function TemConexaoComInternet() As Boolean
        Dim servBoletoOffline As New ServicoBoletoOffline.wsBoletoOffline
        Try
            ' HttpWebRequest.GetResponse throws WebException for error status codes, so those
            ' reach the Catch block. The Else branch only sees other non-OK responses.
            Using res As System.Net.HttpWebResponse = DirectCast(CType(System.Net.WebRequest.Create(servBoletoOffline.Url), System.Net.HttpWebRequest).GetResponse(), System.Net.HttpWebResponse)
            If res.StatusCode.Equals(Net.HttpStatusCode.OK) Then
                Return True
            Else
                Dim codigoErro As String = "Sincronismo não realizado." & _
                                            vbNewLine & _
                                            "Código do erro: " & res.StatusCode.ToString
                GravaLogDeEvento("Sincronismo", codigoErro, "BoletoOff", "Sincronismo", "Sincronismo")
                Return False
            End If
            End Using
        Catch ex As System.Net.WebException
            TratarErroDeConexão(ex)
            Return False
        End Try
    End Function

    Private Sub SalvarHistoricoBoleto(ByVal SeuNumero As String, ByVal Banco As Short, ByVal DataAlteracao As String, ByVal DataVencimentoHistorico As String, ByVal ValorBoleto As Double)

        Dim bhist As New BoletoOffHistorico
        Dim bhinf As New BoletoOffHistoricoInfo

        Try
            ' Long.Parse throws on an empty or non-numeric slip number. CDate throws on a date
            ' string that the current culture cannot parse. Nothing is inserted in either case.
            bhinf.SeuNum_bhist = Long.Parse(SeuNumero)
            bhinf.Banco_bhist = Banco
            bhinf.DataAlt_bhist = CDate(DataAlteracao)
            bhinf.DataVencHist_bhist = CDate(DataVencimentoHistorico)
            bhinf.ValDocHist_bhist = ValorBoleto
            bhist.Insert(bhinf)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub DeletarHistoricoBoleto()

        Dim bhist As New BoletoOffHistorico
        Dim bhinf As New BoletoOffHistoricoInfo

        Try

            bhist.Query.AddResultColumn(bhinf.ColumnNames.Num_bhist)
            bhist.Query.AddResultColumn(bhinf.ColumnNames.SeuNum_bhist)
            bhist.Query.AddResultColumn(bhinf.ColumnNames.Banco_bhist)
            bhist.Query.AddResultColumn(bhinf.ColumnNames.DataAlt_bhist)
            bhist.Query.AddResultColumn(bhinf.ColumnNames.DataVencHist_bhist)
            bhist.Query.AddResultColumn(bhinf.ColumnNames.ValDocHist_bhist)
            ' No Where value is set on this query before the delete, unlike in
            ' BuscarHistoricoBoleto.
            bhist.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Function BuscarHistoricoBoleto(ByVal Banco As Short, ByVal SeuNumero As String) As BoletoOffHistorico

        Dim bhist As New BoletoOffHistorico
        Dim bhinf As New BoletoOffHistoricoInfo

        Try

            bhist.Query.AddResultColumn(bhinf.ColumnNames.Num_bhist)
            bhist.Query.AddResultColumn(bhinf.ColumnNames.SeuNum_bhist)
            bhist.Query.AddResultColumn(bhinf.ColumnNames.Banco_bhist)
            bhist.Query.AddResultColumn(bhinf.ColumnNames.DataAlt_bhist)
            bhist.Query.AddResultColumn(bhinf.ColumnNames.DataVencHist_bhist)
            bhist.Query.AddResultColumn(bhinf.ColumnNames.ValDocHist_bhist)

            ' Both filters are set and then added explicitly, so the lookup is by bank and slip
            ' number together.
            bhist.Where.Banco_bhist.Value = Banco
            ' Uses the same Long.Parse as SalvarHistoricoBoleto, so a non-numeric number throws
            ' instead of returning an empty result.
            bhist.Where.SeuNum_bhist.Value = Long.Parse(SeuNumero)
            bhist.Query.AddWhereParemeter(bhist.Where.Banco_bhist)
            bhist.Query.AddWhereParemeter(bhist.Where.SeuNum_bhist)

            ' At most one history row is loaded even when several exist for the same slip. No
            ' ordering is set here, so which row comes back is not fixed by this code.
            bhist.Query.Top = 1
            bhist.Query.Load()

            Return bhist

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub GravaLogDeEvento(ByVal Chave As String, ByVal Mensagem As String, ByVal Origem As String, ByVal Evento As String, ByVal Objeto As String)

        Dim ge As New GerEventos
        Dim einf As New EventosInfo
        Try

            einf.Chave_ev = Chave

            With einf
                ' The date and time are stored in separate fields, with the time as a 24-hour text
                ' string.
                .Data_ev = Now.Date
                .Descricao_ev = Mensagem
                .Origem_ev = Origem
                .Evento_ev = Evento
                .Hora_ev = DateTime.Now.ToString("HH:mm:ss")
                .Objeto_ev = Objeto
                ' These sync events have no user, so the field is left empty.
                .Usuario_ev = ""
            End With

            ge.InserirEventos(einf)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub TratarErroDeConexão(ByVal Excecao As System.Net.WebException)
        Dim msgErro As String
        ' Only name-resolution and protocol errors get a written explanation. Every other status
        ' is logged by its enum name.
        If Excecao.Status.Equals(System.Net.WebExceptionStatus.NameResolutionFailure) Then
            msgErro = "Sincronismo não realizado." & _
                       vbNewLine & "Motivo: O serviço de resolução de nome não pôde resolver o nome do host."
        ElseIf Excecao.Status.Equals(System.Net.WebExceptionStatus.ProtocolError) Then
            msgErro = "Sincronismo não realizado." & _
                       vbNewLine & "Motivo: A resposta recebida do servidor foi concluída mas indicou um erro de nível de protocolo. Por exemplo, um erro de protocolo HTTP como 401 acesso negado usaria esse status."
        Else
            msgErro = "Sincronismo não realizado." & _
                      vbNewLine & "Código do erro: " & Excecao.Status.ToString
        End If

        GravaLogDeEvento("Sincronismo", msgErro, "BoletoOff", "Sincronismo", "Sincronismo")

    End Sub

#End Region
End Class
''' <summary>
''' Componente utilizado para manipular a importação e exportação de dados para a aplicação UAU.Almoxarifado 
''' </summary>
<ComClass()> _
Public Class GerAlmoxCentral

#Region "Métodos públicos"

    ''' <summary>
    ''' Altera o número da saída do almoxarifado central nos itens relacionados à esta saída - Visão Empresa Origem
    ''' </summary>
    ''' <param name="infoTransfAlmoxCentral"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GravarTransfAlmoxCentral(ByVal infoTransfAlmoxCentral As TransfAlmoxCentralInfo) As ResultadoExecucao
        ' Sucesso starts as False, but any exception is rethrown, so a False result is never
        ' returned. It only becomes True after Insert returns.
        Dim resultado As New ResultadoExecucao
        Dim Ben As New UAU.Repositorio.TransfAlmoxCentral
        resultado.Sucesso = False

        Try
            Ben.Insert(infoTransfAlmoxCentral)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' (ERASE) Exclui as informações da transação do Almoxarifado Central, isto é,
    ''' Exclui as informações do destino final da saída específica tanto para a visão origem quanto para a visão destino.
    ''' </summary>
    ''' <param name="infoTransfAlmoxCentral"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcluirTransfAlmoxCentral(ByVal infoTransfAlmoxCentral As TransfAlmoxCentralInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim Ben As New UAU.Repositorio.TransfAlmoxCentral
        ' The same applies here: the caller gets either True or an exception.
        resultado.Sucesso = False

        Try

            Ben.Delete(infoTransfAlmoxCentral)
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta a obra destino a partir da sua saída do almoxarifado central da sua empresa de origem
    ''' </summary>
    ''' <param name="empresaOrigem">Código da empresa de origem</param>
    ''' <param name="numSaidaOrigem">Código da saída da empresa de origem</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarEmpresaObraDestinoAlmoxCentral(ByVal empresaOrigem As Integer, ByVal numSaidaOrigem As Integer) As Repositorio.TransfAlmoxCentral

        Dim Ben As New UAU.Repositorio.TransfAlmoxCentral

        Try

            With Ben
                .Query.AddResultColumn("Empresa_ItemAlmC")
                .Query.AddResultColumn("ObraProc_ItemAlmC")
                .Where.EmpresaSai_ItemAlmC.Value = empresaOrigem
                .Where.NumSai_ItemAlmC.Value = numSaidaOrigem
                ' Distinct returns each destination company and site once, even when many items
                ' share the same exit.
                .Query.Distinct = True
                .Query.Load("AND")
            End With

            Return Ben

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Consulta empresa destino e obra destino a partir da empresa origem
    ''' </summary>
    ''' <param name="infoTransfAlmoxCentral">Dados da empresa e obra origem informadas na hora de gerar a saída para almoxarifado central</param>
    ''' <returns>(DataTable) Retorna as informações da empresa e obra destino</returns>
    ''' <remarks></remarks>
    Public Function ConsultarDestinoAlmoxCentralEmpresaOrigem(ByVal infoTransfAlmoxCentral As TransfAlmoxCentralInfo) As Repositorio.TransfAlmoxCentral
        Dim Ben As New UAU.Repositorio.TransfAlmoxCentral
        Try

            With Ben
                ' This takes every transfer column plus the exit's quantity and site. Because it
                ' is a left join, transfers with no matching Saida row still come back, with null
                ' Qtde_sai and Obra_sai.
                .Query.AddResultExpression("TransfAlmoxCentral.*")
                '├─ SELECT
                .Query.AddResultColumn("Qtde_sai")
                '│  └─ AS "Qtde_sai"
                .Query.AddResultColumn("Obra_sai")
                '│  └─ AS "Obra_sai"
                '├─ FROM
                .Joins.Add("Saida", JoinParameter.enumJoinType.LeftJoin)
                ' │  ├─ LEFT OUTER JOIN "Saida"="TransfAlmoxCentral"."EmpresaSai_ItemAlmC"
                .Joins("Saida").EmpresaSai_ItemAlmC.JoinColumn = "Empresa_sai"
                ' │  │  └─ ON "TransfAlmoxCentral"."EmpresaSai_ItemAlmC"="Saida"."Empresa_sai"
                .Joins("Saida").NumSai_ItemAlmC.JoinColumn = "NumSai_sai"
                ' │  │  └─ AND "TransfAlmoxCentral"."NumSai_ItemAlmC"="Saida"."NumSai_sai"
                .Joins("Saida").CodInsProc_ItemAlmC.JoinColumn = "Ins_sai"
                ' │  │  └─ AND "TransfAlmoxCentral"."CodInsProc_ItemAlmC"="Saida"."Ins_sai"
                '├─ WHERE
                .Where.Empresa_ItemAlmC.Value = infoTransfAlmoxCentral.Empresa_ItemAlmC
                'AND "TransfAlmoxCentral"."Empresa_ItemAlmC"=@TEMP1
                .Where.ObraProc_ItemAlmC.Value = infoTransfAlmoxCentral.ObraProc_ItemAlmC
                'AND "TransfAlmoxCentral"."ObraProc_ItemAlmC"='05'
                .Where.NumProc_ItemAlmC.Value = infoTransfAlmoxCentral.NumProc_ItemAlmC
                'AND "TransfAlmoxCentral"."NumProc_ItemAlmC"=167
                If infoTransfAlmoxCentral.CodInsProc_ItemAlmC <> "" Then
                    .Where.CodInsProc_ItemAlmC.Value = infoTransfAlmoxCentral.CodInsProc_ItemAlmC
                End If

                .Query.Load("AND")

            End With

            Return Ben

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' -1 and "" mean "no filter", so those values themselves cannot be searched for. Calling with
    ''' no arguments loads every row.
    ''' </summary>
    Public Function ConsultarAlmoxCentralEmpresaOrigem(Optional ByVal empresaOrigem As Integer = -1, Optional ByVal numSaida As Integer = -1, Optional ByVal numProc As Integer = -1, Optional ByVal empresaDest As Integer = -1, Optional ByVal obraDest As String = "", Optional ByVal codigoInsumos As String = "") As Repositorio.TransfAlmoxCentral
        Dim Ben As New UAU.Repositorio.TransfAlmoxCentral
        Try
            With Ben

                If empresaOrigem <> -1 Then
                    .Where.EmpresaSai_ItemAlmC.Value = empresaOrigem
                End If
                If numSaida <> -1 Then
                    .Where.NumSai_ItemAlmC.Value = numSaida
                End If
                If numProc <> -1 Then
                    .Where.NumProc_ItemAlmC.Value = numProc
                End If
                If empresaDest <> -1 Then
                    .Where.Empresa_ItemAlmC.Value = empresaDest
                End If
                If obraDest <> "" Then
                    .Where.ObraProc_ItemAlmC.Value = obraDest
                End If
                If codigoInsumos <> "" Then
                    ' codigoInsumos is passed unchanged as the operand of an IN filter. It must
                    ' already be a list in the form the query layer accepts.
                    .Query.AddWhereParemeter(WhereParameter.Conj.And, "CodInsProc_ItemAlmC", SqlDbType.VarChar, WhereParameter.Operand.IN, codigoInsumos)
                End If

                .Query.Load("AND")

            End With

            Return Ben
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar o menor número de saída no almoxarifado central, isto é, na tabela TransfAlmoxCentral, procura-se os processos existentes com aquele número para obraE empresa informada e retorna o menor número e desta forma, deve-se criar a nova saída no número de saída sugerido.
    ''' </summary>
    ''' <param name="empresa">Código Empresa</param>
    ''' <param name="obra">Código Obra</param>
    ''' <param name="processos">Processo</param>
    ''' <returns>Retorna o número da saída</returns>
    ''' <remarks></remarks>
    Public Function ConsultarNumSaidaAlmoxarifadoCentral(ByVal empresa As Integer, ByVal obra As String, ByVal processos As String) As Repositorio.TransfAlmoxCentral
        Dim Ben As New UAU.Repositorio.TransfAlmoxCentral

        Try
            With Ben
                .Query.Distinct = True
                .Query.AddResultColumn("EmpresaSai_ItemAlmC")
                .Query.AddResultColumn("NumSai_ItemAlmC")
                .Query.AddResultColumn("CodInsProc_ItemAlmC")
                .Where.Empresa_ItemAlmC.Value = empresa
                .Where.ObraProc_ItemAlmC.Value = obra
                ' processos goes into an IN filter the same way and is typed as Int, so it must
                ' hold a list of process numbers.
                .Query.AddWhereParemeter(WhereParameter.Conj.And, "NumProc_ItemAlmC", SqlDbType.Int, WhereParameter.Operand.IN, processos)
                .Query.Load("AND")
            End With

            Return Ben
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se o processo informado é oriundo de uma movimentação de Almoxarifado Central
    ''' </summary>
    ''' <param name="infoTransfAlmoxCentral">Empresa e obra destino</param>
    ''' <returns>Retorna o resultado da consulta, True ou False, ou seja, se é ou não uma movimentação de Almoxarifado Central</returns>
    ''' <remarks></remarks>
    Public Function VerificarProcessoAlmoxarifadoCentral(ByVal infoTransfAlmoxCentral As TransfAlmoxCentralInfo) As ResultadoExecucao
        Dim Ben As New UAU.Repositorio.TransfAlmoxCentral
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            'verifica se é uma movimentação de total destino
            If ConsultarDestinoAlmoxCentralEmpresaOrigem(infoTransfAlmoxCentral).RowCount > 0 Then
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Valida a edicao ou exclusao do processo origem do almoxarifado central, antes de editar, excluir ou transferir, a empresa destino utiliza este metodo para informar ao usuario se ele pode ou nao editar ou excluir o processo em decorrencia de sua exibicao no almoxarifado central
    ''' </summary>
    ''' <param name="codEmpresa">Codigo da empresa</param>
    ''' <param name="codObra">Codigo da Obra</param>
    ''' <param name="numProcesso">Numero do processo</param>
    ''' <returns>Retorna resultado de execucao - Boleano e Mensagem</returns>
    ''' <remarks>Metodo usado no UAU.Recebimentos, UAU.Pagamentos</remarks>
    Public Function ValidarProcessoAlmoxarifadoCentral(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim Ben As New UAU.Repositorio.TransfAlmoxCentral
        Dim BenInfo As New UAU.Repositorio.TransfAlmoxCentralInfo

        Try
            Dim exibirMsgProcessoTransferido As Boolean = False

            BenInfo.Empresa_ItemAlmC = codEmpresa
            BenInfo.ObraProc_ItemAlmC = codObra
            BenInfo.NumProc_ItemAlmC = numProcesso

            ' CodInsProc_ItemAlmC is not set on BenInfo, so the lookup covers the whole process
            ' rather than one item.
            If ConsultarDestinoAlmoxCentralEmpresaOrigem(BenInfo).RowCount > 0 Then
                exibirMsgProcessoTransferido = True
            End If

            ' Sucesso here means "this process came from a central-warehouse transfer", not that
            ' the call worked. Callers use it to decide whether to show the message.
            resultado.Sucesso = exibirMsgProcessoTransferido

            If exibirMsgProcessoTransferido Then
                resultado.Mensagem = "Este processo é decorrente de uma transação no Almoxarifado Central"
            Else
                resultado.Mensagem = "Este processo não é decorrente de uma transação no Almoxarifado Central"
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
