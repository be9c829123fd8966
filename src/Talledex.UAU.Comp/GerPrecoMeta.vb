' Manages preço meta records for insumo and unit pairs: it queries them through the PrecoMeta data
' object, returns the applicable price, validates order items against it, saves single or grouped
' records in transactions and deletes queued codes. The type from ConsultaTipoPrecoMeta picks the
' key. Type 0 filters by UF and nation, and any other value filters by empresa and obra. Several
' queries inner-join the subquery from RetornaSQLConsultaMaxNumeroPrecoMeta so that only the
' newest row per key remains. Each instance holds two lists: AddPrecoMetaInfo fills ListaPrecoMeta
' for GravarPrecosMetasAgrupados, and InserirListaCodPrecoMeta queues codes that
' ExcluirListaPrecoMeta deletes and then clears.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public members to COM callers, so changing a public signature also affects
''' those clients.
''' </summary>
<ComClass()>
Public Class GerPrecoMeta

    ''' <summary>
    ''' AddPrecoMetaInfo appends to this list and GravarPrecosMetasAgrupados reads it. Nothing here
    ''' empties it, and the property setter may replace it with Nothing, a case
    ''' GravarPrecosMetasAgrupados checks.
    ''' </summary>
    Private _listaPrecoMeta As New List(Of PrecoMetaInfo) 'Lista de preços meta a serem confirmados ou reprovados
    ''' <summary>
    ''' Only ExcluirListaPrecoMeta reads this queue, and it clears it on both of its non-empty
    ''' paths, so codes do not carry over between calls unless a delete throws.
    ''' </summary>
    Private listaCodPrecoMeta As New List(Of Integer) 'Lista de preços meta a serem excluídos

    ''' <summary>
    ''' The getter hands out the same list object, so a caller that adds to it changes what
    ''' GravarPrecosMetasAgrupados will save.
    ''' </summary>
    Public Property ListaPrecoMeta() As List(Of PrecoMetaInfo)
        Get
            Return _listaPrecoMeta
        End Get
        Set(value As List(Of PrecoMetaInfo))
            _listaPrecoMeta = value
        End Set
    End Property

    ''' <summary>
    ''' Duplicates are not checked, so a code queued twice reaches pm.Delete twice.
    ''' </summary>
    Public Sub InserirListaCodPrecoMeta(codigo As Integer)
        Me.listaCodPrecoMeta.Add(codigo)
    End Sub

    ''' <summary>
    ''' Returns the target price for an insumo and unit in the given empresa and obra, or 0 when the
    ''' empresa has no UF (type 0) or no record matches. It builds the key from the configured type
    ''' and delegates the query to ConsultaPrecoMetaPorTipoInsumoUnidade, which orders rows by
    ''' newest DataAlt_PrecoMeta first.
    ''' </summary>
    Public Function RetornarPrecoMetaInsumo(empresa As Short, obra As String,
                                      insumo As String, unidade As String) As Double
        Dim configuracoesUAU As New GerConfiguracoesUAU
        Dim insLocal As New GerLocalidade
        Dim insPM As New GerPrecoMeta
        Dim deUF As New CadastroUFInfo
        Try
            Dim tipoPM As Byte = configuracoesUAU.ConsultaTipoPrecoMeta()
            If tipoPM = 0 Then
                'Tipo de Busca por UF
                deUF = insLocal.RetornarUFNacaoPorEmpresa(empresa)
                ' An empresa without a UF cannot be matched under type 0, so the query is skipped
                ' and 0 is returned.
                If deUF.Desc_uf = "" Then
                    Return 0
                End If
            Else
                ' For non-zero types the UF fields are blanked.
                ' ConsultaPrecoMetaPorTipoInsumoUnidade filters on empresa and obra instead and
                ' ignores them.
                deUF.Desc_uf = ""
                deUF.CodNacao_uf = ""
            End If
            Dim PM As PrecoMeta = insPM.ConsultaPrecoMetaPorTipoInsumoUnidade(tipoPM, unidade, insumo, empresa, obra, deUF.Desc_uf, deUF.CodNacao_uf)
            If PM.RowCount = 0 Then
                Return 0
            Else
                Return PM.PrecoMeta_PrecoMeta
            End If
        Catch ex As Exception
            ' Rethrowing with Throw keeps the original stack trace. Every method here uses the
            ' same pattern and adds no handling of its own.
            Throw
        End Try
    End Function

    'Método que obtém o último preço meta
    Public Function ConsultaUltimoPrecoMetaPorInsumo(codigoInsumo As String) As PrecoMeta
        Dim pManual As New PrecoMeta
        Dim configuracoesUAU As New GerConfiguracoesUAU
        Try
            With pManual
                .Query.AddResultExpression("PrecoMeta.*")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Descr_obr")
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                .Joins("Pessoas").CodPes_PrecoMeta.JoinColumn = "Cod_pes"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.Left)
                .Joins("Empresas").Empresa_PrecoMeta.JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", JoinParameter.enumJoinType.Left)
                .Joins("Obras").Obra_PrecoMeta.JoinColumn = "Cod_obr"
                ' The Obras join also matches Empresa_obr against the joined empresa code, so an
                ' obra is matched only within its own empresa.
                .Joins("Obras").AddJoinCondition(.Joins("Empresas"), Repositorio._Empresas.Parameters.Codigo_emp, WhereParameter.Operand.Igual).JoinColumn = "Empresa_obr"

                ' This inner join keeps a row only if it is the newest (nivel 1) for its UF,
                ' nation, empresa, obra, unit and insumo key. Older versions therefore never
                ' appear.
                .Joins.Add(RetornaSQLConsultaMaxNumeroPrecoMeta, "SubPrecoMeta", JoinParameter.enumJoinType.Inner, True)
                ' The insumo code goes in as a VarChar parameter rather than being concatenated
                ' into the SQL text.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "PrecoMeta.Insumo_PrecoMeta", SqlDbType.VarChar, WhereParameter.Operand.Igual, codigoInsumo)
                ' The type comes from the configuration on every call, not from the caller.
                .Where.TipoPM_PrecoMeta.Value = configuracoesUAU.ConsultaTipoPrecoMeta()
                .Query.AddOrderBy("Num_PrecoMeta", WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With
            Return pManual
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' No latest-row join, unit filter or ordering is applied here, so all historical rows for the
    ''' insumo and type come back in database order.
    ''' </summary>
    Public Function ConsultaPrecoMetaPorTipoInsumo(tipoPrecoMeta As Byte, CodigoInsumo As String) As PrecoMeta
        Dim pManual As New PrecoMeta
        Try
            With pManual
                .Query.AddResultExpression("PrecoMeta.*")
                .Query.AddResultColumn("Nome_pes")
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                .Joins("Pessoas").CodPes_PrecoMeta.JoinColumn = "Cod_pes"
                .Where.Insumo_PrecoMeta.Value = CodigoInsumo
                .Where.TipoPM_PrecoMeta.Value = tipoPrecoMeta
                .Query.Load("AND")
            End With
            Return pManual
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Combined with the latest-row join, a number that has since been superseded by a newer row
    ''' for the same key yields an empty result, not the old row.
    ''' </summary>
    Public Function ConsultaUltimoPrecoMetaPorNumero(NumeroPrecoMeta As String) As PrecoMeta
        Dim pManual As New PrecoMeta
        Dim configuracoesUAU As New GerConfiguracoesUAU
        Try
            With pManual
                .Query.AddResultExpression("PrecoMeta.*")
                .Query.AddResultColumn("Nome_pes")

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                .Joins("Pessoas").CodPes_PrecoMeta.JoinColumn = "Cod_pes"

                .Joins.Add(RetornaSQLConsultaMaxNumeroPrecoMeta, "SubPrecoMeta", JoinParameter.enumJoinType.Inner, True)

                ' The number is a String parameter compared as VarChar against Num_PrecoMeta.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "PrecoMeta.Num_PrecoMeta", SqlDbType.VarChar, WhereParameter.Operand.Igual, NumeroPrecoMeta)
                .Where.TipoPM_PrecoMeta.Value = configuracoesUAU.ConsultaTipoPrecoMeta()
                .Query.AddOrderBy("Num_PrecoMeta", WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With
            Return pManual
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the Ultimo queries, this has no latest-row join. Every match is returned, newest
    ''' DataAlt_PrecoMeta first, so the first row is the most recently altered one. The optional
    ''' arguments are used only in the branch their type selects.
    ''' </summary>
    Public Function ConsultaPrecoMetaPorTipoInsumoUnidade(tipoPrecoMeta As Byte, unidadeInsumo As String,
                                                   codigoInsumo As String, Optional empresa As Integer = 0,
                                                   Optional obra As String = "", Optional estado As String = "",
                                                   Optional pais As String = "") As PrecoMeta
        Dim pManual As New PrecoMeta
        Try
            With pManual
                .Query.AddResultExpression("PrecoMeta.*")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Desc_emp")
                ' InsumosGeral is joined without an explicit type, unlike the left joins below, so
                ' the join type is the repository default.
                .Joins.Add("InsumosGeral")
                .Joins("InsumosGeral").Insumo_PrecoMeta.JoinColumn = "Cod_ins"
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                .Joins("Pessoas").CodPes_PrecoMeta.JoinColumn = "Cod_pes"

                .Joins.Add("Obras", JoinParameter.enumJoinType.Left)
                .Joins("Obras").Obra_PrecoMeta.JoinColumn = "Cod_obr"
                ' Obras is matched on both obra and empresa columns of the PrecoMeta row.
                .Joins("Obras").Empresa_PrecoMeta.JoinColumn = "Empresa_obr"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.Left)
                .Joins("Empresas").Empresa_PrecoMeta.JoinColumn = "Codigo_emp"

                'Condições de Preço meta por UF
                .Where.TipoPM_PrecoMeta.Value = tipoPrecoMeta
                .Where.Insumo_PrecoMeta.Value = codigoInsumo
                .Where.Unid_PrecoMeta.Value = unidadeInsumo

                'Condições para tipo pm por polaridade unidade
                If tipoPrecoMeta = 0 Then
                    ' Type 0 filters on nation and UF and leaves empresa and obra unfiltered. The
                    ' else branch does the reverse.
                    .Where.CodNacao_PrecoMeta.Value = pais
                    .Where.DescUf_PrecoMeta.Value = estado
                Else
                    .Where.Empresa_PrecoMeta.Value = empresa
                    .Where.Obra_PrecoMeta.Value = obra
                End If
                .Query.AddOrderBy("DataAlt_PrecoMeta", WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With
            Return pManual
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike RetornarPrecoMetaInsumo, no type filter, latest-row join or ordering is applied. The
    ''' price is read from the loaded result, and a missing record returns 0, the same value as a
    ''' zero price.
    ''' </summary>
    Public Function RetornarPrecoMetaPorEmpObraInsumoUnidade(empresa As Integer, obra As String,
                                                      insumo As String, unidade As String) As Double
        Dim pm As New PrecoMeta
        Try
            With pm
                .Where.Insumo_PrecoMeta.Value = insumo
                .Where.Unid_PrecoMeta.Value = unidade
                .Where.Empresa_PrecoMeta.Value = empresa
                .Where.Obra_PrecoMeta.Value = obra
                .Query.Load("AND")

                If pm.RowCount > 0 Then
                    Return Dbl(pm.GetColumn("PrecoMeta_PrecoMeta"))
                Else
                    Return 0
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every preço meta with person, insumo, obra and empresa descriptions, highest number
    ''' first, with no filter.
    ''' </summary>
    Public Function ConsultaPrecoMeta() As PrecoMeta
        Dim pManual As New PrecoMeta
        Try
            With pManual
                .Query.AddResultExpression("PrecoMeta.*")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Desc_emp")
                .Joins.Add("InsumosGeral")
                .Joins("InsumosGeral").Insumo_PrecoMeta.JoinColumn = "Cod_ins"
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                .Joins("Pessoas").CodPes_PrecoMeta.JoinColumn = "Cod_pes"

                .Joins.Add("Obras", JoinParameter.enumJoinType.Left)
                .Joins("Obras").Obra_PrecoMeta.JoinColumn = "Cod_obr"
                .Joins("Obras").Empresa_PrecoMeta.JoinColumn = "Empresa_obr"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.Left)
                .Joins("Empresas").Empresa_PrecoMeta.JoinColumn = "Codigo_emp"

                .Query.AddOrderBy("Num_PrecoMeta", WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With
            Return pManual
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a correlated subquery for the Joins.Add calls. For the outer row's insumo, ROW_NUMBER
    ''' ranks rows within each UF, nation, empresa, obra and unit partition by DataAlt_PrecoMeta
    ''' descending. The outer row passes only if its number is the one ranked 1. For example, rows
    ''' 10 and 12 share a key and 12 was altered later: 12 gets nivel 1 and 10 is excluded.
    ''' TipoPM_PrecoMeta is not in the partition. The text refers to the outer table by the name
    ''' PrecoMeta, so it only works inside a query built on that table.
    ''' </summary>
    Public Function RetornaSQLConsultaMaxNumeroPrecoMeta() As String
        Try
            Return "SELECT * FROM (
					    SELECT pm.Num_PrecoMeta [NumPreco], ROW_NUMBER() OVER(PARTITION BY pm.DescUf_PrecoMeta, CodNacao_PrecoMeta, Empresa_PrecoMeta, Obra_PrecoMeta, Unid_PrecoMeta, Insumo_PrecoMeta ORDER BY pm.DataAlt_PrecoMeta DESC) nivel
					    FROM PrecoMeta AS pm
					    WHERE pm.Insumo_PrecoMeta = PrecoMeta.Insumo_PrecoMeta
                    ) pm
                    WHERE nivel = 1 
	                AND PrecoMeta.Num_PrecoMeta = pm.NumPreco "
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Grava o preço meta em tabela
    Public Function GravarPrecoMeta(ByVal Info As PrecoMetaInfo, Optional codigoEmpresasObras As String = "") As ResultadoExecucao
        ' Runs in the thread's transaction. An existing number is updated, otherwise one row is
        ' inserted per pair. It returns only with Sucesso True; a failure rolls back and throws,
        ' so Sucesso False is never returned.
        Dim pm, pmConsulta As New PrecoMeta
        Dim retorno As New ResultadoExecucao
        Dim transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            transaction.BeginTransaction()
            retorno.Sucesso = False
            pmConsulta.LoadByPrimaryKey(Info.Num_PrecoMeta)

            Dim arrayEB As String = codigoEmpresasObras
            ' The argument is a comma list of "empresa|obra" pairs, e.g. "1|OB01,2|OB02".
            ' Splitting "" or "|" gives a one-element array, which still yields a single insert.
            Dim arrayEmpObras() As String = Split(arrayEB, ",")
            Dim posicao As Integer
            Dim arrayEmpObra() As String

            If pmConsulta.RowCount > 0 Then
                If (codigoEmpresasObras <> "|") And (codigoEmpresasObras <> "") Then
                    ' posicao has not been assigned yet, so it is 0 and an update applies only the
                    ' first pair. Any further pairs are ignored.
                    arrayEmpObra = Split(arrayEmpObras(posicao), "|")
                    ' A pair without "|" makes index 1 throw, which rolls back the whole
                    ' transaction.
                    Info.Empresa_PrecoMeta = arrayEmpObra(0)
                    Info.Obra_PrecoMeta = arrayEmpObra(1)
                End If
                pm.Alter(Info)
            Else
                ' Each pair inserts its own row. With "1|OB01,2|OB02" Info is inserted twice, once
                ' per empresa and obra, in one transaction.
                For posicao = 0 To UBound(arrayEmpObras)
                    If (codigoEmpresasObras <> "|") And (codigoEmpresasObras <> "") Then
                        arrayEmpObra = Split(arrayEmpObras(posicao), "|")
                        Info.Empresa_PrecoMeta = arrayEmpObra(0)
                        Info.Obra_PrecoMeta = arrayEmpObra(1)
                    End If
                    pm.Insert(Info)
                    ' Num_PrecoMeta is reset so the next pair is inserted as a new record. The
                    ' caller's Info is left with number 0 and the last pair's empresa and obra.
                    Info.Num_PrecoMeta = 0
                Next
            End If
            transaction.CommitTransaction()
            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            transaction.RollbackTransaction()
            Throw
        End Try
    End Function

    'Faz a consulta se já existe cadastro de preço meta manual para codigoInsumo
    Public Function VerificaPrecoMetaManual(codigoInsumo As String,
                                     tipoPrecoMeta As Byte, Optional uf As String = "", Optional pais As String = "",
                                     Optional obra As String = "", Optional empresa As Integer = 0) As PrecoMeta
        ' Returns the number and TornarAutomatico flag of the newest row for the key when that row
        ' is manual (TornarAutomatico 0). An empty result means none exists. The unit is not
        ' filtered.
        Dim pManual As New PrecoMeta

        Try
            With pManual
                .Query.AddResultColumn("Num_PrecoMeta")
                .Query.AddResultColumn("TornarAutomatico_PrecoMeta")
                .Joins.Add(RetornaSQLConsultaMaxNumeroPrecoMeta, "SubPrecoMeta", JoinParameter.enumJoinType.Inner, True)

                If tipoPrecoMeta = 0 Then
                    .Where.DescUf_PrecoMeta.Value = uf
                    .Where.CodNacao_PrecoMeta.Value = pais
                Else
                    .Where.Obra_PrecoMeta.Value = obra
                    .Where.Empresa_PrecoMeta.Value = empresa
                End If

                .Where.Insumo_PrecoMeta.Value = codigoInsumo
                .Where.TipoPM_PrecoMeta.Value = tipoPrecoMeta
                .Where.TornarAutomatico_PrecoMeta.Value = 0
                .Query.Load("AND")
            End With
            Return pManual
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Faz a consulta se JÁ EXISTE CADASTRO DO PRECO DE META informado e seus atributos
    Public Function VerificaExistePrecoMeta(codigoInsumo As String,
                                     tipoPrecoMeta As Byte, valPrecoMeta As Double, Optional uf As String = "", Optional pais As String = "",
                                     Optional obra As String = "", Optional empresa As Integer = 0) As PrecoMeta
        ' A non-empty result means the newest row for the key already holds exactly valPrecoMeta.
        ' The comparison is a Double equality, so values that differ only in their last digits do
        ' not match.
        Dim pManual As New PrecoMeta

        Try
            With pManual
                .Query.AddResultColumn("Num_PrecoMeta")
                .Joins.Add(RetornaSQLConsultaMaxNumeroPrecoMeta, "SubPrecoMeta", JoinParameter.enumJoinType.Inner, True)
                If tipoPrecoMeta = 0 Then
                    .Where.DescUf_PrecoMeta.Value = uf
                    .Where.CodNacao_PrecoMeta.Value = pais
                Else
                    .Where.Obra_PrecoMeta.Value = obra
                    .Where.Empresa_PrecoMeta.Value = empresa
                End If

                .Where.Insumo_PrecoMeta.Value = codigoInsumo
                .Where.PrecoMeta_PrecoMeta.Value = valPrecoMeta
                .Where.TipoPM_PrecoMeta.Value = tipoPrecoMeta
                .Query.Load("AND")
            End With
            Return pManual
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Método que verifica se uma determinad insumo/unidade possui ou não preço meta, permitindo a manutenção dos itens de pedidos ao alterar assistente de compras
    Public Function VerificaInsumoPossuiPrecoMeta(codigoInsumo As String, UnidadeInsumo As String,
                                           tipoPrecoMeta As Byte, Optional uf As String = "", Optional pais As String = "",
                                           Optional obra As String = "", Optional empresa As Integer = 0) As Boolean
        ' Checks any row, not only the newest one, for the insumo, unit, type and key. The
        ' function-name variable starts False and is returned when nothing loads.
        Dim pm As New PrecoMeta
        Try
            VerificaInsumoPossuiPrecoMeta = False
            With pm
                .Where.Insumo_PrecoMeta.Value = codigoInsumo
                .Where.Unid_PrecoMeta.Value = UnidadeInsumo
                .Where.TipoPM_PrecoMeta.Value = tipoPrecoMeta
                If tipoPrecoMeta = 0 Then
                    .Where.DescUf_PrecoMeta.Value = uf
                    .Where.CodNacao_PrecoMeta.Value = pais
                Else
                    .Where.Empresa_PrecoMeta.Value = empresa
                    .Where.Obra_PrecoMeta.Value = obra
                End If
                .Query.Load("AND")

                If pm.DefaultView.RecordCount > 0 Then
                    Return True
                End If
                Return VerificaInsumoPossuiPrecoMeta
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Método que valida se é possível realizar a confirmação de um pedido confirmado sem o controle de preço meta
    Public Function ValidarPrecoMetaConfirmacaoItemPedido(empresa As Integer, obra As String, codigoInsumo As String,
                                                   unidadeIns As String) As ResultadoExecucao

        ' Sucesso starts True and is set False only when the insumo controls preço meta and either
        ' the empresa lacks a UF (type 0) or no record exists for the key and unit. Mensagem then
        ' says which key was searched.
        Dim retorno As New ResultadoExecucao
        Dim configuracoesUAU As New GerConfiguracoesUAU
        Dim insumo As New GerInsumosGeral
        Dim insLocal As New GerLocalidade
        Dim insEmpresa As New GerEmpresas
        Dim insObra As New GerObras
        Dim deUF As New CadastroUFInfo

        Try
            With retorno
                .Sucesso = True

                'Validar se a configuração de preço meta está correta, de acordo com os itens do pedido
                If insumo.VerificaInsumoControlaPrecoMeta(codigoInsumo) Then
                    Dim tipoPM As Byte = configuracoesUAU.ConsultaTipoPrecoMeta()
                    If tipoPM = 0 Then
                        'Tipo de Busca por UF
                        deUF = insLocal.RetornarUFNacaoPorEmpresa(empresa)
                        If deUF.Desc_uf = "" Then
                            .Mensagem = "O insumo " & codigoInsumo & " - " & insumo.ConsultarInsumosGeralPorChave(codigoInsumo).Descr_ins & " está configurado para controlar preço meta e não é possível confirmá-lo." & vbNewLine &
                                        " " & vbNewLine &
                                        "Verifique" & vbNewLine &
                                        vbNewLine &
                                        " 1 - Se a empresa do pedido tem UF cadastrada" & vbNewLine &
                                        " 2 - Se existe preço meta cadastrado para o insumo , observando unidade e UF cadastrados" & vbNewLine &
                                        " 3 - Se a empresa possui logradouro cadastrado. "
                            .Sucesso = False
                        End If
                    Else
                        deUF.Desc_uf = ""
                        deUF.CodNacao_uf = ""
                    End If

                    If .Sucesso Then
                        ' The arguments follow the callee's order (uf, pais, obra, empresa). Under
                        ' type 0 the obra and empresa are ignored there, and otherwise the blank
                        ' UF and nation are ignored.
                        If Not VerificaInsumoPossuiPrecoMeta(codigoInsumo, unidadeIns, tipoPM, deUF.Desc_uf,
                                                              deUF.CodNacao_uf, obra, empresa) Then
                            If tipoPM = 0 Then
                                .Mensagem = "O insumo " & codigoInsumo & " - " & insumo.ConsultarInsumosGeralPorChave(codigoInsumo).Descr_ins & " está configurado para controlar preço meta e não é possível confirmá-lo." & vbNewLine &
                                            " " & vbNewLine &
                                            "Verifique" & vbNewLine &
                                            vbNewLine &
                                            " 1 - Se o preço meta está configurado para a UF: " & deUF.Desc_uf & " e Nação: " & deUF.CodNacao_uf & vbNewLine &
                                            String.Format(" 2 - Se o preço meta está configurado para a unidade {0}", unidadeIns)
                                .Sucesso = False
                            Else
                                .Mensagem = "O insumo " & codigoInsumo & " - " & insumo.ConsultarInsumosGeralPorChave(codigoInsumo).Descr_ins & " está configurado para controlar preço meta e não é possível confirmá-lo." & vbNewLine &
                                        " " & vbNewLine &
                                        "Verifique" & vbNewLine &
                                        vbNewLine &
                                        " 1 - Se o preço meta está configurado para: " & vbNewLine &
                                        "Empresa: " & empresa & " - " & insEmpresa.ConsultarEmpresaChave(CShort(empresa)).Desc_emp & vbNewLine &
                                        "Obra: " & obra & " - " & insObra.ConsultarObraChave(CShort(empresa), obra).Descr_obr & vbNewLine &
                                        String.Format(" 2 - Se o preço meta está configurado para a unidade {0}", unidadeIns)
                                .Sucesso = False
                            End If
                        End If
                    End If
                End If
            End With
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Metodo para inserir um item na lista de preco meta
    Public Sub AddPrecoMetaInfo(insumo As AcordoCorporativoInsumosInfo, rsAcordo As UAUADODB.Recordset, usuario As String)
        ' Turns one acordo insumo plus the recordset's UfEntrega, Fornecedor and date fields into
        ' a PrecoMetaInfo and appends it to ListaPrecoMeta. Nothing is written to the database
        ' until GravarPrecosMetasAgrupados runs.
        Dim listaPrecoMeta As New List(Of PrecoMetaInfo)
        Dim itemPrecoMeta As New PrecoMetaInfo
        Dim pessoas As New GerPessoas

        ' CType on a field holding DBNull throws InvalidCastException, so these recordset fields
        ' must be filled.
        Dim codNacao As String = pessoas.ConsultarUf(CType(rsAcordo.Fields("UfEntrega").Value, String)).CodNacao_uf

        With itemPrecoMeta
            .Unid_PrecoMeta = insumo.Unid_aci
            ' A UF without a nation code is stored as "" rather than Nothing.
            .CodNacao_PrecoMeta = If(codNacao Is Nothing, "", codNacao)
            .CodPes_PrecoMeta = CType(rsAcordo.Fields("Fornecedor").Value, Integer)
            .DataInicio_PrecoMeta = CType(rsAcordo.Fields("DataInicial").Value, Date)
            .DataTermino_PrecoMeta = CType(rsAcordo.Fields("DataFinal").Value, Date)
            .DescUf_PrecoMeta = CType(rsAcordo.Fields("UfEntrega").Value, String)
            .Insumo_PrecoMeta = insumo.CodIns_aci
            ' The freight type splits the price. With type 0 and a price of 25.5, PrecoMeta is
            ' 25.5 and FOB is 0. With type 1, PrecoMeta is 0.01 and FOB is 25.5. Any other type
            ' gives 0.01 and 0.
            .PrecoMeta_PrecoMeta = CDbl(IIf(insumo.TipoFrete_aci = 0, insumo.Preco_aci, 0.01))
            .PrecoMetaFOB_PrecoMeta = CDbl(IIf(insumo.TipoFrete_aci = 1, insumo.Preco_aci, 0))
            ' True for every freight type other than 0.
            .Tipo_PrecoMeta = insumo.TipoFrete_aci <> 0
            .TipoItemProc_PrecoMeta = False
            .UsrAlt_PrecoMeta = usuario
            .DataAlt_PrecoMeta = Now
            .TornarAutomatico_PrecoMeta = False
            .TipoPM_PrecoMeta = False
            .Origem_PrecoMeta = 7
            .DescrOrigem_PrecoMeta = "Origem do preço: Manual."
        End With
        listaPrecoMeta.Add(itemPrecoMeta)
        Me._listaPrecoMeta.AddRange(listaPrecoMeta)

    End Sub

    ''' <summary>
    ''' Gravar os preços metas agrupados por codigo do insumo/descUf/unidade
    ''' </summary>
    Public Sub GravarPrecosMetasAgrupados()
        ' Merges ListaPrecoMeta into one record per insumo, unit and UF. Each record is matched
        ' case-insensitively to an existing row by the same supplier so it can be updated, unit
        ' and UF spellings are normalized, and each record is saved through GravarPrecoMeta.
        Dim unid As New GerUnidade
        Dim dePre As New GerLocalidade
        Dim pm As New PrecoMeta
        Try
            If Not IsNothing(Me.ListaPrecoMeta) Then
                ' Grouping uses tuple equality, which compares strings case-sensitively, so "m"
                ' and "M" form separate groups even though the later matching ignores case. Prices
                ' and the end date take the maximum and the start date the minimum; the other
                ' fields come from the first item.
                Dim lstAgrupada = Me.ListaPrecoMeta.GroupBy(Function(x) (x.Insumo_PrecoMeta, x.Unid_PrecoMeta, x.DescUf_PrecoMeta)) _
                                                 .Select(Function(xg) New PrecoMetaInfo With {
                                                              .Insumo_PrecoMeta = xg.FirstOrDefault.Insumo_PrecoMeta,
                                                              .CodNacao_PrecoMeta = xg.FirstOrDefault.CodNacao_PrecoMeta,
                                                             .PrecoMeta_PrecoMeta = xg.Max(Function(x) x.PrecoMeta_PrecoMeta),
                                                             .PrecoMetaFOB_PrecoMeta = xg.Max(Function(x) x.PrecoMetaFOB_PrecoMeta),
                                                             .DataInicio_PrecoMeta = xg.Min(Function(x) x.DataInicio_PrecoMeta),
                                                             .DataTermino_PrecoMeta = xg.Max(Function(x) x.DataTermino_PrecoMeta),
                                                              .CodPes_PrecoMeta = xg.ToList.Find(Function(w) w.PrecoMeta_PrecoMeta =
                                                                                                     New List(Of Double) From {.PrecoMeta_PrecoMeta, .PrecoMetaFOB_PrecoMeta}.OrderByDescending(Function(x) x).FirstOrDefault OrElse
                                                                                                     w.PrecoMetaFOB_PrecoMeta =
                                                                                                     New List(Of Double) From {.PrecoMeta_PrecoMeta, .PrecoMetaFOB_PrecoMeta}.OrderByDescending(Function(x) x).FirstOrDefault).CodPes_PrecoMeta,
                                                              .DataAlt_PrecoMeta = xg.FirstOrDefault.DataAlt_PrecoMeta,
                                                              .DescrOrigem_PrecoMeta = xg.FirstOrDefault.DescrOrigem_PrecoMeta,
                                                              .DescUf_PrecoMeta = xg.FirstOrDefault.DescUf_PrecoMeta,
                                                              .Num_PrecoMeta = xg.FirstOrDefault.Num_PrecoMeta,
                                                              .Origem_PrecoMeta = xg.FirstOrDefault.Origem_PrecoMeta,
                                                              .TipoItemProc_PrecoMeta = xg.FirstOrDefault.TipoItemProc_PrecoMeta,
                                                              .TipoPM_PrecoMeta = xg.FirstOrDefault.TipoPM_PrecoMeta,
                                                              .TornarAutomatico_PrecoMeta = xg.FirstOrDefault.TornarAutomatico_PrecoMeta,
                                                              .Unid_PrecoMeta = xg.FirstOrDefault.Unid_PrecoMeta,
                                                              .UsrAlt_PrecoMeta = xg.FirstOrDefault.UsrAlt_PrecoMeta,
                                                             .Tipo_PrecoMeta = True
                                                              }).ToList

                ' Loads the registered units and UFs for the distinct codes so that spellings can
                ' be replaced with their stored form below.
                Dim listaUnidades = unid.ConsultarUnidadesPorCodigosUnidades(lstAgrupada.Select(Function(x) x.Unid_PrecoMeta).ToList.Distinct.ToList).GetToList(Of UnidadeInfo)()
                Dim listaUfs = dePre.ConsultarUFPorDescUFs(lstAgrupada.Select(Function(x) x.DescUf_PrecoMeta).ToList.Distinct.ToList).GetToList(Of CadastroUFInfo)()
                'Busca todos os preços metas a serem gravados
                Dim codInsumos = lstAgrupada.Select(Function(x) If(x.Insumo_PrecoMeta, "").Replace("'", "''")).ToList
                ' The IS NOT NULL conditions guarantee that the ToUpper calls in the matching
                ' below never run on a null insumo, unit or UF from the database.
                pm.loadDefaultView($"select * from precometa where insumo_precometa IN ('{String.Join("','", codInsumos.ToArray)}')
                                                And Insumo_PrecoMeta is not null
                                                And Unid_precoMeta is not null
                                                And DescUf_PrecoMeta is not null
                                                And CodPes_PrecoMeta is not null")
                Dim listaPrecosMetas = pm.GetToList(Of PrecoMetaInfo)()

                Dim indexUnidade As Integer
                Dim indexDescUf As Integer
                For Each pmInfo In lstAgrupada
                    Dim index = -1
                    If listaPrecosMetas.Count > 0 Then
                        ' Sorting by number descending makes FindIndex return the highest-numbered
                        ' existing row that matches the key and supplier.
                        listaPrecosMetas = listaPrecosMetas.OrderByDescending(Function(c) c.Num_PrecoMeta).ToList
                        index = listaPrecosMetas.OrderByDescending(Function(x) x.Num_PrecoMeta).ToList.FindIndex(Function(x) x.Insumo_PrecoMeta.ToUpper = pmInfo.Insumo_PrecoMeta.ToUpper AndAlso x.Unid_PrecoMeta.ToUpper = pmInfo.Unid_PrecoMeta.ToUpper AndAlso x.DescUf_PrecoMeta.ToUpper = pmInfo.DescUf_PrecoMeta.ToUpper AndAlso x.CodPes_PrecoMeta = pmInfo.CodPes_PrecoMeta)
                    End If

                    If index <> -1 Then
                        ' Taking the existing number makes GravarPrecoMeta update that row. The
                        ' stored TornarAutomatico flag and insumo spelling are kept. Without a
                        ' match, the record keeps its own number and is inserted.
                        pmInfo.Num_PrecoMeta = listaPrecosMetas(index).Num_PrecoMeta
                        pmInfo.TornarAutomatico_PrecoMeta = listaPrecosMetas(index).TornarAutomatico_PrecoMeta
                        pmInfo.Insumo_PrecoMeta = listaPrecosMetas(index).Insumo_PrecoMeta
                    End If

                    indexUnidade = listaUnidades.FindIndex(Function(x) x.Cod_Un.ToUpper = pmInfo.Unid_PrecoMeta.ToUpper)
                    If indexUnidade <> -1 Then
                        pmInfo.Unid_PrecoMeta = listaUnidades(indexUnidade).Cod_Un
                    End If

                    indexDescUf = listaUfs.FindIndex(Function(x) x.Desc_uf.ToUpper = pmInfo.DescUf_PrecoMeta.ToUpper)
                    If indexDescUf <> -1 Then
                        pmInfo.DescUf_PrecoMeta = listaUfs(indexDescUf).Desc_uf
                    End If

                    ' GravarPrecoMeta opens and commits a transaction for each group, so a failure
                    ' partway through leaves earlier groups saved. Without codigoEmpresasObras, it
                    ' writes exactly one row per group.
                    GravarPrecoMeta(pmInfo)
                Next

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Excluir um preço meta
    ''' </summary>
    ''' <param name="codigo">Código do preço meta</param>
    Public Function ExcluirPrecoMeta(ByVal codigo As Integer) As ResultadoExecucao
        Try
            Me.InserirListaCodPrecoMeta(codigo)
            Return Me.ExcluirListaPrecoMeta()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Excluir uma lista de preços metas
    ''' </summary>
    ''' <remarks>Se o preço meta estiver sendo usado em alguma cotação esse será descartado da exclusão.</remarks>
    Public Function ExcluirListaPrecoMeta() As ResultadoExecucao
        ' The check is all-or-nothing. If any queued code appears in a quotation, none are deleted
        ' and Sucesso is not set to True.
        Dim pm As New PrecoMeta
        Dim retorno As New ResultadoExecucao
        Dim itCot As New ItensCotPrecoMeta
        Dim sb As New StringBuilder

        Try
            ' An empty queue returns success without touching the database.
            If Me.listaCodPrecoMeta.Count = 0 Then
                retorno.Sucesso = True
                Return retorno
            End If

            ' Codes are passed as a comma list, e.g. queued 4 and 9 give "4,9".
            itCot.CarregarCotacoesPorNumeroPrecoMeta(String.Join(",", Me.listaCodPrecoMeta.ToArray))
            If itCot.RowCount <> 0 Then
                While Not itCot.DefaultView.EOF
                    sb.AppendLine(String.Format("Empresa: {0} - Cotação: {1}", itCot.Empresa_ItCotMeta, itCot.NumCot_ItCotMeta))
                    itCot.DefaultView.MoveNext()
                End While
                retorno.Mensagem = "A exclusão dos preços meta selecionados não poderá ser realizada, pois o insumo está sendo sendo usado nas seguintes cotações:"
                retorno.Mensagem = " "
                ' The Mensagem setter appends, so the text is the header, a blank line and one
                ' "Empresa / Cotação" line per quotation found.
                retorno.Mensagem = sb.ToString
                ' The queue is cleared even though nothing was deleted, so a retry must queue the
                ' codes again.
                Me.listaCodPrecoMeta.Clear()
                Return retorno
            End If

            ' The queue is cleared after deleting, so later calls on the same instance
            ' only handle newly queued codes.
            For Each codigoItem In Me.listaCodPrecoMeta
                ' Each delete runs on its own here. If one throws, the earlier ones are already
                ' removed and the queue is not cleared.
                pm.Delete(codigoItem)
            Next
            Me.listaCodPrecoMeta.Clear()
            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
