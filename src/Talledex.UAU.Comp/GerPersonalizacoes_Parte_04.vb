' Imports tax-account installment rows from a caller-supplied recordset and provides the lookups
' that import uses, plus address, state and layout queries, a direct SQL update of securitization
' participation, a unit-status check, unit cloning and status-history numbering. In the import,
' each valid row is matched to its tax account through ConsultarContaTributo, then to existing
' installments through ConsultarContaTributoParcelamento, and installments are inserted only when
' none exist. Cloning expects GerarNovoNumero to give the new unit number,
' CrieCopiaPersonalizacaoAPartirDeUmaVendida to return it through its ByRef argument, and
' CrieCopiaUnidadeDetalheAPartirDeUmaVendida to receive it so the detail row matches the copied
' unit. History numbers come from MAX plus one, and the latest history row is found by ordering
' that number descending.
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerPersonalizacoes
#Region "Importar Dados do Parcelamento da Conta Tributo"
    ''' <summary>
    ''' Walks every imported row, and for each usable row expands TotalParcelas into one inserted
    ''' installment per month. Rows whose TotalParcelas or Valor is null, or whose Vencimento is not
    ''' a date, are skipped with no message. A failed permission check returns at once with Sucesso
    ''' False, and installments inserted for earlier rows or earlier months stay in the table.
    ''' </summary>
    Public Function GravarDadosImportadosContaTributoParc(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal rsImpContaTributo As Recordset, ByVal EditarDetalhesImoveis As Boolean, usuarioLogado As String) As ResultadoExecucao

        Dim result As New ResultadoExecucao
        Dim objParcelamento As New GerCalculoRescisao
        Dim objContaTributoCCont As New Talledex.UAU.Repositorio.ContaTributoParcelaInfo
        Dim objContaTributoCParcel As New Talledex.UAU.Repositorio.ContaTributoParcela
        Dim objContaTributo As New Talledex.UAU.Repositorio.ContaTributo
        Dim objPermissao As New Talledex.UAU.Comp.GerPermissoes
        Dim objNumControl As New GerNumControl
        Dim Numero As Integer
        Dim NovoNumero As Integer
        Try
            result.Sucesso = True

            ' Rewinds to the first row whatever position the caller left the cursor at; an empty
            ' recordset goes straight to the final message.
            If rsImpContaTributo.RecordCount > 0 Then rsImpContaTributo.MoveFirst()

            Do While Not (rsImpContaTributo.EOF)
                If Not IsDBNull(rsImpContaTributo.Fields("TotalParcelas").Value) And _
                    IsDate(rsImpContaTributo.Fields("Vencimento").Value) And _
                    Not IsDBNull(rsImpContaTributo.Fields("Valor").Value) Then

                    ' The inscription, type and unit number from the row, plus the Produto
                    ' argument, must identify the tax account; its Num_ct feeds the installment
                    ' lookup and every inserted row.
                    objContaTributo = ConsultarContaTributo(rsImpContaTributo.Fields("Inscricao_ct").Value, _
                                                            rsImpContaTributo.Fields("Tipo_ct").Value, _
                                                            rsImpContaTributo.Fields("NumPerUnid_ct").Value, _
                                                            Produto)

                    ' The exercise year is the date field formatted to four digits, so 15/03/2024
                    ' becomes "2024".
                    objContaTributoCParcel = ConsultarContaTributoParcelamento(rsImpContaTributo.Fields("Tipo_ct").Value,
                                                                                Format(CDate(rsImpContaTributo.Fields("AnoExercicio").Value), "yyyy"),
                                                                                CInt(objContaTributo.DefaultView.Fields("Num_ct").Value))

                    ' Installments are generated only when the account has none for that type and
                    ' year, so importing the same row again inserts nothing.
                    If objContaTributoCParcel.DefaultView.EOF Then
                        Numero = CInt(objContaTributo.DefaultView.Fields("Num_ct").Value)

                        If objContaTributoCParcel.DefaultView.EOF Then
                            ' Runs TotalParcelas times; for "3", iCont takes the values 0, 1 and
                            ' 2, giving installments 1 to 3.
                            For iCont As Integer = 0 To CInt((Double.Parse(rsImpContaTributo.Fields("TotalParcelas").Value) - 1))
                                ' The same info object is reused and overwritten on each pass, and
                                ' each Insert takes the values set just before it.
                                objContaTributoCCont.TipoCt_ctp = CByte(rsImpContaTributo.Fields("Tipo_ct").Value)
                                objContaTributoCCont.NumCt_ctp = CInt(objContaTributo.DefaultView.Fields("Num_ct").Value)
                                objContaTributoCCont.AnoExercicio_ctp = CDbl(Format(CDate(rsImpContaTributo.Fields("AnoExercicio").Value), "yyyy"))
                                ' The installment number must fit a Byte; a count above 255 makes
                                ' CByte raise an OverflowException midway through the loop.
                                objContaTributoCCont.Parcela_ctp = CByte((iCont + 1))
                                ' Each installment falls iCont months after the first due date;
                                ' DateAdd clamps to the month's last day, so 31/01 plus one month
                                ' gives 28 or 29 February.
                                objContaTributoCCont.Vencimento_ctp = DateAdd(DateInterval.Month, iCont, CDate(rsImpContaTributo.Fields("Vencimento").Value))
                                ' Every installment receives the full Valor from the row; the
                                ' amount is not divided by TotalParcelas.
                                objContaTributoCCont.Valor_ctp = Double.Parse(rsImpContaTributo.Fields("Valor").Value)
                                objContaTributoCCont.Situacao_ctp = CByte(rsImpContaTributo.Fields("Situacao").Value)
                                objContaTributoCCont.TotalParc_ctp = Double.Parse(rsImpContaTributo.Fields("TotalParcelas").Value)
                                objContaTributoCCont.UsrCad_ctp = usuarioLogado
                                ' Converting today's date to text and back drops the time of day
                                ' from the registration date.
                                objContaTributoCCont.DataCad_ctp = CDate(Date.Now.ToString("yyyy/MM/dd"))

                                objContaTributoCCont.Responsavel_ctp = CByte(rsImpContaTributo.Fields("Responsavel").Value)
                                objContaTributoCCont.GerarProc_ctp = CBool(rsImpContaTributo.Fields("GerarProcesso").Value)
                                objContaTributoCCont.Pagador_ctp = CByte(rsImpContaTributo.Fields("Pagador").Value)

                                ' Permission for inclusion on FICONTATRIBUTO is checked before
                                ' every insert, not once per import.
                                If Not objPermissao.PossuiPermissao(usuarioLogado, "FICONTATRIBUTO", Talledex.UAU.Comp.EnumPermissaoUAU.Inclusao) Then

                                    result.Mensagem = "O usuário de login [" & usuarioLogado & "] não possui permissão para " & "inclusão."
                                    result.Sucesso = False

                                    Return result
                                Else
                                    objContaTributoCParcel.Insert(objContaTributoCCont)
                                End If
                            Next
                        End If
                    End If
                End If
                rsImpContaTributo.MoveNext()
            Loop
            ' Reached only while Sucesso is still True, because the permission failure returns
            ' earlier.
            If result.Sucesso = True Then
                result.AddMensagem(" - Dados do parcelamento da conta tributo importados com sucesso.")
                result.AddMensagem("--------------------------------------------------")
            End If

            Return result
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack intact; the
            ' other handlers in this class do the same.
            Throw
        End Try
    End Function
