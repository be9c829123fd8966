' Reads and updates commission control records (ControleComissao) and answers lookups about
' commission models, sales and hierarchies. Each query is assembled as SQL text with values
' inlined: strings have their single quotes doubled, and decimals are written with a dot
' separator. AlterarComissao is the only writer. It runs its UPDATE and the follow-up audit
' comment through GerAnexo inside the thread's shared TransactionMgr transaction, so both are
' committed or rolled back together. The other members each run a single query and return a
' recordset, a flag, a number or info objects.
Imports Newtonsoft
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAU.Interfaces.Infra
Imports UAU.GestaoArmazenamentos
Imports UAU.Api.Client.Core
Imports UAU.Helpers
Imports UAU.DocumentosDigitais
Imports System.Numerics
Imports UAU.Recebimentos
Imports System.ServiceModel
Imports UAU.Infra.WcfHelpers

Partial Public Class GerComissao

#Region "Alterar Comissão"

    ''' <summary>
    ''' Builds one UPDATE from infoControleComissao and uses oldControleComissao to decide which
    ''' status, addition and discount audit columns to touch. The old record also supplies the
    ''' person code in the WHERE clause. In the same transaction it then writes an internal comment
    ''' describing a reactivation or the changed parameters. strDescrObr is used only in that
    ''' comment's text, and usrLogin is recorded as the comment's author.
    ''' </summary>
    Public Sub AlterarComissao(ByVal strDescrObr As String, ByVal usrLogin As String, ByVal oldControleComissao As ControleComissaoInfo, ByVal infoControleComissao As ControleComissaoInfo)
        Dim stracao As String
        ' ThreadTransactionMgr is shared by the thread, so the ExecuteSql below and both GerAnexo
        ' calls run inside the transaction begun here and end with the single commit or rollback
        ' of this method.
        Dim objTransaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim objControleComissao As New ControleComissao
        Dim sql As New StringBuilder

        Dim strComentario As String = String.Empty
        Dim objGerAnexo As New GerAnexo

        Try
            objTransaction.BeginTransaction()

            sql.AppendLine("UPDATE ControleComissao SET")

            ' ToString follows the current culture, so a value such as 2,5 is turned into 2.5 for
            ' SQL to read it as a number; the same replacement is applied to the addition and
            ' discount values further down.
            sql.AppendLine(String.Format(" PorcentVenda_ctrc = {0}", infoControleComissao.PorcentVenda_ctrc.ToString.Replace(",", ".")))
            sql.AppendLine(String.Format(" , Status_ctrc = {0}", infoControleComissao.Status_ctrc))
            ' Doubling single quotes keeps text such as O'Neil inside the SQL string literal as
            ' one quote character; every text value in this file is inlined the same way.
            sql.AppendLine(String.Format(" , Obs_ctrc = '{0}'", Replace(infoControleComissao.Obs_ctrc, "'", "''")))
            ' Leaving the cancelled status clears who cancelled the commission and when. Staying
            ' cancelled, or cancelling now, leaves those two columns untouched by this statement.
            If oldControleComissao.Status_ctrc = StatusControleComissao.Cancelado And
               oldControleComissao.Status_ctrc <> infoControleComissao.Status_ctrc Then
                sql.AppendLine(" , UsrCancelou_ctrc = NULL")
                sql.AppendLine(" , DataCancelou_ctrc = NULL")
            End If

            ' For each of these nullable columns an explicit NULL is written when the info column
            ' is null, so a previously stored value is overwritten rather than kept.
            If infoControleComissao.IsColumnNull(infoControleComissao.ColumnNames.NumParc_ctrc) = False Then
                sql.AppendLine(String.Format(" , NumParc_ctrc = {0}", infoControleComissao.NumParc_ctrc))
            Else
                sql.AppendLine(" , NumParc_ctrc = NULL")
            End If

            If infoControleComissao.IsColumnNull(infoControleComissao.ColumnNames.NumParcGer_ctc) = False Then
                sql.AppendLine(String.Format(" , NumParcGer_ctc = {0}", infoControleComissao.NumParcGer_ctc))
            Else
                sql.AppendLine(" , NumParcGer_ctc = NULL")
            End If


            If infoControleComissao.IsColumnNull(infoControleComissao.ColumnNames.TipoPar_ctc) = False Then
                sql.AppendLine(String.Format(" , TipoPar_ctc = '{0}'", Replace(infoControleComissao.TipoPar_ctc, "'", "''")))
            Else
                sql.AppendLine(" , TipoPar_ctc = NULL")
            End If

            If infoControleComissao.IsColumnNull(infoControleComissao.ColumnNames.StatusEscritura_ctc) = False Then
                sql.AppendLine(String.Format(" , StatusEscritura_ctc = {0}", infoControleComissao.StatusEscritura_ctc))
            Else
                sql.AppendLine(" , StatusEscritura_ctc = NULL")
            End If

            ' Moving to Liberada stamps the liberation date and user from the info object and
            ' clears the receipt number.
            If infoControleComissao.Status_ctrc = StatusControleComissao.Liberada Then

                '' a data de liberação só pode ser preenchida via edição
                sql.AppendLine(String.Format(" , DataLiberacao_ctrc = {0}", MetodosGerais.FormatarDataBD(infoControleComissao.DataLiberacao_ctrc, False)))

                sql.AppendLine(String.Format(" , UsrLiberacao_ctrc = '{0}'", Replace(infoControleComissao.UsrLiberacao_ctrc, "'", "''")))

                sql.AppendLine(" , NumRecibo_ctrc = NULL")
            ElseIf (infoControleComissao.Status_ctrc <> StatusControleComissao.Cancelado) Then

                ' Paga coming from Baixada keeps the liberation data supplied in info. Every other
                ' case clears the user. The date is taken from info only when the old status was
                ' Cancelado and is cleared otherwise. Example: old Cancelado to new Paga fails
                ' this test because the old status is not Baixada, so the user becomes NULL and
                ' the date comes from info.
                If (infoControleComissao.Status_ctrc = StatusControleComissao.Paga And oldControleComissao.Status_ctrc = StatusControleComissao.Baixada) Then
                    sql.AppendLine(String.Format(" , DataLiberacao_ctrc = {0}", MetodosGerais.FormatarDataBD(infoControleComissao.DataLiberacao_ctrc, False)))
                    sql.AppendLine(String.Format(" , UsrLiberacao_ctrc = '{0}'", Replace(infoControleComissao.UsrLiberacao_ctrc, "'", "''")))
                Else
                    sql.AppendLine(" , UsrLiberacao_ctrc = NULL")
                    If oldControleComissao.Status_ctrc = StatusControleComissao.Cancelado Then
                        sql.AppendLine(String.Format(" , DataLiberacao_ctrc = {0}", MetodosGerais.FormatarDataBD(infoControleComissao.DataLiberacao_ctrc, False)))
                    Else
                        sql.AppendLine(" , DataLiberacao_ctrc = NULL")
                    End If
                End If

            End If

            ' The addition date, user and value are written only when the value changed, so they
            ' keep describing the last real change. The discount block below follows the same
            ' rule.
            If oldControleComissao.ValAcrescimo_ctrc <> infoControleComissao.ValAcrescimo_ctrc Then
                sql.AppendLine(String.Format(" , DataAcrescimo_ctrc = {0}", MetodosGerais.FormatarDataBD(infoControleComissao.DataAcrescimo_ctrc, False)))
                sql.AppendLine(String.Format(" , UsrAcrescimo_ctrc = '{0}'", Replace(infoControleComissao.UsrAcrescimo_ctrc, "'", "''")))
                sql.AppendLine(String.Format(" , ValAcrescimo_ctrc = {0}", infoControleComissao.ValAcrescimo_ctrc.ToString.Replace(",", ".")))
            End If

            If oldControleComissao.ValDesconto_ctrc <> infoControleComissao.ValDesconto_ctrc Then
                sql.AppendLine(String.Format(" , DataDesconto_ctrc = {0}", MetodosGerais.FormatarDataBD(infoControleComissao.DataDesconto_ctrc, False)))
                sql.AppendLine(String.Format(" , UsrDesconto_ctrc = '{0}'", Replace(infoControleComissao.UsrDesconto_ctrc, "'", "''")))
                sql.AppendLine(String.Format(" , ValDesconto_ctrc = {0}", infoControleComissao.ValDesconto_ctrc.ToString.Replace(",", ".")))
            End If

            ' GerarProcesso_ctrc is written only when it differs from the old record; otherwise
            ' the column is not part of the SET list.
            If oldControleComissao.GerarProcesso_ctrc <> infoControleComissao.GerarProcesso_ctrc Then
                sql.AppendLine(String.Format(" , GerarProcesso_ctrc = {0}", infoControleComissao.GerarProcesso_ctrc))
            End If

            ' The row is identified by company, obra, sale, commission number and person. The
            ' person code is read from oldControleComissao, while the other four come from
            ' infoControleComissao.
            sql.AppendLine(String.Format(" WHERE Empresa_ctrc = {0}", infoControleComissao.Empresa_ctrc))
            sql.AppendLine(String.Format(" AND Obra_Ctrc = '{0}'", Replace(infoControleComissao.Obra_ctrc, "'", "''")))
            sql.AppendLine(String.Format(" AND NumVend_Ctrc = {0}", infoControleComissao.NumVend_ctrc))
            sql.AppendLine(String.Format(" AND NumComissao_Ctrc = {0}", infoControleComissao.NumComissao_ctrc))
            sql.AppendLine(String.Format(" AND CodPes_Ctrc = {0} ", oldControleComissao.CodPes_ctrc))

            ' The number of affected rows is not examined; execution continues to the comment step
            ' whether or not a row matched.
            objControleComissao.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            strComentario = ""

            ' Reactivation (old Cancelado, new anything else) produces a fixed text with the
            ' observation and no field-by-field differences.
            If oldControleComissao.Status_ctrc = StatusControleComissao.Cancelado AndAlso
               infoControleComissao.Status_ctrc <> StatusControleComissao.Cancelado Then

                strComentario = "Foi realizada a reativação da comissão " & infoControleComissao.NumComissao_ctrc &
                                " referente a venda do empreendimento " & infoControleComissao.Obra_ctrc & "-" & strDescrObr & ", de nº " & infoControleComissao.NumVend_ctrc &
                                "." & vbCrLf & vbCrLf & "Observação: " & infoControleComissao.Obs_ctrc & vbCrLf
            Else

                ' Otherwise one line is appended per changed field: status, sale percentage,
                ' addition and discount. Changes to other columns, such as Obs or the installment
                ' fields, add nothing.
                If oldControleComissao.Status_ctrc <> infoControleComissao.Status_ctrc Then
                    strComentario = strComentario & "Status: " & oldControleComissao.Status_ctrc & ", Novo Valor: " & infoControleComissao.Status_ctrc & vbCrLf
                End If

                If oldControleComissao.PorcentVenda_ctrc <> infoControleComissao.PorcentVenda_ctrc Then
                    strComentario = strComentario & "% Rec. Venda: " & oldControleComissao.PorcentVenda_ctrc & ", Novo Valor: " & infoControleComissao.PorcentVenda_ctrc & vbCrLf
                End If

                If oldControleComissao.ValAcrescimo_ctrc <> infoControleComissao.ValAcrescimo_ctrc Then
                    ' Format with "Standard" renders the amount with two decimals and group
                    ' separators according to the current culture.
                    strComentario = strComentario & "Acréscimo: " & Format(oldControleComissao.ValAcrescimo_ctrc, "Standard") & ", Novo Valor: " & Format(infoControleComissao.ValAcrescimo_ctrc, "Standard") & vbCrLf
                End If

                If oldControleComissao.ValDesconto_ctrc <> infoControleComissao.ValDesconto_ctrc Then
                    strComentario = strComentario & "Desconto: " & Format(oldControleComissao.ValDesconto_ctrc, "Standard") & ", Novo Valor: " & Format(infoControleComissao.ValDesconto_ctrc, "Standard") & vbCrLf
                End If

                ' The header is prefixed only when at least one difference line exists, so an edit
                ' that touched none of the four fields leaves strComentario empty.
                If Trim(strComentario) <> "" Then
                    strComentario = "Foi realizada alteração de parâmetros na comissão " & infoControleComissao.NumComissao_ctrc &
                                    " referente a venda do empreendimento " & infoControleComissao.Obra_ctrc & "-" & strDescrObr & ", de nº " & infoControleComissao.NumVend_ctrc &
                               "." & vbCrLf & vbCrLf & strComentario
                End If

            End If

            ' An empty comment means no audit record is written at all, but the UPDATE still
            ' commits.
            If Trim(strComentario) <> "" Then
                ' Comment key example: obra A01, sale 12, commission 3, person 45 gives
                ' "A01-12-3-45". Unlike the UPDATE's WHERE, the person here comes from
                ' infoControleComissao.
                stracao = infoControleComissao.Obra_ctrc & "-" & infoControleComissao.NumVend_ctrc & "-" & infoControleComissao.NumComissao_ctrc & "-" & infoControleComissao.CodPes_ctrc

                ' UCase makes the key "CTRLCOMISSAO A01-12-3-45". InserirComentario and
                ' AtualizarVinculos must receive this identical string so that the links are
                ' updated for the comment just inserted.
                objGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("CTRLCOMISSAO " & stracao),
                                            strComentario,
                                            Now, usrLogin, infoControleComissao.Empresa_ctrc, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

                objGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("CTRLCOMISSAO " & stracao), infoControleComissao.Empresa_ctrc, True)
            End If

            ' Committed only after the UPDATE and, when present, the comment and link update have
            ' all succeeded.
            objTransaction.CommitTransaction()

        Catch ex As Exception

            ' Any failure undoes the UPDATE and the comment together; Throw then rethrows the
            ' original exception with its stack intact.
            objTransaction.RollbackTransaction()
            Throw

        End Try


    End Sub

#End Region

#Region "Vendas e Comissões"

#Region "ExisteVinculoAdiantamentoComissao"

    ''' <summary>
    ''' Returns the matching rows of VinculoAdiantamentoComissao for the full commission key
    ''' (company, obra, sale, commission number, person). An empty recordset means no advance is
    ''' linked to that commission.
    ''' </summary>
    Public Function ExisteVinculoAdiantamentoComissao(ByVal Empresa As Integer, ByVal Obra As String, ByVal CodPessoa As Integer,
                                                 ByVal NumVenda As Integer, ByVal NumComissao As Integer) As Recordset
        Dim sql As New StringBuilder
        Dim vac As New VinculoAdiantamentoComissao


        Try

            sql.AppendLine("SELECT EmpresaCrtc_vac FROM VinculoAdiantamentoComissao")
            sql.AppendLine(String.Format("WHERE EmpresaCrtc_vac = {0}", Empresa))
            sql.AppendLine(String.Format(" AND ObraCrtc_vac = '{0}'", Replace(Obra, "'", "''")))
            sql.AppendLine(String.Format(" AND NumVendCrtc_vac = {0}", NumVenda))
            sql.AppendLine(String.Format(" AND NumComissaoCtrc_vac = {0}", NumComissao))
            sql.AppendLine(String.Format(" AND CodPesCrtc_vac = {0} ", CodPessoa))
            sql.AppendLine(" AND NOT EmpresaCrtc_vac IS NULL")

            Return vac.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception

            Throw

        End Try


    End Function

