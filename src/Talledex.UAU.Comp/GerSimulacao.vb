' Manages supplier quote simulations and their confirmations. Repository objects insert and delete
' simulation, confirmation and installment rows, while SQL text built here updates approval flags,
' discounts and the purchase-closing flag. ConfirmaSimulacoes is the main workflow: it checks that
' the simulation is still pending, validates the user's authority through GerAlcada, approves the
' SimulacoesConf row, then approves the service or material items and moves them to stage 4.
' ConsultarParcelasSimulacaoConfirmada fills a temporary table, reads it, applies one-cent
' discount corrections and reads it again. GravaSimulacaoGeral takes the highest general
' simulation number plus one before inserting.
Imports System.DirectoryServices.AccountManagement
Imports System.Text
Imports System.Web
Imports Talledex.UAU.DAL
Imports UAUADODB.CommandTypeEnum
Imports UAUADODB.DataTypeEnum
Imports UAUADODB.ParameterDirectionEnum
Imports UAUADODB.LockTypeEnum

<ComClass()>
Partial Public Class GerSimulacao
  Implements IDisposable

  Dim arraySequenciaAprovPend() As DtoDepartamento
  Dim AprovForaSequencia As Double
  Dim _listaAprovForaSequencia() As Repositorio.AprovacaoSimulacaoInfo

#Region " IDisposable Support "
  Private disposedValue As Boolean ' To detect redundant calls
