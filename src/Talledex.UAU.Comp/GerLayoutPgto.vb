' Maintains which electronic payment layouts a bank uses, either for the whole bank or for one
' company account, and records an internal comment for each change. Callers fill the shared
' listLayout through ClearLayouts and AddLayout, then call ValidaConfiguracaoLayoutPgto and
' GravaLayouts, which both walk that list. The lookup methods build queries on the repository
' entities and return recordsets or, when asked, the SQL text. Validation, replication and removal
' refuse or skip accounts that have payment processes with StatusParc_proc 3, which the messages
' describe as sent to the bank. Writes run inside the thread's TransactionMgr, and comments are
' filed through GerAnexo under keys built from CONSTANEXO, the bank and the layout number.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' ComClass exposes the public members through COM; the lookups return Recordset objects, read with
''' EOF, Fields and MoveNext as in the loops below.
''' </summary>
<ComClass()> _
Public Class GerLayoutPgto

    'esta como estatico, para manter o texto unico , entre a pagebbl e comentario query!!!!
    Private Const CONSTANEXO As String = "LAYOUTPAGAMENTO "

    ''' <summary>
    ''' Layouts being edited by the caller; stays Nothing until the first AddLayout, and
    ''' ValidaConfiguracaoLayoutPgto, GravaLayouts and GeraComentarioLayoutPgto walk it with For
    ''' Each, so at least one AddLayout must come first or the loop raises NullReferenceException.
    ''' </summary>
    Private listLayout As List(Of Repositorio.BancoPagamentoEletronicoInfo)

    ''' <summary>
    ''' Plain field holder whose constructor copies each argument into the field of the same name.
    ''' </summary>
    Private Class Layout
        Public NumeroBanco As Integer
        Public ContadorPorBanco As Integer
        Public CNAB As Integer
        Public Descricao As String
        Public Status As Byte
        Public TipoLayout As Byte

        Public Sub New(NumeroBanco As Integer, ContadorPorBanco As Integer, CNAB As Integer, Descricao As String, Status As Byte, TipoLayout As Byte)
            Me.NumeroBanco = NumeroBanco
            Me.ContadorPorBanco = ContadorPorBanco
            Me.CNAB = CNAB
            Me.Descricao = Descricao
            Me.Status = Status
            Me.TipoLayout = TipoLayout
        End Sub
    End Class

    ''' <summary>
    ''' Limpa os layouts salvos
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearLayouts()
        ' Empties the list but keeps the instance, so later AddLayout calls append to it; on a
        ' fresh object the list is still Nothing and stays so.
        If Me.listLayout IsNot Nothing Then
            Me.listLayout.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Adiciona um Layout a lista
    ''' </summary>
    ''' <param name="bancoPagamentoEletronicoInfo">Info com busca dos tipos de layouts</param>
    ''' <remarks></remarks>
    Public Sub AddLayout(ByVal bancoPagamentoEletronicoInfo As Repositorio.BancoPagamentoEletronicoInfo)
        ' The list is created lazily on the first add.
        If Me.listLayout Is Nothing Then
            Me.listLayout = New List(Of Repositorio.BancoPagamentoEletronicoInfo)
        End If

        ' No duplicate check: the same entry added twice is counted twice by the validation, so
        ' two active copies always fail the one-of-each-type rule, and GravaLayouts processes it
        ' once per copy.
        Me.listLayout.Add(bancoPagamentoEletronicoInfo)
    End Sub

    ''' <summary>
    ''' Executa a validação de configuração do forntecedor e tributo
    ''' </summary>
    ''' <param name="empresa">Codigo da empresa</param>
    ''' <param name="banco">Codigo do banco</param>
    ''' <param name="conta">conta bancária</param>
    ''' <returns>Informação se pode prosseguir com a gravação</returns>
    ''' <remarks></remarks>
    Public Function ValidaConfiguracaoLayoutPgto(ByVal empresa As String, ByVal banco As Integer, ByVal conta As String) As ResultadoExecucao
        'Const que verifica se há layouts de fornecedor e tributo passando ao mesmo tempo
        Const LAYOUTMISTOFORNECEDORTRIBUTO As Byte = 3

        Dim isLayoutPorContaBancaria As Boolean
        Dim isLayoutsOk As Boolean
        Dim tipoLayoutFornecedorTributo As Byte
        Dim isMistoLayout As Boolean

        ' Only used to borrow its Where parameter for the IS NULL test in the bank-level process
        ' query.
        Dim resultado As New Repositorio.CCorrentePagamentoEletronico
        Dim resultadoExecucao As New ResultadoExecucao

        Try
            isLayoutPorContaBancaria = Not String.IsNullOrEmpty(conta)
            ' Starts as failure so every early Return below reports Sucesso False; only the final
            ' process query can set it True.
            resultadoExecucao.Sucesso = False
            isLayoutsOk = True
            ' Holds the layout type still allowed for the next active entry; 3 means no active
            ' entry has been seen yet, so any type may come.
            tipoLayoutFornecedorTributo = LAYOUTMISTOFORNECEDORTRIBUTO
            ' The account becomes a quoted SQL literal with embedded quotes doubled, because the
            ' Conta_Proc filter below sets UseParameter False; without an account this value is
            ' not used.
            conta = "'" & Replace(conta, "'", "''") & "'"

            For Each item As Repositorio.BancoPagamentoEletronicoInfo In listLayout
                ' True after the loop when any layout in the list, active or not, is of type 2 or 3.
                isMistoLayout = isMistoLayout Or item.TipoLayout_pbe = 2 Or item.TipoLayout_pbe = 3

                ' Only active entries (Status_bpe) take part in the type rule, checked in list
                ' order.
                If item.Status_bpe Then
                    'Valida Layout Misto com laytou simples, caso blocos de fornecedor e tributo sejam marcados
                    If isLayoutsOk And (tipoLayoutFornecedorTributo = LAYOUTMISTOFORNECEDORTRIBUTO Or tipoLayoutFornecedorTributo = item.TipoLayout_pbe) Then
                        ' Not binds looser than =, so this is Not (type = 3) And allowed = 3.
                        ' Traced: active type 1 then type 2 gives True with type 2 allowed, then
                        ' False with type 1 allowed, so a third active entry fails; a lone active
                        ' type 3 sets False at once, so any further active entry fails; two active
                        ' entries of one type fail because the second does not match the allowed
                        ' type.
                        isLayoutsOk = Not item.TipoLayout_pbe = LAYOUTMISTOFORNECEDORTRIBUTO And tipoLayoutFornecedorTributo = 3
                        ' After a type 1 only type 2 is allowed next; after any other type only
                        ' type 1.
                        tipoLayoutFornecedorTributo = IIf(item.TipoLayout_pbe = 1, 2, 1)
                    Else
                        resultadoExecucao.Mensagem = "Só é permitido usar um layout de cada tipo (fornecedor e tributo) ou um layout misto."
                        Return resultadoExecucao
                    End If
                End If
            Next

            ' Reaching here with isLayoutsOk True means there is no active layout, or a single
            ' active layout that is not type 3. Which message comes back depends on whether any
            ' layout in the list is of type 2 or 3.
            If isLayoutsOk Then
                ' Examples: no active entry and no type 2 or 3 anywhere in the list gives the
                ' first message; no active entry but a type 3 in the list gives the second; a lone
                ' active type 1 with no type 2 or 3 in the list passes both tests and goes on to
                ' the process check.
                If Not isMistoLayout And tipoLayoutFornecedorTributo = LAYOUTMISTOFORNECEDORTRIBUTO Then
                    resultadoExecucao.Mensagem = "Ao menos um layout deve estar marcado para utilização."
                    Return resultadoExecucao
                ElseIf isMistoLayout Then
                    resultadoExecucao.Mensagem = "Ao menos um layout de cada tipo (fornecedor e tributo) ou um misto deve estar marcado para utilização."
                    Return resultadoExecucao
                End If
            End If

            ' Looks for payment processes with StatusParc_proc 3 on this bank; any row found
            ' blocks the change.
            Dim processo As New Repositorio.Parc_Proc

            processo.Query.AddResultColumn(Repositorio.Parc_Proc.ColumnNames.Empresa_proc)

            ' Bank-level change: each process is left-joined to the account configuration and kept
            ' only where none exists, i.e. processes on accounts that follow the bank's layouts
            ' rather than their own.
            If (Not isLayoutPorContaBancaria) Then
                processo.Joins.Add("CCorrentePagamentoEletronico", JoinParameter.enumJoinType.Left)
                processo.Joins("CCorrentePagamentoEletronico").Empresa_proc.JoinColumn = Repositorio.CCorrentePagamentoEletronico.ColumnNames.Empresa_ccpe
                processo.Joins("CCorrentePagamentoEletronico").BanContParc_proc.JoinColumn = Repositorio.CCorrentePagamentoEletronico.ColumnNames.Banco_ccpe
                processo.Joins("CCorrentePagamentoEletronico").Conta_Proc.JoinColumn = Repositorio.CCorrentePagamentoEletronico.ColumnNames.Conta_ccpe
                resultado.Where.Empresa_ccpe.Operator = WhereParameter.Operand.IsNull
                processo.Query.AddWhereParemeter(resultado.Where.Empresa_ccpe)
            Else
                ' Account-level change: limits to this company and account; Long.Parse throws on
                ' empty or non-numeric empresa, and the exception propagates to the caller.
                processo.Where.Empresa_proc.Value = Long.Parse(empresa)
                processo.Where.Empresa_proc.UseParameter = False
                processo.Where.Conta_Proc.Value = conta
                processo.Where.Conta_Proc.UseParameter = False
            End If

            processo.Where.StatusParc_proc.Value = 3
            processo.Where.StatusParc_proc.UseParameter = False
            processo.Where.BanContParc_proc.Value = banco
            processo.Where.BanContParc_proc.UseParameter = False
            processo.Query.Load("AND")
            ' EOF on the loaded view means no blocking process, so Sucesso is True and no message
            ' is set.
            resultadoExecucao.Sucesso = processo.DefaultView.EOF

            If Not resultadoExecucao.Sucesso Then
                resultadoExecucao.Mensagem = "A alteração não é permitida, pois o banco/conta possui processos de pagamento enviado para o banco."
            End If
            processo = Nothing
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Grava a configuração de layout de pagamento do fornecedor e tributo, por banco ou conta corrente
    ''' </summary>
    ''' <param name="empresa">Codigo da empresa</param>
    ''' <param name="banco">Codigo do banco</param>
    ''' <param name="conta">conta bancária</param>
    ''' <remarks></remarks>
    Public Sub GravaLayouts(ByVal empresa As String, ByVal banco As Integer, ByVal conta As String, ByVal usuario As String)
        Dim isLayoutPorContaBancaria As Boolean
        Dim strSQL As StringBuilder
        Dim resultado As New Repositorio.CCorrentePagamentoEletronico
        ' Per-thread transaction manager; the begin below is matched by a commit on success or a
        ' rollback in the Catch.
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim infoProdutoCCorrentePagamentoEletronico As Repositorio.CCorrentePagamentoEletronicoInfo


        Try
            isLayoutPorContaBancaria = Not String.IsNullOrEmpty(conta)

            trans.BeginTransaction()
            ' Comments are written before any change because, for bank-level saves,
            ' GeraComentarioLayoutPgto compares each entry's new Status_bpe with the value still
            ' stored; after Alter the two would match and no change comment would be written.
            GeraComentarioLayoutPgto(empresa, banco, conta, usuario, isLayoutPorContaBancaria)

            ' Account-level save replaces the account's rows: all are deleted here, then one row
            ' is inserted per active layout; bank-level save passes each layout to Alter instead.
            If isLayoutPorContaBancaria Then
                'exclui para add o novo item
                strSQL = New StringBuilder
                strSQL.AppendLine("DELETE FROM CCorrentePagamentoEletronico")
                ' Long.Parse throws on non-numeric empresa inside the Try, so the transaction is
                ' rolled back.
                strSQL.AppendFormat("WHERE {0} = {1}", Repositorio.CCorrentePagamentoEletronico.ColumnNames.Empresa_ccpe, Long.Parse(empresa)).AppendLine()
                strSQL.AppendFormat("   AND {0} = {1}", Repositorio.CCorrentePagamentoEletronico.ColumnNames.Banco_ccpe, banco).AppendLine()
                strSQL.AppendFormat("   AND {0} = '{1}'", Repositorio.CCorrentePagamentoEletronico.ColumnNames.Conta_ccpe, Replace(conta, "'", "''"))
                ' resultado serves only to run this raw SQL and, later, the inserts.
                resultado.ExecuteSql(strSQL.ToString())

                strSQL = Nothing
            End If

            ' One info object is reused for every insert; only Numero_ccpe changes between them.
            infoProdutoCCorrentePagamentoEletronico = New Repositorio.CCorrentePagamentoEletronicoInfo()
            infoProdutoCCorrentePagamentoEletronico.Empresa_ccpe = empresa
            infoProdutoCCorrentePagamentoEletronico.Banco_ccpe = banco
            infoProdutoCCorrentePagamentoEletronico.Conta_ccpe = conta

            'Popula itens(chaves) de layout da banco na lista de layouts
            Using bancoPagramento As New Repositorio.BancoPagamentoEletronico

                ' The rules of ValidaConfiguracaoLayoutPgto are not rechecked here, so whatever
                ' the list holds is written.
                For Each item As Repositorio.BancoPagamentoEletronicoInfo In listLayout
                    If isLayoutPorContaBancaria Then
                        'grava a nova configuração e layouts
                        If item.Status_bpe Then
                            infoProdutoCCorrentePagamentoEletronico.Numero_ccpe = item.Numero_bpe
                            resultado.Insert(infoProdutoCCorrentePagamentoEletronico)
                        End If
                    Else
                        ' Every entry goes to Alter, active or not, so inactive layouts are
                        ' written too.
                        bancoPagramento.Alter(item)
                    End If

                Next
            End Using

            trans.CommitTransaction()


        Catch ex As Exception
            ' Any failure, including one from the comment writer, rolls back and rethrows with the
            ' original stack.
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se há layouts cadastrados
    ''' </summary>
    ''' <param name="consultaSql">Caso esteja preenchido somente gerar a SQL e retornar a string sql na mesma variavel.
    ''' Caso contrário executar a SQL e devolver os dados para o recordset </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuscaBancosQueTemLayoutPgto(Optional ByRef consultaSql As String = Nothing) As Recordset
        ' Lists each bank that has at least one payment layout, sorted by bank number.
        Dim bancos As New Repositorio.Bancos
        Try
            With bancos
                .Query.AddResultColumn(Repositorio.Bancos.ColumnNames.Numero_banco)
                .Query.AddResultColumn(Repositorio.Bancos.ColumnNames.Nome_banco)
                ' Constant columns aliased with the company-code and account column names, so
                ' every row carries those columns with 0 and an empty account.
                .Query.AddResultColumn("0", Repositorio.Empresas.ColumnNames.Codigo_emp)
                .Query.AddResultColumn("''", Repositorio.CCorrente.ColumnNames.Conta_banco)

                ' The inner join keeps only banks with layout rows but repeats a bank once per
                ' layout; the GROUP BY below collapses that.
                .Joins.Add("BancoPagamentoEletronico", JoinParameter.enumJoinType.Inner)
                .Joins("BancoPagamentoEletronico").Numero_banco.JoinColumn = Repositorio.BancoPagamentoEletronico.ColumnNames.Banco_bpe

                .Query.AddGroupBy(Repositorio.Bancos.ColumnNames.Numero_banco)
                .Query.AddGroupBy(Repositorio.Bancos.ColumnNames.Nome_banco)
                .Query.AddOrderBy(Repositorio.Bancos.ColumnNames.Numero_banco, WhereParameter.Dir.ASC)

                ' Any non-Nothing consultaSql, whatever its text, switches to returning the
                ' generated SQL through the ByRef argument, with Nothing as the result.
                If (consultaSql IsNot Nothing) Then
                    consultaSql = .Query.GenerateSQL()
                    Return Nothing
                Else
                    .Query.Load()
                    Return .DefaultView
                End If

            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Carrega contas de acordo com as empresas e bancos selecionados (com as configuradas e ativos)
    ''' </summary>
    ''' <param name="strEmpBancoConta">array de empresas e bancos</param>
    ''' <param name="statusConta">Inicia como 255 (Ignora) após, 0 Ativo e 1 inativo</param>
    ''' <returns>Reccordest com as possiveis contas bancárias</returns>
    ''' <remarks></remarks>
    Public Function BuscaContasBancarias(ByVal strEmpBancoConta As String, ByVal statusConta As Byte, ByVal usuario As String, Optional ByRef consultaSql As String = Nothing) As Recordset
        ' Lists accounts of banks that have layouts, limited to the user's companies and
        ' optionally to a given company/bank/account list and to one status, one row per account.
        Dim contasBancarias As New Repositorio.CCorrente

        Try
            Dim sql As String
            With contasBancarias
                .Query.AddResultColumn(Repositorio.CCorrente.ColumnNames.Conta_banco)
                .Query.AddResultColumn(Repositorio.CCorrente.ColumnNames.Descri_banco)
                .Query.AddResultColumn(Repositorio.CCorrente.ColumnNames.AtInat_banco)
                ' Computed text column; AtInat_banco values other than 0 and 1 give NULL.
                .Query.AddResultColumn(" CASE  [AtInat_banco] WHEN 0 THEN 'Ativo' WHEN 1 then 'Inativo' END", "descricao_banco")

                .Joins.Add("Bancos", JoinParameter.enumJoinType.Inner)
                .Joins("Bancos").Numero_banco.JoinColumn = Repositorio.Bancos.ColumnNames.Numero_banco
                .Joins("Bancos").AddResultColumn(Repositorio.Bancos.ColumnNames.Numero_banco)
                .Joins("Bancos").AddResultColumn(Repositorio.Bancos.ColumnNames.Nome_banco)

                ' Keeps only banks with layouts, but each account repeats once per layout until
                ' the GROUP BYs below.
                .Joins.Add("BancoPagamentoEletronico", JoinParameter.enumJoinType.Inner)
                .Joins("BancoPagamentoEletronico").Numero_banco.JoinColumn = Repositorio.BancoPagamentoEletronico.ColumnNames.Banco_bpe

                .Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").Empresa_banco.JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp
                .Joins("Empresas").AddResultColumn(Repositorio.Empresas.ColumnNames.Codigo_emp)
                .Joins("Empresas").AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)

                'transformar um SELECT em JOIN para validar a permissão do BancoContaUsuarios
                sql = "SELECT Empresa_BcoCont, Banco_BcoCont, Conta_BcoCont FROM BancoContaUsuarios WHERE Usuario_BcoCont = '" & Replace(usuario, "'", "''") & "'"
                ' Joins whose first argument is SQL text use this four-argument form with True;
                ' table joins use the two-argument form. The user name is quoted with embedded
                ' quotes doubled.
                .Joins.Add(sql, "BancoContaUsuarios", JoinParameter.enumJoinType.Left, True)
                .Joins("BancoContaUsuarios").Empresa_banco.JoinColumn = Repositorio.BancoContaUsuarios.ColumnNames.Empresa_BcoCont
                .Joins("BancoContaUsuarios").Numero_banco.JoinColumn = Repositorio.BancoContaUsuarios.ColumnNames.Banco_BcoCont
                .Joins("BancoContaUsuarios").Conta_banco.JoinColumn = Repositorio.BancoContaUsuarios.ColumnNames.Conta_BcoCont

                'Usado para tabela de ObrUsr
                sql = " SELECT DISTINCT Emp_uo FROM ObrUsr WHERE ObrUsr.Usr_uo = '" + Replace(usuario, "'", "''") + "'"
                ' Inner join to the distinct companies in ObrUsr for this user drops accounts of
                ' every other company.
                .Joins.Add(sql, "ObrUsr", JoinParameter.enumJoinType.Inner, True)
                .Joins("ObrUsr").Empresa_banco.JoinColumn = Repositorio.ObrUsr.ColumnNames.Emp_uo

                ' With the left join above, keeps only accounts that have no BancoContaUsuarios
                ' row for this user; filtro just supplies the Where parameter for Empresa_BcoCont
                ' IS NULL.
                Using filtro As New Repositorio.BancoContaUsuarios
                    filtro.Where.Empresa_BcoCont.Operator = WhereParameter.Operand.IsNull
                    .Query.AddWhereParemeter(filtro.Where.Empresa_BcoCont)
                End Using

                'valida a empresa e banco selecionado
                If (Not String.IsNullOrEmpty(strEmpBancoConta)) Then
                    ' LiteralListaEmpBancoConta throws ArgumentException unless the list is
                    ' already one quoted SQL string literal; fn_ListEmpBancoConta is called with
                    ' ',' as second argument and its Empresa, Banco and Conta columns are matched
                    ' to the account below.
                    sql = "SELECT * FROM fn_ListEmpBancoConta(" & LiteralListaEmpBancoConta(strEmpBancoConta) & ", ',')"
                    .Joins.Add(sql, "ListEmpBancoConta", JoinParameter.enumJoinType.Inner, True)
                    .Joins("ListEmpBancoConta").Empresa_banco.JoinColumn = "Empresa"
                    .Joins("ListEmpBancoConta").Numero_banco.JoinColumn = "Banco"
                    .Joins("ListEmpBancoConta").Conta_banco.JoinColumn = "Conta"
                End If


                ''Status de uso (inicia com 255 para pegar todas, 0 são os ativos, 1 Inativo)
                If statusConta = 0 Or statusConta = 1 Then
                    ' Only 0 and 1 filter; 255 or any other value returns active and inactive
                    ' accounts alike.
                    .Where.AtInat_banco.Value = statusConta
                    .Where.AtInat_banco.UseParameter = False
                End If

                .Query.AddGroupBy("Codigo_emp")
                .Query.AddGroupBy("Desc_emp")
                ' Numero_banco exists on both CCorrente and Bancos, as the join above shows, so it
                ' is qualified with the Bancos table.
                .Query.AddGroupBy(Repositorio.Bancos.ColumnNames.Numero_banco, "Bancos")
                .Query.AddGroupBy(Repositorio.Bancos.ColumnNames.Nome_banco)
                .Query.AddGroupBy(Repositorio.CCorrente.ColumnNames.Conta_banco)
                .Query.AddGroupBy(Repositorio.CCorrente.ColumnNames.Descri_banco)
                .Query.AddGroupBy(Repositorio.CCorrente.ColumnNames.AtInat_banco)

                ' The generated query is wrapped as a derived table and grouped again on all eight
                ' output columns, so each account appears once.
                sql = "SELECT * FROM (" & .Query.GenerateSQL() & ") AS Contas  GROUP BY Codigo_emp, Desc_emp, Numero_banco, Nome_banco, Conta_banco, Descri_banco, AtInat_banco, descricao_banco "

                ' The SQL handed back has no ORDER BY; only the loaded recordset is sorted by
                ' company, bank and account.
                If (consultaSql IsNot Nothing) Then
                    consultaSql = sql
                    Return Nothing
                End If

                sql = sql & "ORDER BY Codigo_emp, Numero_banco, Conta_banco"
                Return .LoadSqlRecordset(sql)
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Verifica se existe configuração de fornecedor e tributo para um banco
    ''' </summary>
    ''' <remarks></remarks>
    Public Function BuscaLayoutPgtoPorBanco(ByVal banco As Integer) As Recordset
        ' Returns every layout row of the bank with its stored Status_bpe, active or not;
        ' BuscaLayoutPgtoPorConta falls back to this and returns the same columns.
        Dim layoutsBancoPagamentoEletronico As New Repositorio.BancoPagamentoEletronico

        Try
            With layoutsBancoPagamentoEletronico
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.Anexos_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.Banco_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.CNAB_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.Descricao_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.Numero_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.Status_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.TipoLayout_pbe)

                ' With UseParameter False, text values in this class are quoted by hand before
                ' assignment while integers like this one are not.
                .Where.Banco_bpe.Value = banco
                .Where.Banco_bpe.UseParameter = False
                .Query.Load()
                Return .DefaultView
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se existe configuração de fornecedor e tributo para uma determinada conta do banco
    ''' </summary>
    ''' <param name="empresa">Codigo da empresa</param>
    ''' <param name="banco">Codigo do banco</param>
    ''' <param name="conta">conta bancária</param>
    ''' <param name="buscarLayoutDoBanco">Caso seja true e não encontre o layout da conta buscar o layout do banco</param>
    ''' <remarks></remarks>
    Public Function BuscaLayoutPgtoPorConta(ByVal empresa As String, ByVal banco As Integer, ByVal conta As String, ByVal buscarLayoutDoBanco As Boolean) As Recordset
        ' Returns the bank's layouts with Status_bpe showing which ones the given account uses,
        ' optionally falling back to the bank's own configuration when the account has none.
        Dim layoutsBancoPagamentoEletronico As New Repositorio.BancoPagamentoEletronico
        Dim ccorretePagamentoEletronico As New Repositorio.CCorrentePagamentoEletronico

        Try
            ' Quoted by hand because the Conta_ccpe filter uses UseParameter False; Long.Parse
            ' below throws on non-numeric empresa.
            conta = "'" & Replace(conta, "'", "''") & "'"
            'busca por conta nas configurações dela conta, caso retorne algum, seguir o fluxo de consiguração conta
            With ccorretePagamentoEletronico
                .Query.AddResultColumn(Repositorio.CCorrentePagamentoEletronico.ColumnNames.Empresa_ccpe)
                .Query.AddResultColumn(Repositorio.CCorrentePagamentoEletronico.ColumnNames.Banco_ccpe)
                .Query.AddResultColumn(Repositorio.CCorrentePagamentoEletronico.ColumnNames.Conta_ccpe)
                .Query.AddResultColumn(Repositorio.CCorrentePagamentoEletronico.ColumnNames.Numero_ccpe)

                .Where.Empresa_ccpe.Value = Long.Parse(empresa)
                .Where.Empresa_ccpe.UseParameter = False
                .Where.Banco_ccpe.Value = banco
                .Where.Banco_ccpe.UseParameter = False
                .Where.Conta_ccpe.Value = conta
                .Where.Conta_ccpe.UseParameter = False

                ' With the fallback on, the account query is run first; if the account has no
                ' rows, the bank's layouts are returned with their stored status.
                If (buscarLayoutDoBanco) Then
                    .Query.Load()

                    If (.DefaultView.EOF) Then
                        Return BuscaLayoutPgtoPorBanco(banco)
                    End If
                End If
            End With

            ' Otherwise Status_bpe is recomputed per layout: 1 where the account has a row for
            ' that layout number, 0 elsewhere.
            With layoutsBancoPagamentoEletronico
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.Anexos_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.Banco_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.CNAB_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.Descricao_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.Numero_bpe)

                'construindo o select na mão  CAST((CASE WHEN [CCorrentePagamentoEletronico].[Empresa_ccpe] IS NULL THEN 0 ELSE 1 END) AS BIT) as Status_bpe
                .Query.AddResultColumn("CAST((CASE WHEN [CCorrentePagamentoEletronico].[Empresa_ccpe] IS NULL THEN 0 ELSE 1 END) AS BIT)", Repositorio.BancoPagamentoEletronico.ColumnNames.Status_bpe)
                .Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.TipoLayout_pbe)

                ' The account query, with its company, bank and account filters, becomes a derived
                ' table aliased with the real table name, so the CASE expression above can refer
                ' to [CCorrentePagamentoEletronico].
                .Joins.Add(ccorretePagamentoEletronico.Query.GenerateSQL(), "CCorrentePagamentoEletronico", JoinParameter.enumJoinType.Left, True)
                .Joins("CCorrentePagamentoEletronico").Banco_bpe.JoinColumn = Repositorio.CCorrentePagamentoEletronico.ColumnNames.Banco_ccpe
                .Joins("CCorrentePagamentoEletronico").Numero_bpe.JoinColumn = Repositorio.CCorrentePagamentoEletronico.ColumnNames.Numero_ccpe

                .Where.Banco_bpe.Value = banco
                .Where.Banco_bpe.UseParameter = False

                ' Without the fallback only layouts the account uses are kept. Example: bank
                ' layouts 1, 2 and 3, account row for 2; with the fallback the result is three
                ' rows with status 0, 1, 0; without it only layout 2 with status 1; an account
                ' with no rows gives an empty recordset.
                If (Not buscarLayoutDoBanco) Then
                    ccorretePagamentoEletronico.Where.Empresa_ccpe.Operator = WhereParameter.Operand.NotNull
                    .Query.AddWhereParemeter(ccorretePagamentoEletronico.Where.Empresa_ccpe)
                End If

                .Query.Load()

                Return .DefaultView
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the layout rows of a base account to a list of target accounts of the same bank,
    ''' skipping targets with StatusParc_proc 3 processes and naming them in the message.
    ''' </summary>
    Public Function ReplicarConfiguracaoConta(ByVal empresaBase As String, ByVal banco As Integer, ByVal contaBase As String, ByVal strEmpBancoConta As String, ByVal usuario As String) As ResultadoExecucao
        Dim sql As New StringBuilder
        Dim sqlDBExecute As New SqlClientEntity
        Dim resultadoExecucao As New ResultadoExecucao
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            With sql
                trans.BeginTransaction()
                ' Validated inside the Try after the transaction began, so an invalid list rolls
                ' back and rethrows ArgumentException.
                Dim listaEmpBancoConta As String = LiteralListaEmpBancoConta(strEmpBancoConta)

                'DELETANDO REGISTRO DE OUTRO LAYOUT DE PAGAMENTO
                .AppendLine("DELETE CCorrentePagamentoEletronico FROM CCorrentePagamentoEletronico")
                ' Step 1 removes the current rows of every listed account that has no process with
                ' StatusParc_proc 3; blocked accounts keep their configuration.
                .AppendLine("INNER JOIN (SELECT * FROM fn_ListEmpBancoConta(" & listaEmpBancoConta & ", ',')) AS ListEmpBancoConta")
                .AppendLine("   ON CCorrentePagamentoEletronico.Empresa_ccpe = ListEmpBancoConta.Empresa")
                .AppendLine("   AND CCorrentePagamentoEletronico.Banco_ccpe = ListEmpBancoConta.Banco")
                .AppendLine("   AND CCorrentePagamentoEletronico.Conta_ccpe = ListEmpBancoConta.Conta")
                .AppendLine("WHERE NOT EXISTS(")
                .AppendLine("       SELECT Empresa_proc FROM Parc_Proc")
                .AppendLine("       WHERE  Empresa_proc = [Empresa_ccpe]")
                .AppendLine("          AND banContParc_proc = [Banco_ccpe]")
                .AppendLine("          AND Conta_Proc = [Conta_ccpe]")
                .AppendLine("          AND StatusParc_proc = 3")
                .AppendLine(")")
                sqlDBExecute.ExecuteSql(sql.ToString())
                sql.Clear()

                'SQL QUE CRIA UMA TABELA TEMPORÁRIA
                '**Agregando na tabela temporária apenas os registros de contas bancárias do banco selecionado, que há na configuração do de layout de PGTO, ativo
                .AppendLine("SELECT Empresa, Banco, Conta, Numero_ccpe")
                ' Step 2 fills the temp table with each base layout row paired with each eligible
                ' target, matched only by bank; the base-account WHERE and CCorrente.Banco IS NOT
                ' NULL drop the unmatched rows the FULL JOIN would add, so it acts as an inner
                ' join. Example: base rows for layouts 2 and 5 and three eligible targets in that
                ' bank give six rows; targets of other banks give none.
                .AppendLine("INTO #CCorrentePgtoTemp FROM   CCorrentePagamentoEletronico")
                .AppendLine("FULL JOIN (")
                .AppendLine("        SELECT * FROM fn_ListEmpBancoConta(" & listaEmpBancoConta & ", ',') AS ListEmpBancoConta")
                .AppendLine("        WHERE NOT EXISTS(")
                'Caso haja processo teransmitido/em transmisão não deve gerar a temp correspondente
                .AppendLine("           SELECT Empresa_proc FROM Parc_Proc")
                .AppendLine("           WHERE  Empresa_proc = Empresa")
                .AppendLine("              AND banContParc_proc = Banco")
                .AppendLine("              AND Conta_Proc = Conta")
                '**Nao excluir ele caso haja processo transmitido/ em transmissão**
                .AppendLine("              AND StatusParc_proc = 3)")
                .AppendLine(") AS CCorrente")
                .AppendLine("   ON CCorrente.Banco = CCorrentePagamentoEletronico.Banco_ccpe")
                .AppendFormat("WHERE CCorrentePagamentoEletronico.Empresa_ccpe = {0}", Long.Parse(empresaBase)).AppendLine()
                .AppendFormat("   AND CCorrentePagamentoEletronico.Banco_ccpe = {0}", banco).AppendLine()
                .AppendFormat("   AND CCorrentePagamentoEletronico.Conta_ccpe = '{0}'", Replace(contaBase, "'", "''"))
                'caso o conjunto de dados nao existe na tabela temporaria nao sera inserido
                .AppendLine(" AND CCorrente.Banco IS NOT NULL")
                sqlDBExecute.ExecuteSql(sql.ToString())
                sql.Clear()

                'INSERE A CONFIGURAÇÃO POR CONTA (DA CONTA BASE PARA AS CONTAS SELECIONADAS) A PARTIR DOS DADOS CONTIDOS NA TABELA TEMPORÁRIA
                .AppendLine("INSERT INTO CCorrentePagamentoEletronico (Empresa_ccpe, Banco_ccpe, Conta_ccpe, Numero_ccpe)")
                ' Step 3 inserts the temp rows as the targets' own configuration.
                .AppendLine("SELECT Empresa, Banco, Conta, Numero_ccpe FROM #CCorrentePgtoTemp")
                sqlDBExecute.ExecuteSql(sql.ToString())
                sql.Clear()

                ' Step 4 lists the listed accounts with StatusParc_proc 3 processes, the ones
                ' steps 1 and 2 skipped.
                .AppendLine("SELECT Empresa_proc, banContParc_proc, Conta_Proc FROM Parc_Proc")
                .AppendLine("INNER JOIN (SELECT * FROM fn_ListEmpBancoConta(" & listaEmpBancoConta & ", ',')) AS ListEmpBancoConta")
                .AppendLine("   ON Parc_Proc.Empresa_proc = ListEmpBancoConta.Empresa")
                .AppendLine("   AND Parc_Proc.banContParc_proc = ListEmpBancoConta.Banco")
                .AppendLine("   AND Parc_Proc.Conta_Proc = ListEmpBancoConta.Conta")
                .AppendLine("   AND StatusParc_proc = 3")
                .AppendLine("GROUP BY Empresa_proc, banContParc_proc, Conta_Proc")

                Dim dt As Recordset = sqlDBExecute.LoadSqlRecordset(sql.ToString())
                ' Sucesso is True only when no listed account is blocked; the header text is
                ' assigned either way and one line per blocked account is appended below it.
                resultadoExecucao.Sucesso = dt.EOF
                resultadoExecucao.Mensagem = "As seguintes contas não tiveram suas configurações alteradas, pois possui processos de pagamento enviado ao banco:"
                While Not dt.EOF
                    sql.Clear()
                    ' The company, bank and account shown all come from the query.
                    sql.AppendFormat("Empresa: {0} ", dt.Fields("Empresa_proc").Value)
                    sql.AppendFormat("Banco: {0} ", dt.Fields("banContParc_proc").Value)
                    sql.AppendFormat("Conta: {0} ", dt.Fields("Conta_Proc").Value)
                    resultadoExecucao.Mensagem &= vbCrLf & sql.ToString()
                    dt.MoveNext()
                End While

                'GERA OS COMENTÁRIOS PARA CADA CONTA
                GeraComentarioReplicaco(empresaBase, banco, contaBase, usuario)

                'DROPA A TABELA TEMPORÁRIA
                sql.Clear()
                ' GeraComentarioReplicaco reads this temp table, so its call must stay before the
                ' drop.
                sql.AppendLine("DROP TABLE #CCorrentePgtoTemp")
                sqlDBExecute.ExecuteSql(sql.ToString())

            End With
            trans.CommitTransaction()
            Return resultadoExecucao
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes an account's own layout configuration, but only when the account has no process with
    ''' StatusParc_proc 3.
    ''' </summary>
    Public Function ExcluirConfiguracaoLayoutPgtoConta(ByVal empresa As String, ByVal banco As Integer, ByVal conta As String, ByVal usuario As String) As ResultadoExecucao
        Dim strSQL As New StringBuilder
        Dim resultadoExecucao As New ResultadoExecucao
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim transacaoIniciada As Boolean = False

        Try
            'validando para caso esteja logado um processo de pagamento seja impedido de excluir a configuração
            Dim processo As New Repositorio.Parc_Proc
            ' The check runs before the transaction; Long.Parse throws here on non-numeric
            ' empresa, and transacaoIniciada keeps the Catch from rolling back a transaction never
            ' begun.
            processo.Where.Empresa_proc.Value = Long.Parse(empresa)
            processo.Where.Empresa_proc.UseParameter = False
            ' Quoted by hand because this filter uses UseParameter False.
            processo.Where.Conta_Proc.Value = "'" & Replace(conta, "'", "''") & "'"
            processo.Where.Conta_Proc.UseParameter = False
            processo.Where.StatusParc_proc.Value = 3
            processo.Where.StatusParc_proc.UseParameter = False
            processo.Where.BanContParc_proc.Value = banco
            processo.Where.BanContParc_proc.UseParameter = False

            processo.Query.Load()
            resultadoExecucao.Sucesso = processo.DefaultView.EOF
            processo = Nothing
            ' A blocked account returns Sucesso False with the message and nothing is changed.
            If (Not resultadoExecucao.Sucesso) Then
                resultadoExecucao.Mensagem = "A alteração não é permitida, pois o banco/conta possui processos de pagamento enviado para o banco."
                Return resultadoExecucao
            End If

            transacao.BeginTransaction()
            transacaoIniciada = True
            ' The comment writer reads the account's rows to learn which layout numbers it used,
            ' so it must run before the delete below.
            GeraComentarioExclusaoConfiguracao(empresa, banco, conta, usuario)

            With strSQL
                'EXCLUINDO REGISTRO DA CONTA BÁSICA
                .AppendLine("DELETE FROM CCorrentePagamentoEletronico ")
                .AppendFormat("WHERE {0} = {1} ", Repositorio.CCorrentePagamentoEletronico.ColumnNames.Empresa_ccpe, Long.Parse(empresa)).AppendLine()
                .AppendFormat("   AND {0} = {1} ", Repositorio.CCorrentePagamentoEletronico.ColumnNames.Banco_ccpe, banco).AppendLine()
                .AppendFormat("   AND {0} = '{1}' ", Repositorio.CCorrentePagamentoEletronico.ColumnNames.Conta_ccpe, Replace(conta, "'", "''"))

                Using dbExecute As New Repositorio.CCorrentePagamentoEletronico
                    dbExecute.ExecuteSql(strSQL.ToString())
                End Using
            End With

            transacao.CommitTransaction()

            Return resultadoExecucao
        Catch ex As Exception
            If transacaoIniciada Then
                transacao.RollbackTransaction()
            End If
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar se o forncedor ou trubuto estão em uso e retorna qual layout está entre BancoPagamento ou CCorrentePagamentoEletronico (caso não encontre retorna -1)
    ''' </summary>
    ''' <param name="empresa">Número da empresa</param>
    ''' <param name="banco">Número do banco</param>
    ''' <param name="conta">Código da conta</param>
    ''' <param name="tipoLayout">Tipo do layout</param>
    ''' <returns></returns>
    Public Function BuscaLayoutPagmentoEmUso(ByVal empresa As String, ByVal banco As Integer, ByVal conta As String, ByVal tipoLayout As Integer) As Integer
        Dim sql As New StringBuilder
        Dim sqlDBExecute As New SqlClientEntity
        Try
            'Buscando o layout na conta
            With sql
                ' Account level first: a non-empty conta looks for an account row whose layout is
                ' mixed (type 3) or of the requested type; the account row itself marks use, so
                ' Status_bpe is not checked. Example: tipoLayout 1 with the account using layout 5
                ' of type 3 returns 5.
                If (Not String.IsNullOrEmpty(conta)) Then
                    .AppendLine("SELECT Numero_ccpe FROM CCorrentePagamentoEletronico ")
                    .AppendLine("INNER JOIN dbo.BancoPagamentoEletronico ")
                    .AppendLine("   ON Banco_ccpe = Banco_bpe ")
                    .AppendLine("   AND Numero_ccpe = Numero_bpe ")
                    .AppendFormat("WHERE Empresa_ccpe = {0} ", Long.Parse(empresa)).AppendLine()
                    .AppendFormat("   AND Banco_ccpe = {0} ", banco).AppendLine()
                    .AppendFormat("   AND Conta_ccpe = '{0}' ", Replace(conta, "'", "''")).AppendLine()
                    .AppendFormat("   AND (TipoLayout_pbe = 3 OR TipoLayout_pbe = {0} )", tipoLayout)
                    Dim dtLayout As Recordset = sqlDBExecute.LoadSqlRecordset(sql.ToString())
                    ' No ORDER BY, so when several rows match, which number comes back is left to
                    ' the database; the same holds for the bank-level query.
                    If (Not dtLayout.EOF) Then
                        Return CInt(dtLayout.Fields(Repositorio.CCorrentePagamentoEletronico.ColumnNames.Numero_ccpe).Value)
                    End If
                End If


                'Buscando o layout no banco
                .Clear()
                ' Bank level, reached when conta is empty or the account has no match: only
                ' layouts with Status_bpe = 1 and type 3 or the requested type count.
                .AppendLine("SELECT Numero_bpe FROM BancoPagamentoEletronico")
                .AppendFormat("WHERE  Banco_bpe = {0}", banco).AppendLine()
                .AppendLine("   AND Status_bpe = 1")
                .AppendFormat("   AND (TipoLayout_pbe = 3 OR TipoLayout_pbe = {0})", tipoLayout)
                Dim dtLayout2 As Recordset = sqlDBExecute.LoadSqlRecordset(sql.ToString())
                If (Not dtLayout2.EOF) Then
                    Return CInt(dtLayout2.Fields(Repositorio.BancoPagamentoEletronico.ColumnNames.Numero_bpe).Value)
                End If
            End With

            ' -1 when neither level has a match.
            Return -1
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Verifica se o banco tem layout de pagamento se não tem, não retorna .UAU
    ''' </summary>
    ''' <param name="banco">Número do banco</param>
    ''' <returns></returns>
    Public Function BancoTemLayoutNoUAU(ByVal banco As Integer) As Boolean
        Dim sql As New StringBuilder
        Dim sqlDBExecute As New SqlClientEntity

        Try
            With sql
                'Buscando o layout no banco
                .AppendLine("SELECT Banco_bpe FROM BancoPagamentoEletronico")
                .AppendFormat("WHERE Banco_bpe = {0}", banco).AppendLine()
                .AppendLine("GROUP BY Banco_bpe")
                Return Not sqlDBExecute.LoadSqlRecordset(sql.ToString()).EOF
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Métodos Auxiliares"
    ''' <summary>
    ''' Accepts the list only when it already is one complete SQL string literal, optionally
    ''' N-prefixed, whose inner quotes all come in doubled pairs; the trimmed text is returned
    ''' unchanged for pasting into SQL.
    ''' </summary>
    Private Shared Function LiteralListaEmpBancoConta(ByVal valor As String) As String
        Dim texto As String = If(valor, "").Trim()
        Dim inicio As Integer = If(texto.StartsWith("N", StringComparison.OrdinalIgnoreCase), 1, 0)
        ' Examples: N'ab''c' has inner text ab''c, with no quote once the pairs are removed, so it
        ' passes; 'a'b' has inner text a'b and fails; a lone quote is too short, since opening and
        ' closing quote would be the same character; Nothing becomes empty text and fails.
        If texto.Length >= inicio + 2 AndAlso texto(inicio) = "'"c AndAlso texto(texto.Length - 1) = "'"c AndAlso
           texto.Substring(inicio + 1, texto.Length - inicio - 2).Replace("''", "").IndexOf("'"c) < 0 Then
            Return texto
        End If
        Throw New ArgumentException("Lista de empresas, bancos e contas inválida.", "strEmpBancoConta")
    End Function

    ''' <summary>
    ''' Writes an internal comment per listed layout: for an account-level save each listed entry,
    ''' active or not, gets the added-as-account-default text; for a bank-level save only entries
    ''' whose Status_bpe differs from the stored one get a before-and-after text.
    ''' </summary>
    Private Sub GeraComentarioLayoutPgto(ByVal empresa As String, ByVal banco As Integer, ByVal conta As String, ByVal usuario As String, _
                                     ByVal isLayoutPorConta As Boolean)
        Dim bancoPagamentoEletronico As New Repositorio.BancoPagamentoEletronico
        Dim anexos As New GerAnexo
        Dim infoComentario As String = ""

        Try
            ' One query object is reused; each iteration overwrites the bank and layout filters
            ' and reloads to get the stored Status_bpe.
            bancoPagamentoEletronico.Query.AddResultColumn(Repositorio.BancoPagamentoEletronico.ColumnNames.Status_bpe)

            For Each layout As Repositorio.BancoPagamentoEletronicoInfo In listLayout
                infoComentario = ""

                With bancoPagamentoEletronico
                    .Where.Banco_bpe.Value = banco
                    .Where.Numero_bpe.Value = layout.Numero_bpe
                    .Query.Load()

                    'caso que gera comentario, se padrão da conta  (todos os layout) quando altera os layouts do banco (caso eles estejam vinculados u possam vincularelo menos um comentário) 
                    If isLayoutPorConta OrElse CInt(layout.Status_bpe) <> .DefaultView.Fields(Repositorio.BancoPagamentoEletronico.ColumnNames.Status_bpe).Value Then
                        If (isLayoutPorConta) Then
                            infoComentario = "Layout adicionado como padrão da conta " & conta & " da empresa " & empresa & "."
                        Else
                            ' The old status is written as the inverse of the new one, which holds
                            ' because this branch only runs when the two differ.
                            infoComentario = "Layout " & layout.Numero_bpe & " | " & layout.Descricao_bpe &
                            " | Status de uso : Alterado de  " & IIf(layout.Status_bpe, "[0 - Não]", "[1 - Sim]") & " para " & IIf(layout.Status_bpe, "[1 - Sim]", "[0 - Não]") & "."
                        End If

                        ' The key is CONSTANEXO plus bank, hyphen and layout number, e.g. bank 12
                        ' and layout 3 give LAYOUTPAGAMENTO 12-3; the removal and replication
                        ' comment writers build the same key, so all comments of a layout share
                        ' it.
                        anexos.InserirComentario(GerAnexo.TipoComentario.Interna, (CONSTANEXO & banco & "-" & layout.Numero_bpe).ToUpper(), infoComentario, _
                                                  Now, usuario, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                        anexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase(CONSTANEXO & banco & "-" & layout.Numero_bpe).ToUpper(), "", True)
                    End If
                End With
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same removal text under the key of each layout the account currently uses; an
    ''' account without rows gets no comment.
    ''' </summary>
    Private Sub GeraComentarioExclusaoConfiguracao(ByVal empresa As String, ByVal banco As Integer, ByVal conta As String, ByVal usuario As String)
        Dim ccorretePagamentoEletronico As New Repositorio.CCorrentePagamentoEletronico
        Dim comentario As New StringBuilder
        Dim anexos As New GerAnexo

        Try
            With ccorretePagamentoEletronico
                .Query.AddResultColumn(Repositorio.CCorrentePagamentoEletronico.ColumnNames.Numero_ccpe)
                .Where.Empresa_ccpe.Value = empresa
                .Where.Banco_ccpe.Value = banco
                .Where.Conta_ccpe.Value = conta
                .Query.Load()

                'Gera comentário
                comentario.AppendFormat("Layout removido como padrão da conta {0}, empresa {1}. ", conta, empresa)
                Dim cNumeroBanco As Integer
                While Not .DefaultView.EOF

                    cNumeroBanco = .DefaultView.Fields(Repositorio.CCorrentePagamentoEletronico.ColumnNames.Numero_ccpe).Value
                    anexos.InserirComentario(GerAnexo.TipoComentario.Interna, (CONSTANEXO & banco & "-" & cNumeroBanco).ToUpper(), comentario.ToString(), _
                                             Now, usuario, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    anexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase(CONSTANEXO & banco & "-" & cNumeroBanco).ToUpper(), "", True)

                    .DefaultView.MoveNext()
                End While

            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reads the temp table filled by ReplicarConfiguracaoConta and writes one comment per target
    ''' account and layout, under that layout's key, naming the base company and account as the
    ''' source; it only works while that table exists.
    ''' </summary>
    Private Sub GeraComentarioReplicaco(ByVal empresa As String, ByVal banco As Integer, ByVal contaBase As String, ByVal usuario As String)
        Dim sql As New StringBuilder
        Dim anexos As New GerAnexo
        Dim infoComentario As String = ""

        Try
            With sql
                .AppendLine("SELECT Empresa, Banco, Conta, Numero_ccpe FROM #CCorrentePgtoTemp")
                .AppendLine("ORDER BY Empresa, Banco, Conta, Numero_ccpe ")

                Using dbEntity As New SqlClientEntity
                    Dim dtTemp As Recordset = dbEntity.ExecuteSql(sql.ToString())

                    While (Not dtTemp.EOF)
                        infoComentario = "A configuração de layout de pagamento da empresa " & dtTemp.Fields("Empresa").Value & ", conta " & dtTemp.Fields("Conta").Value & " foi importada da empresa " & empresa & ", conta " & contaBase & "."

                        anexos.InserirComentario(GerAnexo.TipoComentario.Interna, (CONSTANEXO & banco & "-" & dtTemp.Fields("Numero_ccpe").Value).ToUpper(), infoComentario, _
                                                   Now, usuario, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                        anexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase(CONSTANEXO & banco & "-" & dtTemp.Fields("Numero_ccpe").Value).ToUpper(), "", True)
                        dtTemp.MoveNext()

                    End While
                End Using
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