#Region "Consultar Conta Tributo"
    ''' <summary>
    ''' Loads tax accounts matching inscription, type, unit number (personalizacao) and product, all
    ''' joined with AND. The returned entity may hold no rows.
    ''' </summary>
    Public Function ConsultarContaTributo(ByVal Inscricao As String, ByVal tipo As String, ByVal personalizacao As Integer, ByVal produto As Integer) As Talledex.UAU.Repositorio.ContaTributo

        Dim objContaTributo As New Talledex.UAU.Repositorio.ContaTributo

        Try
            objContaTributo.Where.Inscricao_ct.Value = Inscricao
            objContaTributo.Where.Tipo_ct.Value = tipo
            objContaTributo.Where.NumPerUnid_ct.Value = personalizacao
            objContaTributo.Where.ProdUnid_ct.Value = produto
            objContaTributo.Query.Load("AND")

            Return objContaTributo
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "Consultar Parcelamento Conta Tributo"
    ''' <summary>
    ''' anoExercicio is compared as the four-digit year text built by the import, for example
    ''' "2024".
    ''' </summary>
    Public Function ConsultarContaTributoParcelamento(ByVal tipo As String, ByVal anoExercicio As String, ByVal numero As Integer) As Talledex.UAU.Repositorio.ContaTributoParcela
        Dim entContaTributoParcela As New Talledex.UAU.Repositorio.ContaTributoParcela
        Try

            entContaTributoParcela.Where.AnoExercicio_ctp.Value = anoExercicio
            entContaTributoParcela.Where.TipoCt_ctp.Value = tipo
            entContaTributoParcela.Where.NumCt_ctp.Value = numero
            entContaTributoParcela.Query.Load("AND")

            Return entContaTributoParcela
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#End Region