#End Region

#Region "PodeExcluirComissaoDaVenda"

    ''' <summary>
    ''' True when neither Vendas nor VendasRecebidas has a row for this company, obra and sale with
    ''' a status other than 1. A sale with status 1 in both tables, or absent from both, therefore
    ''' returns True; any other status found in either table returns False.
    ''' </summary>
    Public Function PodeExcluirComissaoDaVenda(ByVal Empresa As Integer, ByVal Obra As String, ByVal NumVenda As Integer) As Boolean

        Try

            ' UNION combines the two tables, so company and escaped obra are passed twice to fill
            ' placeholders 3 to 5 for the second SELECT.
            Dim sql As String = String.Format("Select Num_Ven FROM Vendas
                         WHERE (Empresa_ven = {0})
                         And (Obra_Ven = '{1}')
                         AND (Num_Ven = {2})
                         AND (Status_Ven <> 1) UNION
                         SELECT Num_VRec FROM VendasRecebidas
                        WHERE (Empresa_VRec = {3})
                         AND (Obra_VRec = '{4}')
                         AND (Num_VRec = {5})
                         AND (Status_VRec <> 1)", Empresa, Replace(Obra, "'", "''"), NumVenda, Empresa, Replace(Obra, "'", "''"), NumVenda)
            ' Using disposes the Vendas entity even when the function returns from inside the
            ' block.
            Using ven As New Vendas
                ven.LoadFromSqlRepository(sql, Nothing)

                If ven.RowCount = 0 Then
                    Return True
                End If
            End Using

            Return False

        Catch ex As Exception

            Throw

        End Try


    End Function

#End Region

#Region "ConsultarFormaDeCalculoDoModeloComissao"

    ''' <summary>
    ''' The inner join returns nothing when the model does not exist or its NumCfc_com matches no
    ''' calculation form, so callers get an empty recordset in both cases.
    ''' </summary>
    Public Function ConsultarFormaDeCalculoDoModeloComissao(ByVal modeloComissao As Integer) As Recordset
        Dim sql As New StringBuilder
        Dim comissao As New Comissao

        Try

            sql.AppendLine("SELECT Comissao.Num_com, ComissaoFormasCalculo.Tipo_cfc, ComissaoFormasCalculo.Num_cfc, ComissaoFormasCalculo.Descr_cfc, ComissaoFormasCalculo.Valor_cfc ")
            sql.AppendLine("FROM   Comissao")
            sql.AppendLine("INNER JOIN ComissaoFormasCalculo")
            sql.AppendLine("    ON  ComissaoFormasCalculo.Num_cfc = Comissao.NumCfc_com")
            sql.AppendLine(String.Format("WHERE Comissao.Num_com = {0}", modeloComissao))

            Return comissao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#End Region

#Region "Consultas Comissão"

#Region "BuscaInformacoesGerais"

    ''' <summary>
    ''' Returns False when the hierarchy code is not found. Only a stored value of exactly 1 counts
    ''' as multilevel; any other number yields False.
    ''' </summary>
    Public Function HierarquiaEhMultinivelSim(ByVal codHierarquia As Integer) As Boolean
        Dim sql As New StringBuilder
        Dim hierarquia As New Hierarquia

        Try

            sql.AppendLine("SELECT MultiNiveis_hrq FROM Hierarquia ")
            sql.AppendLine(String.Format("WHERE Cod_hrq = {0}", codHierarquia))

            hierarquia.LoadFromSqlRepository(sql.ToString, Nothing)

            If hierarquia.DefaultView.EOF Then
                Return False
            Else
                Return IIf(hierarquia.MultiNiveis_hrq = 1, True, False)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#Region "BuscaIntegrantesDaHierarquiaDeComisso"

    ''' <summary>
    ''' The recursive CTE starts from the seller's memberships in hierarchies distributed by the
    ''' given model. It then climbs CodPesSuper_hqi one level at a time within the same hierarchy.
    ''' The final SELECT keeps only rows without a superior, which are the tops of those chains.
    ''' Example: seller 10 reports to 20, and 20 to 30, whose superior is NULL, so the result is 30.
    ''' A seller without a superior returns itself.
    ''' </summary>
    Public Function RetornarCodPrimeiroIntegrante(ByVal codModeloComissao As Integer, ByVal codVendedor As Integer) As Integer

        Try
            ' OPTION (MAXRECURSION 0) lifts SQL Server's default limit of 100 recursion levels, so
            ' chains of any depth are followed to their top.
            Dim sql As String = String.Format("With HierarquiasCTE As   
                     (               
                     Select distinct Pessoas.Cod_pes,  
                     Pessoas.Nome_pes, 
                     hi.CodHrq_hqi, 
                     CodPesSuper_hqi  
                     From HierarquiaIntegrante As hi  
                     INNER Join ComissaoDistribuicao AS cd  
                     On hi.CodHrq_hqi = cd.CodHrq_cob                  
                     INNER Join Pessoas  
                     On  cod_pes = hi.CodPes_hqi  
                     WHERE  CodPes_hqi = {0} And cd.NumCom_cob = {1} 
                     UNION 
                            ALL 
                            Select Pessoas.Cod_pes,  
                     Pessoas.Nome_pes, 
                     hi.CodHrq_hqi, 
                     hi.CodPesSuper_hqi  
                     From HierarquiaIntegrante As hi  
                     INNER Join Pessoas  
                     On  cod_pes = hi.CodPes_hqi  
                     INNER Join HierarquiasCTE h  
                     On  hi.CodPes_hqi = h.CodPesSuper_hqi  
                      And hi.CodHrq_hqi = h.CodHrq_hqi               
                      )  
                
 
                     Select DISTINCT cod_pes,  
                           nome_pes, CodPesSuper_hqi 
                      From HierarquiasCTE 
                     Where CodPesSuper_hqi Is NULL 
                                    Option(MAXRECURSION 0)   ", codVendedor, codModeloComissao)
            ' With no ORDER BY, when the seller reaches several distinct tops the value returned
            ' is whichever row comes first. The function returns 0 when the seller is in none of
            ' the model's hierarchies.
            Using hierarquia As New ComissaoDistribuicao
                hierarquia.LoadFromSqlRepository(sql, Nothing)

                If hierarquia.RowCount > 0 Then
                    Return hierarquia.DefaultView.Fields("cod_pes").Value
                End If
            End Using

            Return 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists one row per distribution entry of the commission model whose hierarchy and cargo pair
    ''' exists in HierarquiaEstrutura and whose cargo exists in Cargos. Rows are ordered by
    ''' structure level, so the first row is the lowest level number.
    ''' </summary>
    Private Function ConsultarIntegrantesEstruturaHierarquiaMultinivelNao(ByVal numModeloComissao As Integer) As Recordset
        Dim sql As New StringBuilder
        Dim hierarquia As New HierarquiaEstrutura
        Try

            sql.AppendLine("             SELECT ComissaoDistribuicao.CodHrq_cob, 											  ")
            sql.AppendLine("                    HierarquiaEstrutura.NumNivel_hqe,                                             ")
            sql.AppendLine("                    ComissaoDistribuicao.Valor_cob,                                               ")
            sql.AppendLine("                    ComissaoDistribuicao.Tipo_cob,                                                ")
            sql.AppendLine("                    ComissaoDistribuicao.PgtoDireto_cob,                                          ")
            sql.AppendLine("                    ComissaoDistribuicao.GerarProcesso_cob,                                       ")
            sql.AppendLine("                    HierarquiaEstrutura.CodCargo_hqe,                                             ")
            sql.AppendLine("                    HierarquiaEstrutura.CodHrq_hqe,                                               ")
            sql.AppendLine("                    ComissaoDistribuicao.RegraLiberacao_cob,                                      ")
            sql.AppendLine("                    ComissaoDistribuicao.GerarComissao_cob,                                       ")
            sql.AppendLine("                    Cargos.Descr_cad,                                                             ")
            sql.AppendLine("                    ComissaoDistribuicao.CodPrimeiroIntegrante_cob,                               ")
            sql.AppendLine("                    HierarquiaEstrutura.PodeAlterar_hqe                                          ")
            sql.AppendLine("             FROM   ComissaoDistribuicao                                                          ")
            sql.AppendLine("                    INNER JOIN HierarquiaEstrutura                                                ")
            sql.AppendLine("                         ON  HierarquiaEstrutura.CodHrq_hqe = ComissaoDistribuicao.CodHrq_cob     ")
            sql.AppendLine("                         AND HierarquiaEstrutura.CodCargo_hqe = ComissaoDistribuicao.CodCargo_cob ")
            sql.AppendLine("                    INNER JOIN Cargos                                                             ")
            sql.AppendLine("                         ON  Cargos.Cod_cad = HierarquiaEstrutura.CodCargo_hqe                    ")
            sql.AppendLine(String.Format("             WHERE   NumCom_cob =   {0}  		                                  ", numModeloComissao))
            sql.AppendLine("			 ORDER BY HierarquiaEstrutura.NumNivel_hqe			                                  ")

            Return hierarquia.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception

            Throw

        End Try
    End Function

#End Region

#End Region

#Region "ConsultarDadosDaHierarquiaComissao"

    ''' <summary>
    ''' Any nonzero BloquearBonificacao_com counts as blocking, unlike the exact comparison with 1
    ''' in HierarquiaEhMultinivelSim. A model that is not found does not block.
    ''' </summary>
    Public Function ModeloComissaoBloqueiaInsercaoDeBonificacao(ByVal modeloComissao As Integer) As Boolean
        Dim sql As New StringBuilder
        Dim comissao As New Comissao

        Try
            sql.AppendLine("SELECT BloquearBonificacao_com FROM Comissao ")
            sql.AppendLine(String.Format("WHERE Num_com = {0}", modeloComissao))

            comissao.LoadFromSqlRepository(sql.ToString, Nothing)
            If comissao.DefaultView.EOF Then
                Return False
            Else
                Return comissao.BloquearBonificacao_com <> 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Funcões para Comissões Auditadas/Manuais/excluídas"

#Region "RetornaProximoNumeroReciboComissao"

    ''' <summary>
    ''' The counter key includes the person code, e.g. "NUMRECIBOCOMISSAO-45". Each person therefore
    ''' draws receipt numbers from a separate sequence per company; the generated value is converted
    ''' with CInt.
    ''' </summary>
    Public Function RetornaProximoNumeroReciboComissao(ByVal codigoPessoa As Integer, ByVal empresa As Short) As Integer
        Dim objGerNumControl As New GerNumControl
        Try

            Return CInt(objGerNumControl.GeraNumControl("NUMRECIBOCOMISSAO-" & codigoPessoa, empresa))


        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

#Region "Controle Comissão"

#Region "Consultar Controle Comissão"

    ''' <summary>
    ''' chaveParcelas is inserted verbatim into the IN list, so it must already be SQL text of
    ''' quoted keys shaped like '|tipo|parcela|parcelaGer|', e.g. '|P|1|1|','|S|2|1|'. Records with
    ''' status 2 are excluded.
    ''' </summary>
    Public Function ConsultarControleComissaoVinculadaAParcela(empresa As Short, obra As String,
                                                               venda As Integer,
                                                               chaveParcelas As String) As List(Of ControleComissaoInfo)

        Dim controleComissao As New ControleComissao
        Try
            Dim sql As String
            ' If TipoPar_ctc, NumParc_ctrc or NumParcGer_ctc is NULL, the concatenated key is NULL
            ' under SQL Server's default null concatenation, so that record never matches any key.
            sql = String.Format("Select * From ControleComissao As cc
                        Where cc.Empresa_ctrc = {0}
                        And cc.Obra_ctrc = '{1}'
                        And cc.NumVend_ctrc = {2}
                        And cc.status_ctrc <> 2
                        And  '|' + cc.TipoPar_ctc + '|' + CAST(cc.NumParc_ctrc AS VARCHAR) + '|' + CAST(cc.NumParcGer_ctc AS VARCHAR) + '|'  IN ( {3} )", empresa, Replace(obra, "'", "''"),
                              venda, chaveParcelas)

            controleComissao.LoadFromSqlRepository(sql, Nothing)

            Return controleComissao.FillList(Of ControleComissaoInfo)(controleComissao.GetDataTable(""))

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same key as the overload below, further narrowed by the exact commission value.
    ''' </summary>
    Public Function ConsultarControleComissao(empresa As Integer, obra As String,
                                          venda As Integer, numComissao As Integer,
                                          codPessoa As Integer, Valor As Double) As ControleComissaoInfo

        Dim controleComissao As New ControleComissao
        Try
            Dim sql As String
            sql = String.Format("Select * From ControleComissao As cc
                        Where cc.Empresa_ctrc = {0}
                        And cc.Obra_ctrc = '{1}'
                        And cc.NumVend_ctrc = {2}
                        And cc.NumComissao_ctrc = {3}
                        And cc.CodPes_ctrc = {4}
                        and cc.ValComissao_ctrc = {5}", empresa, Replace(obra, "'", "''"), venda, numComissao, codPessoa, Str(Valor))

            controleComissao.LoadFromSqlRepository(sql, Nothing)

            Return controleComissao.GetInfoData()

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Filters on the same five key columns that AlterarComissao uses in its WHERE clause, and
    ''' returns the loaded record through GetInfoData.
    ''' </summary>
    Public Function ConsultarControleComissao(empresa As Integer, obra As String,
                                              venda As Integer, numComissao As Integer,
                                              codPessoa As Integer) As ControleComissaoInfo

        Dim controleComissao As New ControleComissao
        Try
            Dim sql As String
            sql = String.Format("Select * From ControleComissao As cc
                        Where cc.Empresa_ctrc = {0}
                        And cc.Obra_ctrc = '{1}'
                        And cc.NumVend_ctrc = {2}
                        And cc.NumComissao_ctrc = {3}
                        And cc.CodPes_ctrc = {4}", empresa, Replace(obra, "'", "''"), venda, numComissao, codPessoa)

            controleComissao.LoadFromSqlRepository(sql, Nothing)

            Return controleComissao.GetInfoData()

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

End Class
