' Keeps cash entries of a work (CaixaObra rows) for one supplier: it reads them, builds the
' statement SQL, totals a balance and validates inserts, changes and deletions. Reads filter by
' the supplier and by one company/work pair, unless a list string is given; the list is expanded
' by fn_ListEmpObr and joined in place of that pair. Each write goes through a private Valida
' method first, and the write runs only when that method's ResultadoExecucao reports success. Each
' validator returns on the first rule that fails, so the order of its checks decides which message
' the caller sees. Apart from a disposal flag, the class holds no state between calls.
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public members to COM clients, so changing their names or signatures
''' affects callers outside .NET.
''' </summary>
<ComClass()>
Public Class GerCaixaObra : Implements IDisposable
    ''' <summary>
    ''' Only the Dispose methods read or set this flag.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Returns a loaded repository of matching entries with display columns added. A positive
    ''' codigoCaixa narrows the result to that entry number. Zero, the default, or a negative value
    ''' loads every entry that matches the other filters.
    ''' </summary>
    Public Function ConsultarCaixaObraFornecedor(empresa As Integer, obra As String, codigoFornecedor As Integer, _
                                           Optional codigoCaixa As Integer = 0, Optional empresasObras As String = "") As Repositorio.CaixaObra

        Try
            Dim ocaixaObra As New Repositorio.CaixaObra

            With ocaixaObra
                .Query.Distinct = True
                ' DISTINCT keeps the joins from repeating a row. Total is computed per row in SQL:
                ' a quantity of 2 at 10.50 gives 21.00.
                .Query.AddResultExpression("CaixaObra.*")
                .Query.AddResultExpression("Qtde_cx * Preco_cx", "Total")

                .Query.AddResultColumn("Descr_ins", "DescricaoInsumo")
                .Query.AddResultColumn("Desc_emp", "DescricaoEmpresa")
                .Query.AddResultColumn("Descr_obr", "DescricaoObra")
                .Query.AddResultColumn("CategoriasDeInsumo.Desc_cger", "CategoriaInsumo")
                .Query.AddResultColumn("CAP.Desc_cger", "DescricaoCAP")

                ' Each join names a CaixaObra column and the column it must equal in the joined
                ' table: here Empresa_Cx = Empresas.Codigo_emp, the same link the statement query
                ' writes by hand.
                .Joins.Add("Empresas")
                .Joins("Empresas").Empresa_Cx.JoinColumn = "Codigo_emp"

                ' Obras is matched on both the work code and the company, as in the statement
                ' query, so a work code is never taken from another company.
                .Joins.Add("Obras")
                .Joins("Obras").CodObr_Cx.JoinColumn = "Cod_obr"
                .Joins("Obras").Empresa_Cx.JoinColumn = "Empresa_obr"

                If Not String.IsNullOrEmpty(empresasObras) Then
                    ' Single quotes in the list are doubled before it is placed inside the SQL
                    ' literal. The second argument passes a comma as the separator. The join is
                    ' INNER, so only entries whose company and work appear in the list survive.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresasObras, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.INNER, True)
                    ' Links the Empresa and Obra columns of the function result back to the
                    ' CaixaObra table.
                    .Joins("EmpObras").AddJoinCondition(.Joins("CaixaObra"), Repositorio.CaixaObra.Parameters.Empresa_Cx, WhereParameter.Operand.Equal).JoinColumn = "Empresa"
                    .Joins("EmpObras").AddJoinCondition(.Joins("CaixaObra"), Repositorio.CaixaObra.Parameters.CodObr_Cx, WhereParameter.Operand.Equal).JoinColumn = "Obra"
                End If

                .Joins.Add("InsumosGeral")
                .Joins("InsumosGeral").CodIns_Cx.JoinColumn = "Cod_ins"

                ' These are LEFT joins, so an entry with no CAP or category code is still
                ' returned, with a null description.
                .Joins.Add("CAP", JoinParameter.enumJoinType.LEFT)
                .Joins("CAP").Cap_Cx.JoinColumn = "Codigo_cger"

                .Joins.Add("CategoriasDeInsumo", JoinParameter.enumJoinType.LEFT)
                .Joins("CategoriasDeInsumo").CatIns_Cx.JoinColumn = "Codigo_cger"

                ' The supplier filter is applied on every call.
                .Where.CodPes_Cx.Value = codigoFornecedor

                ' When a list is given, the empresa and obra arguments are ignored and the list
                ' join does the filtering.
                If String.IsNullOrEmpty(empresasObras) Then
                    .Where.Empresa_Cx.Value = empresa
                    .Where.CodObr_Cx.Value = obra
                End If

                If codigoCaixa > 0 Then .Where.Num_Cx.Value = codigoCaixa

                ' Load runs the query and joins every filter set above with AND.
                .Query.Load("AND")
            End With

            Return ocaixaObra
        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Loads a single entry by its key. The repository is returned whatever the load found, so
    ''' callers check RowCount, as InsereAlteraCaixaObra does.
    ''' </summary>
    Public Function ConsultarPorChave(codigo As Integer) As Repositorio.CaixaObra
        Try
            Dim coCaixaObra As New Repositorio.CaixaObra

            coCaixaObra.LoadByPrimaryKey(codigo)

            Return coCaixaObra
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as ConsultarPorChave, handed back as an info object for the validators and the
    ''' write methods.
    ''' </summary>
    Public Function BuscaInfoPorChave(codigo As Integer) As Repositorio.CaixaObraInfo
        Try

            Return ConsultarPorChave(codigo).GetInfoData
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads by entry number through a Where filter, not through LoadByPrimaryKey.
    ''' </summary>
    Public Function RetornaCaixaObra(codigo As Integer) As Repositorio.CaixaObra

        Using oCaixaObra As New Repositorio.CaixaObra
            oCaixaObra.Where.Num_Cx.Value = codigo
            oCaixaObra.Query.Load("AND")
            Return oCaixaObra
        End Using

    End Function

    ''' <summary>
    ''' Nets credits against other entry types for one supplier, company and work over a
    ''' payment-date period.
    ''' </summary>
    Public Function RetornaSaldo(codFornecedor As Integer, _
                                 codEmpresa As Integer, _
                                 codObra As String, _
                                 periodoInicio As Date, _
                                 periodoFim As Date) As Double

        Dim Recordset As UAUADODB.Recordset
        Dim oCaixaObra As New Repositorio.CaixaObra()
        Dim SaldoFornecedor As Double = 0
        Dim dataCaixaObra As Date
        ' The SQL filters only by supplier, company and work. The date range is applied row by row
        ' in the loop below, so every entry of that work is read.
        Dim SQL As String = "SELECT Qtde_Cx, Preco_Cx, DataPgto_Cx, Tipo_Cx FROM caixaObra WHERE CodPes_Cx = " & codFornecedor & " AND Empresa_Cx = " & codEmpresa & " AND CodObr_Cx = '" & Replace(codObra, "'", "''") & "'"
        Recordset = oCaixaObra.ExecuteSql(SQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        While Not Recordset.EOF
            ' CDate needs a payment date on every row. A null DataPgto_Cx cannot be converted and
            ' raises an error.
            dataCaixaObra = CDate(Recordset.Fields("DataPgto_Cx").Value)
            ' Both bounds are inclusive, and the comparison includes the time part of each date.
            ' Credits (type "C") add and other entries subtract: credits of 2 × 10.50 and 3 × 4.00
            ' inside the period, one outside, give 33.00. No rows gives 0.
            If (dataCaixaObra >= periodoInicio) And (dataCaixaObra <= periodoFim) Then
                SaldoFornecedor += Recordset.Fields("Qtde_Cx").Value * Recordset.Fields("Preco_Cx").Value * If(Recordset.Fields("Tipo_Cx").Value.ToString() = "C", 1, -1)
            End If
            Recordset.MoveNext()
        End While
        Return SaldoFornecedor
    End Function

    ''' <summary>
    ''' Only builds and returns the statement SQL; the caller runs it. The empresa/obra versus list
    ''' choice works as in ConsultarCaixaObraFornecedor, and rows come ordered by supplier, payment
    ''' date and entry number.
    ''' </summary>
    Public Function MontaQueryExtratoCaixaObra(empresa As Integer, obra As String, fornecedor As Integer, pInicial As Date, pFinal As Date, _
                                           Optional empresasObras As String = "") As String
        Dim oSQL As New System.Text.StringBuilder
        With oSQL
            .AppendLine("SELECT DISTINCT ")
            .AppendLine("       CaixaObra.Num_Cx              	AS Codigo, ")
            .AppendLine("       CaixaObra.Qtde_Cx             	AS Quantidade, ")
            .AppendLine("       CaixaObra.Preco_Cx            	AS Preco, ")
            .AppendLine("       CaixaObra.DataPgto_Cx         	AS DataPagamento, ")
            .AppendLine("       CaixaObra.CodIns_Cx           	AS CodigoInsumo, ")
            .AppendLine("       CaixaObra.Obs_Cx              	AS Observacao, ")
            .AppendLine("       CaixaObra.DataCad_Cx          	AS DataCadastro, ")
            .AppendLine("       CaixaObra.Tipo_Cx          	    AS  Tipo, ")
            ' Total is cast to two decimals: 2 × 10.50 gives 21.00.
            .AppendLine("       CAST(CaixaObra.Qtde_Cx * CaixaObra.Preco_Cx AS NUMERIC(18, 2)) AS Total, ")
            .AppendLine("       Descr_Ins                     	AS Insumo, ")
            .AppendLine("       CaixaObra.Cap_Cx              	AS CodigoCAP, ")
            .AppendLine("       CAP.Desc_Cger                 	AS CAP, ")
            .AppendLine("       CaixaObra.CatIns_Cx           	AS CodCategoriaInsumo, ")
            .AppendLine("       CategoriasDeInsumo.Desc_Cger  	AS CategoriaInsumo, ")
            .AppendLine("       Codigo_emp                      AS Empresa, ")
            .AppendLine("       Obras.cod_Obr               	AS Obra, ")
            .AppendLine("       CaixaObra.CodPes_Cx ")
            .AppendLine("FROM   CaixaObra ")
            ' The INNER joins to Empresas, Obras, InsumosGeral and Pessoas drop any entry without
            ' a matching company, work, input or person row. DISTINCT collapses any rows the LEFT
            ' joins below repeat.
            .AppendLine("       INNER JOIN Empresas			 	ON  Empresas.Codigo_emp = CaixaObra.Empresa_Cx ")
            .AppendLine("       INNER JOIN Obras				ON  Obras.Cod_obr = CaixaObra.CodObr_Cx AND Obras.Empresa_Obr = CaixaObra.Empresa_Cx ")
            .AppendLine("       INNER JOIN InsumosGeral		 	ON  Cod_Ins = CaixaObra.CodIns_Cx ")
            .AppendLine("       INNER JOIN Pessoas			 	ON  Pessoas.Cod_pes = CaixaObra.CodPes_Cx ")
            .AppendLine("       LEFT JOIN CAP				 	ON  CAP.Codigo_cger = CaixaObra.Cap_Cx ")
            .AppendLine("       LEFT JOIN CategoriasDeMovFin  	ON  CategoriasDeMovFin.Codigo_cmf = CaixaObra.CatMovFin_Cx ")
            .AppendLine("       LEFT JOIN CategoriasDeInsumo  	ON  CategoriasDeInsumo.Codigo_cger = CaixaObra.CatIns_Cx ")
            .AppendLine("       LEFT JOIN NotasFiscaisEnt	 	ON  CaixaObra.Empresa_Cx = NotasFiscaisEnt.Empresa_nfe AND CaixaObra.NumNfe_cx = NotasFiscaisEnt.Num_nfe ")
            .AppendLine("       LEFT JOIN UnidInsumoGeral	 	ON  UnidInsumoGeral.CodIns_UnIns = InsumosGeral.Cod_ins AND UnidInsumoGeral.Padrao_UnIns = 1 ")
            .AppendLine("       LEFT JOIN Bancos BC			 	ON  CaixaObra.Banco_Cx = BC.Numero_Banco ")
            .AppendLine("       LEFT JOIN CCorrente CC		 	ON  CaixaObra.Conta_Cx = CC.Conta_Banco AND CC.Numero_Banco = CaixaObra.Banco_Cx AND CaixaObra.Empresa_Cx = CC.Empresa_Banco ")
            .AppendLine("       LEFT JOIN CAIXAPROC			 	ON  CaixaObra.Num_Cx = CAIXAPROC.NUMCX_CXPROC ")
            If Not String.IsNullOrEmpty(empresasObras) Then
                ' The list is joined the same way as in ConsultarCaixaObraFornecedor, with quotes
                ' doubled and a comma as separator.
                .AppendLine("       INNER Join( ")
                .AppendLine("                   SELECT * ")
                .AppendLine("                       From fn_ListEmpObr('" & Replace(empresasObras, "'", "''") & "', ',') ")
                .AppendLine("                 )                     AS EmpObr ")
                .AppendLine("       On CaixaObra.Empresa_Cx = EmpObr.Empresa ")
                .AppendLine("       And CaixaObra.CodObr_Cx = EmpObr.obra ")
            End If
            ' The supplier is always filtered. Company and work are added only when no list was
            ' given.
            .AppendLine(String.Format("WHERE  CodPes_Cx = {0} ", fornecedor))
            If String.IsNullOrEmpty(empresasObras) Then .AppendLine(String.Format("AND Empresa_Cx = {0} And CodObr_Cx = '{1}'", empresa, Replace(obra, "'", "''")))
            ' BETWEEN includes both formatted dates. Rows come back only from this range, unlike
            ' RetornaSaldo, which filters in memory.
            .AppendLine(String.Format("       AND DataPgto_Cx BETWEEN {0} AND {1} ", MetodosGerais.FormatarDataBD(pInicial, False), MetodosGerais.FormatarDataBD(pFinal, False)))
            .AppendLine("ORDER BY CaixaObra.CodPes_Cx, CaixaObra.DataPgto_Cx, CaixaObra.Num_Cx ")
        End With

        Return oSQL.ToString

    End Function

    ''' <summary>
    ''' Returns the CodInsProc_Item values of the highest process number found for the company and
    ''' work. Candidate numbers are pooled with UNION ALL from Parc_Proc joined with dados_proc and
    ''' from ContasPagas. With blnTipoCxObra True, both sources are limited to type 13 and to
    ''' codPessoa, so leaving codPessoa at 0 filters on supplier 0. With it False, codPessoa is not
    ''' used. Company and work are fixed, so the GROUP BY yields at most one maximum. When no
    ''' process matches, the recordset is empty.
    ''' </summary>
    Public Function VerificaProcessoInsumoCxOBRA(empresa As Integer, obra As String, Optional codPessoa As Integer = 0, Optional blnTipoCxObra As Boolean = True) As UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder
        Dim oCaixaObra As New Repositorio.CaixaObra

        Try
            sql.AppendLine("SELECT CodInsProc_Item FROM   ")
            sql.AppendLine("            (   SELECT empresa_proc, obra_proc, MAX(processUnion.Num_Proc) AS processoMax ")
            sql.AppendLine("                FROM   (   SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc ")
            sql.AppendLine("                           FROM   Parc_Proc ")
            sql.AppendLine("                           INNER JOIN dados_proc    ")
            sql.AppendLine("                           ON  Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc ")
            sql.AppendLine("                           AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc ")
            sql.AppendLine("                           AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc ")
            ' This condition lands in the ON clause of the dados_proc join, before the WHERE that
            ' follows.
            If blnTipoCxObra Then sql.AppendLine("       AND dados_proc.TipoDoc_Proc = 13 ")
            sql.AppendLine(String.Format("                            WHERE Parc_Proc.Empresa_proc = {0} ", empresa))
            If blnTipoCxObra Then sql.AppendLine(String.Format("      AND CodForn_Proc = {0} ", codPessoa))
            sql.AppendLine(String.Format("                            AND Parc_Proc.Obra_Proc = '{0}' ", Replace(obra, "'", "''")))
            sql.AppendLine("                UNION ALL ")
            sql.AppendLine("                SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag ")
            sql.AppendLine("                FROM   ContasPagas ")
            sql.AppendLine(String.Format("                 WHERE Empresa_pag = {0} ", empresa))
            sql.AppendLine(String.Format("                 AND ObraProc_Pag = '{0}' ", Replace(obra, "'", "''")))
            If blnTipoCxObra Then
                sql.AppendLine("              AND TipoProc_Pag = 13 ")
                sql.AppendLine(String.Format("             And CodForn_Pag =  {0} ", codPessoa))
            End If

            sql.AppendLine("              ) processUnion ")
            sql.AppendLine(" GROUP BY empresa_proc, obra_proc) MaiorProcesso ")
            sql.AppendLine(" INNER JOIN Itens_Proc As item ")
            sql.AppendLine(" ON MaiorProcesso.Empresa_proc = item.Empresa_item ")
            sql.AppendLine(" AND MaiorProcesso.Obra_Proc = item.ObraProc_Item ")
            sql.AppendLine(" AND MaiorProcesso.processoMax = item.NumProc_Item ")

            Return oCaixaObra.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A positive Num_Cx selects the change path; zero or less selects insert. The validation
    ''' result is returned either way, and nothing is written when it reports failure.
    ''' </summary>
    Public Function InsereAlteraCaixaObra(oCaixaObraInfo As Repositorio.CaixaObraInfo, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim oCaixaObra As New Repositorio.CaixaObra
        Dim Recordset As New UAUADODB.RecordsetClass


        If oCaixaObraInfo.Num_Cx > 0 Then
            resultado = ValidaAlterarCaixaObra(oCaixaObraInfo, usuario)
            If resultado.Sucesso Then
                ' Audit fields are stamped only after validation passes, so a refused change
                ' leaves them untouched. The change rewrites every column, so the stored creator
                ' and creation date are carried over.
                oCaixaObra.LoadByPrimaryKey(oCaixaObraInfo.Num_Cx)
                ' When no stored row is found, the creator fields keep whatever the caller sent.
                If oCaixaObra.RowCount > 0 Then
                    oCaixaObraInfo.UsrCad_Cx = oCaixaObra.UsrCad_Cx
                    If Not oCaixaObra.IsColumnNull("DataCad_Cx") Then oCaixaObraInfo.DataCad_Cx = oCaixaObra.DataCad_Cx
                End If
                oCaixaObraInfo.UsrAlt_Cx = usuario
                oCaixaObraInfo.DataAlt_Cx = Now
                oCaixaObra.Alter(oCaixaObraInfo)
            End If
        Else
            resultado = ValidaInserirCaixaObra(oCaixaObraInfo, usuario)

            If resultado.Sucesso Then
                ' The input code must exist in InsumosGeral before an insert. Quotes in the code
                ' are doubled because it is placed in a string literal.
                Dim Sql As String = String.Format("Select * FROM InsumosGeral WHERE Cod_ins = '{0}'", Replace(oCaixaObraInfo.CodIns_Cx, "'", "''"))
                Dim DtRecordset As UAUADODB.Recordset = oCaixaObra.LoadSqlRecordset(Sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                ' An unknown input code turns a passed validation into a failure with its own
                ' message, and nothing is inserted.
                If DtRecordset.RecordCount > 0 Then
                    oCaixaObraInfo.UsrCad_Cx = usuario
                    oCaixaObraInfo.DataCad_Cx = Now
                    oCaixaObra.Insert(oCaixaObraInfo)
                Else
                    resultado.Sucesso = False
                    resultado.AddMensagem("Código do insumo ( " & oCaixaObraInfo.CodIns_Cx & " ) não existe em insumos geral.")
                End If
            End If
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' The delete runs only when ValidaDeletarCaixaObra succeeds, and the info object passed in is
    ''' what gets deleted.
    ''' </summary>
    Public Function DeletaCaixaObra(oCaixaObraInfo As Repositorio.CaixaObraInfo, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        resultado = ValidaDeletarCaixaObra(oCaixaObraInfo, usuario)
        If resultado.Sucesso Then
            Using oCaixaObra As New Repositorio.CaixaObra
                oCaixaObra.Delete(oCaixaObraInfo)
            End Using
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Compares the proposed entry with the stored row loaded by Num_Cx. Checks run in this order:
    ''' change permission, accounting closing, process link, accounting history, financial link,
    ''' then quantity and price ranges.
    ''' </summary>
    Private Function ValidaAlterarCaixaObra(oCaixaObraInfo As Repositorio.CaixaObraInfo, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim oCaixaObra As New Repositorio.CaixaObra
        oCaixaObra.LoadByPrimaryKey(oCaixaObraInfo.Num_Cx)

        If Not New GerPermissoes().PossuiPermissao(usuario, "FICAIXAOBRA", EnumPermissaoUAU.Alteracao) Then
            resultado.Sucesso = False
            resultado.Mensagem = "Você não tem permissão para realizar essa alteração!"
            Return resultado
        End If

        ' The closing check runs only when the comparison, which leaves out DataPgto_Cx, returns
        ' True. It tests the proposed payment date against the company's closing.
        If ComparacaoObjetos.ComparaPropriedadesDosObjetosComListaAIgnorar(oCaixaObraInfo, oCaixaObra.GetInfoData(), New List(Of String)({"DataPgto_Cx"})) Then
            If Not New GerFechamFiscal().FechouCaixaContabil(oCaixaObraInfo.DataPgto_Cx, 0, oCaixaObraInfo.Empresa_Cx, oCaixaObraInfo.DataPgto_Cx, 0, 0, "", True).Sucesso Then
                resultado.Sucesso = False
                resultado.Mensagem = "Não foi possível realizar essa alteração pois o fechamento contábil dessa empresa já foi realizado!"
                Return resultado
            End If
        End If

        ' This comparison leaves out the fields listed here. When it returns True and CaixaProc
        ' already holds a row for the entry, the change is refused.
        If ComparacaoObjetos.ComparaPropriedadesDosObjetosComListaAIgnorar(oCaixaObraInfo, oCaixaObra.GetInfoData(), New List(Of String)({"Obs_Cx", "NumNfe_Cx", "Cap_Cx", "CatMovFin_Cx", "CatIns_Cx"})) Then
            If New Repositorio.CaixaProc().ConsultarPorNumeroCaixa(oCaixaObraInfo.Num_Cx).RowCount > 0 Then
                resultado.Sucesso = False
                resultado.Mensagem = "Esse campo não pode ser alterado, pois a despesa já foi vinculada a um processo!"
                Return resultado

            End If
        End If

        ComparacaoObjetos.ComparaPropriedadesDosObjetosComListaAIgnorar(oCaixaObraInfo, oCaixaObra.GetInfoData(), New List(Of String)({"Obs_Cx", "NumNfe_Cx"}))
        ' The history rule runs only when the history actually changed. An empty history is
        ' refused only when the company setting is "SIM", in any letter case. An unset setting reads as "" and
        ' does not require a history.
        If Not oCaixaObraInfo.HistLanc_cx = oCaixaObra.GetInfoData().HistLanc_cx Then
            Dim consultaHistoricoObr As String = New GerConfiguracoesUAU().ConsultaConfigEmpresa(oCaixaObraInfo.Empresa_Cx, "WHistoricoContabil", "")
            If consultaHistoricoObr.ToUpper = "SIM" Then
                If oCaixaObraInfo.HistLanc_cx = "" Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "Para a empresa " & oCaixaObraInfo.Empresa_Cx & ", histórico contábil não pode ser vazio!"
                    Return resultado
                End If
            End If

        End If
        ' A value in any of NumEntSai_Cx, Banco_Cx or Conta_Cx ties the entry to financial
        ' control. Such an entry is refused if it carries an invoice number other than 0.
        If Not oCaixaObraInfo.IsColumnNull("NumEntSai_Cx") Or Not oCaixaObraInfo.IsColumnNull("Banco_Cx") Or Not oCaixaObraInfo.IsColumnNull("Conta_Cx") Then
            If (Not oCaixaObraInfo.NumNfe_Cx = 0) Then
                resultado.Sucesso = False
                resultado.Mensagem = "Não é possível alterar a empresa, " & oCaixaObraInfo.Empresa_Cx & " pois existe documento fiscal vinculado ao lançamento!"
                Return resultado
            End If
            Dim oObra As New Repositorio.Obras
            ' The fiscal work is loaded by fiscal work code and company. It is refused when it
            ' equals the entry's work and its TipoObra_obr is 5.
            oObra.LoadByPrimaryKey(oCaixaObraInfo.ObraFisc_Cx, oCaixaObraInfo.Empresa_Cx)
            If (oCaixaObraInfo.ObraFisc_Cx = oCaixaObraInfo.CodObr_Cx And oObra.TipoObra_obr = 5) Then
                resultado.Sucesso = False
                resultado.Mensagem = "A obra fiscal não pode ser igual à obra pois ela é uma obra gerencial!"
                Return resultado
            End If
        End If

        ' Quantity must lie from 0 to 999999999999 inclusive. -1 and 1000000000000 are both
        ' refused, and 0 passes. Price follows the same rule.
        If Not IsNumeric(oCaixaObraInfo.Qtde_Cx) Or oCaixaObraInfo.Qtde_Cx > 999999999999 Or oCaixaObraInfo.Qtde_Cx < 0 Then
            resultado.Sucesso = False
            resultado.Mensagem = "Tipo de dado inválido!"
            Return resultado
        End If
        If Not IsNumeric(oCaixaObraInfo.Preco_Cx) Or oCaixaObraInfo.Preco_Cx > 999999999999 Or oCaixaObraInfo.Preco_Cx < 0 Then
            resultado.Sucesso = False
            resultado.Mensagem = "Tipo de dado inválido!"
            Return resultado
        End If
        resultado.Sucesso = True
        Return resultado
    End Function

    ''' <summary>
    ''' Checks, in order: insert permission, whether the company's accounting cash is closed for the
    ''' payment date, then the same quantity and price ranges as a change. No stored row exists yet,
    ''' so nothing is compared.
    ''' </summary>
    Private Function ValidaInserirCaixaObra(oCaixaObraInfo As Repositorio.CaixaObraInfo, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim oPermissoes As New GerPermissoes

        If Not oPermissoes.PossuiPermissao(usuario, "FICAIXAOBRA", EnumPermissaoUAU.Inclusao) Then
            resultado.Sucesso = False
            resultado.Mensagem = "Você não tem permissão para realizar essa alteração!"
            Return resultado
        End If

        Dim oFechamento As New GerFechamFiscal
        If Not oFechamento.FechouCaixaContabil(oCaixaObraInfo.DataPgto_Cx, 0, oCaixaObraInfo.Empresa_Cx, oCaixaObraInfo.DataPgto_Cx, 0, 0, "", True).Sucesso Then
            resultado.Sucesso = False
            resultado.Mensagem = "O caixa contábil dessa empresa foi fechado antes da data informada!"
            Return resultado
        End If
        If Not IsNumeric(oCaixaObraInfo.Qtde_Cx) Or oCaixaObraInfo.Qtde_Cx > 999999999999 Or oCaixaObraInfo.Qtde_Cx < 0 Then
            resultado.Sucesso = False
            resultado.Mensagem = "Tipo de dado inválido!"
            Return resultado
        End If
        If Not IsNumeric(oCaixaObraInfo.Preco_Cx) Or oCaixaObraInfo.Preco_Cx > 999999999999 Or oCaixaObraInfo.Preco_Cx < 0 Then
            resultado.Sucesso = False
            resultado.Mensagem = "Tipo de dado inválido!"
            Return resultado
        End If
        resultado.Sucesso = True
        Return resultado
    End Function

    Private Function ValidaDeletarCaixaObra(oCaixaObraInfo As Repositorio.CaixaObraInfo, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        ' Starts as success, so a request that passes every check returns this object unchanged.
        resultado.Sucesso = True
        Dim oPermissoes As New GerPermissoes
        If Not oPermissoes.PossuiPermissao(usuario, "FICAIXAOBRA", EnumPermissaoUAU.Exclusao) Then
            resultado.Sucesso = False
            resultado.Mensagem = "Você não tem permissão para realizar essa alteração!"
            Return resultado
        End If

        Dim oFechamento As New GerFechamFiscal
        If Not oFechamento.FechouCaixaContabil(oCaixaObraInfo.DataPgto_Cx, 0, oCaixaObraInfo.Empresa_Cx, oCaixaObraInfo.DataPgto_Cx, 0, 0, "", True).Sucesso Then
            resultado.Sucesso = False
            resultado.Mensagem = "O caixa contábil dessa empresa já foi fechado!"
            Return resultado
        End If
        ' Any one of the three financial columns being set refuses the delete. It needs no invoice
        ' number, unlike the change rule.
        If Not oCaixaObraInfo.IsColumnNull("NumEntSai_Cx") Or Not oCaixaObraInfo.IsColumnNull("Banco_Cx") Or Not oCaixaObraInfo.IsColumnNull("Conta_Cx") Then
            resultado.Sucesso = False
            resultado.Mensagem = "Esta despesa não pode ser deletada pois está vinculada a um controle financeiro que não pode ser deletado!"
            Return resultado

        End If
        ' The process link is checked last, with a direct CaixaProc query rather than the
        ' repository lookup the change validation uses.
        If PossuiProcessoVinculado(oCaixaObraInfo.Num_Cx) Then
            resultado.Sucesso = False
            resultado.Mensagem = "Esta despesa não pode ser removida pois já foi vinculada a um processo!"
            Return resultado
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' True when CaixaProc has any row for the entry number. The number is sent quoted, so the
    ''' database compares it with NumCx_CxProc after conversion.
    ''' </summary>
    Private Function PossuiProcessoVinculado(num_cx As Integer) As Boolean
        Dim oCaixaObra As New Repositorio.CaixaObra
        Dim DtRecordset As New UAUADODB.RecordsetClass
        Dim Sql As String = "SELECT * FROM CaixaProc WHERE NumCx_CxProc = '" & num_cx.ToString & "'"
        Dim DtLoad As UAUADODB.Recordset = oCaixaObra.ExecuteSql(Sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        If DtLoad.RecordCount > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sends an internal mail asking for the mobile settings to be filled in. It does so when
    ''' wCapCO does not exist, when its ConfMobile value is empty, or when RetornaTodasCatInsumos
    ''' returns an empty string. Nothing is returned and nothing is sent when all three are present.
    ''' </summary>
    Public Sub ExistemConfigGeraisCaixaObra(Codempresa As Integer)
        Dim oConfiguracoes As New GerConfiguracoesUAU
        If Not oConfiguracoes.RetornaExisteConfig("wCapCO") Or oConfiguracoes.ConsultarConfigGerais("ConfMobile", "wCapCO", "-1") = "" Or oConfiguracoes.RetornaTodasCatInsumos() = "" Then
            Dim oMail As New GerMailInterno
            Dim mensagem As String = "Por favor, preencha as configurações gerais mobile do sistema!"
            Dim oConfigGerais As New Repositorio.ConfigGerais
            ' Finds the company's responsible person through EmpResponsavel and Pessoas. The
            ' recordset is opened and read straight away, so only the first row's name becomes the
            ' recipient.
            Dim Sql As String = "SELECT nome_pes FROM EmpResponsavel AS e" & vbCrLf &
                                "                                    JOIN Pessoas AS p ON p.cod_pes = e.CodPes_epr" & vbCrLf &
                                "                                    WHERE e.Empresa_epr = " & Codempresa
            Dim destinatario, remetente, assunto As String
            destinatario = CStr(oConfigGerais.ExecuteSql(Sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0).Fields("nome_pes").Value)
            remetente = "ROOT"
            assunto = "Configurações Gerais do Sistema - Mobile"
            oMail.GerarMailInterno(mensagem, destinatario, remetente, assunto)

        End If

    End Sub

#Region "IDisposable Support"

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are held, so only the flag changes, and repeated calls have no further
        ' effect.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposes through the shared overload with disposing set to True.
        Dispose(True)
    End Sub

#End Region

End Class
