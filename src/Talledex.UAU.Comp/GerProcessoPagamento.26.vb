' These methods support deleting a payment process installment. IniciaExclusaoProcesso drives the
' flow. It loads the process row, removes the material control record tied to the process's items
' when called from delivery tracking or installment maintenance, and then either hands off to the
' delivery-tracking routine or logs the deletion, cancels the measurement installment and removes
' tax links. The log entry is built by RegistroEventoExclusaoProc, whose text comes from
' PreencheDescricaoEvento reading installments, items and approved SI months through parameterized
' SQL. BuscarProcessosVinculadosFrete separately collects linked processes through the entity
' query layer, and every method rethrows exceptions unchanged.
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Infra.Attributes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Core
Imports Talledex.UAU.Repositorio

Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.ComponentModel.DataAnnotations.Schema

Imports System.Linq

Imports UAUADODB

Imports System.Text
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Pagamentos.Interfaces
Imports Talledex.UAU.Pagamentos.Repositorio
Imports uau.pag
Imports uau.sing.comp
Imports System.Data.SqlClient

Imports System.Web.Services
Imports Talledex.UAU.ConfigInadimplencia
Imports Microsoft.Identity.Client
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Talledex.UAU.usutarefa
Imports Talledex.UAU.Pagamentos
Imports Talledex.UAU.Validadores
Imports Talledex.UAU.Repositorio.Base
Imports Talledex.UAU.Repositorio.Enuns
Imports Talledex.UAU.Helper


Imports System.ComponentModel.DataAnnotations

Imports UAU.Dal.Contracts.Response

