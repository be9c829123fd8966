' Data-access layer for card payment setup. It reads and writes acquirers, their fee rows and card
' machines, merchant establishments, the payment terminals under them, the links between
' establishments and company/obra pairs, and card receipt records. Most methods build a fresh
' repository object, shape its query through Query, Joins and Where, and call Query.Load. They
' return the loaded object, its DefaultView recordset or a single value read from it. Writes go
' through Insert, Alter or Delete inside the per-thread TransactionMgr, rolling back and
' rethrowing on error, while a few deletes and updates send hand-built SQL to ExecuteSql. No state
' is kept between calls, and strings written into SQL text pass through SqlTexto.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text


''' <summary>
''' ComClass makes Visual Basic generate a COM class interface from the public members, so COM
''' callers can create this type through its implicit parameterless constructor and call its
''' methods.
''' </summary>
<ComClass()>
Public Class GerMeioPagamento

    ''' <summary>
    ''' Returns True only for a string that Uri.IsWellFormedUriString accepts as an absolute URI, so
    ''' a relative path such as "pagamentos/1" gives False. The Try wrapper turns any exception into
    ''' False as well, so callers never see an error from this check.
    ''' </summary>
    Public Function VerificaURLValida(url As String) As Boolean
        Try
            If Uri.IsWellFormedUriString(url, UriKind.Absolute) Then
                Return True
            Else
                Return False
            End If
        Catch e As Exception
            Return False
        End Try
    End Function

