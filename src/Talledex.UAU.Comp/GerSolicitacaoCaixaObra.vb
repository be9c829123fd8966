' Records petty-cash requests for construction works ("caixa obra") and builds the SQL text used
' to list them. Saving runs in a fixed order: validate the required fields, stamp the user and
' time, choose insert or update by whether the key already exists, check the matching permission,
' then write the request and relink its expense rows inside the thread's transaction. Expense
' relinking reads the current and requested expense rows through the two list lookups at the end
' of the class. The query builders only return SQL strings for callers to run, and they escape
' quotes by doubling them.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Seguranca

''' <summary>
''' ComClass exposes the public members to COM clients as well as .NET callers.
''' </summary>
<ComClass()>
Public Class GerSolicitacaoCaixaObra
    Implements IDisposable


#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Nothing is held that needs releasing, so Dispose only marks the instance as disposed.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

    ''' <summary>
    ''' Returns a result whose Sucesso is False, with messages, when validation or permission fails;
    ''' on success CampoValidado holds the request number. Database errors roll back and are
    ''' rethrown.
    ''' </summary>
    Public Function GravarSolicitacaoCaixaObra(info As SolicitacaoCaixaObraInfo, usuario As String, Optional despesas As List(Of Integer) = Nothing) As ResultadoExecucao

        Dim sol As New SolicitacaoCaixaObra
        Dim resultado = New ResultadoExecucao() With {.Sucesso = True}
        Dim gerPermissao As New GerPermissoes
        Dim permissaoUsuario As Comp.Seguranca.ValidadePermissao = New Comp.Seguranca.ValidadePermissao

        ' The transaction manager is taken from the current thread, so the request write and the
        ' expense updates below share it.
        Dim controleTransacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            ' Validation runs before any database access, so an invalid request returns its
            ' messages without loading or writing anything.
            resultado = ValidarSolicitacaoCaixaObra(info, despesas)
            If (resultado.Sucesso) Then
                ' The user and timestamp are written onto the caller's info object, so the caller
                ' sees them after the call.
                info.UsuarioAlteracao_SolCx = usuario
                info.DtAlteracao_SolCx = Date.Now

                ' The key lookup decides the path: no row means insert under the Inclusao
                ' permission, an existing row means update under Alteracao.
                sol.LoadByPrimaryKey(info.Num_SolCx)
                If (sol.RowCount = 0) Then
                    permissaoUsuario = gerPermissao.UsuarioPossuiPermissao(info.UsuarioAlteracao_SolCx, "FICAIXAOBRA", EnumPermissaoUAU.Inclusao)

                    If permissaoUsuario.TemPermissao Then
                        ' The transaction starts only after the permission check passes, so a
                        ' denied user causes no writes.
                        controleTransacao.BeginTransaction()
                        ' The number returned by Insert is needed to link the expenses, so the
                        ' insert must come before AtualizarDespesasCaixaObra.
                        Dim codigoSolicitacao = sol.Insert(info)

                        ' A null or empty expense list skips relinking entirely, so saving with no
                        ' expenses leaves existing links untouched.
                        If despesas IsNot Nothing AndAlso despesas.Count > 0 Then
                            AtualizarDespesasCaixaObra(codigoSolicitacao, despesas)
                        End If

                        resultado.CampoValidado = codigoSolicitacao

                        controleTransacao.CommitTransaction()
                    Else
                        resultado.AddMensagem(permissaoUsuario.MensValidacao)
                        resultado.Sucesso = False
                        controleTransacao.RollbackTransaction()
                    End If
                Else
                    permissaoUsuario = gerPermissao.UsuarioPossuiPermissao(info.UsuarioAlteracao_SolCx, "FICAIXAOBRA", EnumPermissaoUAU.Alteracao)

                    If permissaoUsuario.TemPermissao Then
                        controleTransacao.BeginTransaction()
                        ' On update the request number comes from info, because the row already
                        ' exists.
                        sol.Alter(info)

                        If despesas IsNot Nothing AndAlso despesas.Count > 0 Then
                            AtualizarDespesasCaixaObra(info.Num_SolCx, despesas)
                        End If

                        resultado.CampoValidado = info.Num_SolCx

                        controleTransacao.CommitTransaction()
                    Else
                        resultado.AddMensagem(permissaoUsuario.MensValidacao)
                        resultado.Sucesso = False
                        controleTransacao.RollbackTransaction()
                    End If

                End If
            End If

            Return resultado
        Catch ex As Exception
            ' Any exception in validation, permission lookup, insert, alter or relinking rolls
            ' back and is rethrown unchanged.
            controleTransacao.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Makes the given expense codes the exact set linked to the request. Example: linked {1,2,3},
    ''' codes {2,4} → 1 and 3 lose their link, 2 and 4 get the request number. Returns True or
    ''' throws. Callers here pass a non-empty list.
    ''' </summary>
    Private Function AtualizarDespesasCaixaObra(solicitacao As Integer, codigos As List(Of Integer)) As Boolean
        Try
            Dim despesas As List(Of CaixaObraInfo) = BuscarListaCaixaObraVinculadoSolicitacao(solicitacao)
            Dim despesasNovas As List(Of CaixaObraInfo) = BuscarListaCaixaObraPorCodigo(codigos)

            Dim obj As New CaixaObra

            If despesas.Count > 0 Then
                ' Expenses that stay linked are removed from the old list by Num_Cx, so only the
                ' dropped ones get their link cleared.
                despesas.RemoveAll(Function(x) despesasNovas.Exists(Function(y) y.Num_Cx = x.Num_Cx))
                despesas.ForEach(Sub(x)
                                     ' Clearing sets the column to database NULL, which detaches
                                     ' the expense from any request.
                                     x.SetColumnNull("SolReembolso_Cx")
                                     obj.Alter(x)
                                 End Sub)
            End If

            If despesasNovas.Count > 0 Then
                despesasNovas.ForEach(Sub(x)
                                          ' Expenses already linked to another request are moved
                                          ' to this one, because the code overwrites
                                          ' SolReembolso_Cx without checking it.
                                          x.SolReembolso_Cx = solicitacao
                                          obj.Alter(x)
                                      End Sub)
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks work, input code and due date, and collects every missing field instead of stopping
    ''' at the first one, so the user sees all messages together.
    ''' </summary>
    Private Function ValidarSolicitacaoCaixaObra(info As SolicitacaoCaixaObraInfo, Optional despesas As List(Of Integer) = Nothing) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao() With {.Sucesso = True}

        If (info.IsColumnNull("Obra_SolCx")) Then
            resultado.AddMensagem("O campo 'Obra' é de preenchimento obrigatório")
            resultado.Sucesso = False
        End If

        If (info.IsColumnNull("CodIns_SolCx")) Then
            resultado.AddMensagem("O campo 'Código do insumo' é de preenchimento obrigatório")
            resultado.Sucesso = False
        End If

        ' A due date counts as missing when the column is null or holds the other forms of an
        ' unset date tested here.
        If (info.IsColumnNull("DtVencimento_SolCx") OrElse info.DtVencimento_SolCx = Nothing OrElse info.DtVencimento_SolCx = "#12:00:00 AM#") Then
            resultado.AddMensagem("O campo 'Dt. vencimento' é de preenchimento obrigatório")
            resultado.Sucesso = False
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Returns SQL for pending requests only, meaning those with no AprovacaoCaixaObra row. It is
    ''' limited to the company/work pairs in empresaObra, split on commas by fn_ListEmpObr, and it
    ''' filters by supplier only when fornecedor is non-empty.
    ''' </summary>
    Public Function ConsultaSolicitacaoCaixaObraAgrupada(usuarioAprovacao As String, empresaObra As String, dtVencimento As Date, fornecedor As String) As String
        ' The due date is cut to midnight (FLOOR of its FLOAT value), so a due value at 15:30
        ' matches the day-only comparison added below.
        Dim sql = String.Format("SELECT *
                    FROM   (
                               SELECT cx.Empresa_SolCx      AS codigoEmpresa,
                                      e.Desc_emp            AS descricaoEmpresa,
                                      cx.Obra_SolCx         AS codigoObra,
                                      o.descr_obr           AS descricaoObra,
                                      cx.CodPes_SolCx       AS fornecedor,
                                      CAST(FLOOR(CAST(cx.DtVencimento_SolCx AS FLOAT)) AS DATETIME) AS vencimento,
                                      cx.Valor_SolCx        AS valor,
                                      NULL                  AS quantidade
                               FROM   SolicitacaoCaixaObra  AS cx
                                      INNER JOIN Empresas   AS e
                                           ON  e.Codigo_emp = cx.Empresa_SolCx
                                      INNER JOIN Obras      AS o
                                           ON  o.cod_obr = cx.Obra_SolCx
                                           AND o.Empresa_obr = cx.Empresa_SolCx
                                      INNER JOIN fn_ListEmpObr('{0}', ',') AS eo
                                           ON  cx.Empresa_SolCx = eo.empresa
                                           AND cx.obra_solcx = eo.obra
                               WHERE  cx.Num_SolCx NOT IN (SELECT DISTINCT Num_SolCx
                                                           FROM   AprovacaoCaixaObra)
                                      {1}
                           ) AS Tab", Replace(empresaObra, "'", "''"), IIf(String.IsNullOrEmpty(fornecedor), "", "AND cx.CodPes_SolCx = '" & Replace(fornecedor, "'", "''") & "'"))

        ' A default Date adds no due-date filter. The filter is applied on the wrapped Tab, where
        ' vencimento is already truncated.
        If dtVencimento <> Nothing Then
            sql &= String.Format(" WHERE Tab.vencimento = {0}", FormatarDataBD(dtVencimento, False))
        End If

        Return sql
    End Function

    ''' <summary>
    ''' Returns detail SQL for pending requests, one row per request. Left joins keep requests whose
    ''' input or supplier has no match. The unit comes from the input's default unit (Padrao_UnIns =
    ''' 1) and falls back to the general unit.
    ''' </summary>
    Public Function ConsultarSolicitacaoCxObraDetalhado(empresaObra As String, fornecedor As String, dtVencimento As Date) As String
        ' saldoFornecedor is the supplier's credits minus debits in that company and work.
        ' Example: a 'C' entry of 2 × 50 and a 'd' entry of 1 × 30 give 70. COALESCE turns "no
        ' entries" into 0.
        Dim sql As String = String.Format("SELECT 

                    Solcx.Num_SolCx				 AS codigo,
                    Empresa_SolCx				 AS codigoEmpresa,
                    desc_emp                     AS descricaoEmpresa,
                    Obra_Solcx					 AS codigoObra,
                    descr_obr					 AS descricaoObra,

                    CodPes_SolCx                 AS codigoFornecedor,
                    nome_pes                     AS nomeFornecedor,

                    CodIns_SolCX				 AS codigoInsumo,
                    descr_ins					 AS descricaoInsumo,
                    InsG.Categ_ins               AS codigoCategoriaInsumo,
                    InsG.Cap_ins				 AS CAPInsumo,
                    InsG.preco_ins				 AS PrecoInsumo,
                    ISNULL(UInsG.CodUn_UnIns, InsG.Unid_ins)  AS UnidadeInsumo,

                    Valor_Solcx                  AS valor,
                    COALESCE(TabSaldo.saldo, 0)  AS saldoFornecedor,
                    DtVencimento_SolCx			 AS dataVencimento,
                    DtAlteracao_Solcx            AS dataSolicitacao,
                    Observacao_SolCX             AS observacao

                    FROM   SolicitacaoCaixaObra         AS Solcx
                           LEFT JOIN InsumosGeral       AS InsG
                                ON  Solcx.CodIns_SolCX = InsG.Cod_Ins
                           LEFT JOIN UnidInsumoGeral AS UInsG
                                ON  Solcx.CodIns_SolCX = UInsG.CodIns_UnIns
                                AND UInsG.Padrao_UnIns = 1
                           LEFT JOIN Pessoas           AS Pes
                                ON  Solcx.CodPes_SolCx = Pes.cod_pes
                           INNER JOIN Obras             AS obras
                                ON  Solcx.Obra_Solcx = cod_obr AND Solcx.Empresa_SolCx = Empresa_obr
                           INNER JOIN empresas          AS emp
                                ON  Solcx.Empresa_SolCx = codigo_emp
						   INNER JOIN fn_ListEmpObr('{0}', ',') as EmpObras
								ON Solcx.Empresa_SolCx = EmpObras.empresa
								and Solcx.Obra_Solcx = EmpObras.obra
                           LEFT JOIN (
                                    SELECT SUM(CASE WHEN Tipo_Cx = 'C' THEN Qtde_Cx * Preco_Cx ELSE 0 END) - SUM(CASE WHEN Tipo_Cx = 'd' THEN Qtde_Cx * Preco_Cx ELSE 0 END) AS 
                                           saldo,
                                           CodPes_Cx,
                                           Empresa_Cx,
                                           CodObr_Cx
                                    FROM   caixaObra
                                    GROUP BY
                                           CodPes_Cx,
                                           Empresa_Cx,
                                           CodObr_Cx
                                )                       AS TabSaldo
                                ON  TabSaldo.CodPes_Cx = Solcx.CodPes_SolCx
                                AND TabSaldo.Empresa_Cx = Solcx.Empresa_SolCx
                                AND TabSaldo.CodObr_Cx = Solcx.Obra_Solcx
                         WHERE Solcx.Num_Solcx NOT IN (SELECT DISTINCT Num_SolCx FROM AprovacaoCaixaObra)", Replace(empresaObra, "'", "''"))

        ' In VB, Nothing compares equal to "", so a null supplier also skips this filter.
        If fornecedor <> "" Then
            sql += String.Format(" AND codPes_SolCX = '{0}' ", Replace(fornecedor, "'", "''"))
        End If

        ' Unlike the grouped query, this filter keeps requests due on or after the given date, and
        ' it compares the stored value without truncating it.
        If dtVencimento <> Nothing Then
            sql += String.Format("AND dtVencimento_SolCx >= {0} ", FormatarDataBD(dtVencimento, False))
        End If

        Return sql
    End Function

    ''' <summary>
    ''' Returns the same detail SQL for a single request number. The pending-only condition sits
    ''' inside an SQL comment, so approved requests are returned too.
    ''' </summary>
    Public Function ConsultarSolicitacaoCxObraPorChavePendentes(empresaObra As String, codSolicitacao As String) As String
        Return String.Format("SELECT 

                    Solcx.Num_SolCx				 AS codigo,
                    Empresa_SolCx				 AS codigoEmpresa,
                    desc_emp                     AS descricaoEmpresa,
                    Obra_Solcx					 AS codigoObra,
                    descr_obr					 AS descricaoObra,

                    CodPes_SolCx                 AS codigoFornecedor,
                    nome_pes                     AS nomeFornecedor,

                    CodIns_SolCX				 AS codigoInsumo,
                    descr_ins					 AS descricaoInsumo,
                    InsG.Categ_ins               AS codigoCategoriaInsumo,
                    InsG.Cap_ins				 AS CAPInsumo,
                    InsG.preco_ins				 AS PrecoInsumo,
                    ISNULL(UInsG.CodUn_UnIns, InsG.Unid_ins)  AS UnidadeInsumo,                    

                    Valor_Solcx                  AS valor,
                    COALESCE(TabSaldo.saldo, 0)  AS saldoFornecedor,
                    DtVencimento_SolCx			 AS dataVencimento,
                    DtAlteracao_Solcx            AS dataSolicitacao,
                    Observacao_SolCX             AS observacao

                    FROM   SolicitacaoCaixaObra         AS Solcx
                           LEFT JOIN InsumosGeral       AS InsG
                                ON  Solcx.CodIns_SolCX = InsG.Cod_Ins
                           LEFT JOIN UnidInsumoGeral AS UInsG
                                ON  Solcx.CodIns_SolCX = UInsG.CodIns_UnIns
                                AND UInsG.Padrao_UnIns = 1
                           LEFT JOIN Pessoas           AS Pes
                                ON  Solcx.CodPes_SolCx = Pes.cod_pes
                           INNER JOIN Obras             AS obras
                                ON  Solcx.Obra_Solcx = cod_obr AND Solcx.Empresa_SolCx = Empresa_obr
                           INNER JOIN empresas          AS emp
                                ON  Solcx.Empresa_SolCx = codigo_emp
						   INNER JOIN fn_ListEmpObr('{0}', ',') as EmpObras
								ON Solcx.Empresa_SolCx = EmpObras.empresa
								and Solcx.Obra_Solcx = EmpObras.obra
                           LEFT JOIN (
                                    SELECT SUM(CASE WHEN Tipo_Cx = 'C' THEN Qtde_Cx * Preco_Cx ELSE 0 END) - SUM(CASE WHEN Tipo_Cx = 'd' THEN Qtde_Cx * Preco_Cx ELSE 0 END) AS 
                                           saldo,
                                           CodPes_Cx,
                                           Empresa_Cx,
                                           CodObr_Cx
                                    FROM   caixaObra
                                    GROUP BY
                                           CodPes_Cx,
                                           Empresa_Cx,
                                           CodObr_Cx
                                )                       AS TabSaldo
                                ON  TabSaldo.CodPes_Cx = Solcx.CodPes_SolCx
                                AND TabSaldo.Empresa_Cx = Solcx.Empresa_SolCx
                                AND TabSaldo.CodObr_Cx = Solcx.Obra_Solcx
                         WHERE Solcx.Num_Solcx = '{1}'  -- AND Solcx.Num_Solcx NOT IN (SELECT DISTINCT Num_SolCx FROM AprovacaoCaixaObra)", Replace(empresaObra, "'", "''"), Replace(codSolicitacao, "'", "''"))
    End Function

    ''' <summary>
    ''' Returns every expense row currently linked to the request through SolReembolso_Cx. The
    ''' number is an Integer, so it is concatenated into the SQL without quoting.
    ''' </summary>
    Public Function BuscarListaCaixaObraVinculadoSolicitacao(numeroSolicitacao As Integer) As List(Of CaixaObraInfo)
        Try
            Dim lista As New List(Of CaixaObraInfo)

            ' Using disposes the data object after the rows have been copied into the list.
            Using caixaObra As New CaixaObra
                lista = caixaObra.ToList(Of CaixaObraInfo)("SELECT * FROM CaixaObra WHERE SolReembolso_Cx = " & numeroSolicitacao)
            End Using

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads expense rows by number. Example: [5, 9] becomes "IN (5,9)". Numbers with no matching
    ''' row are left out of the result.
    ''' </summary>
    Public Function BuscarListaCaixaObraPorCodigo(codigos As List(Of Integer)) As List(Of CaixaObraInfo)
        Try
            Dim lista As New List(Of CaixaObraInfo)

            Using caixaObra As New CaixaObra
                Dim cods = String.Join(",", codigos.ToArray())
                lista = caixaObra.ToList(Of CaixaObraInfo)(String.Format("SELECT * FROM CaixaObra WHERE Num_Cx IN ({0})", cods))
            End Using

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
