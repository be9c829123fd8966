' Reads and writes a prospect's additional personal data and its follow-up records, with comments
' on each follow-up, plus lookups of kinship degrees and removal of a prospect's audit-log rows.
' Reads configure a repository entity (Where values, Joins, ordering, result expressions) and then
' call Query.Load, which runs one SELECT; the loaded entity is returned to the caller. Multi-step
' writes follow the same pattern: take the thread's TransactionMgr, BeginTransaction, do the work,
' CommitTransaction, and on any exception RollbackTransaction and rethrow. New follow-up and
' comment numbers are computed in code as the current highest number under the same parent key
' plus one, starting at 1.
#Region "Imports"

Imports Talledex.UAU.Repositorio
Imports System.Web
Imports Talledex.UAU.DAL.AggregateParameter
Imports Talledex.UAU.DAL

Imports Microsoft.VisualBasic.CompilerServices
Imports System.ServiceModel

#End Region

Partial Public Class GerProspect


    ''' <summary>
    ''' Builds one SELECT over ProspectFis for the given prospect, adding descriptions from lookup
    ''' tables and an address chosen by CASE, then loads it into the entity that is returned. Every
    ''' join is Left, so the prospect row still comes back when a lookup code is null or has no
    ''' match; the joined columns are then null.
    ''' </summary>
    Public Function ConsultarDadosAdicionaisProspect(ByVal codProspect As Integer) As ProspectFis

        Using uauDados As New ProspectFis

            With uauDados
                .Where.NumPpt_ppf.Value = codProspect

                .Joins.Add("Profissao", DAL.JoinParameter.enumJoinType.Left)
                .Joins("Profissao").NumPro_ppf.JoinColumn = "Num_pro"
                .Joins("Profissao").AddResultColumn("Descr_pro")

                .Joins.Add("Indices", DAL.JoinParameter.enumJoinType.Left)
                .Joins("Indices").Moeda_ppf.JoinColumn = "Cod_idx"
                .Joins("Indices").AddResultColumn("Descr_idx")

                .Joins.Add("Nacao", DAL.JoinParameter.enumJoinType.Left)
                .Joins("Nacao").CodigoNacao_ppf.JoinColumn = "Codigo_Nacao"
                .Joins("Nacao").AddResultColumn("Nacionalidade_Nacao")

                .Joins.Add("Cidades", DAL.JoinParameter.enumJoinType.Left)
                .Joins("Cidades").NumCidNatural_ppf.JoinColumn = "Num_cid"
                ' The city is joined on the natural-city column, and its description and state are
                ' selected under the aliases DescCid_Nat and DescUFCid_Nat, so callers must read
                ' them by these names.
                .Query.AddResultExpression("Cidades.Desc_cid", "DescCid_Nat")
                .Query.AddResultExpression("Cidades.DescUF_cid", "DescUFCid_Nat")

                ' ProspectEndereco is joined as a derived table: its own Where (Tipo_pend = 2) is
                ' rendered to SQL text by GenerateSQL and embedded in the join. UseParameter =
                ' False puts the value into that text instead of making it a parameter.
                Dim uauPrspEnder As New ProspectEndereco
                uauPrspEnder.Where.Tipo_pend.UseParameter = False
                uauPrspEnder.Where.Tipo_pend.Value = 2
                .Joins.Add(uauPrspEnder.Query.GenerateSQL("AND"), "ProspectEndereco", DAL.JoinParameter.enumJoinType.Left, True)
                ' Links the derived ProspectEndereco rows to the prospect through NumPpt_pend =
                ' ProspectFis.NumPpt_ppf.
                .Joins("ProspectEndereco").AddJoinCondition(.Joins("ProspectFis"), Repositorio._ProspectFis.Parameters.NumPpt_ppf, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumPpt_pend"

                ' PesEndereco is joined the same way, filtered to Tipo_pend = 0, with CodPes_pend
                ' matched to ProspectEndereco.CodEmp_pend. This join refers to the
                ' ProspectEndereco join, so it must be added after that one.
                Dim uauPessEnder As New PesEndereco
                uauPessEnder.Where.Tipo_pend.UseParameter = False
                uauPessEnder.Where.Tipo_pend.Value = 0
                .Joins.Add(uauPessEnder.Query.GenerateSQL("AND"), "PesEndereco", DAL.JoinParameter.enumJoinType.Left, True)
                .Joins("PesEndereco").AddJoinCondition(.Joins("ProspectEndereco"), Repositorio._ProspectEndereco.Parameters.CodEmp_pend, DAL.WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

                ' TipoEndEmp_pend = 0 (employer not registered) takes the prospect's own type-2 row.
                ' Any other value, including null when there is no such row, takes the registered
                ' employer's (CodEmp_pend) type-0 address. That address may also be null.
                .Query.AddResultExpression("CASE ProspectEndereco.TipoEndEmp_pend WHEN 0 THEN ProspectEndereco.Endereco_pend ELSE PesEndereco.Endereco_pend END", "Endereco_pend")
                ' Each address column repeats the same CASE test, so every field in a row comes
                ' from one source. For example, TipoEndEmp_pend = 0 returns all fields from
                ' ProspectEndereco, and TipoEndEmp_pend = 1 returns all fields from PesEndereco.
                .Query.AddResultExpression("CASE ProspectEndereco.TipoEndEmp_pend WHEN 0 THEN ProspectEndereco.ComplEndereco_pend ELSE PesEndereco.ComplEndereco_pend END", "ComplEndereco_pend")
                .Query.AddResultExpression("CASE ProspectEndereco.TipoEndEmp_pend WHEN 0 THEN ProspectEndereco.Bairro_pend ELSE PesEndereco.Bairro_pend END", "Bairro_pend")
                .Query.AddResultExpression("CASE ProspectEndereco.TipoEndEmp_pend WHEN 0 THEN ProspectEndereco.CEP_pend ELSE PesEndereco.CEP_pend END", "CEP_pend")
                .Query.AddResultExpression("CASE ProspectEndereco.TipoEndEmp_pend WHEN 0 THEN ProspectEndereco.ReferEnd_pend ELSE PesEndereco.ReferEnd_pend END", "ReferEnd_pend")
                .Query.AddResultExpression("CASE ProspectEndereco.TipoEndEmp_pend WHEN 0 THEN ProspectEndereco.NomeEmp_pend ELSE PesEndereco.NomeEmp_pend END", "NomeEmp_pend")
                .Query.AddResultExpression("CASE ProspectEndereco.TipoEndEmp_pend WHEN 0 THEN ProspectEndereco.Cidade_pend ELSE PesEndereco.Cidade_pend END", "Cidade_pend")
                .Query.AddResultExpression("CASE ProspectEndereco.TipoEndEmp_pend WHEN 0 THEN ProspectEndereco.UF_pend ELSE PesEndereco.UF_pend END", "UF_pend")


                ' Runs the whole statement at once; none of the joins or expressions above take
                ' effect until this call.
                .Query.Load()

            End With

            Return uauDados

        End Using

    End Function


    ''' <summary>
    ''' Saves additional data by deleting the prospect's ProspectFis data and inserting
    ''' ProspectFisInfo, which acts as an upsert. When no row exists yet, the delete has nothing to
    ''' remove.
    ''' </summary>
    Public Sub GravarDadosAdicionais(ByVal ProspectFisInfo As ProspectFisInfo, ByVal AtualizarPessoas As Boolean, ByVal usuarioLogado As String)

        Dim uauProspFis As New ProspectFis

        Dim oTransactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        Try
            ' The delete and insert run between BeginTransaction and CommitTransaction. If the
            ' insert fails, the Catch rolls back, so the delete is not left committed on its own.
            oTransactionMgr.BeginTransaction()

            uauProspFis.Delete(ProspectFisInfo.NumPpt_ppf)
            uauProspFis.Insert(ProspectFisInfo)

            ' When AtualizarPessoas is True, AtualizarDadosAdicionaisPessoa runs before the
            ' commit. An exception from it reaches the Catch, which rolls back and rethrows.
            If AtualizarPessoas Then
                Me.AtualizarDadosAdicionaisPessoa(ProspectFisInfo.NumPpt_ppf, usuarioLogado)
            End If

            oTransactionMgr.CommitTransaction()

        Catch ex As Exception

            ' The bare Throw after the rollback rethrows the original exception with its stack
            ' trace unchanged.
            oTransactionMgr.RollbackTransaction()
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Deletes the prospect's ProspectFis data with no transaction of its own. The Catch only
    ''' rethrows.
    ''' </summary>
    Public Sub ExcluirDadosAdicionais(ByVal codProspect As Integer)

        Try
            Using uauDados As New ProspectFis
                uauDados.Delete(codProspect)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every PesLogAudit row whose CodProspect_PLog equals codProspect. The SQL is built by
    ''' String.Format, and the Integer parameter is formatted as a plain number.
    ''' </summary>
    Public Sub ExcluirLogAuditoriaLGPDProspect(ByVal codProspect As Integer)
        Dim sSQL As String = String.Empty

        Try

            Using uauLogAudit As New PesLogAudit
                sSQL = String.Format("DELETE FROM PesLogAudit WHERE  CodProspect_PLog = {0}", codProspect)
                uauLogAudit.ExecuteSql(sSQL)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

#Region "Grau Parentesco"

    ''' <summary>
    ''' Loads every GrauParentesco row, with no filter and no explicit order.
    ''' </summary>
    Public Function ConsultarGrauParentesco() As GrauParentesco

        Using uauGrauParentesco As New GrauParentesco

            uauGrauParentesco.Query.Load()
            Return uauGrauParentesco

        End Using

    End Function

    ''' <summary>
    ''' Loads the single GrauParentesco row whose primary key equals the Int16 Numero.
    ''' </summary>
    Public Function ConsultarGrauParentescoPorChave(ByVal Numero As Int16) As GrauParentesco

        Using uauGrauParentesco As New GrauParentesco

            uauGrauParentesco.LoadByPrimaryKey(Numero)
            Return uauGrauParentesco

        End Using

    End Function

#End Region

#Region "Acompanhamento"

    ''' <summary>
    ''' Filters follow-ups by prospect, group, Pgr and relationship. The follow-up number is added
    ''' as a filter only when intNumAcomp &gt; 0; with 0 or less, every follow-up of that
    ''' relationship is returned, highest Num_ppa first.
    ''' </summary>
    Public Function ConsultarAcompanhamentoPorChaveOrdenadoPorNumero(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer, ByVal intNumRlc As Integer, ByVal intNumAcomp As Integer) As ProspectAcomp

        Dim oProspAcomp As New ProspectAcomp

        Try

            oProspAcomp.Where.NumProsp_ppa.Value = intNumProsp
            oProspAcomp.Where.NumGrlc_ppa.Value = intNumGrlc
            oProspAcomp.Where.NumPgr_ppa.Value = intNumPgr
            oProspAcomp.Where.NumRlc_ppa.Value = intNumRlc

            If intNumAcomp > 0 Then
                oProspAcomp.Where.Num_ppa.Value = intNumAcomp
            End If


            'Join com Relacionamento
            oProspAcomp.Joins.Add("Relacionamento", DAL.JoinParameter.enumJoinType.Inner)
            ' The joins are Inner, so a follow-up whose relationship or group has no match is left
            ' out of the result.
            oProspAcomp.Joins("Relacionamento").NumRlc_ppa.JoinColumn = "Num_rlc"
            oProspAcomp.Joins("Relacionamento").AddResultColumn("Descr_rlc")

            'Join com Grupo de Relacionamento
            oProspAcomp.Joins.Add("GrupoRelacionamento", DAL.JoinParameter.enumJoinType.Inner)
            oProspAcomp.Joins("GrupoRelacionamento").NumGrlc_ppa.JoinColumn = "Num_grlc"
            oProspAcomp.Joins("GrupoRelacionamento").AddResultColumn("Descr_grlc")

            'Ordenação
            oProspAcomp.Query.AddOrderBy("Num_ppa", DAL.WhereParameter.Dir.DESC)

            oProspAcomp.Query.Load()

            Return oProspAcomp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same as the keyed query, except that the relationship filter is optional and applies only
    ''' when intNumRlc &gt; 0. With 0, the follow-ups of every relationship in the group are
    ''' returned.
    ''' </summary>
    Public Function ConsultarTodosAcompanhamentosPorProspGrupoRelacionamento(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer, ByVal intNumRlc As Integer) As ProspectAcomp

        Dim oProspAcomp As New ProspectAcomp

        Try

            oProspAcomp.Where.NumProsp_ppa.Value = intNumProsp
            oProspAcomp.Where.NumPgr_ppa.Value = intNumPgr
            oProspAcomp.Where.NumGrlc_ppa.Value = intNumGrlc

            If intNumRlc > 0 Then
                oProspAcomp.Where.NumRlc_ppa.Value = intNumRlc
            End If

            'Join com Relacionamento
            oProspAcomp.Joins.Add("Relacionamento", DAL.JoinParameter.enumJoinType.Inner)
            oProspAcomp.Joins("Relacionamento").NumRlc_ppa.JoinColumn = "Num_rlc"
            oProspAcomp.Joins("Relacionamento").AddResultColumn("Descr_rlc")

            'Join com Grupo de Relacionamento
            oProspAcomp.Joins.Add("GrupoRelacionamento", DAL.JoinParameter.enumJoinType.Inner)
            oProspAcomp.Joins("GrupoRelacionamento").NumGrlc_ppa.JoinColumn = "Num_grlc"
            oProspAcomp.Joins("GrupoRelacionamento").AddResultColumn("Descr_grlc")

            'Ordenação
            oProspAcomp.Query.AddOrderBy("DataAcomp_ppa", DAL.WhereParameter.Dir.DESC)
            ' Orders by date descending first; Num_ppa descending decides the order between
            ' follow-ups on the same date.
            oProspAcomp.Query.AddOrderBy("Num_ppa", DAL.WhereParameter.Dir.DESC)


            oProspAcomp.Query.Load()

            Return oProspAcomp

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarAcompanhamentoPorChave(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer, ByVal intNumRlc As Integer, ByVal intNumAcomp As Integer) As ProspectAcomp

        Dim oProspAcomp As New ProspectAcomp

        Try
            ' The key order here is group, Pgr, prospect, relationship, follow-up, which differs
            ' from the order of this method's parameters.
            oProspAcomp.LoadByPrimaryKey(intNumGrlc, intNumPgr, intNumProsp, intNumRlc, intNumAcomp)
            Return oProspAcomp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Num_ppa = 0 means a new follow-up, which is inserted; any other value updates the existing
    ''' one. In both cases the optional e-mail is sent inside the same transaction, so an e-mail
    ''' failure rolls back the save.
    ''' </summary>
    Public Sub GravarAcompanhamentoDoProspect(ByVal oProspAcompInfo As ProspectAcompInfo, Optional ByVal ObsAnterior As String = "", Optional ByVal EmailResponsavel As Boolean = False, Optional ByVal UsrAntigo As String = "")

        Dim oTransactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        Try

            oTransactionMgr.BeginTransaction()

            If oProspAcompInfo.Num_ppa = 0 Then
                Me.InserirAcompanhamentoDoProspect(oProspAcompInfo)

                If EmailResponsavel Then
                    ' InserirAcompanhamentoDoProspect writes the new number into
                    ' oProspAcompInfo.Num_ppa, and that value is passed here. Insert reports the
                    ' creator UsrCad_ppa.
                    Me.EnviarEmailResponsavelProspect(Enumeradores.AcaoRegistro.Inserir, oProspAcompInfo.NumProsp_ppa, oProspAcompInfo.Num_ppa, oProspAcompInfo.NumGrlc_ppa, oProspAcompInfo.NumPgr_ppa, oProspAcompInfo.NumRlc_ppa, oProspAcompInfo.UsrCad_ppa)
                End If

            Else
                Me.AlterarAcompanhamentoDoProspect(oProspAcompInfo)

                If EmailResponsavel Then
                    ' Update reports UsrAntigo and ObsAnterior, the caller-supplied previous user
                    ' and observation, in place of the creator.
                    Me.EnviarEmailResponsavelProspect(Enumeradores.AcaoRegistro.Alterar, oProspAcompInfo.NumProsp_ppa, oProspAcompInfo.Num_ppa, oProspAcompInfo.NumGrlc_ppa, oProspAcompInfo.NumPgr_ppa, oProspAcompInfo.NumRlc_ppa, UsrAntigo, ObsAnterior)
                End If

            End If

            oTransactionMgr.CommitTransaction()

        Catch ex As Exception
            oTransactionMgr.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Computes the next Num_ppa as MAX(Num_ppa) + 1 among follow-ups with the same prospect,
    ''' group, relationship and Pgr, stores it in Info, then inserts. For example, existing numbers
    ''' 1, 2 and 5 give 6. The MAX is read and the insert is made as separate statements.
    ''' </summary>
    Private Sub InserirAcompanhamentoDoProspect(ByVal Info As ProspectAcompInfo)
        Dim oProspAcomp As ProspectAcomp

        Try

            oProspAcomp = New ProspectAcomp

            With oProspAcomp
                .Aggregate.Num_ppa.Function = AggregateParameter.Func.Max
                .Aggregate.Num_ppa.Alias = "MaxAcomp"

                .Where.NumProsp_ppa.Value = Info.NumProsp_ppa
                .Where.NumGrlc_ppa.Value = Info.NumGrlc_ppa
                .Where.NumRlc_ppa.Value = Info.NumRlc_ppa
                .Where.NumPgr_ppa.Value = Info.NumPgr_ppa

                .Query.Load()

                Dim l_NumAcomp As Integer
                ' MAX over zero matching rows returns NULL, so the first follow-up under a key
                ' gets number 1.
                If .IsColumnNull("MaxAcomp") Then
                    l_NumAcomp = 1
                Else
                    l_NumAcomp = .DefaultView.Fields.Item("MaxAcomp").Value + 1
                End If

                ' A fresh entity is used for the insert so that the aggregate, alias and filters
                ' set up for the MAX query are not carried into it.
                oProspAcomp = New ProspectAcomp
                Info.Num_ppa = l_NumAcomp
                oProspAcomp.Insert(Info)

            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub AlterarAcompanhamentoDoProspect(ByVal Info As ProspectAcompInfo)
        Dim oProspAcomp As ProspectAcomp
        Try

            oProspAcomp = New ProspectAcomp
            oProspAcomp.Alter(Info)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes by filter, not by primary key. intNumRlc &lt;= 0 widens the delete to every
    ''' relationship of the group, and intNumAcomp &lt;= 0 widens it to every follow-up; prospect,
    ''' group and Pgr are always required.
    ''' </summary>
    Private Sub ExcluirAcompanhamentoDoProspect(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer, ByVal intNumRlc As Integer, ByVal intNumAcomp As Integer)

        Try

            Dim oProspAcomp As New ProspectAcomp

            oProspAcomp.Where.NumProsp_ppa.Value = intNumProsp
            oProspAcomp.Where.NumGrlc_ppa.Value = intNumGrlc
            oProspAcomp.Where.NumPgr_ppa.Value = intNumPgr
            If intNumRlc > 0 Then
                oProspAcomp.Where.NumRlc_ppa.Value = intNumRlc
            End If
            If intNumAcomp > 0 Then
                oProspAcomp.Where.Num_ppa.Value = intNumAcomp
            End If

            ' Issues a DELETE whose WHERE joins all the filters set above with AND.
            oProspAcomp.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs the optional e-mail and then the delete in one transaction; an exception from either
    ''' rolls back and rethrows. The e-mail step runs before the row is removed.
    ''' </summary>
    Public Sub GerenciarExclusaoAcompanhamento(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer, ByVal intNumRlc As Integer, ByVal intNumAcomp As Integer, ByVal UsrCad_ppa As String, Optional ByVal blnEnviarEmailResponsavel As Boolean = False)

        Dim oProspInfo As New ProspectAcompInfo

        Dim oTransactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        Try
            oTransactionMgr.BeginTransaction()

            If blnEnviarEmailResponsavel Then
                ' Argument order matches the other calls: prospect, follow-up number, group, Pgr,
                ' relationship, user.
                EnviarEmailResponsavelProspect(Enumeradores.AcaoRegistro.Excluir, intNumProsp, intNumAcomp, intNumGrlc, intNumPgr, intNumRlc, UsrCad_ppa)
            End If

            Me.ExcluirAcompanhamentoDoProspect(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)

            oTransactionMgr.CommitTransaction()

        Catch ex As Exception
            oTransactionMgr.RollbackTransaction()
            Throw
        End Try

    End Sub

#End Region

#Region "Comentários do Acompanhamento"

    ''' <summary>
    ''' All five key parts are always used as filters, so only comments of exactly one follow-up are
    ''' returned. They are ordered by Num_pca descending, highest number first.
    ''' </summary>
    Public Function ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorData(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer, ByVal intNumRlc As Integer, ByVal intNumAcomp As Integer) As ProspectComentAcomp

        Dim oProspCommentAcompr As New ProspectComentAcomp

        Try

            oProspCommentAcompr.Where.NumPpa_pca.Value = intNumAcomp
            oProspCommentAcompr.Where.NumGrlc_pca.Value = intNumGrlc
            oProspCommentAcompr.Where.NumPgr_pca.Value = intNumPgr
            oProspCommentAcompr.Where.NumProsp_ppa.Value = intNumProsp
            oProspCommentAcompr.Where.NumRlc_pca.Value = intNumRlc

            'Ordenação
            oProspCommentAcompr.Query.AddOrderBy("Num_pca", DAL.WhereParameter.Dir.DESC)

            oProspCommentAcompr.Query.Load()

            Return oProspCommentAcompr

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the comment query through a new GerProspect instance and returns True when at least one
    ''' row is loaded (the view is not at EOF). It returns False when there are none.
    ''' </summary>
    Public Function VerificaComentariosNoAcompanhamento(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer, ByVal intNumRlc As Integer, ByVal intNumAcomp As Integer) As Boolean
        Dim oGerProspect As New GerProspect

        Dim oProspCommentAcompr As ProspectComentAcomp

        Try

            oProspCommentAcompr = oGerProspect.ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorData(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)
            If oProspCommentAcompr.DefaultView.EOF Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Inserts one comment numbered one above the highest existing num_pca for the same follow-up,
    ''' as reported by ConsultarUltimoCodigoComentario. The lookup and the insert run as separate
    ''' statements with no transaction here.
    ''' </summary>
    Public Sub GravarComentarioAcompanhamento(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer, ByVal intNumRlc As Integer, ByVal intNumAcomp As Integer, ByVal strComentario As String, ByVal strUsr As String)
        Dim oProspectLookup As New GerProspect

        Try
            Dim rsUltimoCodComentario As UAUADODB.Recordset = oProspectLookup.ConsultarUltimoCodigoComentario(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)
            Dim prxCodComentario As Integer

            ' An empty recordset means the follow-up has no comments yet, so numbering starts at
            ' 1; a last number of 3 gives 4.
            If rsUltimoCodComentario.EOF Then
                prxCodComentario = 1
            Else
                prxCodComentario = CInt(rsUltimoCodComentario.Fields("num_pca").Value) + 1
            End If

            Dim uauProspComentAcompInfo As New ProspectComentAcompInfo
            uauProspComentAcompInfo.Num_pca = prxCodComentario
            uauProspComentAcompInfo.NumGrlc_pca = intNumGrlc
            uauProspComentAcompInfo.NumPgr_pca = intNumPgr
            uauProspComentAcompInfo.NumPpa_pca = intNumAcomp
            uauProspComentAcompInfo.NumProsp_ppa = intNumProsp
            uauProspComentAcompInfo.NumRlc_pca = intNumRlc
            uauProspComentAcompInfo.Comentario_pca = strComentario
            ' The user is stored upper-cased, and DataCad_pca is set from Date.Today, so it
            ' carries no time of day.
            uauProspComentAcompInfo.UsrCad_pca = UCase(strUsr)
            uauProspComentAcompInfo.DataCad_pca = CDate(Date.Today.ToString("dd/MM/yyyy"))

            Dim uauProspectAcomp As New ProspectComentAcomp
            uauProspectAcomp.Insert(uauProspComentAcompInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes all comments of one follow-up. All five key parts are always used as filters, so
    ''' comments of other follow-ups are not affected.
    ''' </summary>
    Public Sub ExcluirComentarioAcompanhamento(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer, ByVal intNumRlc As Integer, ByVal intNumAcomp As Integer)

        Try

            Dim uauProspComentAcomp As New ProspectComentAcomp

            uauProspComentAcomp.Where.NumPpa_pca.Value = intNumAcomp
            uauProspComentAcomp.Where.NumGrlc_pca.Value = intNumGrlc
            uauProspComentAcomp.Where.NumPgr_pca.Value = intNumPgr
            uauProspComentAcomp.Where.NumRlc_pca.Value = intNumRlc
            uauProspComentAcomp.Where.NumProsp_ppa.Value = intNumProsp

            uauProspComentAcomp.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

End Class