#Region " Estabelecimentos "

    ''' <summary>
    ''' Saves an establishment. A Num_est of 0 marks a new record and is inserted; any other value
    ''' is treated as an existing key and altered. The write runs inside the thread's transaction
    ''' manager, and on failure the bare Throw rethrows the original exception with its stack
    ''' intact.
    ''' </summary>
    Public Sub GravarEstabelecimento(ByVal InfoEstab As EstabelecimentosInfo)

        Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            trans.BeginTransaction()

            ' Zero is the only "not yet saved" marker, so a negative number goes down the Alter
            ' path, not Insert.
            If InfoEstab.Num_est = 0 Then
                obrEstabelecimento.Insert(InfoEstab)
            Else
                obrEstabelecimento.Alter(InfoEstab)
            End If

            ' Commit only runs after Insert or Alter has returned, so a failure in either skips it
            ' and reaches the rollback below.
            trans.CommitTransaction()

        Catch ex As Exception
            ' The rollback runs before the rethrow, so the thread's transaction is closed before
            ' the error leaves this method.
            trans.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Lists the establishments of one acquirer, each joined to its company, bank and checking
    ''' account to bring their descriptions along. The list is scoped either by an explicit
    ''' company/obra list or by the companies the given user has grants in. status narrows by
    ''' AtInat_est when it has a value and is ignored when it has none. The loaded repository object
    ''' itself is returned, so callers read rows through its properties and views.
    ''' </summary>
    Public Function BuscaEstabelecimentos(ByVal CodAdquirente As Byte, ByVal empresaObra As String, ByVal status As Nullable(Of Byte), usuario As String) As Repositorio.Estabelecimentos

        Try
            Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
            Dim obrEstabelecimentoObras As New Repositorio.EstabelecimentosObras()

            With obrEstabelecimento

                ' Distinct is needed because the EstabelecimentosObras and ObrUsr joins can yield
                ' one row per linked obra or per user grant. No obra column is in the result list,
                ' so those repeats are identical and collapse: an establishment linked to three
                ' obras would otherwise come back three times.
                .Query.Distinct = True

                .Query.AddResultColumn("Num_est")
                .Query.AddResultColumn("Conta_est")
                .Query.AddResultColumn("Banco_est")
                .Query.AddResultColumn("Nome_banco")
                .Query.AddResultColumn("Empresa_est")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("NumAdq_est")
                .Query.AddResultColumn("UsrCad_est")
                .Query.AddResultColumn("CodEstab_est")
                .Query.AddResultColumn("Descr_est")
                .Query.AddResultColumn("TokenIntegracao_est")
                .Query.AddResultColumn("DataCad_est")
                .Query.AddResultColumn("AtInat_est")
                .Query.AddResultColumn("Agencia_banco")
                .Query.AddResultColumn("Descri_banco")
                .Query.AddResultColumn("Tipo_banco")
                .Query.AddResultColumn("NumProduto_est")

                ' These inner joins drop establishments whose company, bank or account row is
                ' missing. Only EstabelecimentosObras is a left join, so an establishment with no
                ' obra link survives unless the EmpObras join below requires one.
                .Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").Empresa_est.JoinColumn = "Codigo_emp"

                .Joins.Add("EstabelecimentosObras", JoinParameter.enumJoinType.Left)
                .Joins("EstabelecimentosObras").Num_est.JoinColumn = "NumEst_esob"

                .Joins.Add("Bancos", JoinParameter.enumJoinType.Inner)
                .Joins("Bancos").Banco_est.JoinColumn = "Numero_banco"

                ' CCorrente is matched on company, bank and account number together, so the
                ' account must belong to the establishment's own company, not just carry the same
                ' bank and number.
                .Joins.Add("CCorrente", JoinParameter.enumJoinType.Inner)
                .Joins("CCorrente").Empresa_est.JoinColumn = "Empresa_banco"
                .Joins("CCorrente").Banco_est.JoinColumn = "Numero_banco"
                .Joins("CCorrente").Conta_est.JoinColumn = "Conta_banco"


                If Not String.IsNullOrEmpty(empresaObra) Then

                    ' The company/obra list text goes to fn_ListEmpObr with ',' as separator, and
                    ' its Empresa and Obra columns are matched against the left-joined link table.
                    ' Because this join is inner, an establishment survives only if one of its
                    ' obra links appears in the list.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & SqlTexto(empresaObra) & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                    .Joins("EmpObras").AddJoinCondition(.Joins("EstabelecimentosObras"), EstabelecimentosObras.Parameters.Empresa_esob, WhereParameter.Operand.Equal).JoinColumn = "Empresa"
                    .Joins("EmpObras").AddJoinCondition(.Joins("EstabelecimentosObras"), EstabelecimentosObras.Parameters.Obra_esob, WhereParameter.Operand.Equal).JoinColumn = "Obra"

                Else

                    ' With no explicit list, visibility falls back to the user's ObrUsr rows. The
                    ' subquery keeps only that user's grants, and Emp_uo is matched to the
                    ' establishment's company, so any company where the user holds at least one
                    ' grant is visible. The user name is written straight into the subquery text,
                    ' hence the quotes and SqlTexto.
                    .Joins.Add("SELECT * FROM ObrUsr WHERE ObrUsr.Usr_uo = '" & SqlTexto(usuario) & "'", "ObrUsr", JoinParameter.enumJoinType.Inner, True)
                    .Joins("ObrUsr").AddJoinCondition(.Joins("Estabelecimentos"), Repositorio.Estabelecimentos.Parameters.Empresa_est, WhereParameter.Operand.Equal).JoinColumn = "Emp_uo"

                End If

                ' The acquirer filter always applies. IsNothing is True for a Nullable with no
                ' value, so passing no status returns active and inactive rows alike.
                .Where.NumAdq_est.Value = CodAdquirente

                If Not IsNothing(status) Then
                    .Where.AtInat_est.Value = status
                End If

                .Query.Load()

            End With

            Return obrEstabelecimento
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes one establishment by key inside the thread transaction, rolling back and rethrowing
    ''' if Delete fails.
    ''' </summary>
    Public Sub ExcluirEstabelecimento(ByVal numEst As Integer)

        Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            trans.BeginTransaction()
            obrEstabelecimento.Delete(numEst)
            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Looks up establishments by the acquirer's own establishment code plus the acquirer number.
    ''' The same code under a different acquirer is a different row, so both filters are needed to
    ''' pin down one establishment.
    ''' </summary>
    Public Function BuscaEstabelecimento(ByVal strCodEstab As String, ByVal codAdquirente As Integer) As Repositorio.Estabelecimentos

        Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
        Try

            With obrEstabelecimento
                .Where.CodEstab_est.Value = strCodEstab
                .Where.NumAdq_est.Value = codAdquirente
                .Query.Load()
            End With

            Return obrEstabelecimento
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds an establishment, by code and acquirer, only if one of its terminals has card
    ''' receipts. The inner join keeps the establishment once per matching terminal receipt, so
    ''' RowCount can exceed one for a single establishment.
    ''' </summary>
    Public Function BuscaEstabVincPgto(NumCodEstab As String, intAdquirente As Integer) As Repositorio.Estabelecimentos

        Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
        Dim obrRecebePgto As New Repositorio.RecebePgtoCartao
        Try
            With obrEstabelecimento
                .Joins.Add("TerminaisPgto", JoinParameter.enumJoinType.Inner)
                .Joins("TerminaisPgto").Num_est.JoinColumn = "NumEst_ter"

                ' The receipt query text comes from GenerateSQL on an object with no filters set,
                ' so the derived table named RecebePgtoCartao spans the whole receipts table. Its
                ' NumTerminal_rpc must equal the terminal's Num_ter.
                .Joins.Add(obrRecebePgto.Query.GenerateSQL(), "RecebePgtoCartao", JoinParameter.enumJoinType.Inner, True)
                .Joins("RecebePgtoCartao").AddJoinCondition(.Joins("TerminaisPgto"), Repositorio.TerminaisPgto.Parameters.Num_ter, WhereParameter.Operand.Equal).JoinColumn = "NumTerminal_rpc"

                .Where.CodEstab_est.Value = NumCodEstab
                .Where.NumAdq_est.Value = intAdquirente
                .Query.Load()
            End With
            Return obrEstabelecimento
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the company's establishments that are linked to the given obra code. The company is
    ''' filtered on the establishment's own Empresa_est, while the obra code is matched on the
    ''' joined link table through a Where parameter borrowed from a second EstabelecimentosObras
    ''' object and attached with AddWhereParemeter.
    ''' </summary>
    Public Function BuscaEstabelecimento(ByVal empresa As Int16, ByVal obra As String) As Repositorio.Estabelecimentos

        Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
        Dim obrEstabelecimentoObra As New Repositorio.EstabelecimentosObras()
        Try

            With obrEstabelecimento

                .Joins.Add("EstabelecimentosObras", JoinParameter.enumJoinType.Inner)
                .Joins("EstabelecimentosObras").Num_est.JoinColumn = "NumEst_esob"

                .Where.Empresa_est.Value = empresa
                obrEstabelecimentoObra.Where.Obra_esob.Operator = WhereParameter.Operand.Equal
                obrEstabelecimentoObra.Where.Obra_esob.Value = obra
                .Query.AddWhereParemeter(obrEstabelecimentoObra.Where.Obra_esob)
                .Query.Load()
            End With

            Return obrEstabelecimento
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the integration token of the establishment that matches a terminal code, an
    ''' establishment code, a company/obra link and an acquirer all at once. Every filter has
    ''' UseParameter off and is written as literal SQL, so string values are wrapped in quotes and
    ''' passed through SqlTexto, while numbers go in as they are. The token of the first loaded row
    ''' is returned.
    ''' </summary>
    Public Function BuscaTokenInteg(ByVal codTerminal As String, ByVal codEstabelecimento As String,
                                   ByVal empresa As Integer, ByVal obra As String, ByVal codAdquirente As Integer) As String

        Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
        Dim obrTerminal As New Repositorio.TerminaisPgto()
        Dim obrAdquirente As New Repositorio.Adquirentes()
        Dim obrObras As New Repositorio.EstabelecimentosObras()
        Try

            With obrEstabelecimento
                .Query.AddResultColumn("TokenIntegracao_est")
                .Joins.Add("TerminaisPgto", JoinParameter.enumJoinType.Inner)
                .Joins("TerminaisPgto").Num_est.JoinColumn = "NumEst_ter"

                .Joins.Add("Adquirentes", JoinParameter.enumJoinType.Inner)
                .Joins("Adquirentes").NumAdq_est.JoinColumn = "Num_adq"

                .Joins.Add("EstabelecimentosObras", JoinParameter.enumJoinType.Inner)
                .Joins("EstabelecimentosObras").Num_est.JoinColumn = "NumEst_esob"


            End With

            ' The terminal, obra and acquirer conditions belong to joined tables, so they are set
            ' on other repository objects' Where parameters and attached with AddWhereParemeter.
            ' The establishment code sits on this object's own Where and needs no attaching.
            obrTerminal.Where.CodTerminal_ter.Operator = WhereParameter.Operand.Equal
            obrTerminal.Where.CodTerminal_ter.UseParameter = False
            obrTerminal.Where.CodTerminal_ter.Value = "'" & SqlTexto(codTerminal) & "'"
            obrEstabelecimento.Query.AddWhereParemeter(obrTerminal.Where.CodTerminal_ter)


            obrObras.Where.Empresa_esob.Operator = WhereParameter.Operand.Equal
            obrObras.Where.Empresa_esob.UseParameter = False
            obrObras.Where.Empresa_esob.Value = empresa
            obrEstabelecimento.Query.AddWhereParemeter(obrObras.Where.Empresa_esob)

            obrObras.Where.Obra_esob.Operator = WhereParameter.Operand.Equal
            obrObras.Where.Obra_esob.UseParameter = False
            obrObras.Where.Obra_esob.Value = "'" & SqlTexto(obra) & "'"
            obrEstabelecimento.Query.AddWhereParemeter(obrObras.Where.Obra_esob)

            obrEstabelecimento.Where.CodEstab_est.Operator = WhereParameter.Operand.Equal
            obrEstabelecimento.Where.CodEstab_est.UseParameter = False
            obrEstabelecimento.Where.CodEstab_est.Value = "'" & SqlTexto(codEstabelecimento) & "'"

            obrAdquirente.Where.Num_adq.Operator = WhereParameter.Operand.Equal
            obrAdquirente.Where.Num_adq.UseParameter = False
            obrAdquirente.Where.Num_adq.Value = codAdquirente
            obrEstabelecimento.Query.AddWhereParemeter(obrAdquirente.Where.Num_adq)

            obrEstabelecimento.Query.Load()

            Return obrEstabelecimento.TokenIntegracao_est
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the integration token for a company, obra and acquirer, optionally narrowed to one
    ''' establishment code, or String.Empty when nothing matches. The company is checked on the
    ''' establishment's Empresa_est and the obra only on the link's Obra_esob. For example, an
    ''' establishment of company 10 linked to obra "A01" under any company matches (10, "A01"). When
    ''' several establishments match, the first loaded row supplies the token.
    ''' </summary>
    Public Function BuscaTokenIntegracao(ByVal empresa As Integer, ByVal obra As String, ByVal codAdquirente As Integer,
                                         Optional ByVal codEstabelecimento As String = "") As String

        Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
        Dim obrTerminal As New Repositorio.TerminaisPgto()
        Dim obrAdquirente As New Repositorio.Adquirentes()
        Dim obrObras As New Repositorio.EstabelecimentosObras()
        Try

            With obrEstabelecimento
                .Query.AddResultColumn("TokenIntegracao_est")

                .Joins.Add("Adquirentes", JoinParameter.enumJoinType.Inner)
                .Joins("Adquirentes").NumAdq_est.JoinColumn = "Num_adq"

                .Joins.Add("EstabelecimentosObras", JoinParameter.enumJoinType.Inner)
                .Joins("EstabelecimentosObras").Num_est.JoinColumn = "NumEst_esob"


                .Where.Empresa_est.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_est.UseParameter = False
                .Where.Empresa_est.Value = empresa

                obrObras.Where.Obra_esob.Operator = WhereParameter.Operand.Equal
                obrObras.Where.Obra_esob.UseParameter = False
                obrObras.Where.Obra_esob.Value = "'" & SqlTexto(obra) & "'"
                .Query.AddWhereParemeter(obrObras.Where.Obra_esob)

                ' An empty codEstabelecimento, the default, leaves the establishment unrestricted.
                ' Nothing also compares equal to "" in Visual Basic, so it is skipped the same
                ' way.
                If codEstabelecimento <> "" Then

                    .Where.CodEstab_est.Operator = WhereParameter.Operand.Equal
                    .Where.CodEstab_est.UseParameter = False
                    .Where.CodEstab_est.Value = "'" & SqlTexto(codEstabelecimento) & "'"
                End If

                obrAdquirente.Where.Num_adq.Operator = WhereParameter.Operand.Equal
                obrAdquirente.Where.Num_adq.UseParameter = False
                obrAdquirente.Where.Num_adq.Value = codAdquirente
                .Query.AddWhereParemeter(obrAdquirente.Where.Num_adq)

                .Query.Load()

                ' RowCount guards the read, so an empty result returns String.Empty instead of
                ' reading the token of a missing row.
                If .RowCount > 0 Then
                    Return .TokenIntegracao_est
                Else
                    Return String.Empty
                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the establishment code of the first PedidosRecebimento row with this NumPedido_pr,
    ''' or String.Empty when none exists. Because the Estabelecimentos join is inner, an order whose
    ''' NumEst_pr matches no establishment also yields String.Empty.
    ''' </summary>
    Public Function BuscarCodEstabelecimentoDoPedido(ByVal numPedido As Integer) As String

        Try
            Dim obrPedidos As New Repositorio.PedidosRecebimento
            With obrPedidos

                .Query.AddResultColumn("Num_pr")
                .Query.AddResultColumn("Empresa_pr")
                .Query.AddResultColumn("Obra_pr")
                .Query.AddResultColumn("NumPedido_pr")
                .Query.AddResultColumn("CodEstab_est")
                .Query.AddResultColumn("Num_est")

                .Joins.Add("Estabelecimentos", JoinParameter.enumJoinType.Inner)
                .Joins("Estabelecimentos").NumEst_pr.JoinColumn = "Num_est"

                .Where.NumPedido_pr.Operator = WhereParameter.Operand.Equal
                .Where.NumPedido_pr.UseParameter = False
                .Where.NumPedido_pr.Value = numPedido

                .Query.Load()

                ' EOF on the default view right after Load means no row came back; otherwise the
                ' first row supplies CodEstab_est.
                If .DefaultView.EOF Then
                    Return String.Empty
                Else
                    Return .DefaultView.Fields("CodEstab_est").Value
                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Works like BuscaEstabelecimentos on its user path, but for one establishment code, with the
    ''' link table joined inner and Obra_esob and Empresa_esob selected. One row comes back per
    ''' linked obra, and establishments without links are left out. Distinct then only removes
    ''' repeats caused by several ObrUsr grants in the same company.
    ''' </summary>
    Public Function BuscaEstabelecimentosComObra(ByVal strCodEstab As String, ByVal codAdquirente As Integer,
                                                 usuario As String) As Repositorio.Estabelecimentos

        Try
            Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
            Dim obrEstabelecimentoObras As New Repositorio.EstabelecimentosObras

            With obrEstabelecimento

                .Query.Distinct = True

                .Query.AddResultColumn("Num_est")
                .Query.AddResultColumn("Conta_est")
                .Query.AddResultColumn("Banco_est")
                .Query.AddResultColumn("Nome_banco")
                .Query.AddResultColumn("Empresa_est")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("NumAdq_est")
                .Query.AddResultColumn("UsrCad_est")
                .Query.AddResultColumn("CodEstab_est")
                .Query.AddResultColumn("Descr_est")
                .Query.AddResultColumn("TokenIntegracao_est")
                .Query.AddResultColumn("DataCad_est")
                .Query.AddResultColumn("AtInat_est")
                .Query.AddResultColumn("Agencia_banco")
                .Query.AddResultColumn("Descri_banco")
                .Query.AddResultColumn("Tipo_banco")
                .Query.AddResultColumn("NumProduto_est")
                .Query.AddResultColumn("Obra_esob")
                .Query.AddResultColumn("Empresa_esob")

                .Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").Empresa_est.JoinColumn = "Codigo_emp"

                .Joins.Add("EstabelecimentosObras", JoinParameter.enumJoinType.Inner)
                .Joins("EstabelecimentosObras").Num_est.JoinColumn = "NumEst_esob"

                .Joins.Add("Bancos", JoinParameter.enumJoinType.Inner)
                .Joins("Bancos").Banco_est.JoinColumn = "Numero_banco"

                .Joins.Add("CCorrente", JoinParameter.enumJoinType.Inner)
                .Joins("CCorrente").Empresa_est.JoinColumn = "Empresa_banco"
                .Joins("CCorrente").Banco_est.JoinColumn = "Numero_banco"
                .Joins("CCorrente").Conta_est.JoinColumn = "Conta_banco"

                ' Uses the same ObrUsr visibility rule as BuscaEstabelecimentos: a row survives
                ' only when the user has a grant whose Emp_uo equals the establishment's company.
                .Joins.Add("SELECT * FROM ObrUsr WHERE ObrUsr.Usr_uo = '" & SqlTexto(usuario) & "'", "ObrUsr", JoinParameter.enumJoinType.Inner, True)
                .Joins("ObrUsr").AddJoinCondition(.Joins("Estabelecimentos"), Repositorio.Estabelecimentos.Parameters.Empresa_est, WhereParameter.Operand.Equal).JoinColumn = "Emp_uo"

                .Where.NumAdq_est.Value = codAdquirente
                .Where.CodEstab_est.Value = strCodEstab

                .Query.Load()
            End With

            Return obrEstabelecimento
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region " Terminal de Pagamentos "

    ''' <summary>
    ''' Loads one terminal by its key Num_ter, with the terminal's own descriptive columns. An
    ''' unknown number leaves the object with no rows.
    ''' </summary>
    Public Function BuscarTerminal(ByVal numTerminal As Integer) As Repositorio.TerminaisPgto

        Dim obrTerminais As New Repositorio.TerminaisPgto()
        Try

            With obrTerminais

                .Query.AddResultColumn("Num_ter")
                .Query.AddResultColumn("NumEst_ter")
                .Query.AddResultColumn("CodTerminal_ter")
                .Query.AddResultColumn("Descr_ter")
                .Query.AddResultColumn("AtInat_ter")
                .Query.AddResultColumn("DataCad_ter")
                .Query.AddResultColumn("UsrCad_ter")

                .Where.Num_ter.Value = numTerminal
                .Query.Load()

            End With

            Return obrTerminais
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the terminals of one establishment, with the establishment's description and the
    ''' company where each terminal physically sits. That company join is a left join on
    ''' EmpLocacaoFisica_ter, so a terminal without such a company still appears, with Codigo_emp
    ''' and Desc_emp empty.
    ''' </summary>
    Public Function BuscaTermVincEstabelec(ByVal numEstabelec As Integer) As Repositorio.TerminaisPgto

        Dim obrTerminais As New Repositorio.TerminaisPgto()
        Try

            With obrTerminais

                .Query.AddResultColumn("Num_ter")
                .Query.AddResultColumn("NumEst_ter")
                .Query.AddResultColumn("CodTerminal_ter")
                .Query.AddResultColumn("Descr_ter")
                .Query.AddResultColumn("AtInat_ter")
                .Query.AddResultColumn("DataCad_ter")
                .Query.AddResultColumn("UsrCad_ter")
                .Query.AddResultColumn("Descr_est")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")

                .Joins.Add("Estabelecimentos", JoinParameter.enumJoinType.Inner)
                .Joins("Estabelecimentos").NumEst_ter.JoinColumn = "Num_est"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.Left)
                .Joins("Empresas").EmpLocacaoFisica_ter.JoinColumn = "Codigo_emp"

                .Where.NumEst_ter.Value = numEstabelec
                .Query.Load()

            End With

            Return obrTerminais
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Saves a terminal by the same rule as GravarEstabelecimento: Num_ter 0 inserts and any other
    ''' value alters, inside the thread transaction, with rollback and rethrow on error.
    ''' </summary>
    Public Sub GravarTerminal(ByVal infoTerminal As TerminaisPgtoInfo)

        Dim obrTerminais As New Repositorio.TerminaisPgto()
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            trans.BeginTransaction()

            If infoTerminal.Num_ter = 0 Then
                obrTerminais.Insert(infoTerminal)
            Else
                obrTerminais.Alter(infoTerminal)
            End If

            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' True when at least one card receipt references the terminal through NumTerminal_rpc;
    ''' otherwise the inner join removes the terminal row. A terminal with 50 receipts loads 50 rows
    ''' but gives the same True.
    ''' </summary>
    Public Function ConsultaTerminalVincPgto(ByVal numTerminal As Integer) As Boolean

        Dim obrTerminais As New Repositorio.TerminaisPgto()
        Dim obrRecebePgtoCartao As New Repositorio.RecebePgtoCartao()
        Try

            With obrTerminais

                .Joins.Add("RecebePgtoCartao", JoinParameter.enumJoinType.Inner)
                .Joins("RecebePgtoCartao").Num_ter.JoinColumn = "NumTerminal_rpc"

                .Where.Num_ter.Value = numTerminal
                .Query.Load()

                If .RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the same existence test against CessaoRecebiveisGrupoCobrancaObra, matched on
    ''' NumTerminal_crgco.
    ''' </summary>
    Public Function ConsultaTerminalVincGrupoCobrancaObra(ByVal numTerminal As Integer) As Boolean

        Dim obrTerminais As New Repositorio.TerminaisPgto()

        Try
            With obrTerminais

                .Joins.Add("CessaoRecebiveisGrupoCobrancaObra", JoinParameter.enumJoinType.Inner)
                .Joins("CessaoRecebiveisGrupoCobrancaObra").Num_ter.JoinColumn = "NumTerminal_crgco"

                .Where.Num_ter.Value = numTerminal
                .Query.Load()

                If .RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes a terminal with a literal DELETE built from the integer key; an Integer cannot carry
    ''' quotes, so no escaping is used. Receipts and other links are not looked at here;
    ''' ConsultaTerminalVincPgto and ConsultaTerminalVincGrupoCobrancaObra report those.
    ''' </summary>
    Public Sub ExcluirTerminal(ByVal numTerminal As Integer)

        Dim obrTerminal As New Repositorio.TerminaisPgto()
        Dim sb As New StringBuilder()
        Try

            With sb
                .Append(" DELETE FROM TerminaisPgto ")
                .Append(" WHERE TerminaisPgto.Num_ter = " & CStr(numTerminal.ToString))
            End With

            obrTerminal.ExecuteSql(sb.ToString, , UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Checks whether a terminal code is already registered under the given establishment. The same
    ''' code under another establishment does not count.
    ''' </summary>
    Public Function ConsultaExisteTerminal(ByVal numEstabelec As Integer, ByVal codTerminal As String) As Boolean

        Dim obrTerminal As New Repositorio.TerminaisPgto()

        Try

            With obrTerminal
                .Where.NumEst_ter.Value = numEstabelec
                .Where.CodTerminal_ter.Value = codTerminal
                .Query.Load()

                If .RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds active terminals (AtInat_ter = 0) with the given code whose establishment carries the
    ''' code codEstabAdq and the acquirer number. Those establishment conditions are literal SQL on
    ''' a borrowed Estabelecimentos object, so codEstabAdq is quoted and escaped. The terminal code
    ''' on this object's own Where is set as a plain value.
    ''' </summary>
    Public Function BuscarTerminaLPorCodigo(ByVal codTerminalNTK As String, ByVal codEstabAdq As String, ByVal codAdquirente As Integer) As Repositorio.TerminaisPgto

        Dim obrTerminais As New Repositorio.TerminaisPgto()
        Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
        Try

            With obrTerminais

                .Joins.Add("Estabelecimentos", JoinParameter.enumJoinType.Inner)
                .Joins("Estabelecimentos").NumEst_ter.JoinColumn = "Num_est"

                obrEstabelecimento.Where.CodEstab_est.Operator = WhereParameter.Operand.Equal
                obrEstabelecimento.Where.CodEstab_est.UseParameter = False
                obrEstabelecimento.Where.CodEstab_est.Value = "'" & SqlTexto(codEstabAdq) & "'"
                obrEstabelecimento.Where.NumAdq_est.Operator = WhereParameter.Operand.Equal
                obrEstabelecimento.Where.NumAdq_est.UseParameter = False
                obrEstabelecimento.Where.NumAdq_est.Value = codAdquirente
                .Query.AddWhereParemeter(obrEstabelecimento.Where.CodEstab_est)
                .Query.AddWhereParemeter(obrEstabelecimento.Where.NumAdq_est)

                .Where.AtInat_ter.Value = 0
                .Where.CodTerminal_ter.Value = codTerminalNTK

                .Query.Load()
            End With

            Return obrTerminais
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds active terminals by code alone, across all establishments and acquirers, so more than
    ''' one row can come back when a code repeats.
    ''' </summary>
    Public Function BuscarTerminaLPorCodigoTerminal(ByVal codTerminal As String) As Repositorio.TerminaisPgto

        Dim obrTerminais As New Repositorio.TerminaisPgto()
        Try

            With obrTerminais

                .Where.AtInat_ter.Value = 0
                .Where.CodTerminal_ter.Value = codTerminal
                .Query.Load()

            End With

            Return obrTerminais
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Marks every terminal of an establishment inactive with a single UPDATE inside the thread
    ''' transaction. It writes AtInat_ter = 1, and the terminal searches in this class that filter
    ''' on status keep only 0. An establishment with no terminals updates nothing and still commits.
    ''' </summary>
    Public Sub InativarTerminaisPgto(ByVal numEstabelec As Integer)

        Dim obrTerminal As New Repositorio.TerminaisPgto()

        Dim sb As New StringBuilder()
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            trans.BeginTransaction()
            With sb
                .Append(" UPDATE TerminaisPgto ")
                .Append(" SET TerminaisPgto.AtInat_ter = 1 ")
                .Append(" WHERE TerminaisPgto.NumEst_ter = " & CStr(numEstabelec))
            End With

            obrTerminal.ExecuteSql(sb.ToString, , UAUADODB.CommandTypeEnum.adCmdText)
            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns, as a recordset, the account number, bank and branch of the account tied to the
    ''' terminal's establishment. The join uses account, bank and company together, so only the
    ''' account belonging to the establishment's company is found.
    ''' </summary>
    Public Function BuscaTerminalContaCorrente(ByVal numTerminal As Integer, Optional ByVal empresa As Integer = 0) As UAUADODB.Recordset

        Dim obrTerminal As New Repositorio.TerminaisPgto
        Dim obrCCorrente As New Repositorio.CCorrente
        Try

            With obrTerminal

                .Query.AddResultColumn("Conta_est")
                .Query.AddResultColumn("Banco_est")
                .Query.AddResultColumn("Agencia_banco")

                .Joins.Add("Estabelecimentos", JoinParameter.enumJoinType.Inner)
                .Joins("Estabelecimentos").NumEst_ter.JoinColumn = "Num_est"

                ' GenerateSQL runs before any filter is set on obrCCorrente, so the derived table
                ' spans every account. The optional company filter below is attached to the outer
                ' query, not placed inside this subquery.
                .Joins.Add(obrCCorrente.Query.GenerateSQL, "CCorrente", JoinParameter.enumJoinType.Inner, True)
                .Joins("CCorrente").AddJoinCondition(.Joins("Estabelecimentos"), Repositorio.Estabelecimentos.Parameters.Conta_est, WhereParameter.Operand.Equal).JoinColumn = "Conta_banco"
                .Joins("CCorrente").AddJoinCondition(.Joins("Estabelecimentos"), Repositorio.Estabelecimentos.Parameters.Banco_est, WhereParameter.Operand.Equal).JoinColumn = "Numero_banco"
                .Joins("CCorrente").AddJoinCondition(.Joins("Estabelecimentos"), Repositorio.Estabelecimentos.Parameters.Empresa_est, WhereParameter.Operand.Equal).JoinColumn = "Empresa_banco"

                ' Zero, the default, or any negative company skips the filter; a positive value
                ' must also equal the account's Empresa_banco.
                If empresa > 0 Then
                    obrCCorrente.Where.Empresa_banco.Operator = WhereParameter.Operand.Equal
                    obrCCorrente.Where.Empresa_banco.UseParameter = False
                    obrCCorrente.Where.Empresa_banco.Value = empresa
                    .Query.AddWhereParemeter(obrCCorrente.Where.Empresa_banco)
                End If

                .Where.Num_ter.Value = numTerminal
                .Query.Load()

            End With
            ' The DefaultView recordset is returned instead of the repository object, so callers
            ' read fields by name.
            Return obrTerminal.DefaultView

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists active terminals whose establishment is linked to the given company and obra,
    ''' optionally narrowed to one terminal code and/or one establishment code, and returns the
    ''' default view. Each row carries the establishment's acquirer and product numbers alongside
    ''' the terminal.
    ''' </summary>
    Public Function BuscarTerminalPorEmpresaObraDoEstabelecimento(ByVal empresa As Integer, ByVal obra As String,
                                                                  Optional codTerminal As String = "",
                                                                  Optional codEstabelimento As String = "") As UAUADODB.Recordset

        Dim obrTerminais As New Repositorio.TerminaisPgto()
        Dim obrEstabelecimentos As New Repositorio.Estabelecimentos()
        Dim obrEstabelecimentosObras As New Repositorio.EstabelecimentosObras()
        Try

            With obrTerminais

                .Query.AddResultColumn("Num_ter")
                .Query.AddResultColumn("NumEst_ter")
                .Query.AddResultColumn("CodTerminal_ter")
                .Query.AddResultColumn("Num_est")
                .Query.AddResultColumn("Descr_ter")
                .Query.AddResultColumn("CodEstab_est")
                .Query.AddResultColumn("Empresa_est")
                .Query.AddResultColumn("Obra_esob")
                .Query.AddResultColumn("NumAdq_est")
                .Query.AddResultColumn("NumProduto_est")

                .Joins.Add("Estabelecimentos", JoinParameter.enumJoinType.Inner)
                .Joins("Estabelecimentos").NumEst_ter.JoinColumn = "Num_est"

                .Joins.Add("EstabelecimentosObras", JoinParameter.enumJoinType.Inner)
                ' The link table is joined through the terminal's NumEst_ter, which equals the
                ' establishment number used by the previous join, so both joins hang off the same
                ' establishment.
                .Joins("EstabelecimentosObras").NumEst_ter.JoinColumn = "NumEst_esob"

                .Where.AtInat_ter.Value = 0

            End With

            ' An empty or Nothing code skips its filter. The terminal code sits on this object's
            ' own Where, while the establishment code needs a borrowed parameter from the joined
            ' table.
            If Not String.IsNullOrEmpty(codTerminal) Then
                obrTerminais.Where.CodTerminal_ter.Operator = WhereParameter.Operand.Equal
                obrTerminais.Where.CodTerminal_ter.UseParameter = False
                obrTerminais.Where.CodTerminal_ter.Value = "'" & SqlTexto(codTerminal) & "'"
            End If

            If Not String.IsNullOrEmpty(codEstabelimento) Then
                obrEstabelecimentos.Where.CodEstab_est.Operator = WhereParameter.Operand.Equal
                obrEstabelecimentos.Where.CodEstab_est.UseParameter = False
                obrEstabelecimentos.Where.CodEstab_est.Value = "'" & SqlTexto(codEstabelimento) & "'"
                obrTerminais.Query.AddWhereParemeter(obrEstabelecimentos.Where.CodEstab_est)
            End If

            ' Company and obra are always applied. The obra string is quoted and escaped because
            ' these parameters are written as literal SQL.
            obrEstabelecimentosObras.Where.Empresa_esob.Operator = WhereParameter.Operand.Equal
            obrEstabelecimentosObras.Where.Empresa_esob.UseParameter = False
            obrEstabelecimentosObras.Where.Empresa_esob.Value = empresa

            obrEstabelecimentosObras.Where.Obra_esob.Operator = WhereParameter.Operand.Equal
            obrEstabelecimentosObras.Where.Obra_esob.UseParameter = False
            obrEstabelecimentosObras.Where.Obra_esob.Value = "'" & SqlTexto(obra) & "'"

            obrTerminais.Query.AddWhereParemeter(obrEstabelecimentosObras.Where.Empresa_esob)
            obrTerminais.Query.AddWhereParemeter(obrEstabelecimentosObras.Where.Obra_esob)

            obrTerminais.Query.Load()

            Return obrTerminais.DefaultView
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists distinct establishments linked to the given company and obra, optionally only one
    ''' establishment code. The company/obra filter sits inside the derived EstabelecimentosObras
    ''' subquery, so the inner join keeps only establishments with such a link. The company is an
    ''' Integer and goes into the text unquoted.
    ''' </summary>
    Public Function BuscarEstabelecimento(ByVal empresa As Integer, ByVal obra As String,
                                          Optional codEstabelecimento As String = "") As UAUADODB.Recordset

        Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
        Dim obrInstanciaObra As New Repositorio.EstabelecimentosObras()
        Try
            With obrEstabelecimento
                .Query.Distinct = True
                .Query.AddResultColumn("CodEstab_est")
                .Query.AddResultColumn("Descr_est")
                .Query.AddResultColumn("Num_est")
                .Query.AddResultColumn("Empresa_est")
                .Query.AddResultColumn("Obra_esob")
                .Query.AddResultColumn("NumAdq_est")
                .Query.AddResultColumn("NumProduto_est")

                .Joins.Add("SELECT * FROM EstabelecimentosObras WHERE Empresa_esob  =  " & empresa & " And Obra_esob = '" & SqlTexto(obra) & "'",
                           "EstabelecimentosObras", JoinParameter.enumJoinType.Inner, True)
                .Joins("EstabelecimentosObras").AddJoinCondition(.Joins("Estabelecimentos"), Repositorio.Estabelecimentos.Parameters.Num_est,
                                                                WhereParameter.Operand.Equal).JoinColumn = "NumEst_esob"

                ' UseParameter is left untouched here, so the code is assigned without added
                ' quotes, unlike the literal filters elsewhere.
                If codEstabelecimento <> "" Then
                    .Where.CodEstab_est.Operator = WhereParameter.Operand.Equal
                    .Where.CodEstab_est.Value = codEstabelecimento
                End If
            End With

            obrEstabelecimento.Query.Load()

            Return obrEstabelecimento.DefaultView
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists an establishment's company/obra links with company and obra descriptions. Both joins
    ''' are inner, and Obras is matched on company and code together, so a link whose obra has no
    ''' Obras row is not listed.
    ''' </summary>
    Public Function BuscaObrasVinculadas(ByVal numEstabelec As Integer) As Repositorio.EstabelecimentosObras

        Dim obrEstabelecimentosObras As New Repositorio.EstabelecimentosObras
        Try

            With obrEstabelecimentosObras

                .Query.AddResultColumn("NumEst_esob")
                .Query.AddResultColumn("Empresa_esob")
                .Query.AddResultColumn("Obra_esob")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("DataCad_esob")
                .Query.AddResultColumn("UsrCad_esob")

                .Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").Empresa_esob.JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", JoinParameter.enumJoinType.Inner)
                .Joins("Obras").Empresa_esob.JoinColumn = "Empresa_obr"
                .Joins("Obras").Obra_esob.JoinColumn = "Cod_obr"
                .Where.NumEst_esob.Value = numEstabelec
                .Query.Load()

            End With

            Return obrEstabelecimentosObras
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes exactly one link, identified by establishment number, company and obra code
    ''' together, through a literal DELETE. Only the obra string needs escaping, since the other two
    ''' values are integers.
    ''' </summary>
    Public Sub ExcluiVinculoObraEstabelecimento(ByVal numEstabelecimentoObra As Integer, ByVal numEmpresa As Integer, ByVal obra As String)

        Dim obrEstabelecimentosObras As New Repositorio.EstabelecimentosObras()
        Dim sb As New StringBuilder()
        Try

            With sb
                .Append(" DELETE FROM EstabelecimentosObras ")
                .Append(" WHERE EstabelecimentosObras.NumEst_esob =  " & CStr(numEstabelecimentoObra.ToString) &
                        " And  EstabelecimentosObras.Empresa_esob = " & numEmpresa & "   And EstabelecimentosObras.Obra_esob = '" & SqlTexto(obra) & "'")
            End With

            obrEstabelecimentosObras.ExecuteSql(sb.ToString, , UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region " Adquirentes "

    ''' <summary>
    ''' Inserts a new acquirer inside the thread transaction. First, five optional code fields
    ''' holding an empty string are set to Nothing. Because = "" is also True for Nothing in Visual
    ''' Basic, an unset field stays Nothing and "" becomes Nothing, so both reach Insert the same
    ''' way.
    ''' </summary>
    Public Sub GravarAdquirente(ByVal infoAdquirente As AdquirentesInfo)

        Dim obrAdquirens As New Repositorio.Adquirentes()
        If infoAdquirente.CAPAluguel_adq = "" Then
            infoAdquirente.CAPAluguel_adq = Nothing
        End If
        If infoAdquirente.CodCategFinanAluguel_adq = "" Then
            infoAdquirente.CodCategFinanAluguel_adq = Nothing
        End If
        If infoAdquirente.CodCategFinanDep_adq = "" Then
            infoAdquirente.CodCategFinanDep_adq = Nothing
        End If
        If infoAdquirente.CAPAjustes_adq = "" Then
            infoAdquirente.CAPAjustes_adq = Nothing
        End If
        If infoAdquirente.CodCategFinanAjustes_adq = "" Then
            infoAdquirente.CodCategFinanAjustes_adq = Nothing
        End If
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try

            trans.BeginTransaction()
            obrAdquirens.Insert(infoAdquirente)

            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same normalisation of the five optional code fields as GravarAdquirente, then
    ''' calls Alter inside the thread transaction. There is no zero-key branch: for acquirers,
    ''' insert and update are separate methods.
    ''' </summary>
    Public Sub AtualizarAdquirente(ByVal infoAdquirente As AdquirentesInfo)

        Dim obrAdquirens As New Repositorio.Adquirentes()
        If infoAdquirente.CAPAluguel_adq = "" Then
            infoAdquirente.CAPAluguel_adq = Nothing
        End If
        If infoAdquirente.CodCategFinanAluguel_adq = "" Then
            infoAdquirente.CodCategFinanAluguel_adq = Nothing
        End If
        If infoAdquirente.CodCategFinanDep_adq = "" Then
            infoAdquirente.CodCategFinanDep_adq = Nothing
        End If
        If infoAdquirente.CAPAjustes_adq = "" Then
            infoAdquirente.CAPAjustes_adq = Nothing
        End If
        If infoAdquirente.CodCategFinanAjustes_adq = "" Then
            infoAdquirente.CodCategFinanAjustes_adq = Nothing
        End If
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try

            trans.BeginTransaction()
            obrAdquirens.Alter(infoAdquirente)

            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Loads one acquirer by primary key. No return type is declared, so callers receive an Object
    ''' and must cast it to Repositorio.Adquirentes to use its members.
    ''' </summary>
    Public Function BuscaAdquirentePorChave(ByVal numAdquirente As Integer)

        Dim obrAdquirens As New Repositorio.Adquirentes()
        Try

            obrAdquirens.LoadByPrimaryKey(numAdquirente)
            Return obrAdquirens
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads acquirers with the descriptions of their rent and adjustment CAPs, the matching
    ''' financial categories, the deposit category and the standard history. CAP and
    ''' CategoriasDeTipoDeMovimentacao are each joined twice, so each join gets its own alias, and
    ''' the result expressions use those aliases to tell the descriptions apart. All joins are left
    ''' joins, so an acquirer with blank codes still appears, with empty descriptions.
    ''' </summary>
    Public Function BuscaAdquirentes(ByVal filtraStatus As Boolean, ByVal status As Byte) As Repositorio.Adquirentes

        Dim obrAdquirens As New Repositorio.Adquirentes()
        Try

            With obrAdquirens
                .Query.AddResultExpression("[CAPAluguel].Desc_cger", "DescCapAluguel")
                .Query.AddResultExpression("[CategAluguel].Desc_cger", "DescCategAluguel")
                .Query.AddResultExpression("[CAPAjustes].Desc_cger", "DescCapAjustes")
                .Query.AddResultExpression("[CategAjustes].Desc_cger", "DescCategAjustes")
                .Query.AddResultExpression("[CategDep].Desc_cmf", "categDep")
                .Query.AddResultExpression("[HistoricoPadrao].Desc_cger")

                .Joins.Add("CAP", "CAPAluguel", JoinParameter.enumJoinType.Left)
                .Joins("CAPAluguel").CAPAluguel_adq.JoinColumn = "Codigo_cger"

                .Joins.Add("CategoriasDeTipoDeMovimentacao", "CategAluguel", JoinParameter.enumJoinType.Left)
                .Joins("CategAluguel").CodCategFinanAluguel_adq.JoinColumn = "Codigo_cger"

                .Joins.Add("CAP", "CAPAjustes", JoinParameter.enumJoinType.Left)
                .Joins("CAPAjustes").CAPAjustes_adq.JoinColumn = "Codigo_cger"

                .Joins.Add("CategoriasDeTipoDeMovimentacao", "CategAjustes", JoinParameter.enumJoinType.Left)
                .Joins("CategAjustes").CodCategFinanAjustes_adq.JoinColumn = "Codigo_cger"

                .Joins.Add("CategoriasDeMovFin", "CategDep", JoinParameter.enumJoinType.Left)
                .Joins("CategDep").CodCategFinanDep_adq.JoinColumn = "Codigo_cmf"

                .Joins.Add("HistoricoPadrao", JoinParameter.enumJoinType.Left)
                .Joins("HistoricoPadrao").HistLancPadrao_adq.JoinColumn = "Codigo_cger"

                ' With filtraStatus False every acquirer is returned and status is ignored; with
                ' True only rows whose AtInat_adq equals status are kept.
                If filtraStatus Then
                    .Where.AtInat_adq.Value = status
                End If
                .Query.Load()

            End With

            Return obrAdquirens
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes an acquirer inside the thread transaction, handing the whole info object to Delete.
    ''' Machines, fees and establishments are not looked at here; the three BuscaVinculos methods
    ''' below report those links.
    ''' </summary>
    Public Sub ExcluirAdquirente(ByVal infoAdquirente As AdquirentesInfo)

        Dim obrAdquirens As New Repositorio.Adquirentes()
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try

            trans.BeginTransaction()
            obrAdquirens.Delete(infoAdquirente)

            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the acquirer joined to each of its card machines, with all columns of both tables
    ''' and one row per machine. RowCount 0 means no machine references this acquirer.
    ''' </summary>
    Public Function BuscaVinculosAdquirentesComMaquinetas(ByVal numAdquirente As Integer) As Repositorio.Adquirentes

        Dim obrAdquirens As New Repositorio.Adquirentes()
        Try

            With obrAdquirens
                .Query.AddResultExpression("[Adquirentes].*")
                .Query.AddResultExpression("[MaquinetasCartao].*")
                .Joins.Add("MaquinetasCartao", JoinParameter.enumJoinType.Inner)
                .Joins("MaquinetasCartao").Num_adq.JoinColumn = "NumAdq_mac"

                .Where.Num_adq.Value = numAdquirente
                .Query.Load()

            End With

            Return obrAdquirens
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same shape for fee rows: one row per TaxaAdquirentes row whose NumAdq_tad is this acquirer.
    ''' </summary>
    Public Function BuscaVinculosAdquirentesComTaxas(ByVal numAdquirente As Integer) As Repositorio.Adquirentes

        Dim obrAdquirens As New Repositorio.Adquirentes()
        Try

            With obrAdquirens
                .Joins.Add("TaxaAdquirentes", JoinParameter.enumJoinType.Inner)
                .Joins("TaxaAdquirentes").Num_adq.JoinColumn = "NumAdq_tad"

                .Where.Num_adq.Value = numAdquirente
                .Query.Load()

            End With

            Return obrAdquirens
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same shape for establishments, matched on NumAdq_est.
    ''' </summary>
    Public Function BuscaVinculosAdquirentesComEstabelecimentos(ByVal numAdquirente As Integer) As Repositorio.Adquirentes

        Dim obrAdquirens As New Repositorio.Adquirentes()
        Try

            With obrAdquirens
                .Joins.Add("Estabelecimentos", JoinParameter.enumJoinType.Inner)
                .Joins("Estabelecimentos").Num_adq.JoinColumn = "NumAdq_est"

                .Where.Num_adq.Value = numAdquirente
                .Query.Load()

            End With

            Return obrAdquirens
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Num_adq with a fixed display name chosen by a CASE over the numbers 0 to 14, one row
    ''' per Adquirentes row. The names exist only in this SQL, so a new acquirer number needs a new
    ''' WHEN branch. A number outside 0..14 hits no ELSE and comes back with a NULL Descricao_adq.
    ''' </summary>
    Public Function BuscaDescricaoAdquirentes() As UAUADODB.Recordset

        Dim obrAdquirentes As New Repositorio.Adquirentes
        Dim sb As New StringBuilder
        Try
            With sb

                .Append(" SELECT Num_adq, ")
                .Append(" Case Num_adq  When 0 Then 'Rede' ")
                .Append("  When 1 Then 'Bin' ")
                .Append("  When 2 Then 'C6Pay' ")
                .Append("  When 3 Then 'Cielo' ")
                .Append("  When 4 Then 'CredSystem' ")
                .Append("  When 5 Then 'Getnet' ")
                .Append("  When 6 Then 'Global Payments' ")
                .Append("  When 7 Then 'Libercard' ")
                .Append("  When 8 Then 'Mercado Pago' ")
                .Append("  When 9 Then 'PagSeguro' ")
                .Append("  When 10 Then 'PicPay' ")
                .Append("  When 11 Then 'RV' ")
                .Append("  When 12 Then 'SafraPay' ")
                .Append("  When 13 Then 'Stone' ")
                .Append("  When 14 Then 'Vero' ")
                .Append(" END As Descricao_adq ")


                .Append(" FROM Adquirentes ")

            End With

            Return obrAdquirentes.LoadSqlRecordset(sb.ToString, , UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks the current record of rsAux for the four codes needed to settle machine rents and
    ''' adjustments; an empty recordset passes with Sucesso True. Appending "" turns a Null field
    ''' value into an empty string, so NULL and blank both count as missing. Each failing check
    ''' assigns Mensagem rather than appending, so with several gaps the text of the last failing
    ''' check is the one returned.
    ''' </summary>
    Public Function ValidarDadosObrigatorioAdquirentes(rsAux As UAUADODB.Recordset) As ResultadoExecucao

        Dim obrAdquirens As New Repositorio.Adquirentes()
        Dim resultado As New ResultadoExecucao()
        Try
            resultado.Sucesso = True
            If Not rsAux.EOF Then
                If rsAux.Fields("CAPAluguel_adq").Value & "" = "" Then
                    resultado.Mensagem =
                    "O cap é obrigatório para realizar a baixa dos aluguéis das maquinetas!" & ControlChars.NewLine & "Acesse o menu Vendas ou Shopping - Meios de pagamento com cartão, clique na visão adquirentes para realizar o cadastro do cap!" & ControlChars.NewLine
                    resultado.Sucesso = False
                End If
                If rsAux.Fields("CodCategFinanAluguel_adq").Value & "" = "" Then
                    resultado.Mensagem =
                           "A categoria de movimentação financeira é obrigatório para realizar a baixa dos aluguéis das maquinetas!" & ControlChars.NewLine & "Acesse o menu Vendas ou Shopping - Meios de pagamento com cartão, clique na visão adquirentes para realizar o cadastro da categoria de movimentação financeira!" & ControlChars.NewLine
                    resultado.Sucesso = False
                End If

                If rsAux.Fields("CAPAjustes_adq").Value & "" = "" Then

                    resultado.Mensagem =
                          "O cap é obrigatório para realizar a baixa dos ajustes e desagendamentos!" & ControlChars.NewLine & "Acesse o menu Vendas ou Shopping - Meios de pagamento com cartão, clique na visão adquirentes para realizar o cadastro do cap!" & ControlChars.NewLine
                    resultado.Sucesso = False
                End If
                If rsAux.Fields("CodCategFinanAjustes_adq").Value & "" = "" Then

                    resultado.Mensagem =
                         "A categoria de movimentação financeira é obrigatória para realizar a baixa dos ajustes e desagendamentos!" & ControlChars.NewLine & "Acesse o menu Vendas ou Shopping - Meios de pagamento com cartão, clique na visão adquirentes para realizar o cadastro da categoria de movimentação financeira!" & ControlChars.NewLine
                    resultado.Sucesso = False
                End If
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks whether a machine code already exists for the acquirer. The same code under another
    ''' acquirer does not count.
    ''' </summary>
    Public Function ConsultaExisteMaquineta(ByVal numAdquirente As Integer, ByVal codMaquineta As String) As Boolean

        Dim obrMaquineta As New Repositorio.MaquinetasCartao()
        Try

            With obrMaquineta

                .Where.NumAdq_mac.Value = numAdquirente
                .Where.CodMaqAdq_mac.Value = codMaquineta
                .Query.Load()

                If .RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes a card machine by its Num_mac key through a literal DELETE; the key is an Integer,
    ''' so nothing needs escaping.
    ''' </summary>
    Public Sub ExcluirMaquineta(ByVal numMaquineta As Integer)

        Dim obrMaquinetasCartao As New Repositorio.MaquinetasCartao
        Dim strSelect As New StringBuilder()
        Try
            With strSelect

                .Append(" DELETE FROM MaquinetasCartao ")
                .Append(" WHERE MaquinetasCartao.Num_mac = " & CStr(numMaquineta.ToString))

            End With

            obrMaquinetasCartao.ExecuteSql(strSelect.ToString(), , UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Saves a machine: Num_mac 0 inserts and any other value alters, inside the thread
    ''' transaction. The manager is fetched through the trans variable itself, but
    ''' ThreadTransactionMgr is a shared member, so Visual Basic does not evaluate the still-empty
    ''' variable.
    ''' </summary>
    Public Sub GravarMaquineta(ByVal oMaquinetasCartaoInfo As Repositorio.MaquinetasCartaoInfo)

        Dim obrMaquineta As New Repositorio.MaquinetasCartao()
        Dim trans As TransactionMgr = trans.ThreadTransactionMgr()
        Try
            trans.BeginTransaction()

            If oMaquinetasCartaoInfo.Num_mac = 0 Then
                obrMaquineta.Insert(oMaquinetasCartaoInfo)
            Else
                obrMaquineta.Alter(oMaquinetasCartaoInfo)
            End If

            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Saves a fee row: Num_tad 0 inserts and any other value alters, inside the thread
    ''' transaction.
    ''' </summary>
    Public Sub GravarTaxaAdquirentes(ByVal InfoTaxa As TaxaAdquirentesInfo)

        Dim obrTaxaAdquirentes As New Repositorio.TaxaAdquirentes()
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            trans.BeginTransaction()

            If InfoTaxa.Num_tad = 0 Then
                obrTaxaAdquirentes.Insert(InfoTaxa)
            Else
                obrTaxaAdquirentes.Alter(InfoTaxa)
            End If

            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads one fee row by key. No return type is declared, so the result arrives as Object.
    ''' </summary>
    Public Function BuscaTaxaAdquirente(ByVal numTaxa As Integer)

        Dim obrTaxaAdquirentes As New Repositorio.TaxaAdquirentes()
        Try

            obrTaxaAdquirentes.LoadByPrimaryKey(numTaxa)
            Return obrTaxaAdquirentes
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Lists an acquirer's fee rows with the descriptions of their financial category and CAP. Both
    ''' joins are inner, so a fee row lacking either is not listed.
    ''' </summary>
    Public Function BuscaTaxaProrAdquirente(ByVal numAdquirente As Integer) As Repositorio.TaxaAdquirentes
        Dim obrTaxas As New Repositorio.TaxaAdquirentes()
        Try

            With obrTaxas

                .Query.AddResultExpression("[CategoriasDeTipoDeMovimentacao].Desc_cger", "Desc_Categ")
                .Query.AddResultExpression("[Cap].Desc_cger", "Desc_cap")

                .Joins.Add("Adquirentes", JoinParameter.enumJoinType.Inner)
                .Joins("Adquirentes").NumAdq_tad.JoinColumn = "Num_adq"

                .Joins.Add("CategoriasDeTipoDeMovimentacao", JoinParameter.enumJoinType.Inner)
                .Joins("CategoriasDeTipoDeMovimentacao").CodCategFinan_tad.JoinColumn = "Codigo_cger"

                .Joins.Add("CAP", JoinParameter.enumJoinType.Inner)
                .Joins("CAP").CAPTarifa_tad.JoinColumn = "Codigo_cger"

                .Where.NumAdq_tad.Value = numAdquirente
                .Query.Load()

            End With

            Return obrTaxas
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Picks the fee rows for an acquirer, card brand, modality and installment count. Rows for the
    ''' given brand and generic rows with brand 0 both qualify. Modality 0 asks only for rows with
    ''' modality 0 and no installment count. Any other modality matches every non-zero modality row
    ''' of the given movement type, whatever its exact modality number.
    ''' </summary>
    Public Function BuscaTaxaAdquirente(ByVal numAdquirente As Integer, ByVal codBandeira As Integer,
                                        ByVal codModalidade As Integer, ByVal numParcela As Integer, tipoBaixaTaxa As Integer) As Repositorio.TaxaAdquirentes

        Dim obrTaxaAdquirentes As New Repositorio.TaxaAdquirentes()
        Try

            With obrTaxaAdquirentes
                .Where.NumAdq_tad.Value = numAdquirente

                ' The brand test is wrapped in parentheses and joined by AND, so it reads
                ' "acquirer AND (brand = codBandeira OR brand = 0)"; without them the OR would
                ' bind to neighbouring conditions.
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, "CodBandeira_tad", System.Data.SqlDbType.Int, WhereParameter.Operand.Equal, codBandeira)
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, "CodBandeira_tad", System.Data.SqlDbType.Int, WhereParameter.Operand.Equal, 0)
                .Query.CloseParenthesis()

                If codModalidade = 0 Then
                    .Where.NumModalidade_tad.Value = codModalidade
                    .Where.NumParcelas_tad.Operator = WhereParameter.Operand.IsNull
                    .Where.NumParcelas_tad.Value = WhereParameter.Operand.IsNull
                Else
                    .Where.NumModalidade_tad.Operator = WhereParameter.Operand.Different
                    .Where.NumModalidade_tad.Value = 0
                    .Where.TipoMovimentacao_tad.Value = tipoBaixaTaxa
                    ' With a positive numParcela, NumParcelas_tad must be at least numParcela
                    ' (GreaterThan numParcela - 1). With zero or a negative value, only rows
                    ' without an installment count match.
                    If numParcela > 0 Then
                        ' Example: numParcela 3 gives NumParcelas_tad > 2, so rows for 3, 6 or 12
                        ' installments match, while a row for 2 does not.
                        .Where.NumParcelas_tad.Operator = WhereParameter.Operand.GreaterThan
                        .Where.NumParcelas_tad.Value = numParcela - 1
                    Else
                        .Where.NumParcelas_tad.Operator = WhereParameter.Operand.IsNull
                        .Where.NumParcelas_tad.Value = WhereParameter.Operand.IsNull
                    End If
                End If

                ' Sorting brand numbers in descending order puts the specific brand first: for
                ' brand 4, a row with 4 comes before the generic row with 0, so a caller reading
                ' the first row gets the brand-specific entry when one exists.
                .Query.AddOrderBy("CodBandeira_tad", WhereParameter.Dir.DESC)
                .Query.Load()

                ' If no row covers the installment count, the query runs again for non-zero
                ' modality rows with no installment count. Only the acquirer, modality and
                ' installment conditions are reassigned before this load; the brand group and the
                ' TipoMovimentacao_tad condition are left as they were. With numParcela 0 or less
                ' this step is skipped, since the first query already asked for rows without an
                ' installment count.
                If .DefaultView.EOF AndAlso numParcela > 0 Then
                    .Where.NumAdq_tad.Value = numAdquirente
                    .Where.NumModalidade_tad.Operator = WhereParameter.Operand.Different
                    .Where.NumModalidade_tad.Value = 0
                    .Where.NumParcelas_tad.Operator = WhereParameter.Operand.IsNull
                    .Where.NumParcelas_tad.Value = WhereParameter.Operand.IsNull
                    .Query.Load()
                End If

            End With

            Return obrTaxaAdquirentes
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes one fee row by key inside the thread transaction.
    ''' </summary>
    Public Sub ExcluirTaxaAdquirente(ByVal numTaxa As Integer)

        Dim obrTaxaAdquirentes As New Repositorio.TaxaAdquirentes()
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            trans.BeginTransaction()

            obrTaxaAdquirentes.Delete(numTaxa)

            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try

    End Sub

#End Region

#Region " Vinculo de obras com estabelecimento "

    ''' <summary>
    ''' Inserts one establishment/obra link inside the thread transaction. It does no duplicate
    ''' check of its own; ConsultaExisteObraVinculadaAoEstabelecimento can answer that beforehand.
    ''' </summary>
    Public Sub VinculaObrasAoEstabelecimento(ByVal infoestabelecimentosObras As EstabelecimentosObrasInfo)

        Dim obrEstabelecimentoObras As New Repositorio.EstabelecimentosObras()
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try

            trans.BeginTransaction()
            obrEstabelecimentoObras.Insert(infoestabelecimentosObras)
            trans.CommitTransaction()

        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' True when the exact link of establishment, company and obra code already exists.
    ''' </summary>
    Public Function ConsultaExisteObraVinculadaAoEstabelecimento(ByVal numEstabelec As Integer, ByVal empresa As Integer, ByVal codObra As String) As Boolean

        Dim obrEstabelecimentoObras As New Repositorio.EstabelecimentosObras()


        Try

            With obrEstabelecimentoObras
                .Where.NumEst_esob.Value = numEstabelec
                .Where.Empresa_esob.Value = empresa
                .Where.Obra_esob.Value = codObra
                .Query.Load()
                If .RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Decides whether one company link may be removed from an establishment. It loads the
    ''' establishment to learn its own company, then returns True when that company still has more
    ''' than one obra link, or when the company passed in is a different one. Example: an
    ''' establishment of company 10 with links (10,"A") and (20,"B") gives True for empresa 20 and
    ''' False for empresa 10.
    ''' </summary>
    Public Function ConsultaSePodeExcluirVinculoObras(ByVal numEstabelec As Integer, ByVal empresa As Integer) As Boolean

        Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
        Try

            With obrEstabelecimento
                .Where.Num_est.Value = numEstabelec
                .Query.Load()

                ' The count uses the establishment's own Empresa_est, not the empresa argument, so
                ' the argument only matters in the second test.
                If RetornaQuantidadeDeEstabelecimentoObrasEmpresa(.Empresa_est, numEstabelec) > 1 Then
                    Return True
                ElseIf empresa <> .Empresa_est Then
                    Return True
                Else
                    Return False
                End If
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Counts the link rows of an establishment for one company; RowCount is returned directly, and
    ''' an empty result gives 0.
    ''' </summary>
    Public Function RetornaQuantidadeDeEstabelecimentoObrasEmpresa(ByVal empresa As Integer, ByVal numEstabelec As Integer) As Integer

        Dim obrEstabelecimentosObras As New Repositorio.EstabelecimentosObras()
        Try

            With obrEstabelecimentosObras
                .Where.NumEst_esob.Value = numEstabelec
                .Where.Empresa_esob.Value = empresa
                .Query.Load()
                If .RowCount > 0 Then
                    Return .RowCount
                Else
                    Return 0
                End If
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region " Gera separação "

    ''' <summary>
    ''' Returns a card receipt, chosen by receipt number, type and company, with its establishment
    ''' code, acquirer, obra and terminal code. The query runs receipt to terminal to establishment
    ''' to obra links, and the links are not restricted to the receipt's company. A receipt whose
    ''' establishment has three obra links therefore comes back as three rows differing only in
    ''' Obra_esob.
    ''' </summary>
    Public Function BuscaDadosRecebePgtoCartaoPorChave(ByVal numeroReceb As Integer, ByVal tipo As String,
                                                       ByVal empresa As Integer) As UAUADODB.Recordset
        Dim obrRecebePgto As New Repositorio.RecebePgtoCartao()
        Dim sb As New StringBuilder
        Try
            With sb

                .Append(" Select RecebePgtoCartao.*, ")

                .Append("   [CodEstab_est], ")
                .Append("   [NumAdq_est], ")
                .Append("   [Obra_esob], ")
                .Append("   [CodTerminal_ter] ")

                .Append(" From RecebePgtoCartao ")

                .Append("     INNER Join [TerminaisPgto]  AS [TerminaisPgto] ")
                .Append("       On  [RecebePgtoCartao].[NumTerminal_rpc] = [TerminaisPgto].[Num_ter] ")

                .Append("     INNER Join dbo.Estabelecimentos AS e ")
                .Append("       On e.Num_est = [TerminaisPgto].NumEst_ter ")
                .Append("      INNER Join [EstabelecimentosObras] AS [EstabelecimentosObras]")
                .Append("        On [EstabelecimentosObras].[NumEst_esob] = e.Num_est")

                ' Numbers go in through CStr, and the type text is quoted and escaped by SqlTexto,
                ' because the whole statement is plain text handed to LoadSqlRecordset.
                .Append(" WHERE  [RecebePgtoCartao].[NumReceb_rpc] = " & CStr(numeroReceb) & "")
                .Append(" And [RecebePgtoCartao].[Tipo_rpc] =   '" & SqlTexto(tipo) & "'")
                .Append(" And [RecebePgtoCartao].[Empresa_rpc] = " & CStr(empresa) & "")
            End With
            Return obrRecebePgto.LoadSqlRecordset(sb.ToString(), , UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the same columns as BuscaDadosRecebePgtoCartaoPorChave, but the obra links are
    ''' limited to the receipt's own company. The receipt must also match the reference number, NSU
    ''' and authorization code. Example: with links (10,"A") and (20,"B") and a receipt of company
    ''' 10, only the "A" row is returned.
    ''' </summary>
    Public Function BuscaDadosRecebePgtoCartao(ByVal numeroReceb As Integer, ByVal tipo As String,
                                               ByVal empresa As Integer, ByVal numReferencia As String,
                                               ByVal numNSU As String, ByVal codAutorizacao As String) As UAUADODB.Recordset
        Dim obrRecebePgto As New Repositorio.RecebePgtoCartao()
        Dim sb As New StringBuilder
        Try
            With sb

                .Append(" Select RecebePgtoCartao.*, ")

                .Append("   [CodEstab_est], ")
                .Append("   [NumAdq_est], ")
                .Append("   [Obra_esob], ")
                .Append("   [CodTerminal_ter] ")

                .Append(" From RecebePgtoCartao ")

                .Append("     INNER Join [TerminaisPgto]  AS [TerminaisPgto] ")
                .Append("       On  [RecebePgtoCartao].[NumTerminal_rpc] = [TerminaisPgto].[Num_ter] ")

                .Append("     INNER Join dbo.Estabelecimentos AS e ")
                .Append("       On e.Num_est = [TerminaisPgto].NumEst_ter ")

                .Append("      INNER Join [EstabelecimentosObras] AS [EstabelecimentosObras]")
                .Append("        On EstabelecimentosObras.NumEst_esob = e.Num_est")
                .Append("        and EstabelecimentosObras.Empresa_esob = RecebePgtoCartao.Empresa_rpc")
                .Append(" WHERE  [RecebePgtoCartao].[NumReceb_rpc] = " & CStr(numeroReceb) & "")
                .Append(" And [RecebePgtoCartao].[Tipo_rpc] =   '" & SqlTexto(tipo) & "'")
                .Append(" And [RecebePgtoCartao].[Empresa_rpc] = " & CStr(empresa) & "")
                .Append(" And [RecebePgtoCartao].[NumReferencia_rpc] =   '" & SqlTexto(numReferencia) & "'")
                .Append(" And [RecebePgtoCartao].[NSU_rpc] =   '" & SqlTexto(numNSU) & "'")
                .Append(" And [RecebePgtoCartao].[CodAutorizacao_rpc] =  '" & SqlTexto(codAutorizacao) & "'")

            End With
            Return obrRecebePgto.LoadSqlRecordset(sb.ToString(), , UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the NSU, reference number and authorization code of the card receipts of one
    ''' installment, selected by company, receipt number, type and NumCont. RecebePgto and
    ''' RecebePgtoCartao are joined on all four keys. These three columns are the same values
    ''' BuscaDadosRecebePgtoCartao and BuscaDadosRecebePgtoCartaoRecebePgtoDiv take as filters.
    ''' </summary>
    Public Function BuscaDadosAdquirenteRecebePgtoCartao(ByVal numeroReceb As Integer, ByVal tipo As String, ByVal empresa As Integer, ByVal numeroCont As Integer) As UAUADODB.Recordset
        Dim obrRecebePgto As New Repositorio.RecebePgtoCartao()
        Dim sb As New StringBuilder
        Try
            With sb
                .Append("  Select  RecebePgtoCartao.NSU_rpc, ")
                .Append("  RecebePgtoCartao.NumReferencia_rpc, ")
                .Append("  RecebePgtoCartao.CodAutorizacao_rpc ")

                .Append(" From RecebePgto ")
                .Append("        INNER Join RecebePgtoCartao ")
                .Append("             On  Empresa_rpc = RecebePgto.Empresa_rpg ")
                .Append("             And NumReceb_rpc = RecebePgto.NumReceb_Rpg ")
                .Append("             And Tipo_rpc = RecebePgto.Tipo_Rpg ")
                .Append("             And NumCont_rpc = RecebePgto.NumCont_Rpg ")
                .Append("       WHERE  Empresa_rpg = " & CStr(empresa) & "")
                .Append("       And NumReceb_Rpg =  " & CStr(numeroReceb) & "")
                .Append("       And Tipo_Rpg  =   '" & SqlTexto(tipo) & "'")
                .Append("       And NumCont_rpc =" & CStr(numeroCont) & "")
            End With
            Return obrRecebePgto.LoadSqlRecordset(sb.ToString(), , UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region " Recebimento de pedidos"

    ''' <summary>
    ''' True when the company holds an account with that bank number and account number; all three
    ''' must match.
    ''' </summary>
    Public Function ConsultaExisteContaBancaria(ByVal codEmpresa As Integer, ByVal numBanco As Integer, ByVal numConta As String) As Boolean

        Dim obrCCorrente As New Repositorio.CCorrente()
        Try

            With obrCCorrente

                .Where.Numero_banco.Value = numBanco
                .Where.Conta_banco.Value = numConta
                .Where.Empresa_banco.Value = codEmpresa
                .Query.Load()

                If .RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when the terminal's establishment has at least one obra link for the given company. The
    ''' company is filtered on the link table through a borrowed parameter, and several links of
    ''' that company still give True.
    ''' </summary>
    Public Function VerificaEmpresaVinculoTerminal(ByVal codEmpresa As Integer, ByVal numTerminal As Integer) As Boolean

        Dim obrTerminal As New Repositorio.TerminaisPgto()
        Dim obrEstabelecimentoObra As New Repositorio.EstabelecimentosObras()
        Try

            With obrTerminal

                .Joins.Add("Estabelecimentos", JoinParameter.enumJoinType.Inner)
                .Joins("Estabelecimentos").NumEst_ter.JoinColumn = "Num_est"

                .Joins.Add("EstabelecimentosObras", JoinParameter.enumJoinType.Inner)
                .Joins("EstabelecimentosObras").NumEst_ter.JoinColumn = "NumEst_esob"

                obrEstabelecimentoObra.Where.Empresa_esob.Operator = WhereParameter.Operand.Equal
                obrEstabelecimentoObra.Where.Empresa_esob.UseParameter = False
                obrEstabelecimentoObra.Where.Empresa_esob.Value = codEmpresa
                .Query.AddWhereParemeter(obrEstabelecimentoObra.Where.Empresa_esob)

                .Where.Num_ter.Value = numTerminal
                .Query.Load()

            End With

            If obrTerminal.RowCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per obra link for an establishment code and acquirer, with the establishment
    ''' fields plus the link's company and obra. There are no bank, company or user joins here, so
    ''' no description columns and no visibility filter apply.
    ''' </summary>
    Public Function BuscaEstabelecimentosObrasVinculadas(ByVal strCodEstab As String, ByVal codAdquirente As Integer) As Repositorio.Estabelecimentos

        Try
            Dim obrEstabelecimento As New Repositorio.Estabelecimentos()
            Dim obrEstabelecimentoObras As New Repositorio.EstabelecimentosObras

            With obrEstabelecimento

                .Query.AddResultColumn("Num_est")
                .Query.AddResultColumn("Conta_est")
                .Query.AddResultColumn("Banco_est")
                .Query.AddResultColumn("Empresa_est")
                .Query.AddResultColumn("NumAdq_est")
                .Query.AddResultColumn("UsrCad_est")
                .Query.AddResultColumn("CodEstab_est")
                .Query.AddResultColumn("Descr_est")
                .Query.AddResultColumn("TokenIntegracao_est")
                .Query.AddResultColumn("DataCad_est")
                .Query.AddResultColumn("AtInat_est")
                .Query.AddResultColumn("NumProduto_est")
                .Query.AddResultColumn("Obra_esob")
                .Query.AddResultColumn("Empresa_esob")


                .Joins.Add("EstabelecimentosObras", JoinParameter.enumJoinType.Inner)
                .Joins("EstabelecimentosObras").Num_est.JoinColumn = "NumEst_esob"

                .Where.NumAdq_est.Value = codAdquirente
                .Where.CodEstab_est.Value = strCodEstab

                .Query.Load()

            End With

            Return obrEstabelecimento
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the distinct companies linked to an establishment. The string argument is compared
    ''' with NumEst_esob, the establishment number, and Distinct leaves one row per company even
    ''' when that company has several obra links there.
    ''' </summary>
    Public Function BuscaCodigoEmpresaEstabelecimentosObras(ByVal strCodEstab As String) As Repositorio.EstabelecimentosObras

        Try
            Dim obrEstabelecimentosObras As New Repositorio.EstabelecimentosObras()
            obrEstabelecimentosObras.Query.Distinct = True

            obrEstabelecimentosObras.Query.AddResultColumn("Empresa_esob")
            obrEstabelecimentosObras.Where.NumEst_esob.Value = strCodEstab
            obrEstabelecimentosObras.Query.Load()

            Return obrEstabelecimentosObras
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses the same filters as BuscaDadosRecebePgtoCartao, but takes the obra from the receipt's
    ''' RecebePgtoDiv rows instead of the establishment's links. It is aliased as Obra_esob so both
    ''' queries expose the same column names. RecebePgtoDiv is matched on company, receipt number
    ''' and NumCont, so one row comes back per matching division row.
    ''' </summary>
    Public Function BuscaDadosRecebePgtoCartaoRecebePgtoDiv(ByVal numeroReceb As Integer, ByVal tipo As String, ByVal empresa As Integer, ByVal numReferencia As String,
                                                            ByVal numNSU As String, ByVal codAutorizacao As String) As UAUADODB.Recordset
        Dim obrRecebePgto As New Repositorio.RecebePgtoCartao()
        Dim sb As New StringBuilder
        Try
            With sb

                .Append(" SELECT RecebePgtoCartao.*, ")
                .Append("        [CodEstab_est], ")
                .Append("        [NumAdq_est], ")
                .Append("        RecebePgtoDiv.Obra_Rpd as Obra_esob, ")
                .Append("        [CodTerminal_ter] ")

                .Append(" FROM RecebePgtoCartao ")
                .Append("     INNER JOIN [TerminaisPgto] AS [TerminaisPgto] ")
                .Append("         ON [RecebePgtoCartao].[NumTerminal_rpc] = [TerminaisPgto].[Num_ter] ")
                .Append("     INNER JOIN dbo.Estabelecimentos AS e ")
                .Append("         ON e.Num_est = [TerminaisPgto].NumEst_ter ")
                .Append("     INNER JOIN RecebePgtoDiv ")
                .Append("         ON RecebePgtoDiv.Empresa_Rpd = [RecebePgtoCartao].[Empresa_rpc] ")
                .Append("        AND RecebePgtoDiv.NumReceb_Rpd = [RecebePgtoCartao].[NumReceb_rpc] ")
                .Append("        AND RecebePgtoDiv.NumCont_Rpd = RecebePgtoCartao.NumCont_rpc ")

                .Append(" WHERE  [RecebePgtoCartao].[NumReceb_rpc] = " & CStr(numeroReceb) & "")
                .Append(" And [RecebePgtoCartao].[Tipo_rpc] =   '" & SqlTexto(tipo) & "'")
                .Append(" And [RecebePgtoCartao].[Empresa_rpc] = " & CStr(empresa) & "")
                .Append(" And [RecebePgtoCartao].[NumReferencia_rpc] =   '" & SqlTexto(numReferencia) & "'")
                .Append(" And [RecebePgtoCartao].[NSU_rpc] =   '" & SqlTexto(numNSU) & "'")
                .Append(" And [RecebePgtoCartao].[CodAutorizacao_rpc] =  '" & SqlTexto(codAutorizacao) & "'")

            End With
            Return obrRecebePgto.LoadSqlRecordset(sb.ToString(), , UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Doubles each single quote so a string can sit inside a SQL literal: d'agua becomes d''agua.
    ''' Callers still add the surrounding quotes themselves.
    ''' </summary>
    Private Shared Function SqlTexto(ByVal valor As String) As String
        Return Replace(valor, "'", "''")
    End Function

End Class