#End Region

  ''' <summary>
  ''' Método que insere um objeto do tipo SimulacoesInfo no repositório de dados.
  ''' </summary>
  ''' <param name="infoItens">Objeto do tipo SimulacoesInfo contendo os dados necessários para inclusão.</param> 
  Public Sub InserirSimulacoes(ByVal infoItens As Repositorio.SimulacoesInfo)
    Try
      ' The Using block disposes the repository as soon as the single insert finishes, including
      ' when Insert throws.
      Using c As New Repositorio.Simulacoes
        c.Insert(infoItens)
      End Using
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Método que deleta um objeto do tipo SimulacoesInfo do repositório de dados.
  ''' </summary> 
  ''' <param name="infoItens">Objeto do tipo SimulacoesInfo contendo os dados necessários para exclusão.</param>
  Public Sub DeletarSimulacoes(ByVal infoItens As Repositorio.SimulacoesInfo)
    Try
      Using c As New Repositorio.Simulacoes
        c.Delete(infoItens)
      End Using
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Inserts one confirmed-quote installment row through a ParcCotConf repository that is disposed
  ''' after the call.
  ''' </summary>
  Public Sub InserirParcCotConf(ByVal infoParcCotConf As Repositorio.ParcCotConfInfo)
    Try
      Using c As New Repositorio.ParcCotConf
        c.Insert(infoParcCotConf)
      End Using
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Método que atualiza a aprovação das simulações ainda não aprovadas de uma empresa e cotação no repositório de dados.
  ''' </summary>
  ''' <param name="infoSimulacoes">Objeto do tipo SimulacoesInfo contendo os dados necessários para a atualização.</param>
  Public Sub AlteraAprovaSimulacoesPorEmpresaCotacao(ByVal infoSimulacoes As Repositorio.SimulacoesInfo)
    Dim c As New Repositorio.AprovacaoSimulacao
    Dim sqltext As String

    Try
      ' The Aprovada_Sml = 0 filter limits the update to simulations of this quote and company
      ' that are still pending. For example, setting 1 on quote 10 leaves rows already holding a
      ' nonzero approval value unchanged.
      sqltext = "UPDATE " & "Simulacoes " & "SET "
      sqltext = sqltext & " Aprovada_Sml = " & infoSimulacoes.Aprovada_Sml
      sqltext = sqltext & " WHERE NumCot_Sml = " & infoSimulacoes.NumCot_sml _
                        & " AND Empresa_Sml = " & infoSimulacoes.Empresa_sml _
                        & " AND Aprovada_Sml= 0 "
      c.ExecuteSql(sqltext)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Adds a credit to, or removes it from, Desconto_Sml of one simulation row, keyed by company,
  ''' quote, simulation number and payment condition.
  ''' </summary>
  Public Sub AtualizarSimulacaoDescontoCreditoDevolucao(ByVal empresa As Integer,
                                                        ByVal cotacao As Integer,
                                                        ByVal simulacao As Integer,
                                                        ByVal condicaoPag As Integer,
                                                        ByVal valorCredito As Double,
                                                        ByVal tipoAcao As Byte
                                                       )
    Dim simulacoes As New Repositorio.Simulacoes
    Dim sqlUpdate As New StringBuilder
    Try
      'Tipo Ação 0 - add 1 - remove
      sqlUpdate.Append("UPDATE Simulacoes SET Desconto_Sml = Desconto_Sml " & If(tipoAcao = 0, "+", "-") & Str(Dbl(valorCredito)))
      sqlUpdate.AppendLine(String.Format(" WHERE Empresa_Sml = {0}
                                And NumCot_Sml    = {1}
                                And Numero_Sml = {2}
                                And NumCond_Sml = {3}",
                              empresa,
                              cotacao,
                              simulacao,
                              condicaoPag))

      simulacoes.ExecuteSql(sqlUpdate.ToString)

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Returns confirmed installments of a quote, summed per supplier, entry, due date and
  ''' installment, with each supplier's quote discount spread over the rows in proportion to their
  ''' value. When retornaDados is False the result is empty but keeps the same columns. When
  ''' verPorObra is True, ObraCot_parc is added to both SELECT lists, so it appears in the result.
  ''' </summary>
  Public Function ConsultarParcelasSimulacaoConfirmada(ByVal empresa As Integer,
                                                       ByVal obra As String,
                                                       ByVal cotacao As Integer,
                                                       ByVal fornecedor As Integer,
                                                       ByVal retornaDados As Boolean,
                                                       ByVal verPorObra As Boolean
                                                      ) As Repositorio.ParcCotConf
    Dim info As New Repositorio.ParcCotConf
    Dim sqlText As New StringBuilder
    Dim sqlObraSelect As String
    Try

      Dim tempTable As String
      Dim sysInfo As New SystemInformation
      ' The '#' prefix makes a SQL Server local temporary table, and the GUID suffix without
      ' hyphens gives each call its own name. The SELECT INTO, the later UPDATEs and both reloads
      ' all refer to it by this name.
      tempTable = "#ParcCotConf" & sysInfo.GetGuid.Replace("-", "")

      sqlObraSelect = ", ObraCot_parc"

      ' ROW_NUMBER partitioned by company becomes the ID column that the correction UPDATEs below
      ' use as the row key. SubTotal holds the gross value and VALOR holds the value net of the
      ' apportioned discount.
      sqlText.AppendLine("SELECT ROW_NUMBER() OVER(PARTITION by TabAux1.Empresa_parc order by TabAux1.Empresa_parc) ID, 
                                        NumEnt_parc, Parcela_parc, Dtvenc_parc, Valor AS SubTotal, ValorDesconto AS ValorDescontoRateado, (Valor - ValorDesconto) AS VALOR, Cod_pes, Nome_pes, Empresa_parc ")
      If verPorObra Then
        sqlText.AppendLine(String.Format("{0} ", sqlObraSelect))
      End If
      sqlText.AppendLine(String.Format(" INTO {0}", tempTable))
      ' Valor sums ValorVenc_parc over rows sharing supplier, entry, due date, installment,
      ' discount, company and obra. ValorDescontoRateado is the discount times the group sum over
      ' the grand total of every row in the result, kept as NUMERIC(32,16) and rounded to 6
      ' places. For example, a discount of 100, a group of 300 and a total of 1000 give 30.
      sqlText.AppendLine("FROM (
                                      SELECT ValorDescontoRateado AS ValorDesconto, * 
                                      FROM (
                                            SELECT NumEnt_parc, Parcela_parc ,Dtvenc_parc, 
                                                    SUM(ParcCotConf.ValorVenc_parc) OVER (PARTITION BY Cod_pes,  NumEnt_parc, Dtvenc_parc, Parcela_parc, ISNULL(Desconto_DescCot.Desconto_Sml, 0), Empresa_parc, ObraCot_parc) AS Valor, 
                                                    Empresa_parc, Cod_pes, nome_pes, ISNULL(Desconto_DescCot.Desconto_Sml, 0) Desconto_Sml, 
                                                    ROUND(ISNULL(Desconto_DescCot.Desconto_Sml, 0) * CAST((SUM(ParcCotConf.ValorVenc_parc) OVER (PARTITION BY Cod_pes,  NumEnt_parc, Dtvenc_parc, Parcela_parc, ISNULL(Desconto_DescCot.Desconto_Sml, 0), Empresa_parc, ObraCot_parc) / SUM(ParcCotConf.ValorVenc_parc) OVER ()) AS NUMERIC(32,16)), 6) AS ValorDescontoRateado,
                                                    ROUND(ISNULL(Desconto_DescCot.Desconto_Sml, 0) / COUNT(*) OVER(PARTITION BY Empresa_parc), 2) * COUNT(*) OVER(PARTITION BY Empresa_parc) AS SomaDescontoRateado,
                                                    Parcela_parc AS row_num, COUNT(*) OVER(PARTITION BY Empresa_parc, NumEnt_parc) MaxNumEntPorForn ")
      If verPorObra Then
        sqlText.AppendLine(String.Format("{0} ", sqlObraSelect))
      End If
      ' The LEFT JOIN keeps installments whose supplier has no Pessoas row, leaving Cod_pes and
      ' Nome_pes null. The INNER JOIN keeps only installments whose simulation row exists.
      sqlText.AppendLine("            FROM ParcCotConf  LEFT JOIN Pessoas  ON CodForn_parc = Cod_pes  
                                            INNER JOIN Simulacoes ON Empresa_sml = Empresa_parc AND NumCot_sml = NumCot_parc AND Simulacoes.Numero_Sml =  NumSimu_parc ")
      ' OUTER APPLY sums DescCotacao discounts that match company, supplier, quote, simulation and
      ' payment condition. When nothing matches, the SUM is NULL, and the ISNULL calls above turn
      ' it into 0.
      sqlText.AppendLine(" OUTER APPLY (
	                            SELECT SUM(desconto_desccot) AS Desconto_Sml
	                            FROM DescCotacao
	                            WHERE Empresa_DescCot = Simulacoes.Empresa_sml
		                            AND CodForn_DescCot = ParcCotConf.CodForn_parc
		                            AND NumCot_DescCot = Simulacoes.NumCot_sml
		                            AND NumSim_DescCot = Simulacoes.Numero_Sml
		                            AND Condicao_DescCot = Simulacoes.NumCond_Sml
	                            ) AS Desconto_DescCot ")
      If retornaDados Then
        sqlText.AppendLine(String.Format("        WHERE Empresa_parc = {0}
                                            AND NumCot_parc = {1} ", empresa, cotacao))
        If obra <> "" Then
          ' Single quotes in obra are doubled so the value stays inside the SQL string literal.
          ' The obra and supplier filters are added only when those arguments are non-empty or
          ' nonzero.
          sqlText.AppendLine(String.Format("     AND ObraCot_parc = '{0}' ", Replace(obra, "'", "''")))
        End If
        If fornecedor <> 0 Then
          sqlText.AppendLine(String.Format("     AND CodForn_parc = '{0}' ", fornecedor))
        End If
      Else
        ' This always-false condition makes SELECT INTO create the temporary table with its full
        ' column list but no rows.
        sqlText.AppendLine("        WHERE 0 = 1 ")
      End If
      sqlText.AppendLine("           ) AS TabAux
                                     ) AS TabAux1
                                ORDER BY Cod_pes, NumEnt_parc, TabAux1.Dtvenc_parc , tabaux1.Parcela_parc ")
      ' Runs the SELECT INTO, which creates and fills the temporary table without returning rows.
      ' The next line then reads the table back.
      info.ExecuteSql(sqlText.ToString)

      info.LoadFromSqlRepository(String.Format("SELECT * FROM {0}", tempTable))

      ' Skips the correction pass when there are no rows, or when the ValorDescontoRateado of the
      ' current row right after loading is 0.
      If info.RowCount = 0 OrElse info.GetColumn("ValorDescontoRateado") = 0 Then
        Return info
      End If

      Dim builder As New StringBuilder
      Dim resto, diferenca As Double
      ' Walks every row and collects UPDATEs into one batch. When the discount takes a row's whole
      ' subtotal, the accumulated cents are taken off that row's discount, and the next row with
      ' room for them gets them back. For example, row 1 with SubTotal 50 and discount 50 becomes
      ' 49.99, so its Valor is 0.01. Row 2 with SubTotal 100 and discount 20 then becomes 20.01,
      ' so its Valor is 79.99, and resto returns to 0.
      While Not info.DefaultView.EOF
        diferenca = Round(info.GetColumn("SubTotal") - info.GetColumn("ValorDescontoRateado"), 2, MidpointRounding.AwayFromZero)
        If diferenca = 0 Then
          resto = resto + 0.01
          ' Str gives a period decimal separator, so values such as 0.01 stay valid SQL numbers.
          ' Valor is recomputed right after, so it matches the changed discount.
          builder.AppendLine(String.Format("UPDATE {0} SET ValorDescontoRateado=ValorDescontoRateado-{1} WHERE ID = {2};", tempTable, (Str(resto)), info.GetColumn("ID")))
          builder.AppendLine(String.Format("UPDATE {0} SET Valor=SubTotal-ValorDescontoRateado WHERE ID = {1};", tempTable, info.GetColumn("ID")))
          info.DefaultView.MoveNext()
        ElseIf resto <> 0 AndAlso Round(diferenca - resto, 2, MidpointRounding.AwayFromZero) > 0 Then
          builder.AppendLine(String.Format("UPDATE {0} SET ValorDescontoRateado=ValorDescontoRateado+{1} WHERE ID = {2};", tempTable, (Str(resto)), info.GetColumn("ID")))
          builder.AppendLine(String.Format("UPDATE {0} SET Valor=SubTotal-ValorDescontoRateado WHERE ID = {1};", tempTable, info.GetColumn("ID")))
          resto = 0
          info.DefaultView.MoveNext()
        Else
          info.DefaultView.MoveNext()
        End If

      End While

      ' No row needed a correction, so the table as first loaded is returned.
      If builder.Length = 0 Then
        Return info
      End If

      ' Runs the whole batch of UPDATEs, then reloads the temporary table so that the returned
      ' object shows the corrected values.
      info.ExecuteSql(builder.ToString())
      info.LoadFromSqlRepository(String.Format("SELECT * FROM {0}", tempTable))

      Return info

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Método que confirma uma Simulação, validando a alçada do usuário e atualizando a aprovação dos itens simulados.
  ''' </summary>
  ''' <param name="infoSimulacoes">Objeto do tipo SimulacoesInfo contendo os dados necessários para buscar o registro.</param>
  ''' <param name="Obra">Obra da simulação.</param>
  ''' <param name="dblTotal">Valor total da simulação, usado na validação da alçada.</param>
  ''' <returns>Um Objeto do tipo ResultadoExecucao com o resultado da confirmação.</returns>
  Public Function ConfirmaSimulacoes(ByVal infoSimulacoes As Repositorio.SimulacoesInfo, ByVal Obra As String, ByVal dblTotal As Double) As ResultadoExecucao
    Try
      Const EstagioEnviadoFornecedor = 4
      Const SemEstagio = 0
      Const SemCotacao = 0
      Const SemObra = ""
      Dim resultado As New ResultadoExecucao
      Dim infoSimulacoesConf As New Repositorio.SimulacoesConfInfo
      Dim infoItensSimuladosConf As New Repositorio.ItensSimuladosConfInfo
      Dim InfoItensSimulados As New Repositorio.ItensSimuladosConf
      Dim InfoItensSimuladosServ As New Repositorio.ItensSimuladosConfServ
      Dim infoSimulacoesConfEmp As New Repositorio.SimulacoesConf
      Dim compItensSimulados As New GerItensCotacao
      Dim infoItensCotacao As New Repositorio.ItensCot_tempInfo
      Dim geralAlcada As New GerAlcada
      Dim geralEmp As New GerEmpresas
      Dim geralCotacao As New GerCotacao

      resultado.Sucesso = True

      'Verifica se existe alguma cotação a ser cancelada
      If ConsultarSimulacoesConfirmada(infoSimulacoes, Obra).DefaultView.EOF Then
        Return Me.RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, "Esta simulação já foi confirmada ou excluída por um outro usuário!" & vbCrLf &
                                                          "Por favor, atualize a lista de simulação.", Obra, "aprovar")
      End If

      'Avalia a alçada do usuário
      resultado = geralAlcada.ValidaAlcadaParaSimulacoes(infoSimulacoes, dblTotal, infoSimulacoes.Usr_Sml, GerAlcada.EnumTipoAlcada.ConfirmacaoCotacaoObra, Obra)
      If Not resultado.Sucesso Then
        Return resultado
      End If

      ' The quote type, read by company and quote number, decides whether the service item tables
      ' or the material item tables are updated.
      Dim tipoCot As Byte = geralCotacao.ConsultarCotacaoPorChave(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml).Tipo_cot

      ' Marks the confirmation row approved with the current time and user. This happens before
      ' any item update, so it also takes place when the item loop finds no items.
      infoSimulacoesConf = New Repositorio.SimulacoesConfInfo
      infoSimulacoesConf.Aprovada_Smlc = 1
      infoSimulacoesConf.DataConf_Smlc = Now
      infoSimulacoesConf.UsrConf_Smlc = infoSimulacoes.Usr_Sml
      infoSimulacoesConf.Numero_Smlc = infoSimulacoes.Numero_Sml
      infoSimulacoesConf.Numcot_Smlc = infoSimulacoes.NumCot_sml
      infoSimulacoesConf.ObraCot_Smlc = Obra
      infoSimulacoesConf.Empresa_Smlc = infoSimulacoes.Empresa_sml
      Me.AlteraAprovaSimulacoesConf(infoSimulacoesConf)

      Dim ehServico = New GerCotacao().CotacaoServico(tipoCot)

      If ehServico Then

        Const id_ok = True
        If ehServico = id_ok Then

          ' Approves the service items with flag 1, reads them back, and sets each service's
          ' temporary quote stage to 4, the stage constant named for items sent to the supplier.
          Me.AlteraAprovacaoItensSimuladosServConf(infoSimulacoes.Empresa_sml, Obra, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, 1)

          InfoItensSimuladosServ = Me.ConsultarItensSimuladosConfServ(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, Obra, -1)

          While Not InfoItensSimuladosServ.DefaultView.EOF

            compItensSimulados.AlteraEstagioItensCotServTemp(InfoItensSimuladosServ.Empresa_SimcServ, InfoItensSimuladosServ.Obra_SimcServ, InfoItensSimuladosServ.Cotacao_SimcServ, InfoItensSimuladosServ.Serv_SimcServ, EstagioEnviadoFornecedor)

            InfoItensSimuladosServ.MoveNext()
          End While
        End If
      Else
        'Atualiza o escalar de aprovação do item simulado
        infoItensSimuladosConf = New Repositorio.ItensSimuladosConfInfo
        infoItensSimuladosConf.Aprovado_Simc = 1
        infoItensSimuladosConf.Cotacao_simc = infoSimulacoes.NumCot_sml
        infoItensSimuladosConf.NumSimu_Simc = infoSimulacoes.Numero_Sml
        infoItensSimuladosConf.Obra_Simc = Obra
        infoItensSimuladosConf.Empresa_Simc = infoSimulacoes.Empresa_sml
        Me.AlteraAprovaItensSimuladosConf(infoItensSimuladosConf)

        InfoItensSimulados = Me.ConsultarItensSimuladosConf(infoSimulacoes, Obra)

        While Not InfoItensSimulados.DefaultView.EOF
          'Atualiza o estágio do item
          infoItensCotacao = New Repositorio.ItensCot_tempInfo
          infoItensCotacao.Empresa_temp = infoSimulacoes.Empresa_sml
          infoItensCotacao.Cotacao_temp = infoSimulacoes.NumCot_sml
          infoItensCotacao.Insumo_temp = InfoItensSimulados.CodIns_Simc
          infoItensCotacao.Estagio_temp = EstagioEnviadoFornecedor
          infoItensCotacao.Cotada_temp = SemEstagio
          infoItensCotacao.Obra_temp = SemObra

          ' resultado is overwritten on each pass, so the method returns the result of the last
          ' item. With no items, it returns the result of the authority check.
          resultado = compItensSimulados.AtualizaEstagioItens(infoItensCotacao, Obra)
          InfoItensSimulados.DefaultView.MoveNext()
        End While

      End If

      Return resultado

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Método que confirma o fechamento da compra de uma Simulação.
  ''' </summary>
  ''' <param name="infoSimulacoes">Objeto do tipo SimulacoesConfInfo contendo os dados necessários para buscar o registro.</param>
  ''' <returns>Um Objeto do tipo ResultadoExecucao com o resultado da confirmação.</returns>
  Public Function ConfirmaFechamentoCompra(ByVal infoSimulacoes As Repositorio.SimulacoesConfInfo) As ResultadoExecucao
    Try

      Dim resultado As New ResultadoExecucao

      Dim infoSimulacoesConfEmp As New Repositorio.SimulacoesConf

      resultado.Sucesso = True

      'Verifica se a cotação já foi confirmada ou não está disponível
      If ConsultarSimulacaoCompraConfirmada(infoSimulacoes).DefaultView.EOF Then
        Return Me.RetornaMensagemFechamentoCompraNaoAprovado(infoSimulacoes, False, "A cotação está confirmada ou já não se encontra disponível para o fechamento da compra!" & vbCrLf &
                                                         "Por favor, atualize a lista de cotações.")
      End If

      'Atualiza o escalar de aprovação do fechamento da compra
      infoSimulacoes.FechamentoAprovado_Smlc = 1
      ' The flag was set to 1 on the caller's own object, which is then written by number, quote,
      ' obra and company.
      Me.AlteraConfirmacaoFechamentoCompra(infoSimulacoes)

      Return resultado

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Método que remove uma confirmação de fechamento de compra no repositório de dados.
  ''' </summary>
  ''' <param name="empresa">Empresa da confirmação.</param>
  ''' <param name="obra">Obra da confirmação.</param>
  ''' <param name="simulacao">Número da simulação a ser retirada a confirmação de fechamento.</param>
  ''' <param name="cotacao">Número da cotação à qual pertence a simulação.</param>
  Public Sub RemoverConfirmacaoFechamentoCompra(ByVal empresa As Int16, ByVal obra As String, ByVal simulacao As Integer, ByVal cotacao As Integer)
    Dim entity As New SqlClientEntity
    Dim sqlUpdate As New StringBuilder
    Try

      ' Resets FechamentoAprovado_Smlc to 0 for one simulation of a quote and company. When obra
      ' is null or empty, the reset applies to every obra of that simulation.
      sqlUpdate.Append(String.Format("UPDATE SimulacoesConf
                            SET FechamentoAprovado_Smlc = 0
                          WHERE Empresa_Smlc = {0}                            
                            AND Numero_Smlc = {1}
                            AND NumCot_Smlc = {2} ", empresa, simulacao, cotacao))

      If Not String.IsNullOrEmpty(obra) Then
        sqlUpdate.AppendLine(String.Format(" AND ObraCot_Smlc = '{0}' ", Replace(obra, "'", "''")))
      End If

      entity.ExecuteSql(sqlUpdate.ToString)

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Método que retorna o escalar de identificação da Simulação Geral.
  ''' </summary>
  ''' <param name="cotGer">Cotação Geral a ser vinculada na Simulação Geral</param>
  ''' <param name="usuario">Login do usuário responsável pela inclusão do registro</param>
  Public Function GravaSimulacaoGeral(ByVal cotGer As Integer, ByVal usuario As String) As Integer
    Dim simulacao As String
    Dim resultado As Integer
    Dim base As New SqlClientEntity
    Try
      ' The new general simulation number is the highest existing Num_SmlG plus one, read with
      ' NOLOCK in a statement separate from the INSERT.
      simulacao = "SELECT MAX(Num_SmlG) AS Numero FROM SimulacoesGeral WITH(NOLOCK)"
      resultado = CInt(Dbl(base.LoadSqlRecordset(simulacao, Nothing, adCmdStoredProc).Fields("Numero").Value) + 1)
      ' Stores the new number with the general quote, the user name with its quotes doubled, and
      ' the current date formatted by FormatarDataBD. The same number is returned to the caller.
      simulacao = " INSERT INTO SimulacoesGeral" &
                  " (Num_SmlG," &
                  " NumCotG_SmlG," &
                  " UsrCad_SmlG," &
                  " DataCad_SmlG) " &
                  " VALUES (" & resultado &
                  ", " & cotGer &
                  ", '" & Replace(usuario, "'", "''") & "'" &
                  ", " & FormatarDataBD(Now, True) & ")"
      base.ExecuteSql(simulacao)
      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Método que insere um objeto do tipo SimulacoesConfInfo no repositório de dados.
  ''' </summary>
  ''' <param name="infoItens">Objeto do tipo SimulacoesConfInfo contendo os dados necessários para inclusão.</param> 
  Public Sub InserirSimulacoesConf(ByVal infoItens As Repositorio.SimulacoesConfInfo)
    Try
      Using c As New Repositorio.SimulacoesConf
        c.Insert(infoItens)
      End Using
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Método que deleta um objeto do tipo SimulacoesConfInfo do repositório de dados.
  ''' </summary>
  ''' <param name="infoItens">Objeto do tipo SimulacoesConfInfo contendo os dados necessários para exclusão.</param>
  Public Sub DeletarSimulacoesConf(ByVal infoItens As Repositorio.SimulacoesConfInfo)
    Try
      Using c As New Repositorio.SimulacoesConf
        c.Delete(infoItens)
      End Using
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Método que altera um objeto do tipo SimulacoesConfInfo no repositório de dados.
  ''' </summary>
  ''' <param name="infoItens">Objeto do tipo SimulacoesConfInfo contendo os dados necessários para alteração.</param>
  Public Sub AlteraValorSimulacoesConf(ByVal infoItens As Repositorio.SimulacoesConfInfo)
    Dim c As New Repositorio.AprovacaoSimulacao
    Dim sqltext As New StringBuilder

    Try
      ' Delegates the change to the repository's Alter, and the Using block disposes the
      ' repository afterwards.
      Using t As New Repositorio.SimulacoesConf
        t.Alter(infoItens)
      End Using
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Sets the approval flag, confirmation date and confirming user on the SimulacoesConf row keyed
  ''' by simulation number, quote, obra and company.
  ''' </summary>
  Private Sub AlteraAprovaSimulacoesConf(ByVal infoSimulacoesConf As Repositorio.SimulacoesConfInfo)
    Dim repositorioSimulacao As New Repositorio.AprovacaoSimulacao
    Dim sqlText As New StringBuilder

    Try
      sqlText.AppendLine("UPDATE " & "SimulacoesConf ")
      sqlText.AppendLine(" SET Aprovada_Smlc = " & infoSimulacoesConf.Aprovada_Smlc)
      ' The date is written as a month-first text literal, so the server reads it according to
      ' that pattern.
      sqlText.AppendLine(" , DataConf_Smlc = '" & Strings.Format(infoSimulacoesConf.DataConf_Smlc, "MM/dd/yyyy HH:mm:ss") & "'")
      sqlText.AppendLine(" , UsrConf_Smlc = '" & Replace(infoSimulacoesConf.UsrConf_Smlc, "'", "''") & "'")
      sqlText.AppendLine(" WHERE Numero_Smlc = " & infoSimulacoesConf.Numero_Smlc &
                         " AND NumCot_Smlc = " & infoSimulacoesConf.Numcot_Smlc &
                         " AND ObraCot_Smlc = '" & Replace(infoSimulacoesConf.ObraCot_Smlc, "'", "''") &
                         "' AND Empresa_Smlc = " & infoSimulacoesConf.Empresa_Smlc)

      repositorioSimulacao.ExecuteSql(sqlText.ToString)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Writes only FechamentoAprovado_Smlc, using the same four-part key as
  ''' AlteraAprovaSimulacoesConf. Other columns keep their values.
  ''' </summary>
  Private Sub AlteraConfirmacaoFechamentoCompra(ByVal infoSimulacoesConf As Repositorio.SimulacoesConfInfo)
    Dim repositorioSimulacao As New Repositorio.AprovacaoSimulacao
    Dim sqlText As New StringBuilder

    Try
      sqlText.AppendLine("UPDATE " & "SimulacoesConf ")
      sqlText.AppendLine(" SET FechamentoAprovado_Smlc = " & infoSimulacoesConf.FechamentoAprovado_Smlc)
      sqlText.AppendLine(" WHERE Numero_Smlc = " & infoSimulacoesConf.Numero_Smlc &
                         " AND NumCot_Smlc = " & infoSimulacoesConf.Numcot_Smlc &
                         " AND ObraCot_Smlc = '" & Replace(infoSimulacoesConf.ObraCot_Smlc, "'", "''") &
                         "' AND Empresa_Smlc = " & infoSimulacoesConf.Empresa_Smlc)

      repositorioSimulacao.ExecuteSql(sqlText.ToString)
    Catch ex As Exception
      Throw
    End Try
  End Sub

End Class