Imports Google.Apis.Auth
Imports System.Web

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Returns the distinct linked process numbers as one comma-separated string, e.g. rows 12 and
    ''' 15 give "12, 15". It covers the given company and work, only the source processes in
    ''' listaProcessos, and only links whose linked process has TipoDoc_Proc 4. It returns "" when
    ''' nothing matches.
    ''' </summary>
    Public Function BuscarProcessosVinculadosFrete(empresa As Integer, obra As String, listaProcessos As String) As String

        Dim VoProc As New Dados_Proc
        Dim VoProcVinc As New ProcVinc

        Try

            With VoProcVinc
                ' Only the linked number is selected, and the GROUP BY below collapses duplicates
                ' when several source processes point to the same linked process.
                .Query.AddResultColumn(ProcVinc.ColumnNames.NumProcVinc_PrVinc)
                ' The join matches Dados_Proc on company, work and the linked process number, so
                ' the document type filter applies to the linked process, not the source one.
                .Joins.Add("Dados_Proc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Dados_Proc").Empresa_PrVinc.JoinColumn = _Dados_Proc.ColumnNames.Empresa_proc
                .Joins("Dados_Proc").Obra_PrVinc.JoinColumn = _Dados_Proc.ColumnNames.Obra_Proc
                .Joins("Dados_Proc").NumProcVinc_PrVinc.JoinColumn = _Dados_Proc.ColumnNames.Num_Proc
                .Where.Empresa_PrVinc.Value = empresa
                .Where.Empresa_PrVinc.Operator = WhereParameter.Operand.Equal
                .Where.Obra_PrVinc.Value = obra
                .Where.Obra_PrVinc.Operator = WhereParameter.Operand.Equal
                ' listaProcessos is passed as the IN value as received, so the caller must supply
                ' a list the query layer accepts, such as "3, 7, 9".
                .Where.NumProc_PrVinc.Operator = WhereParameter.Operand.In
                .Where.NumProc_PrVinc.Value = listaProcessos

                ' VoProc is never loaded; it only supplies a where parameter on the joined
                ' Dados_Proc table, which is then added to this query.
                VoProc.Where.TipoDoc_Proc.Operator = WhereParameter.Operand.Equal
                VoProc.Where.TipoDoc_Proc.Value = 4
                .Query.AddWhereParemeter(VoProc.Where.TipoDoc_Proc)

                .Query.AddGroupBy(ProcVinc.ColumnNames.NumProcVinc_PrVinc)
                ' "AND" combines every where parameter, both the ProcVinc ones and the joined
                ' TipoDoc_Proc one.
                .Query.Load("AND")

                ' The input parameter is reused as the accumulator, since the query has already
                ' consumed its value.
                listaProcessos = ""

                Do While Not .DefaultView.EOF

                    listaProcessos = listaProcessos & .NumProcVinc_PrVinc & ", "

                    .MoveNext()

                Loop

                ' Each number was appended with ", ", so dropping the last two characters removes
                ' the trailing separator: "12, 15, " (length 8) becomes Mid(…, 1, 6) = "12, 15".
                If Trim(listaProcessos) <> "" Then
                    listaProcessos = Mid(listaProcessos, 1, Len(listaProcessos) - 2)
                End If

                BuscarProcessosVinculadosFrete = listaProcessos

            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' local selects the origin label: 1 Acompanhamento de Entregas, 4 Manut. Parcela, -1
    ''' Fechamento de mês, anything else Contas a Pagar. The caller either gets Sucesso = True or
    ''' the exception, because failures are rethrown before Sucesso can be set.
    ''' </summary>
    Public Function IniciaExclusaoProcesso(empresa As Integer, obra As String, processo As Integer, parcela As Integer, usuario As String, local As Integer) As ResultadoExecucao
        Try

            Dim vo_Itens_Proc As New Itens_Proc
            Dim vo_Parc_Proc As New Parc_Proc
            Dim resultado As New ResultadoExecucao

            Dim vo_Dados_Proc As New Dados_Proc
            Dim VO_Acresc As New AcrescDesc_Proc

            Dim avaliacaoFornecedor As New GerAvaliacaoFornecedor

            Dim objGerFVM As New GerFVM
            Dim FVM As New RegistroControleMaterial

            Dim objGerAnexo As New GerAnexo

            Dim lista As New List(Of Dados_ProcInfo)

            Dim VOProcessos As New Dados_Proc

            Dim descLocal As String
            Dim exclusaoFolha As Boolean

            resultado.Sucesso = False

            If local = 1 Then
                descLocal = "Acompanhamento de Entregas"
            ElseIf local = 4 Then
                descLocal = "Manut. Parcela"
            ElseIf local = -1 Then
                descLocal = "Fechamento de mês"
            Else
                descLocal = "Contas a Pagar"

            End If

            ' This process and installment row supplies the contract, measurement code and
            ' VendaTransFinac values read further down.
            VOProcessos = ConsultarDadosProcessoEParcela(empresa, obra, processo, parcela)
            Dim codFornecedor As Integer

            'Contar parcelas do processo.
            Dim qtdeParc As Integer
            qtdeParc = RetornaQtdeDeParcelasDoProcesso(empresa, obra, processo, False)

            If local = 1 Or local = 4 Then
                Dim origemFVM As String
                ' The material control record is looked up by an uppercased origin key, e.g.
                ' processo 7, obra "ab1", empresa 2 gives "ITENS_PROC 7-AB1-2".
                origemFVM = UCase("ITENS_PROC " & processo & "-" & obra & "-" & empresa)

                FVM = objGerFVM.ConsultarFVMPorOrigem(codFornecedor, obra, origemFVM)

                ' Deletion happens only when a record exists, and its four key fields are read
                ' from the current row of the loaded view.
                If FVM.RowCount > 0 Then

                    objGerFVM.ExcluirFVM(FVM.DefaultView.Fields("Emp_ContMat").Value, FVM.DefaultView.Fields("Obra_ContMar").Value, FVM.DefaultView.Fields("Cod_ContMat").Value, FVM.DefaultView.Fields("Num_ContMat").Value)

                End If
            End If

            ' For local 1 all remaining work is delegated to AcoesExclusaoProcessoAcompEntrega.
            ' Every other value logs the event here, marks the measurement installment as
            ' cancelled (status 3) and removes the tax links for the installment.
            Select Case local

                Case 1
                    'Se a exclusão for concomitante ao Acompanhamento de entregas.

                    AcoesExclusaoProcessoAcompEntrega(VOProcessos, descLocal, usuario)

                Case Else


                    'Registrando por onde o processo está sendo excluido
                    If exclusaoFolha Then
                        RegistroEventoExclusaoProc(empresa, obra, processo, parcela, "Gera Processo Pgto Folha", usuario)
                    Else
                        RegistroEventoExclusaoProc(empresa, obra, processo, parcela, descLocal, usuario)
                    End If


                    'A procedure sp_sysexcprocparc foi incorporada a esta function:

                    AtualizaStatusParcProcMedicao(empresa, processo, parcela, VOProcessos.GetColumn(_Dados_Proc.ColumnNames.Contrato_Proc), VOProcessos.GetColumn(_Dados_Proc.ColumnNames.CodMed_Proc), 3) '--Muda Status da parcela do Processo de Medição para 3-Cancelada.

                    ' Runs after the measurement status update, removing the tax records tied to
                    ' this specific installment.
                    ExcluirVincProcTributoParc(empresa, obra, processo, parcela, usuario)

            End Select


            If VOProcessos.GetColumn(_Dados_Proc.ColumnNames.VendaTransFinac) & "" <> "" Then
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Writes one "Processo"/"Exclusão" event stamped with today's date and the current time. The
    ''' key is company, process, installment and work, e.g. empresa 2, processo 7, parcela 3, obra
    ''' "AB1" gives "2-Proc:7-3AB1". The description is read from the installment rows, so this must
    ''' run while those rows still exist.
    ''' </summary>
    Public Sub RegistroEventoExclusaoProc(empresa As Short, obra As String, processo As Integer, parcela As Integer, descLocal As String, usuario As String)
        Try

            Dim codigo As String = String.Empty
            Dim informacoes As String = String.Empty
            Dim objGerEventos As New GerEventos

            codigo = empresa & "-Proc:" & processo & "-" & parcela & obra

            informacoes = PreencheDescricaoEvento(empresa, obra, processo, parcela)

            objGerEventos.InserirEventos(New EventosInfo(codigo, "Processo", Date.Today, Now, "Exclusão", usuario, descLocal, informacoes))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ExcluiInternoVinculado(empresa As Short, obra As String, processo As Integer, Optional excluiVenda As Boolean = False, Optional verificaFechCaixa As Boolean = False) As String
        Try

            Dim CodVen, Msg As String
            Dim Vrec_Vpv, Vrec_Venda As Double
            Dim Sql As String
            Msg = String.Empty
            Dim strSQL As New System.Text.StringBuilder
            Dim sqlEntity As New SqlClientEntity()

            ' Apostrophes in obra are doubled because the work code is placed inside a quoted SQL
            ' literal rather than bound as a parameter.
            strSQL.Append(String.Format(" SELECT Venda_Vpv, ObraVen_Vpv, Empresa_Vpv
                            FROM VincProcVend 
                           WHERE Proc_Vpv = {0}
                             AND ObraProc_Vpv = '{1}'
                             AND EmpresaProc_Vpv = {2}",
                        processo, Replace(obra, "'", "''"), empresa))

            sqlEntity.LoadSqlRecordset(strSQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Return Msg

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the multi-line text stored with a deletion event: installment totals, history and
    ''' per-installment details, then the process items with their CAP values, then the PL months of
    ''' approved SIs. A parcela above zero describes one installment, while zero or less sums all
    ''' installments of the process.
    ''' </summary>
    Public Function PreencheDescricaoEvento(empresa As Short, obra As String, processo As Integer, parcela As Integer) As String
        Try

            Dim strSQL As New System.Text.StringBuilder

            Dim _Recordset As Recordset
            Dim _RecordsetItens As Recordset

            Dim newDescEvento As String = String.Empty

            Dim valorBrutoParc As Double
            Dim valorDescParc As Double
            Dim valorAcrescParc As Double

            Dim valorLiquidoParc As Double
            Dim OBS As String = String.Empty
            Dim userProc As String = String.Empty
            Dim Tributacao As String
            Dim localParc As String = String.Empty

            Dim listaParametros As New ListDictionary()
            Dim listaParametrosParc As New ListDictionary()

            Dim sqlEntity As New SqlClientEntity()

            ' These named parameters feed both the installment query and the SI query further
            ' down, since both filter on the same company, work and process.
            listaParametrosParc.Add(_Parc_Proc.Parameters.Empresa_proc, empresa)
            listaParametrosParc.Add(_Parc_Proc.Parameters.Obra_Proc, obra)
            listaParametrosParc.Add(_Parc_Proc.Parameters.Num_Proc, processo)
            listaParametrosParc.Add(_Parc_Proc.Parameters.NumParc_Proc, parcela)

            strSQL.Append("SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_proc, Parc_Proc.Num_Proc, NumParc_Proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, HistLanc_Proc, 
                                chqNome_proc, DocFiscal_proc, DtPagParc_proc, DtVencParc_proc, dados_Proc.User_Proc, 
                                'Emp-Obra-Proc-Parc: ' + cast(parc_proc.Empresa_proc as varchar) + '-' + parc_proc.Obra_Proc + '-' + cast(parc_proc.Num_Proc as varchar) + '-' + cast(parc_proc.NumParc_Proc as varchar) as idetificador 
                                FROM Parc_Proc 
                                inner join dados_proc 
                                 on dados_proc.Empresa_proc = parc_proc.Empresa_proc
                                and dados_proc.Num_Proc= parc_proc.Num_Proc 
                                and dados_proc.Obra_Proc= parc_proc.Obra_Proc ")

            ' Without a positive company, a non-empty work and a non-negative process, WHERE 0=1
            ' returns no rows and the method returns an empty string.
            If empresa > 0 And obra <> "" And processo >= 0 Then

                strSQL.AppendLine(String.Format(" WHERE Parc_Proc.Empresa_proc = {0} AND Parc_Proc.Obra_proc = {1} AND Parc_Proc.Num_Proc = {2}", _Parc_Proc.Parameters.Empresa_proc.Name, _Parc_Proc.Parameters.Obra_Proc.Name, _Parc_Proc.Parameters.Num_Proc.Name))

                If parcela > 0 Then

                    strSQL.AppendLine(String.Format(" And Parc_Proc.NumParc_Proc = {0}", _Parc_Proc.Parameters.NumParc_Proc.Name))

                End If

            Else
                strSQL.AppendLine(" WHERE 0=1 ")

            End If

            _Recordset = sqlEntity.LoadSqlRecordset(strSQL.ToString(), listaParametrosParc, CommandTypeEnum.adCmdText)

            ' Every section of the description, items and SI months included, is built only when
            ' at least one installment row was found.
            If _Recordset.EOF = False Then
                Do While Not _Recordset.EOF
                    ' For a single installment the values are assigned. Otherwise they accumulate,
                    ' e.g. installments with gross/discount/surcharge 100/5/2 and 50/0/1 total
                    ' 150/5/3.
                    If parcela > 0 Then

                        valorBrutoParc = _Recordset.Fields(_Parc_Proc.ColumnNames.ValorParc_Proc).Value
                        valorDescParc = _Recordset.Fields(_Parc_Proc.ColumnNames.DescParc_Proc).Value
                        valorAcrescParc = _Recordset.Fields(_Parc_Proc.ColumnNames.AcrescParc_Proc).Value
                        ' Appending "" turns a database Null into an empty string before
                        ' concatenation.
                        OBS = _Recordset.Fields(_Parc_Proc.ColumnNames.HistLanc_Proc).Value & ""
                        ' idetificador is computed in the SELECT as "Emp-Obra-Proc-Parc: "
                        ' followed by company-work-process-installment.
                        localParc = "Identificador:  " & _Recordset.Fields("idetificador").Value & "" _
                            & vbCrLf & "Cheque Nominal " & _Recordset.Fields("chqNome_proc").Value & "" _
                            & vbCrLf & "Documento Fiscal " & _Recordset.Fields(_Parc_Proc.ColumnNames.DocFiscal_proc).Value & "" _
                            & vbCrLf & "Dt. Prorrogação " & _Recordset.Fields(_Parc_Proc.ColumnNames.DtPagParc_proc).Value & "" _
                            & vbCrLf & "Dt. Vencimento " & _Recordset.Fields(_Parc_Proc.ColumnNames.DtVencParc_proc).Value & "" _
                            & vbCrLf & "Usuário do Processo " & _Recordset.Fields("User_Proc").Value & "" _
                            & vbCrLf & vbCrLf
                    Else
                        valorBrutoParc += _Recordset.Fields(_Parc_Proc.ColumnNames.ValorParc_Proc).Value
                        valorDescParc += _Recordset.Fields(_Parc_Proc.ColumnNames.DescParc_Proc).Value
                        valorAcrescParc += _Recordset.Fields(_Parc_Proc.ColumnNames.AcrescParc_Proc).Value
                        OBS = OBS & " " & _Recordset.Fields(_Parc_Proc.ColumnNames.HistLanc_Proc).Value
                        localParc = localParc & "Identificador " & _Recordset.Fields("idetificador").Value & "" _
                           & vbCrLf & "Cheque Nominal " & _Recordset.Fields("chqNome_proc").Value & "" _
                           & vbCrLf & "Documento Fiscal " & _Recordset.Fields(_Parc_Proc.ColumnNames.DocFiscal_proc).Value & "" _
                           & vbCrLf & "Dt. Prorrogação " & _Recordset.Fields(_Parc_Proc.ColumnNames.DtPagParc_proc).Value & "" _
                           & vbCrLf & "Dt. Vencimento " & _Recordset.Fields(_Parc_Proc.ColumnNames.DtVencParc_proc).Value & "" _
                           & vbCrLf & "Usuário do Processo " & _Recordset.Fields("User_Proc").Value & "" _
                           & vbCrLf & vbCrLf

                    End If

                    _Recordset.MoveNext()

                Loop

                ' Net equals gross plus surcharge minus discount, so the totals 150/5/3 give 148.
                valorLiquidoParc = valorBrutoParc + valorAcrescParc - valorDescParc


                newDescEvento &= " Valor Bruto Parc. " & valorBrutoParc & " - Valor do desconto Parc.: " & valorDescParc & " - Valor Acresc. Parc. " & valorAcrescParc & " - Valor Líquido Parc.: " & valorLiquidoParc & " - Histórico Lançamento Contábil a Pagar: " & OBS _
                        & vbCrLf & vbCrLf & " - Dados da parcela excluída " & vbCrLf & localParc

                strSQL.Clear()

                ' The item query uses its own dictionary because its parameters are the Itens_Proc
                ' ones, not the installment ones.
                listaParametros.Clear()

                listaParametros.Add(_Itens_Proc.Parameters.Empresa_item, empresa)
                listaParametros.Add(_Itens_Proc.Parameters.ObraProc_Item, obra)
                listaParametros.Add(_Itens_Proc.Parameters.NumProc_Item, processo)

                ' The LEFT JOIN keeps items with no reversal row; their CapEstorno_ppie is then
                ' Null and prints as empty.
                strSQL.Append(String.Format(" SELECT DISTINCT CodInsProc_Item, CapInsProc_Item, CapEstorno_ppie
                                 FROM itens_proc
                               LEFT JOIN ParcProcItemEstorno 
                              ON Empresa_ppie = Empresa_item
                             And Obra_ppie = ObraProc_Item 
                             And NumProc_ppie = NumProc_Item
                             And CodInsProcItem_ppie = CodInsProc_Item
                           WHERE Empresa_item = {0}
                             And ObraProc_Item = {1}
                             AND NumProc_Item = {2}",
                                        _Itens_Proc.Parameters.Empresa_item.Name,
                                        _Itens_Proc.Parameters.ObraProc_Item.Name,
                                        _Itens_Proc.Parameters.NumProc_Item.Name))

                _RecordsetItens = sqlEntity.LoadSqlRecordset(strSQL.ToString(), listaParametros, CommandTypeEnum.adCmdText)

                If _RecordsetItens.EOF = False Then

                    newDescEvento &= " - Itens do processo:" & vbCrLf

                    _RecordsetItens.MoveFirst()

                    Do While Not _RecordsetItens.EOF

                        newDescEvento = newDescEvento & "Código do Insumo: " & _RecordsetItens.Fields("CodInsProc_item").Value & "" _
                        & " - CAP: " & _RecordsetItens.Fields(_Itens_Proc.ColumnNames.CapInsProc_Item).Value & "" _
                        & " - CAP Estorno: " & _RecordsetItens.Fields("CapEstorno_ppie").Value & "" & vbCrLf

                        _RecordsetItens.MoveNext()

                    Loop
                End If

                strSQL.Clear()

                strSQL.Append(String.Format(" SELECT DISTINCT IPSi.PLMes_itsi 
                                 FROM Parc_proc AS PP 
                               INNER JOIN ItemProcSi As IPSi ON PP.Empresa_Proc = IPSi.Empresa_itsi AND PP.Obra_Proc = IPSi.Obra_itsi AND PP.Num_Proc = IPSi.NumProc_itsi 
                              WHERE PP.Empresa_proc = {0} AND PP.Obra_proc = {1} AND PP.Num_Proc =  {2}
                              GROUP BY IPSi.PLMes_itsi",
                                            _Parc_Proc.Parameters.Empresa_proc.Name,
                                            _Parc_Proc.Parameters.Obra_Proc.Name,
                                            _Parc_Proc.Parameters.Num_Proc.Name))

                ' Reuses the installment parameter dictionary because the SI query filters
                ' Parc_proc by the same company, work and process names.
                _RecordsetItens = sqlEntity.LoadSqlRecordset(strSQL.ToString, listaParametrosParc, CommandTypeEnum.adCmdText)

                If _RecordsetItens.EOF = False Then

                    newDescEvento &= vbCrLf & " - MêsPL Si's Aprovadas:" & vbCrLf

                    _RecordsetItens.MoveFirst()

                    Do While Not _RecordsetItens.EOF

                        newDescEvento = newDescEvento & _RecordsetItens.Fields("PLMes_itsi").Value & vbCrLf

                        _RecordsetItens.MoveNext()

                    Loop
                End If
            End If

            ' This is an empty string when no installment matched; otherwise it holds the totals
            ' line, the installment details and whichever item and SI sections had rows.
            Return newDescEvento

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