#Region "Consultar Endereço por CEP"
    ''' <summary>
    ''' Returns active streets from VwLogradouro for one postal code, with city, state,
    ''' neighbourhood and IBGE code. Single quotes in the code are doubled before it is placed
    ''' between quotes, and Nothing becomes an empty string. Ordering by street and neighbourhood
    ''' number keeps the order stable when one code covers several streets.
    ''' </summary>
    Public Function ConsultarEndereco(ByVal CEP As String) As Recordset
        Dim objSql As New Text.StringBuilder
        Dim objCurso As New UAUADODB.RecordsetClass

        Dim logBairro As New Talledex.UAU.Repositorio.LogBairro
        Try

            objSql.AppendLine("Select VwLogradouro.CEP_Logr,")
            objSql.AppendLine("  VwLogradouro.Desc_Logr,")
            objSql.AppendLine("  VwLogradouro.Desc_cid,")
            objSql.AppendLine("  VwLogradouro.DescUF_cid,")
            objSql.AppendLine("  VwLogradouro.Desc_brr,")
            objSql.AppendLine("  VwLogradouro.CodIBGE_cid,")
            objSql.AppendLine("  VwLogradouro.Num_logr,")
            objSql.AppendLine("  VwLogradouro.Num_brr, ")
            objSql.AppendLine("  VwLogradouro.Num_cid ")
            objSql.AppendLine("  From VwLogradouro ")
            objSql.AppendLine(" Where AtInat_logr = 0 ")
            objSql.AppendLine(" And VwLogradouro.CEP_Logr ='" & If(CEP, String.Empty).Replace("'", "''") & "'")
            objSql.AppendLine(" ORDER BY VwLogradouro.CEP_Logr, VwLogradouro.Num_logr, VwLogradouro.Num_brr")

            Return logBairro.LoadSqlRecordset(objSql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Listar Cadastro UF"
    ''' <summary>
    ''' Lists active states with their nation's code and name; because of the inner join, a state
    ''' whose CodNacao_uf has no Nacao row is left out.
    ''' </summary>
    Public Function ListarCadastroUF() As Recordset
        Dim objSql As New Text.StringBuilder
        Dim objCurso As New UAUADODB.RecordsetClass
        Dim CadastroUF As New Talledex.UAU.Repositorio.CadastroUF
        Try

            objSql.AppendLine("Select Nacao.Codigo_Nacao,")
            objSql.AppendLine("  Nacao.Descr_Nacao,")
            objSql.AppendLine("  CadastroUF.Desc_uf,")
            objSql.AppendLine("  CadastroUF.Nome_uf")
            objSql.AppendLine("FROM CadastroUF ")
            objSql.AppendLine("INNER JOIN Nacao ON CadastroUF.CodNacao_uf = Nacao.Codigo_Nacao Where AtInat_uf = 0")
            Return CadastroUF.LoadSqlRecordset(objSql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Atualizar Participação da Securitização na Aba Proprietários"
    ''' <summary>
    ''' Builds and runs an UPDATE on the owner row keyed by company, product, unit and person code.
    ''' The flag becomes 1 or 0. An empty or Nothing securitization text writes NULL; otherwise CLng
    ''' converts it, so "0042" writes 42 and non-numeric text throws before any SQL runs.
    ''' </summary>
    Public Sub AtualizaParticipacaoSecuritizacaoProprietario(empresa As Int16, obra As String, produto As Int16, unidade As Integer, codigoPessoa As Integer, participaSecuritizacao As Boolean, securitizacao As String)
        Dim dadosUnidadeProprietario As New Repositorio.UnidadeProprietario
        Dim dadosObraEmpreendedor As New Repositorio.ObraEmpreendedor
        Dim objSql As New System.Text.StringBuilder

        Try

            With objSql
                .AppendLine("UPDATE UnidadeProprietario ")
                .AppendFormat(" SET ParticipaSecuritizacao_unp = {0},  NumSec_unp = {1} ", IIf(participaSecuritizacao, 1, 0), If(securitizacao = String.Empty, "NULL", CLng(securitizacao).ToString()))
                .AppendFormat(" WHERE Empresa_unp = {0} ", empresa)
                .AppendFormat(" AND   Prod_unp = {0} ", produto)
                .AppendFormat(" AND   NumPer_unp = {0} ", unidade)
                .AppendFormat(" AND   CodPes_unp = {0} ", codigoPessoa)
            End With

            dadosUnidadeProprietario.ExecuteSql(objSql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ConsultarLayoutPersonalizacao"
    ''' <summary>
    ''' Returns the layout rows for one company, product and type, ordered by Ordem_lyp ascending so
    ''' callers receive them in display order.
    ''' </summary>
    Public Function ConsultarLayoutPersonalizacao(ByVal codEmpresa As Int16, ByVal numProduto As Integer, ByVal tipo As Byte) As Talledex.UAU.Repositorio.LayoutPersonalizacao
        Dim objLayoutPersonalizacao As New Talledex.UAU.Repositorio.LayoutPersonalizacao

        Try
            objLayoutPersonalizacao.Where.Empresa_lyp.Value = codEmpresa
            objLayoutPersonalizacao.Where.NumProd_lyp.Value = numProduto
            objLayoutPersonalizacao.Where.Tipo_Lyp.Value = tipo
            objLayoutPersonalizacao.Query.AddOrderBy("Ordem_lyp", WhereParameter.Dir.ASC)
            objLayoutPersonalizacao.Query.Load("AND")

            Return objLayoutPersonalizacao
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Validação de Status do Imóvel - Unidade Detalhes"
    ''' <summary>
    ''' Only the Dação status is constrained: with it, success requires a Venda contract, and every
    ''' other status passes. For example, Dação with Venda returns True, and Dação with any other
    ''' type returns False with the message.
    ''' </summary>
    Public Function ValidarStatusPersonalizacaoParaNovaUnidadeDetalhe(tipoDeContratoAtual As EnumTipoContratoUnidade, statusPersonalizacao As EnumStatusUnidade) As ResultadoExecucao
        Dim resultado = New ResultadoExecucao
        Try
            resultado.Sucesso = True

            If statusPersonalizacao.Equals(EnumStatusUnidade.Dacao) Then
                resultado.Sucesso = tipoDeContratoAtual.Equals(EnumTipoContratoUnidade.Venda)
            End If

            If Not resultado.Sucesso Then resultado.AddMensagem("Quando a unidade está com status [10 - Dação], o tipo de contrato deve ser [0 - Venda]")

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Clonar Unidade"

    ''' <summary>
    ''' Builds an unsaved copy of an existing unit for the same company and product, with the next
    ''' free number, the given quantity, an empty identifier and marked as not sold. The caller must
    ''' insert it. Returns Nothing when the source unit is not found.
    ''' </summary>
    Public Function CrieNovaPersonalizacaoAPartirDeUmaVendida(ByVal Empresa As Short, ByVal CodigoProduto As Integer, ByVal CodigoPersonalizacao As Integer, ByVal Quantidade As Double) As UnidadePerInfo
        Dim entUnidadeInfo As New UnidadePerInfo
        Dim entUnidade As New UnidadePer
        Try
            entUnidade.LoadByPrimaryKey(Empresa, CodigoPersonalizacao, CodigoProduto)
            If entUnidade.RowCount >= 1 Then
                entUnidadeInfo = entUnidade.GetInfoData
                entUnidadeInfo.NumPer_unid = GerarNovoNumero(Empresa, CodigoProduto)
                entUnidadeInfo.Qtde_unid = Quantidade
                entUnidadeInfo.Identificador_unid = String.Empty
                entUnidadeInfo.Vendido_unid = 0
            Else
                entUnidadeInfo = Nothing
            End If
            Return entUnidadeInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies a unit into the target company, product and work, numbering it within the target
    ''' company and product, clearing NumObe_unid and inserting it. The new number goes back through
    ''' novoCodigoPerson. When the source is missing, nothing is inserted, Nothing is returned and
    ''' novoCodigoPerson keeps the caller's value.
    ''' </summary>
    Public Function CrieCopiaPersonalizacaoAPartirDeUmaVendida(ByVal Empresa As Short, ByVal CodigoProduto As Integer, ByVal CodigoPersonalizacao As Integer, ByRef novoCodigoPerson As Integer, ByVal novoCodigoEmpresa As Integer, ByVal novoCodigoObra As String, ByVal novoCodigoProduto As Integer, ByVal intTipoPerson As Integer) As UnidadePerInfo
        Dim entUnidadeInfo As New UnidadePerInfo
        Dim entUnidade As New UnidadePer
        Try
            entUnidade.LoadByPrimaryKey(Empresa, CodigoPersonalizacao, CodigoProduto)
            If entUnidade.RowCount >= 1 Then
                entUnidadeInfo = entUnidade.GetInfoData
                novoCodigoPerson = GerarNovoNumero(novoCodigoEmpresa, novoCodigoProduto)
                entUnidadeInfo.NumPer_unid = novoCodigoPerson
                entUnidadeInfo.Empresa_unid = novoCodigoEmpresa
                entUnidadeInfo.Prod_unid = novoCodigoProduto
                entUnidadeInfo.Obra_unid = novoCodigoObra
                entUnidadeInfo.SetColumnNull("NumObe_unid")
            Else
                entUnidadeInfo = Nothing
            End If
            If entUnidadeInfo IsNot Nothing Then entUnidade.Insert(entUnidadeInfo)

            Return entUnidadeInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the source unit's detail row under the new company, product and the unit number
    ''' produced by CrieCopiaPersonalizacaoAPartirDeUmaVendida. It sets the contract type, the
    ''' registering user and today's date, then inserts it. Returns Nothing, without inserting, when
    ''' the source has no detail row.
    ''' </summary>
    Public Function CrieCopiaUnidadeDetalheAPartirDeUmaVendida(ByVal Empresa As Short, ByVal CodigoProduto As Integer, ByVal CodigoPersonalizacao As Integer, ByVal novoCodigoPerson As Integer, ByVal novoCodigoEmpresa As Integer, ByVal novoCodigoProduto As Integer, ByVal intTipoPerson As Integer, ByVal usuarioCadastro As String) As UnidadeDetalheInfo
        Dim entUnidadeD As New UnidadeDetalheInfo
        Dim entUnidadeDet As New UnidadeDetalhe

        Try
            entUnidadeDet.LoadByPrimaryKey(Empresa, CodigoPersonalizacao, CodigoProduto)
            If entUnidadeDet.RowCount >= 1 Then

                entUnidadeD = entUnidadeDet.GetInfoData
                entUnidadeD.NumPer_udt = novoCodigoPerson
                entUnidadeD.Empresa_udt = novoCodigoEmpresa
                entUnidadeD.Prod_udt = novoCodigoProduto
                entUnidadeD.TipoContrato_udt = intTipoPerson
                entUnidadeD.UsrCad_udt = usuarioCadastro
                entUnidadeD.DataCad_udt = Date.Today
            Else
                entUnidadeD = Nothing
            End If
            If entUnidadeD IsNot Nothing Then entUnidadeDet.Insert(entUnidadeD)

            Return entUnidadeD
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Next unit number is the highest NumPer_unid for the company and product plus one, so a
    ''' highest value of 57 gives 58. When no unit exists, MAX is NULL and the result is 1. The
    ''' number is only computed here; nothing reserves it.
    ''' </summary>
    Public Function GerarNovoNumero(ByVal Empresa As Short, ByVal CodigoProduto As Integer) As Integer
        Dim NovoNumero As Integer = 0
        Dim entUnidade As New UnidadePer
        Try

            entUnidade.Aggregate.NumPer_unid.Function = AggregateParameter.Func.Max
            entUnidade.Aggregate.NumPer_unid.Alias = "MaiorNumPer_und"
            entUnidade.Where.Empresa_unid.Value = Empresa
            entUnidade.Where.Prod_unid.Value = CodigoProduto
            entUnidade.Query.Load("AND")

            If entUnidade.GetColumn("MaiorNumPer_und") Is DBNull.Value Then
                NovoNumero = 1
            Else
                NovoNumero = Int32.Parse(entUnidade.GetColumn("MaiorNumPer_und")) + 1
            End If

        Catch ex As Exception
            Throw
        End Try

        Return NovoNumero
    End Function

    '<Summary> Consulta o maior número de histórico de status da personalização e incrementa 1 </Summary>
    Private Function RetornaNumeroHistoricoStatusPersonalizacao(empresa As Int16, produto As Int32, personalizacao As Int32) As Int32
        ' Same MAX plus one rule as GerarNovoNumero, scoped to one unit's history: a unit with no
        ' history gets 1.
        Dim novoNumero As Int32 = 0
        Dim dadosHistoricoStatus As New Repositorio.HistStatusPerson

        Try

            dadosHistoricoStatus.Aggregate.Num_hst.Function = AggregateParameter.Func.Max
            dadosHistoricoStatus.Aggregate.Num_hst.Alias = "MaiorNumeroHistorico"
            dadosHistoricoStatus.Where.Empresa_hst.Value = empresa
            dadosHistoricoStatus.Where.NumProd_hst.Value = produto
            dadosHistoricoStatus.Where.NumPer_hst.Value = personalizacao

            dadosHistoricoStatus.Query.Load("AND")

            If dadosHistoricoStatus.GetColumn("MaiorNumeroHistorico") Is DBNull.Value Then
                novoNumero = 1
            Else
                novoNumero = Int32.Parse(dadosHistoricoStatus.GetColumn("MaiorNumeroHistorico")) + 1
            End If

        Catch ex As Exception
            Throw
        End Try

        Return novoNumero
    End Function

    '<Summary> Grava o histórico de alteração de status da personalização com o próximo número </Summary>
    Public Function GravarDadosHitoricoAlteracaoStatusPersonalizacao(ByVal dadosHistoricoStatus As Talledex.UAU.Repositorio.HistStatusPersonInfo) As Boolean
        Dim dadosTabelaHistoricoStatus As New Talledex.UAU.Repositorio.HistStatusPerson

        Try
            ' The assigned number is written into the caller's info object, so after the call it
            ' holds the number that was inserted.
            dadosHistoricoStatus.Num_hst = RetornaNumeroHistoricoStatusPersonalizacao(dadosHistoricoStatus.Empresa_hst, dadosHistoricoStatus.NumProd_hst, dadosHistoricoStatus.NumPer_hst)

            dadosTabelaHistoricoStatus.Insert(dadosHistoricoStatus)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Changes the category on the unit's most recent history row only. A code above zero is
    ''' stored, and zero or a negative code clears the column to NULL. Alter then saves the change
    ''' through the same entity that loaded the row.
    ''' </summary>
    Public Sub AtualizarHistoricoAlteracaoCategoriaPersonalizacao(codigoEmpresa As Integer, codigoProduto As Integer, NumPer_und As Integer, novoCodigoCategoria As Integer)
        Try
            Dim dadosTabelaHistoricoStatus As New Talledex.UAU.Repositorio.HistStatusPerson
            Dim dadosHistoricoStatus As New Talledex.UAU.Repositorio.HistStatusPersonInfo
            Dim dadosUltimoHistorico As Talledex.UAU.Repositorio.HistStatusPerson = ConsultarUltimoHistoricoStatusPersonalizacao(codigoEmpresa, codigoProduto, NumPer_und)

            dadosHistoricoStatus = dadosUltimoHistorico.GetInfoData

            If novoCodigoCategoria > 0 Then
                dadosHistoricoStatus.NumCategStatus_hst = novoCodigoCategoria
            Else
                dadosHistoricoStatus.SetColumnNull("NumCategStatus_hst")
            End If

            dadosUltimoHistorico.Alter(dadosHistoricoStatus)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ConsultarUltimoHistoricoStatusPersonalizacao(codigoEmpresa As Integer, codigoProduto As Integer, NumPer_und As Integer) As Talledex.UAU.Repositorio.HistStatusPerson
        Try
            Dim dadosHistoricoStatus As New Talledex.UAU.Repositorio.HistStatusPerson
            ' Top 1 with Num_hst descending returns the single history row with the highest
            ' number, meaning the latest one.
            dadosHistoricoStatus.Query.Top = 1
            dadosHistoricoStatus.Where.Empresa_hst.Value = codigoEmpresa
            dadosHistoricoStatus.Where.NumProd_hst.Value = codigoProduto
            dadosHistoricoStatus.Where.NumPer_hst.Value = NumPer_und
            dadosHistoricoStatus.Query.AddOrderBy("Num_hst", WhereParameter.Dir.DESC)
            dadosHistoricoStatus.Query.Load("AND")

            Return dadosHistoricoStatus
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
