Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports VendaDescontoImpostoInfo = Talledex.UAU.Repositorio.VendaDescontoImpostoInfo
''' <summary>
''' Responsável por: Controlar descontos de imposto de recebimento
''' </summary>
<ComClass()>
Public Class GerDescontoImposto
    Implements IDisposable

#Region "Métodos Públicos"

    ''' <summary>
    ''' Carrega a VendaDescontoImposto Hist
    ''' </summary>
    ''' <param name="empresa">Empresa da nota</param>
    ''' <param name="obra">Obra da nota</param>
    ''' <param name="numVenda">Numero da venda da nota</param>
    ''' <param name="numVhist">Numero do VHIST</param>
    ''' <returns>Recordset com os dados</returns>
    Public Function CarregarVendaDescontoImpostoHist(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal numVhist As Integer) As Recordset
        Try

            Dim oVendaDescontoImpHist As New Repositorio.VendaDescontoImpostoHist
            Dim SQL As New StringBuilder

            ' Returns every history row of one VHIST of the sale.
            SQL.AppendLine(" SELECT * ")
            SQL.AppendLine(" FROM VendaDescontoImpostoHist ")
            SQL.AppendLine(String.Format("WHERE Empresa_vdih = {0}", empresa))
            SQL.AppendLine(String.Format("    AND Obra_vdih = '{0}'", TextoSql(obra)))
            SQL.AppendLine(String.Format("    AND NumVend_vdih = {0}", numVenda))
            SQL.AppendLine(String.Format("    AND NumVhist_vdih = {0}", numVhist))

            Return oVendaDescontoImpHist.LoadSqlRecordset(SQL.ToString, commandType:=CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta com as informações da CAP da parcela e do valor de desconto gerado para ela
    ''' </summary>
    ''' <param name="empresa">Empresa da parcela</param>
    ''' <param name="obra">Obra da parcela</param>
    ''' <param name="numVenda">Venda da parcela</param>
    ''' <param name="tipoParc">Tipo da parcela</param>
    ''' <param name="numParc">Número da parcela</param>
    ''' <param name="numParcGer">Número geral da parcela</param>
    ''' <param name="tipoImposto">Tipo de imposto da parcela</param>
    ''' <returns>Consulta com as informações da CAP da parcela e do valor de desconto gerado para ela</returns>
    Public Function ConsultaCAPVendaDescontoImposto(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal tipoParc As String, ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal tipoImposto As Integer) As String
        Try
            Dim SQL As New StringBuilder

            SQL.AppendLine("SELECT TOP 1 VendaDescontoImposto.*, CAP.Desc_cger")
            SQL.AppendLine("FROM VendaDescontoImposto")
            SQL.AppendLine("INNER JOIN CAP")
            SQL.AppendLine("     ON VendaDescontoImposto.CAP_vdi = CAP.Codigo_cger")
            SQL.AppendFormat("WHERE Empresa_vdi = {0}", empresa).AppendLine()
            SQL.AppendFormat("    AND Obra_vdi = '{0}'", TextoSql(obra)).AppendLine()
            SQL.AppendFormat("    AND NumVend_vdi = {0}", numVenda).AppendLine()
            SQL.AppendFormat("    AND TipoParc_vdi = '{0}'", TextoSql(tipoParc)).AppendLine()
            SQL.AppendFormat("    AND NumParc_vdi = {0}", numParc).AppendLine()
            SQL.AppendFormat("    AND NumParcGer_vdi = {0}", numParcGer).AppendLine()
            SQL.AppendFormat("    AND TipoImposto_vdi = {0}", tipoImposto).AppendLine()

            Return SQL.ToString

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Deleta registro da tabela VendaDescontoImposto
    ''' </summary>
    ''' <param name="empresa">Filtra a qual empresa o desconto foi lançado</param>
    ''' <param name="obra">Filtra a qual obra o desconto foi lançado</param>
    ''' <param name="numVenda">Filtra a qual venda o desconto foi lançado</param>
    ''' <param name="tipoParc">Filtra por tipo de parcela</param>
    ''' <param name="parcela">Filtra por parcela</param>
    ''' <param name="parcelaGer">Filtra por parcela geral</param>
    ''' <param name="tipoImposto">Filtra por tipo de imposto</param>
    ''' <returns>String com a SQL</returns>
    Public Function DeletaDescontoImposto(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, _
                                          ByVal tipoParc As String, ByVal parcela As Integer, ByVal parcelaGer As Integer, _
                                          ByVal executar As Boolean, Optional ByVal tipoImposto As String = "") As String

        Dim oVendaDescontoImposto As New Repositorio.VendaDescontoImposto
        Dim SQL As New System.Text.StringBuilder
        Try
            With SQL
                .Append(" DELETE VendaDescontoImposto")
                .Append(" FROM VendaDescontoImposto")
                .Append(" WHERE ")
                .Append("Empresa_vdi" & " = " & empresa & " AND ")
                .Append("Obra_vdi" & " = '" & TextoSql(obra) & "' AND ")
                .Append("NumVend_vdi" & " = " & numVenda & " AND ")
                .Append("TipoParc_vdi" & " = '" & TextoSql(tipoParc) & "' AND ")
                .Append("NumParc_vdi" & " = " & parcela & " AND ")
                .Append("NumParcGer_vdi" & " = " & parcelaGer & " ")

                ' With tipoImposto left empty, every tax type of the parcel is deleted.
                If Not String.IsNullOrEmpty(tipoImposto) Then
                    ' Non-numeric or blank items make ListaInteirosSql throw before any SQL runs.
                    ' Example: "1,3" becomes "1, 3".
                    .Append(" AND " & "TipoImposto_vdi" & " IN (" & ListaInteirosSql(tipoImposto) & ") ")
                End If

            End With

            ' When executar is True, the statement runs and "" is returned; otherwise the SQL text
            ' is returned unexecuted.
            If executar Then
                oVendaDescontoImposto.ExecuteSql(SQL.ToString, vntRecordsAffected:=0)
                Return String.Empty
            End If


            Return SQL.ToString

        Catch ex As Exception
            Throw
        Finally
            If Not SQL Is Nothing Then
                SQL = Nothing
            End If
            If Not oVendaDescontoImposto Is Nothing Then
                oVendaDescontoImposto = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Metodo faz a exclusão da tabela VendaDescontoImposto acima do SP usp_ValidarEGerarRetencaoVendaDescontoImpostoPeloValorDaNota.
    ''' A finalidade de forma performática é remover o gargalo de 5 exclusões a serem feitas para no máximo 1, com a possiblidade de apagar um grupo de parcelas da VendaDescontoImposto, além de evitar travas de um script no mesmo registro de tabela.
    ''' </summary>
    Public Function DeletaDescontoImposto(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer)

        Dim SQL As New System.Text.StringBuilder
        Try
            With SQL
                ' Only builds the statement, which covers every tax row of the sale at once; the
                ' caller runs it.
                .AppendLine("DELETE ")
                .AppendLine("FROM VendaDescontoImposto")
                .AppendFormat("WHERE Empresa_vdi = {0}", empresa).AppendLine()
                .AppendFormat("    AND Obra_vdi = '{0}'", TextoSql(obra)).AppendLine()
                .AppendFormat("    AND NumVend_vdi = {0}", numVenda).AppendLine()

            End With

            Return SQL.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes the tax rows of several parcels of one sale in a single statement. Each chave item
    ''' has the form |TipoParc|NumParc|NumParcGer|, for example '|P|3|12|','|P|4|13|', and is
    ''' compared with the same text built from each row.
    ''' </summary>
    Public Function DeletaDescontoImpostoPorChave(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, ByVal chave As String, executar As Boolean) As String

        Dim oVendaDescontoImposto As New Repositorio.VendaDescontoImposto
        Dim SQL As New System.Text.StringBuilder
        Try
            With SQL
                .Append(" DELETE VendaDescontoImposto")
                .Append(" FROM VendaDescontoImposto")
                .Append(" WHERE " & " Empresa_vdi = " & empresa & "")
                .Append("        AND Obra_vdi = '" & TextoSql(obra) & "' ")
                .Append("        AND NumVend_vdi = " & numVenda & "")

                ' Items may come quoted or unquoted, because ListaTextoSql quotes them again. A
                ' null chave throws.
                .Append("        AND '|' + TipoParc_vdi + '|' + CAST(NumParc_vdi AS VARCHAR) + '|' + CAST(NumParcGer_vdi AS VARCHAR) + '|'  IN (" & ListaTextoSql(chave) & ")")
            End With

            If executar Then
                oVendaDescontoImposto.ExecuteSql(SQL.ToString, vntRecordsAffected:=0)
                Return String.Empty
            End If

            Return SQL.ToString

        Catch ex As Exception
            Throw
        Finally
            If Not SQL Is Nothing Then
                SQL = Nothing
            End If
            If Not oVendaDescontoImposto Is Nothing Then
                oVendaDescontoImposto = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Preenche as informações para gerar desconto de imposto
    ''' </summary>
    ''' <param name="empresa">Filtra as parcelas por empresa</param>
    ''' <param name="obra">Filtra as parcelas por obra</param>
    ''' <param name="numVenda">Filtra as parcelas por numVenda</param>
    ''' <param name="tipoParc">Filtra as parcelas por tipoParc</param>
    ''' <param name="numParc">Filtra as parcelas por numParc</param>
    ''' <param name="numParcGer">Filtra as parcelas por numParcGer</param>
    ''' <param name="tipoImposto">Filtra as parcelas por TipoImposto</param>
    ''' <param name="cap">Filtra as parcelas por cap</param>
    ''' <param name="valBase">Filtra as parcelas por valBase</param>
    ''' <param name="porcImposto">Filtra as parcelas por porcImposto</param>
    ''' <param name="valImposto">Filtra as parcelas por valImposto</param>
    ''' <param name="histLanc">Filtra as parcelas por histLanc</param>
    ''' <returns>Preenche objeto de info</returns>
    Public Function PreencheInfoVendaDescontoImposto(ByVal empresa As Integer, _
                                                   ByVal obra As String, _
                                                   ByVal numVenda As Integer, _
                                                   ByVal tipoParc As String, _
                                                   ByVal numParc As Integer, _
                                                   ByVal numParcGer As Integer, _
                                                   ByVal tipoImposto As Byte, _
                                                   ByVal cap As String, _
                                                   ByVal valBase As Double, _
                                                   ByVal porcImposto As Double, _
                                                   ByVal valImposto As Double, _
                                                   ByVal histLanc As String) As Repositorio.VendaDescontoImpostoInfo

        Dim oVendaDescontoImp = New Repositorio.VendaDescontoImpostoInfo

        Try
            With oVendaDescontoImp

                .Empresa_vdi = empresa
                .Obra_vdi = obra
                .NumVend_vdi = numVenda
                .TipoParc_vdi = tipoParc
                .NumParc_vdi = numParc
                .NumParcGer_vdi = numParcGer
                .CAP_vdi = cap
                .ValBase_vdi = valBase
                .PorcImposto_vdi = porcImposto
                .ValImposto_vdi = valImposto
                ' VB treats Nothing as equal to "", so both leave HistLanc_vdi as the new info
                ' created it.
                If histLanc <> "" Then .HistLanc_vdi = histLanc
                .TipoImposto_vdi = tipoImposto

            End With

            Return oVendaDescontoImp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna a sql de inserçaõ de desconto de venda
    ''' </summary>
    Public Function retonaSQLInsertVendaDescImp(ByVal infoDescontoImposto As Repositorio.VendaDescontoImpostoInfo) As String
        Dim SQL As New System.Text.StringBuilder
        Try
            SQL.AppendLine("INSERT INTO VendaDescontoImposto ")
            SQL.AppendLine("(Empresa_vdi, Obra_vdi, NumVend_vdi, TipoParc_vdi, ")
            SQL.Append("NumParc_vdi, NumParcGer_vdi, CAP_vdi, ")
            SQL.Append("ValBase_vdi, PorcImposto_vdi, ValImposto_vdi, ")

            ' The same test appears where the values are written. Both tests must stay the same so
            ' that the column and value counts match.
            If Not String.IsNullOrEmpty(infoDescontoImposto.HistLanc_vdi) Then
                SQL.Append("HistLanc_vdi, ")
            End If

            SQL.Append("TipoImposto_vdi) ").AppendLine()
            SQL.AppendFormat("VALUES({0}, ", infoDescontoImposto.Empresa_vdi)
            SQL.AppendFormat("'{0}', ", TextoSql(infoDescontoImposto.Obra_vdi))
            SQL.AppendFormat("{0}, ", infoDescontoImposto.NumVend_vdi)
            SQL.AppendFormat("'{0}', ", TextoSql(infoDescontoImposto.TipoParc_vdi))
            SQL.AppendFormat("{0}, ", infoDescontoImposto.NumParc_vdi)
            SQL.AppendFormat("{0}, ", infoDescontoImposto.NumParcGer_vdi)
            SQL.AppendFormat("'{0}', ", TextoSql(infoDescontoImposto.CAP_vdi))
            ' Replace turns the Double into text in the current culture and changes a decimal
            ' comma into the point SQL expects.
            SQL.AppendFormat("{0}, ", Replace(infoDescontoImposto.ValBase_vdi, ",", "."))
            SQL.AppendFormat("{0}, ", Replace(infoDescontoImposto.PorcImposto_vdi, ",", "."))
            SQL.AppendFormat("{0}, ", Replace(infoDescontoImposto.ValImposto_vdi, ",", "."))

            If Not String.IsNullOrEmpty(infoDescontoImposto.HistLanc_vdi) Then
                SQL.AppendFormat("'{0}', ", TextoSql(infoDescontoImposto.HistLanc_vdi))
            End If

            SQL.AppendFormat("{0}) ", infoDescontoImposto.TipoImposto_vdi)
            Return SQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retona a expressão SQL de UPDATE para Valor Base e Valor do Imposto da Venda Desconto Imposto
    ''' </summary>
    ''' <param name="empresa">Filtra por empresa das parcelas</param>
    ''' <param name="obra">Filtra por obra das parcelas</param>
    ''' <param name="numVenda">Filtra por numVenda das parcelas</param>
    ''' <param name="tipoParc">Filtra por tipoParc das parcelas</param>
    ''' <param name="numParc">Filtra por numParc das parcelas</param>
    ''' <param name="numParcGer">Filtra por numParcGer das parcelas</param>
    ''' <param name="tipoImposto">Filtra as parcelas por TipoImposto</param>
    ''' <param name="valorImposto">Valor a ser subtraido do valor do imposto</param>
    ''' <param name="valorBase">Valor a ser subtraido do Valor Base</param>
    ''' <returns>SQL de UPDATE para Valor Base e Valor do Imposto da Venda Desconto Imposto</returns>
    Public Function RetonaSQLUpdateVendaDescontoImposto(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal tipoParc As String, ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal tipoImposto As Integer, ByVal valorImposto As Double, ByVal valorBase As Double) As String
        Try
            Dim SQL As New System.Text.StringBuilder()'Estava gravando o valor 300.03999999998 foi inserido o arrendodamento '

            SQL.AppendLine("UPDATE VendaDescontoImposto")
            ' Str always writes a point as the decimal separator and a leading space for
            ' non-negative numbers. The parentheses keep a negative value valid after the minus
            ' sign. The cast rounds the result to two places, for example 100.00 − 33.333 = 66.67.
            SQL.AppendFormat("SET ValImposto_vdi = CAST([ValImposto_vdi] - ({0}) AS NUMERIC(18,2)), ", Str(valorImposto)).AppendLine()
            ' There is no AppendLine here, so the trailing space is the only separator before
            ' WHERE.
            SQL.AppendFormat("ValBase_vdi = CAST([ValBase_vdi] - ({0}) AS NUMERIC(18,2)) ", Str(valorBase))
            SQL.AppendFormat("WHERE Empresa_vdi = {0}", empresa).AppendLine()
            SQL.AppendFormat("    AND Obra_vdi = '{0}'", TextoSql(obra)).AppendLine()
            SQL.AppendFormat("    AND NumVend_vdi = {0}", numVenda).AppendLine()
            SQL.AppendFormat("    AND TipoParc_vdi = '{0}'", TextoSql(tipoParc)).AppendLine()
            SQL.AppendFormat("    AND NumParc_vdi = {0}", numParc).AppendLine()
            SQL.AppendFormat("    AND NumParcGer_vdi = {0}", numParcGer).AppendLine()
            SQL.AppendFormat("    AND TipoImposto_vdi = {0}", tipoImposto).AppendLine()

            Return SQL.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retona a expressão SQL de UPDATE para NumParc_vdi da Venda Desconto Imposto
    ''' </summary>
    ''' <param name="empresa">Filtra por empresa das parcelas</param>
    ''' <param name="obra">Filtra por obra das parcelas</param>
    ''' <param name="numVenda">Filtra por numVenda das parcelas</param>
    ''' <param name="tipoParc">Filtra por tipoParc das parcelas</param>
    ''' <param name="numParc">Filtra por numParc das parcelas</param>
    ''' <param name="numParcGer">Filtra por numParcGer das parcelas</param>
    ''' <param name="numParcAtualizar">Valor a ser atualizado no NumParc_vdi</param>
    ''' <returns>SQL de UPDATE para NumParc_vdi da Venda Desconto Imposto</returns>
    Public Function RetonaSQLUpdateVendaDescontoImposto(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal tipoParc As String, ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal numParcAtualizar As Integer) As String
        Try
            Dim SQL As New System.Text.StringBuilder

            SQL.AppendLine("UPDATE VendaDescontoImposto")
            ' Renumbers the rows of every tax type of the parcel, since no tax filter is applied.
            SQL.AppendFormat("SET NumParc_vdi = {0}", numParcAtualizar).AppendLine()
            SQL.AppendFormat("WHERE Empresa_vdi = {0}", empresa).AppendLine()
            SQL.AppendFormat("    AND Obra_vdi = '{0}'", TextoSql(obra)).AppendLine()
            SQL.AppendFormat("    AND NumVend_vdi = {0}", numVenda).AppendLine()
            SQL.AppendFormat("    AND TipoParc_vdi = '{0}'", TextoSql(tipoParc)).AppendLine()
            SQL.AppendFormat("    AND NumParc_vdi = {0}", numParc).AppendLine()
            SQL.AppendFormat("    AND NumParcGer_vdi = {0}", numParcGer).AppendLine()

            Return SQL.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retona a expressão SQL de UPDATE para NumVend_vdi da Venda Desconto Imposto
    ''' </summary>
    ''' <param name="empresa">Filtra por empresa das parcelas</param>
    ''' <param name="obra">Filtra por obra das parcelas</param>
    ''' <param name="numVenda">Filtra por numVenda das parcelas</param>
    ''' <param name="numVendaAtualizar">Valor a ser atualizado no numVendaAtualizar</param>
    ''' <returns>SQL de UPDATE para NumVend_vdi da Venda Desconto Imposto</returns>
    Public Function RetonaSQLUpdateVendaDescontoImposto(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal numVendaAtualizar As Integer) As String
        Try
            Dim SQL As New System.Text.StringBuilder

            SQL.AppendLine("UPDATE VendaDescontoImposto")
            SQL.AppendFormat("SET NumVend_vdi = {0}", numVendaAtualizar).AppendLine()
            SQL.AppendLine("")
            SQL.AppendLine("FROM   VendaDescontoImposto")
            ' The join compares the old sale number with ContasReceber, so this must run while
            ' ContasReceber still holds the old number. Rows without a matching parcel are not
            ' moved.
            SQL.AppendLine("INNER JOIN ContasReceber")
            SQL.AppendLine("     ON  VendaDescontoImposto.Empresa_vdi    = ContasReceber.Empresa_prc")
            SQL.AppendLine("     AND VendaDescontoImposto.Obra_vdi       = ContasReceber.Obra_Prc")
            SQL.AppendLine("     AND VendaDescontoImposto.NumVend_vdi    = ContasReceber.NumVend_prc")
            SQL.AppendLine("     AND VendaDescontoImposto.NumParc_vdi    = ContasReceber.NumParc_Prc")
            SQL.AppendLine("     AND VendaDescontoImposto.NumParcGer_vdi = ContasReceber.NumParcGer_Prc")
            SQL.AppendLine("     AND VendaDescontoImposto.TipoParc_vdi   = ContasReceber.Tipo_Prc")
            SQL.AppendFormat("WHERE Empresa_vdi = {0}", empresa).AppendLine()
            SQL.AppendFormat("    AND Obra_vdi = '{0}'", TextoSql(obra)).AppendLine()
            SQL.AppendFormat("    AND NumVend_vdi = {0}", numVenda).AppendLine()

            Return SQL.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Verifica se existe manutenção pendente para a venda.
    ''' </summary>
    ''' <returns>: retorna True se existir manutenção pendente, caso contrário retorna False.</returns>
    Public Function VendaHistPendente(ByVal tipoValidacao As Byte, ByVal confVenda As Comp.DTOParmsVendaHistPendente, Optional ByRef tipoManut As Byte = 0, Optional ByVal propostaVenda As Byte = 0) As Boolean
        Dim oVendaPendente As New Comp.GerVenda.VendaPendente
        Dim UAUComp As New Comp.GerVenda

        Try
            ' With a non-zero propostaVenda the answer is False at once, and tipoManut keeps the
            ' caller's value.
            If propostaVenda = 0 Then
                ' This writes TipoValidacao into the caller's DTO.
                confVenda.TipoValidacao = tipoValidacao
                oVendaPendente = UAUComp.VendaHistPendente(confVenda)
                tipoManut = oVendaPendente.TipoManutencao
                Return oVendaPendente.Pendente
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se a parcela está em banco e existe RecebAuto em Aberto para a parcela
    ''' </summary>
    Public Function ParcelaEstaEmBanco(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, _
                                        ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal tipoParc As String) As Boolean
        Dim SQL As New System.Text.StringBuilder
        Dim oDescontoImp As New Repositorio.VendaDescontoImposto
        Try
            SQL.Append("SELECT NumVend_Prc ")
            SQL.Append("FROM VwContasReceberBoleto ")
            SQL.AppendFormat("WHERE  Empresa_Prc = {0} ", empresa)
            SQL.AppendFormat("AND Obra_Prc = '{0}' ", TextoSql(obra))
            SQL.AppendFormat("AND NumVend_Prc = {0} ", numVenda)
            SQL.AppendFormat("AND NumParc_Prc = {0} ", numParc)
            SQL.AppendFormat("AND Tipo_prc ='{0}' ", TextoSql(tipoParc))
            SQL.AppendFormat("AND NumParcGer_Prc = {0} ", numParcGer)
            SQL.Append("AND EmBancoPrc = 1")

            ' Returns True when at least one row of VwContasReceberBoleto has EmBancoPrc = 1 for
            ' this parcel.
            Return Not oDescontoImp.ExecuteSql(SQL.ToString, vntRecordsAffected:=0).EOF

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se pode movimentar parcela em banco
    ''' </summary>
    Public Function ValidarMntParcEmBanco(ByVal empresa As Short, _
                                          ByVal obra As String, _
                                          ByVal numVen As Integer, _
                                          ByVal tipoParc As String, _
                                          ByVal parc As Integer, _
                                          ByVal numParcGer As Integer, _
                                          ByVal ocorrExc As Byte, _
                                          ByVal excTaxaBol As Boolean, _
                                          ByVal usuario As String _
                                          ) As ResultadoExecucao
        Dim compConfig As New GerConfiguracoesUAU
        Dim NSql As String
        Dim compBoleto As New UAU.Comp.GerVenda
        Dim compBoletoTaxa As New UAU.Comp.Boletos.GerBoleto

        Dim oRecebAuto As New Repositorio.RecebAuto

        Dim res As New ResultadoExecucao
        Try

            res.Mensagem = ""
            res.Sucesso = True

            If ParcelaEstaEmBanco(empresa, obra, numVen, parc, numParcGer, tipoParc) Then

                ' Only the exact text "Nao" blocks the change. Any other value, including an empty
                ' one, lets it through.
                If compConfig.ConsultaConfigEmpresa(empresa, "WmntParcEmBanco", "") = "Nao" Then
                    res.Mensagem = "Não será permitido alterar valor de parcela com status [Em Banco]" & vbCrLf & _
                                    "(Configurações na janela Cadastro de Empresas)"
                    res.Sucesso = False


                    Return res
                Else

                    ' This check writes to the database. The RecebAuto statement built by
                    ' AtualizarStatusRecebAuto is run immediately, not returned to the caller.
                    NSql = compBoleto.AtualizarStatusRecebAuto(empresa, obra, numVen, parc, numParcGer, tipoParc, _
                                                               0, "", 0, 0, ocorrExc, usuario, False)

                    oRecebAuto.ExecuteSql(NSql, vntRecordsAffected:=0)

                    ' The slip fee is removed only when excTaxaBol is True.
                    If excTaxaBol Then ''exclui taxa do boleto

                        NSql = compBoletoTaxa.ExcluirTaxaDoBoleto(empresa, obra, numVen, parc, numParcGer, tipoParc, 0, "")
                        oRecebAuto.ExecuteSql(NSql, vntRecordsAffected:=0)
                    End If

                End If

            End If

            ' res stays Sucesso True with an empty message when the parcel is not in bank.
            Return res

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se a parcela já foi repassada.
    ''' </summary>
    ''' <param name="empresa">: empresa da parcela.</param>
    ''' <param name="obra">: obra da parcela.</param>
    ''' <param name="venda">: número da venda.</param>
    ''' <param name="numParc">: número da parcela.</param>
    ''' <param name="numParcGer">: número da parcela geral.</param>
    ''' <param name="tipoParc">: tipo da parcela.</param>
    ''' <returns>: retorna True caso a parcela já tenha sido repassada ao proprietário, caso contrário False.</returns>
    Public Function ExisteRepassePrevisto(ByVal empresa As Short, _
                                         ByVal obra As String, _
                                         ByVal venda As Integer, _
                                         Optional ByVal numParc As Integer = 0, _
                                         Optional ByVal numParcGer As Integer = 0, _
                                         Optional ByVal tipoParc As String = "") As Boolean

        Dim SQL As New System.Text.StringBuilder
        Dim SQLDesconto As New System.Text.StringBuilder
        Dim Sql2 As String
        Dim oCustasProprietarioContasReceber As New Repositorio.CustasProprietarioContasReceber

        Try

            SQL.Append("SELECT NumCpd_cpcr ")
            SQL.Append("FROM CustasProprietarioContasReceber INNER JOIN ContasReceber ")
            SQL.Append("ON CustasProprietarioContasReceber.EmpresaCpd_cpcr = ContasReceber.Empresa_prc ")
            SQL.Append("AND CustasProprietarioContasReceber.Obra_cpcr = ContasReceber.Obra_Prc ")
            SQL.Append("AND CustasProprietarioContasReceber.NumVend_cpcr = ContasReceber.NumVend_prc ")
            SQL.Append("AND CustasProprietarioContasReceber.NumParc_cpcr = ContasReceber.NumParc_Prc ")
            SQL.Append("AND CustasProprietarioContasReceber.TipoPar_cpcr = ContasReceber.Tipo_Prc ")
            SQL.Append("AND CustasProprietarioContasReceber.NumParcGer_cpcr = ContasReceber.NumParcGer_Prc ")
            SQL.AppendFormat("WHERE EmpresaCpd_cpcr = {0} ", empresa)
            SQL.AppendFormat("AND Obra_cpcr = '{0}' ", TextoSql(obra))
            SQL.AppendFormat("AND NumVend_cpcr = {0} ", venda)

            SQLDesconto.Append("SELECT NumCpd_cpds ")
            SQLDesconto.Append("FROM CustasProprietarioDesconto INNER JOIN ContasReceber ")
            SQLDesconto.Append("ON CustasProprietarioDesconto.EmpresaDct_cpds = ContasReceber.Empresa_prc ")
            SQLDesconto.Append("AND CustasProprietarioDesconto.ObraDct_cpds = ContasReceber.Obra_Prc ")
            SQLDesconto.Append("AND CustasProprietarioDesconto.NumVendDct_cpds = ContasReceber.NumVend_prc ")
            SQLDesconto.Append("AND CustasProprietarioDesconto.TipoDct_cpds = ContasReceber.Tipo_Prc ")
            SQLDesconto.Append("AND CustasProprietarioDesconto.NumParcDct_cpds = ContasReceber.NumParc_Prc ")
            SQLDesconto.Append("AND CustasProprietarioDesconto.NumParcGerDct_cpds = ContasReceber.NumParcGer_Prc ")
            SQLDesconto.AppendFormat("WHERE EmpresaDct_cpds = {0} ", empresa)
            SQLDesconto.AppendFormat("AND ObraDct_cpds = '{0}' ", TextoSql(obra))
            SQLDesconto.AppendFormat("AND NumVendDct_cpds = {0} ", venda)

            ' A zero parcel number, a zero general number or a blank type drops that filter. With
            ' all defaults, the whole sale is checked.
            If numParc <> 0 Then
                SQL.AppendFormat("AND NumParc_cpcr = {0} ", numParc)
                SQLDesconto.AppendFormat("AND NumParcDct_cpds = {0} ", numParc)
            End If

            If numParcGer <> 0 Then
                SQL.AppendFormat("AND NumParcGer_cpcr = {0} ", numParcGer)
                SQLDesconto.AppendFormat("AND NumParcGerDct_cpds = {0} ", numParcGer)
            End If

            If Trim(tipoParc) <> "" Then
                SQL.AppendFormat("AND TipoPar_cpcr = '{0}' ", TextoSql(tipoParc))
                ' SQL Server ignores trailing blanks in = comparisons, so the space inside the
                ' quotes does not change the match.
                SQLDesconto.AppendFormat("AND TipoDct_cpds = '{0} ' ", TextoSql(tipoParc))
            End If

            ' A link in either cost table counts. Only whether any row comes back is used, so
            ' UNION dropping duplicates has no effect on the result.
            Sql2 = SQL.ToString & " UNION " & SQLDesconto.ToString

            Return Not oCustasProprietarioContasReceber.ExecuteSql(Sql2, vntRecordsAffected:=0).EOF

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se pode gerar desconto do imposto
    ''' </summary>
    ''' <param name="tipoParc">Tipo da parcela</param>
    ''' <param name="empresa">Empresa das parcelas</param>
    ''' <param name="obra">Obra das parcelas</param>
    ''' <param name="numVenda">numVenda das parcelas</param>
    ''' <param name="parcela">parcela das parcelas</param>
    ''' <param name="parcelaGer">parcelaGer das parcelas</param>
    ''' <param name="usuario">usuário que está gerando desconto</param>
    ''' <param name="imposto">Impsto a ser subtraido da parcela</param>
    ''' <returns>Mensagem de aviso se pode ou não gerar o desconto</returns>
    Public Function PodeGerarDescontoImposto(ByVal tipoParc As String, _
                                            ByVal empresa As Short, _
                                             ByVal obra As String, _
                                            ByVal principal As Double, _
                                            ByVal numVenda As Integer, _
                                            ByVal parcela As Integer, _
                                            ByVal parcelaGer As Integer, _
                                            ByVal usuario As String, _
                                            ByVal imposto As Double _
                                            ) As String

        Dim msgRetorno As String = ""
        Try

            ' Types 0, 1, R and A are refused. The surrounding semicolons make the match exact, so
            ' values such as 10 or RA pass. The comparison is case-sensitive under the default
            ' binary compare.
            If InStr(";0;1;R;A;", ";" & tipoParc & ";") > 0 Then
                msgRetorno = msgRetorno & "Não é possível gerar imposto" & _
                             " para a venda " & numVenda & ", parcela " & parcelaGer & _
                             ", tipo não permitido." & vbCrLf
            End If

            ' Parcela não esta em manutenção
            Dim parametrosVendaHistPendente As New DTOParmsVendaHistPendente
            parametrosVendaHistPendente.Empresa = empresa
            parametrosVendaHistPendente.Obra = obra
            parametrosVendaHistPendente.NumeroVenda = numVenda
            parametrosVendaHistPendente.AdicionarChaveParcela(tipoParc, parcela, parcelaGer)

            ' Every check runs even after an earlier one has failed, so the message lists all
            ' reasons at once.
            If VendaHistPendente(tipoValidacao:=1, confVenda:=parametrosVendaHistPendente) Then
                msgRetorno = msgRetorno & "A venda " & numVenda & ", parcela: " & parcela & " parc. geral: " & _
                             parcelaGer & ", possui manutenção pendente." & vbCrLf
            End If


            ' Valida se existe boleto.
            If Not ValidarMntParcEmBanco(empresa, obra, numVenda, tipoParc, parcela, _
                                        parcelaGer, EnumeradoresBoleto.OcorrenciaExclusaoBoleto.DescontoDeImposto, False, usuario).Sucesso Then
                ' ValidarMntParcEmBanco fails only when the parcel is in bank and the company
                ' setting WmntParcEmBanco is exactly "Nao". Otherwise it goes on to update
                ' RecebAuto with OcorrenciaExclusaoBoleto.DescontoDeImposto, without removing the
                ' slip fee.
                msgRetorno = msgRetorno & "Já foi emitido boleto para a venda " & numVenda & ", parcela " & _
                             parcelaGer & "." & vbCrLf
            End If

            ' Verifica se existe repasse previsto
            If ExisteRepassePrevisto(empresa, obra, numVenda, parcela, parcelaGer, tipoParc) Then
                msgRetorno = msgRetorno & "A venda " & numVenda & ", parcela " & parcelaGer & _
                             ", já foi repassada para o locador." & vbCrLf
            End If

            ' Equality counts as too much. Example: with a principal of 1000.00, a cost discount
            ' of 200.00 and a tax of 800.00, the parcel is refused.
            If ValorDescontoCustaParcela(empresa, obra, numVenda, tipoParc, parcela, parcelaGer) + Dbl(imposto) >= Dbl(principal) Then
                msgRetorno = msgRetorno & "O valor do imposto [lançado + acumulado] para a parcela " & parcelaGer & _
                             " da venda " & numVenda & " está maior ou igual ao valor da parcela, não foi gerado." & vbCrLf
            End If

            ' An empty string means the parcel may take the tax. Otherwise there is one line per
            ' reason, each ended by vbCrLf.
            Return msgRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Valida a lista de objeto VendaDescontoImpostoInfo
    ''' </summary>
    ''' <param name="listaVendaDescontoImposto">Imposto a ser subtraido da parcela</param>
    ''' <returns>Mensagem de aviso se pode ou não gerar o desconto</returns>
    Public Function ValidaListaDescontoImposto(ByVal listaVendaDescontoImposto As List(Of VendaDescontoImpostoInfo)) As String

        Dim msgRetorno As String = ""
        Dim comEnuTipoImposto = New EnumeradorTipoImposto
        Dim eltipoImpostos = New ListObjectVb6
        eltipoImpostos = comEnuTipoImposto.EnumTipoImposto

        ' Valida se todos os impostos possuem CAp
        For Each descontoImpostoInfo In listaVendaDescontoImposto
            ' One line is added per row, so a tax without a CAP is reported once for each parcel.
            If String.IsNullOrEmpty(descontoImpostoInfo.CAP_vdi) Then
                msgRetorno += "Precisa ser preenchido um CAP no Cadastro de Codigo de Serviço para o imposto: " & eltipoImpostos.RetornaValorPorChave(CInt(descontoImpostoInfo.TipoImposto_vdi)) & vbCrLf
            End If
        Next

        Return msgRetorno

    End Function


    ''' <summary>
    ''' Verifica se a parcela está em banco e se existe retorno de boleto
    ''' </summary>
    Public Function MontaParcelaEstaEmBancoComRetornoBoleto(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, _
                                     ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal tipoParc As String) As String
        Try
            Dim SQL As New System.Text.StringBuilder

            SQL.Append("SELECT * FROM ( ")
            SQL.Append("SELECT DISTINCT SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, NumParcPrc_Rea, NumParcGerPrc_Rea, TipoPrc_Rea ")
            SQL.Append("FROM dbo.RecebAuto AS RecebAuto_1 WITH(NOLOCK) ")
            ' Only RecebAuto rows with Status_Rea = 0 are read. NOLOCK lets the read see
            ' uncommitted rows.
            SQL.Append("WHERE  (Status_Rea = 0) ")
            SQL.Append(") AS RecebAuto  ")
            SQL.Append("LEFT JOIN dbo.VwContasReceberBoleto  ")
            SQL.Append("ON  dbo.VwContasReceberBoleto.Empresa_prc    = RecebAuto.Empresa_rea  ")
            SQL.Append("AND dbo.VwContasReceberBoleto.Obra_Prc       = RecebAuto.ObraPrc_Rea  ")
            SQL.Append("AND dbo.VwContasReceberBoleto.NumVend_prc    = RecebAuto.NumVendPrc_Rea  ")
            SQL.Append("AND dbo.VwContasReceberBoleto.NumParc_Prc    = RecebAuto.NumParcPrc_Rea  ")
            SQL.Append("AND dbo.VwContasReceberBoleto.NumParcGer_Prc = RecebAuto.NumParcGerPrc_Rea  ")
            SQL.Append("AND dbo.VwContasReceberBoleto.Tipo_Prc       = RecebAuto.TipoPrc_Rea  ")
            ' Filtering on view columns in WHERE removes RecebAuto rows that have no matching view
            ' row, so the LEFT JOIN returns the same rows as an inner join would.
            SQL.AppendFormat("WHERE  Empresa_Prc = {0} ", empresa)
            SQL.AppendFormat("AND Obra_Prc = '{0}' ", TextoSql(obra))
            SQL.AppendFormat("AND NumVend_Prc = {0} ", numVenda)
            SQL.AppendFormat("AND NumParc_Prc = {0} ", numParc)
            SQL.AppendFormat("AND Tipo_prc ='{0}' ", TextoSql(tipoParc))
            SQL.AppendFormat("AND NumParcGer_Prc = {0} ", numParcGer)
            SQL.Append("AND EmBancoPrc = 1")

            ' Only builds the text; the caller runs it.
            Return SQL.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o valor de desconto custa de uma parcela especifica
    ''' </summary>
    Public Function ValorDescontoCustaParcela(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, _
                                                 ByVal tipoParc As String, ByVal parcela As Integer, ByVal parcelaGer As Integer) As Double
        Dim SQL As New System.Text.StringBuilder
        Dim oContasReceber As New Repositorio.ContasReceber
        Try
            SQL.Append("SELECT ValDescontoCusta_prc ")
            SQL.Append("FROM ContasReceber ")
            SQL.AppendFormat("WHERE Empresa_prc = {0} ", empresa)
            SQL.AppendFormat("AND Obra_Prc = '{0}' ", TextoSql(obra))
            SQL.AppendFormat("AND NumVend_prc = {0} ", numVenda)
            SQL.AppendFormat("AND Tipo_Prc = '{0}' ", TextoSql(tipoParc))
            SQL.AppendFormat("AND NumParc_Prc = {0} ", parcela)
            SQL.AppendFormat("AND NumParcGer_Prc = {0} ", parcelaGer)

            With oContasReceber.ExecuteSql(SQL.ToString, vntRecordsAffected:=0)
                If Not .EOF Then
                    Return Dbl(.Fields("ValDescontoCusta_prc").Value)
                End If
            End With
            ' Returns 0 when the parcel is not found.
            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o valor de imposto de uma parcela especifica
    ''' </summary>
    ''' <param name="empresa">Filtro por empresa</param>
    ''' <param name="obra">Filtro por obra</param>
    ''' <param name="numVenda">Filtro por numVenda</param>
    ''' <param name="tipoParc">Filtro por tipoParc</param>
    ''' <param name="parcela">Filtro por parcela</param>
    ''' <param name="parcelaGer">Filtro por parcelaGer</param>
    ''' <returns>Valor do imposto de uma parcela</returns>
    Public Function ValorDescontoImpostoParcela(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, _
                                                 ByVal tipoParc As String, ByVal parcela As Integer, ByVal parcelaGer As Integer) As Double
        Dim SQL As New System.Text.StringBuilder
        Dim oContasReceber As New Repositorio.ContasReceber
        Try
            SQL.Append("SELECT ValDescontoImposto_prc ")
            SQL.Append("FROM ContasReceber ")
            SQL.AppendFormat("WHERE Empresa_prc = {0} ", empresa)
            SQL.AppendFormat("AND Obra_Prc = '{0}' ", TextoSql(obra))
            SQL.AppendFormat("AND NumVend_prc = {0} ", numVenda)
            SQL.AppendFormat("AND Tipo_Prc = '{0}' ", TextoSql(tipoParc))
            SQL.AppendFormat("AND NumParc_Prc = {0} ", parcela)
            SQL.AppendFormat("AND NumParcGer_Prc = {0} ", parcelaGer)

            With oContasReceber.ExecuteSql(SQL.ToString, vntRecordsAffected:=0)
                If Not .EOF Then
                    Return Dbl(.Fields("ValDescontoImposto_Prc").Value)
                End If
            End With
            ' Returns 0 when the parcel is not found.
            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Atualiza o desconto de imposto com a soma dos valores lançados por item
    ''' </summary>
    ''' <param name="empresa">operador empresa</param>
    ''' <param name="obra">operador obra</param>
    ''' <param name="numVenda">operador numVenda </param>
    ''' <param name="tipoParc">operador tipoParc</param>
    ''' <param name="parcela">operador parcela</param>
    ''' <param name="parcelaGer">operador parcelaGer</param>
    Public Sub AtualizaDescImpostoContasReceber(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, _
                                                  ByVal tipoParc As String, ByVal parcela As Integer, ByVal parcelaGer As Integer)
        Dim SQL As New System.Text.StringBuilder
        Dim oContasReceber As New Repositorio.ContasReceber


        Try
            'consultas abaixo são utilizadas para atualizar o valor do imposto da parcela
            SQL.Append("UPDATE ContasReceber SET ValDescontoImposto_Prc = COALESCE(ValorDesconto, 0) ")
            SQL.Append("FROM (SELECT Empresa_vdi, Obra_vdi, NumVend_vdi, TipoParc_vdi, NumParc_vdi, ")
            SQL.Append("NumParcGer_vdi, SUM(ValImposto_vdi) AS ValorDesconto ")
            SQL.Append("FROM VendaDescontoImposto ")
            SQL.AppendFormat("WHERE VendaDescontoImposto.Empresa_vdi = {0} ", empresa)
            SQL.AppendFormat("AND VendaDescontoImposto.Obra_vdi = '{0}' ", TextoSql(obra))
            SQL.AppendFormat("AND VendaDescontoImposto.NumVend_vdi = {0} ", numVenda)
            SQL.AppendFormat("AND VendaDescontoImposto.TipoParc_vdi = '{0}' ", TextoSql(tipoParc))
            SQL.AppendFormat("AND VendaDescontoImposto.NumParc_vdi = {0} ", parcela)
            SQL.AppendFormat("AND VendaDescontoImposto.NumParcGer_vdi = {0} ", parcelaGer)
            SQL.Append("GROUP BY Empresa_vdi, Obra_vdi, NumVend_vdi, TipoParc_vdi, ")
            SQL.Append("NumParc_vdi, NumParcGer_vdi) AS TOTALDESCONTO ")
            ' The RIGHT JOIN keeps the parcel even when it has no VendaDescontoImposto rows.
            ' COALESCE then writes 0 instead of leaving the old total.
            SQL.Append("RIGHT JOIN ContasReceber ")
            SQL.Append("ON TOTALDESCONTO.Empresa_vdi = ContasReceber.Empresa_prc ")
            SQL.Append("AND TOTALDESCONTO.Obra_vdi = ContasReceber.Obra_Prc ")
            SQL.Append("AND TOTALDESCONTO.NumVend_vdi = ContasReceber.NumVend_prc ")
            SQL.Append("AND TOTALDESCONTO.TipoParc_vdi = ContasReceber.Tipo_Prc ")
            SQL.Append("AND TOTALDESCONTO.NumParc_vdi = ContasReceber.NumParc_Prc ")
            SQL.Append("AND TOTALDESCONTO.NumParcGer_vdi = ContasReceber.NumParcGer_Prc ")
            SQL.AppendFormat("WHERE ContasReceber.Empresa_prc = {0} ", empresa)
            SQL.AppendFormat("AND ContasReceber.Obra_Prc = '{0}' ", TextoSql(obra))
            SQL.AppendFormat("AND ContasReceber.NumVend_prc = {0} ", numVenda)
            SQL.AppendFormat("AND ContasReceber.Tipo_Prc = '{0}' ", TextoSql(tipoParc))
            SQL.AppendFormat("AND ContasReceber.NumParc_Prc = {0} ", parcela)
            SQL.AppendFormat("AND ContasReceber.NumParcGer_Prc = {0} ", parcelaGer)

            ' Must run after every insert or delete of the parcel's tax rows, since
            ' ValDescontoImposto_Prc is not kept in step otherwise.
            oContasReceber.ExecuteSql(SQL.ToString, vntRecordsAffected:=0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Monta um objeto DescontoDeImposto utilizando como parâmetro o código de serviço. Será inserido na coleção apenas
    ''' o DescontoDeImposto, caso a flag esteja como true (FLAG DEDUZIR IR = True) para um determinado tipo(IRRF, PIS, COFINS, CSLL, INSS).
    ''' </summary>
    ''' <param name="codigoEmpresa">Empresa da movimentação</param>
    ''' <param name="codigoPessoa"> Código do proprietário, Construtor quando para remessa/retorno de BV. </param>
    ''' <param name="numeroServico">: código de serviço, utilizado para carregar as configurações de impostos.</param>
    ''' <param name="baseDeCalculo">: Base de cálculo utilizada para calcular os impostos</param>
    ''' <returns>Retorna uma coleção de DescontoDeImposto, caso possa ser calculado com os parâmetros passados.</returns>
    Public Function GerarListaVendaDescontosImpostos(ByVal codigoEmpresa As Integer, ByVal codigoPessoa As Integer, ByVal numeroServico As Integer,
                                                      ByVal baseDeCalculo As Double) As List(Of ObjetosDeNegocio.Venda.DescontoDeImposto)
        Dim oConfiguraCodigoServicos As New Fiscal.GerCodigoServicos
        Dim configuracaoImpostosCodigoDeServico As Fiscal.AliquotaImpostoCodigoServicoFiscal
        Dim rsEmpresa As Recordset
        Dim comEmpresas As New GerEmpresas
        Dim comPessoas As New GerPessoas
        Dim oValidacoesNotaFiscal As New Fiscal.Validacoes.ValidacoesNotaFiscal
        Dim inputCinss As String = ""
        Dim valoresVendasDescontos As New List(Of ObjetosDeNegocio.Venda.DescontoDeImposto)
        Dim tipoPessoa As Integer
        Dim valorMinimo As Double
        Dim oFiscal As New Fiscal.GerNotaFiscal
        Dim vlrPis, vlrCofins, vlrCsll As Double
        Dim cimpCalculoPIS, cimpCalculoCofins, cimpCalculoCsll As Boolean

        Try
            ' A numeroServico of 0 or below returns the empty list.
            If numeroServico > 0 Then
                ''pega informações da empresa
                rsEmpresa = comEmpresas.ConsultarEmpresaNotaFiscal(codigoEmpresa)

                tipoPessoa = comPessoas.ConsultarPessoasComEnderecoPorChave(codigoPessoa).DefaultView.Fields("TipoPes").Value
                ''pega se a retenção é na fonte
                Dim rsReteNaFonte As Repositorio.Empresas = comEmpresas.BuscarConfigRedICMSEmp(codigoEmpresa)
                If rsReteNaFonte.RowCount > 0 Then
                    ' inputCinss stays "" when Codigo_aec is empty.
                    If (rsReteNaFonte.DefaultView.Fields("Codigo_aec").Value & "") <> "" Then
                        inputCinss = rsReteNaFonte.DefaultView.Fields("Codigo_aec").Value
                    End If
                End If

                'valida se o serviço e vinculado a cidade do cliente
                configuracaoImpostosCodigoDeServico = oConfiguraCodigoServicos.
                        BuscaConfiguracaoImpostosCodigoServicoFiscal(codigoEmpresa, codigoPessoa, numeroServico, rsEmpresa.Fields("CodigoCidade").Value & "", rsEmpresa.Fields("CodigoCidade").Value & "", Fiscal.TipoNotaFiscais.NotaPropria, tipoPessoa, inputCinss, "")

                ' When tipoPessoa is 1, IRRF, PIS, COFINS, CSLL, INSS and ISS are considered. Any
                ' other value considers only IRRF, INSS and ISS, and the CSRF step at the end is
                ' skipped because its flags stay False.
                If tipoPessoa = 1 Then

                    If configuracaoImpostosCodigoDeServico.DeduzirNfIRRF_csf Then
                        Dim valorDescontoImpostoIRFF = New ObjetosDeNegocio.Venda.DescontoDeImposto
                        With valorDescontoImpostoIRFF
                            .TipoImposto = Fiscal.TiposDeImpostoNotaFiscal.IRRF
                            valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, .TipoImposto)
                            .ValorBase = baseDeCalculo
                            .CAP = configuracaoImpostosCodigoDeServico.IRRF_CAPSERVICO
                            .Aliquota = configuracaoImpostosCodigoDeServico.PorcIRRF_csf
                            .HistoricoLancamentoContabil = configuracaoImpostosCodigoDeServico.IRRF_historico
                            .ValImposto = oFiscal.NFCalcularValorImpostoServico(baseDeCalculo, 0, _
                                                                    .Aliquota, configuracaoImpostosCodigoDeServico.ValorDeducaoIRRF, valorMinimo, True, False)
                            ' Taxes of zero or less are not added, so the result may be empty.
                            If (.ValImposto > 0) Then
                                valoresVendasDescontos.Add(valorDescontoImpostoIRFF)
                            End If
                            ' The object is disposed after being added to the list, yet its
                            ' amounts, CAP and aliquota are read later. This relies on Dispose
                            ' leaving them readable.
                            .Dispose()
                        End With
                    End If

                    If configuracaoImpostosCodigoDeServico.DeduzirNfPIS_csf Then
                        Dim valorDescontoImpostoPIS = New ObjetosDeNegocio.Venda.DescontoDeImposto
                        With valorDescontoImpostoPIS
                            .TipoImposto = Fiscal.TiposDeImpostoNotaFiscal.PIS
                            .ValorBase = baseDeCalculo
                            .CAP = configuracaoImpostosCodigoDeServico.PIS_CAPSERVICO
                            .Aliquota = configuracaoImpostosCodigoDeServico.PorcPIS_csf
                            .HistoricoLancamentoContabil = configuracaoImpostosCodigoDeServico.PIS_historico
                            valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, configuracaoImpostosCodigoDeServico.TipoImposto_PIS)
                            cimpCalculoPIS = False
                            ' For a CSRF code with NumCimp set, the tax is computed without its
                            ' own minimum. The combined minimum is tested after all taxes.
                            If oValidacoesNotaFiscal.SeCodigoImpostoCSRF(CByte(configuracaoImpostosCodigoDeServico.TipoImposto_PIS)) Then
                                If Not IsNothing(configuracaoImpostosCodigoDeServico.NumCimpPIS_csf) AndAlso
                                configuracaoImpostosCodigoDeServico.NumCimpPIS_csf > 0 Then
                                    valorMinimo = 0
                                    cimpCalculoPIS = True
                                End If
                            Else
                                valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, configuracaoImpostosCodigoDeServico.TipoImposto_PIS)
                            End If

                            .ValImposto = oFiscal.NFCalcularValorImpostoServico(baseDeCalculo, 0, _
                                                                      .Aliquota, 0, valorMinimo, True, cimpCalculoPIS)
                            vlrPis = .ValImposto
                            If (.ValImposto > 0) Then
                                valoresVendasDescontos.Add(valorDescontoImpostoPIS)
                            End If
                            .Dispose()
                        End With
                    End If
                    If configuracaoImpostosCodigoDeServico.DeduzirNfCOFINS_csf Then
                        Dim valorDescontoImpostoCOFINS = New ObjetosDeNegocio.Venda.DescontoDeImposto
                        With valorDescontoImpostoCOFINS
                            .TipoImposto = Fiscal.TiposDeImpostoNotaFiscal.COFINS
                            valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, configuracaoImpostosCodigoDeServico.TipoImposto_COFINS)
                            .ValorBase = baseDeCalculo
                            .CAP = configuracaoImpostosCodigoDeServico.COFINS_CAPSERVICO
                            .Aliquota = configuracaoImpostosCodigoDeServico.PorcCOFINS_csf
                            .HistoricoLancamentoContabil = configuracaoImpostosCodigoDeServico.COFINS_historico
                            cimpCalculoCofins = False
                            If oValidacoesNotaFiscal.SeCodigoImpostoCSRF(CByte(configuracaoImpostosCodigoDeServico.TipoImposto_COFINS)) Then
                                If Not IsNothing(configuracaoImpostosCodigoDeServico.NumCimpCOFINS_csf) AndAlso
                                configuracaoImpostosCodigoDeServico.NumCimpCOFINS_csf > 0 Then
                                    valorMinimo = 0
                                    cimpCalculoCofins = True
                                End If
                            Else
                                valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, configuracaoImpostosCodigoDeServico.TipoImposto_COFINS)
                            End If

                            .ValImposto = oFiscal.NFCalcularValorImpostoServico(baseDeCalculo, 0, _
                                                                      .Aliquota, 0, valorMinimo, True, cimpCalculoCofins)
                            vlrCofins = .ValImposto
                            If (.ValImposto > 0) Then
                                valoresVendasDescontos.Add(valorDescontoImpostoCOFINS)
                            End If
                            .Dispose()
                        End With
                    End If
                    If configuracaoImpostosCodigoDeServico.DeduzirNfCSLL_csf Then
                        Dim valorDescontoImpostoCSLL = New ObjetosDeNegocio.Venda.DescontoDeImposto
                        With valorDescontoImpostoCSLL
                            .TipoImposto = Fiscal.TiposDeImpostoNotaFiscal.CSLL
                            valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, configuracaoImpostosCodigoDeServico.TipoImposto_CSLL)
                            .ValorBase = baseDeCalculo
                            .CAP = configuracaoImpostosCodigoDeServico.CSLL_CAPSERVICO
                            .Aliquota = configuracaoImpostosCodigoDeServico.PorcCSLL_csf
                            .HistoricoLancamentoContabil = configuracaoImpostosCodigoDeServico.CSLL_historico
                            cimpCalculoCsll = False
                            If oValidacoesNotaFiscal.SeCodigoImpostoCSRF(CByte(configuracaoImpostosCodigoDeServico.TipoImposto_CSLL)) Then
                                If Not IsNothing(configuracaoImpostosCodigoDeServico.NumCimpCSLL_csf) AndAlso
                                configuracaoImpostosCodigoDeServico.NumCimpCSLL_csf > 0 Then
                                    valorMinimo = 0
                                    cimpCalculoCsll = True
                                End If
                            Else
                                valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, configuracaoImpostosCodigoDeServico.TipoImposto_CSLL)
                            End If

                            .ValImposto = oFiscal.NFCalcularValorImpostoServico(baseDeCalculo, 0, _
                                                                      .Aliquota, 0, valorMinimo, True, cimpCalculoCsll)
                            vlrCsll = .ValImposto
                            If (.ValImposto > 0) Then
                                valoresVendasDescontos.Add(valorDescontoImpostoCSLL)
                            End If
                            .Dispose()
                        End With
                    End If

                    If configuracaoImpostosCodigoDeServico.DeduzirNfINSS_csf Then
                        Dim valorDescontoImpostoINSS = New ObjetosDeNegocio.Venda.DescontoDeImposto
                        With valorDescontoImpostoINSS
                            .TipoImposto = Fiscal.TiposDeImpostoNotaFiscal.INSS
                            valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, .TipoImposto)
                            .ValorBase = baseDeCalculo
                            .CAP = configuracaoImpostosCodigoDeServico.INSS_CAPSERVICO
                            .Aliquota = configuracaoImpostosCodigoDeServico.PorcINSS_csf
                            .HistoricoLancamentoContabil = configuracaoImpostosCodigoDeServico.INSS_historico
                            .ValImposto = oFiscal.NFCalcularValorImpostoServico(baseDeCalculo, 0, _
                                                                      .Aliquota, 0, valorMinimo, True, False)
                            If (.ValImposto > 0) Then
                                valoresVendasDescontos.Add(valorDescontoImpostoINSS)
                            End If
                            .Dispose()
                        End With
                    End If

                    If configuracaoImpostosCodigoDeServico.DeduzirNfISS_csfp Then
                        Dim valorDescontoImpostoISS = New ObjetosDeNegocio.Venda.DescontoDeImposto
                        With valorDescontoImpostoISS
                            .TipoImposto = Fiscal.TiposDeImpostoNotaFiscal.ISS
                            valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, .TipoImposto)
                            .ValorBase = baseDeCalculo
                            .CAP = configuracaoImpostosCodigoDeServico.ISS_CAPSERVICO
                            .Aliquota = configuracaoImpostosCodigoDeServico.PorcISS_csfp
                            .HistoricoLancamentoContabil = configuracaoImpostosCodigoDeServico.ISS_historico
                            .ValImposto = oFiscal.NFCalcularValorImpostoServico(baseDeCalculo, 0, _
                                                                      .Aliquota, 0, valorMinimo, False, False)
                            If (.ValImposto > 0) Then
                                valoresVendasDescontos.Add(valorDescontoImpostoISS)
                            End If
                            .Dispose()
                        End With
                    End If
                Else

                    If configuracaoImpostosCodigoDeServico.DeduzirNfIRRF_csf Then
                        Dim valorDescontoImpostoIRFF = New ObjetosDeNegocio.Venda.DescontoDeImposto
                        With valorDescontoImpostoIRFF

                            .TipoImposto = CByte(Fiscal.TiposDeImpostoNotaFiscal.IRRF)
                            valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, .TipoImposto)
                            .ValorBase = baseDeCalculo
                            .CAP = configuracaoImpostosCodigoDeServico.IRRF_CAPSERVICO
                            .Aliquota = configuracaoImpostosCodigoDeServico.PorcIRRF_csf
                            .HistoricoLancamentoContabil = configuracaoImpostosCodigoDeServico.IRRF_historico

                            .ValImposto = oFiscal.NFCalcularValorImpostoServico(baseDeCalculo, 0,
                                                                     .Aliquota,
                                                                     configuracaoImpostosCodigoDeServico.ValorDeducaoIRRF,
                                                                     valorMinimo, True, False)

                            If (.ValImposto > 0) Then
                                valoresVendasDescontos.Add(valorDescontoImpostoIRFF)
                            End If
                            .Dispose()
                        End With


                    End If

                    If configuracaoImpostosCodigoDeServico.DeduzirNfINSS_csf Then
                        Dim valorDescontoImpostoINSS = New ObjetosDeNegocio.Venda.DescontoDeImposto
                        With valorDescontoImpostoINSS
                            .TipoImposto = CByte(Fiscal.TiposDeImpostoNotaFiscal.INSS)
                            valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, .TipoImposto)
                            .ValorBase = baseDeCalculo
                            .CAP = configuracaoImpostosCodigoDeServico.INSS_CAPSERVICO
                            .Aliquota = configuracaoImpostosCodigoDeServico.PorcINSS_csf
                            .HistoricoLancamentoContabil = configuracaoImpostosCodigoDeServico.INSS_historico

                            .ValImposto = oFiscal.NFCalcularValorImpostoServico(baseDeCalculo, 0,
                                                                     .Aliquota, 0, valorMinimo, True, False)

                            If (.ValImposto > 0) Then
                                valoresVendasDescontos.Add(valorDescontoImpostoINSS)
                            End If
                            .Dispose()
                        End With
                    End If

                    If configuracaoImpostosCodigoDeServico.DeduzirNfISS_csfp Then
                        Dim valorDescontoImpostoISS = New ObjetosDeNegocio.Venda.DescontoDeImposto
                        With valorDescontoImpostoISS
                            .TipoImposto = CByte(Fiscal.TiposDeImpostoNotaFiscal.ISS)
                            valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, .TipoImposto)
                            .ValorBase = baseDeCalculo
                            .CAP = configuracaoImpostosCodigoDeServico.ISS_CAPSERVICO
                            .Aliquota = configuracaoImpostosCodigoDeServico.PorcISS_csfp
                            .HistoricoLancamentoContabil = configuracaoImpostosCodigoDeServico.ISS_historico

                            .ValImposto = oFiscal.NFCalcularValorImpostoServico(baseDeCalculo,
                                                                     0,
                                                                     .Aliquota,
                                                                     0,
                                                                     valorMinimo,
                                                                     False,
                                                                     False)
                            If (.ValImposto > 0) Then
                                valoresVendasDescontos.Add(valorDescontoImpostoISS)
                            End If
                            .Dispose()
                        End With
                    End If
                End If
                'REQ30206 23/06/2011 - Gerenciamento de Impostos nas Vendas
                ''Removendo Cofins, Csll, Pis quando somados os valores dos impostos não alcançarem a vlr minimo estipulado
                If cimpCalculoPIS And cimpCalculoCofins And cimpCalculoCsll Then
                    ' Recupera o valor de CSRF
                    valorMinimo = oFiscal.NFPreencherValorMinimoDosImpostos(codigoEmpresa, Fiscal.TiposDeImpostoNotaFiscal.CSRF)
                    ' This applies only when PIS, COFINS and CSLL all came through the CSRF path.
                    ' If CalcularValorCSRF of their three amounts is below the CSRF minimum, all
                    ' three are zeroed and dropped, while IRRF, INSS and ISS stay.
                    If oConfiguraCodigoServicos.CalcularValorCSRF(vlrPis, vlrCofins, vlrCsll) < valorMinimo Then
                        For Each vendasDesconto In valoresVendasDescontos
                            Select Case CByte(vendasDesconto.TipoImposto)
                                Case Fiscal.TiposDeImpostoNotaFiscal.CSLL, Fiscal.TiposDeImpostoNotaFiscal.COFINS, Fiscal.TiposDeImpostoNotaFiscal.PIS
                                    ''Pis, Cofins, Csll, não deve ser retido
                                    vendasDesconto.ValImposto = 0
                            End Select
                        Next
                        ' This is a new list, but its items are the same objects as before.
                        Dim valoresVendasDescontosAux = RemoverValoresZerados(valoresVendasDescontos)
                        valoresVendasDescontos.Clear()
                        valoresVendasDescontos = valoresVendasDescontosAux
                    End If
                End If
            End If
            Return valoresVendasDescontos
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Busca a quantidade maior de parcelas agrupadas por base e calcula o desconto das parcelas. Rateando e normalizando os valores de descontos
    ''' </summary>
    ''' <param name="dtoListParVendImposto">DTO de lista de parcelas com informações de imposto</param>
    ''' <returns>Retorna todas as parcelas com informações de desconto e valor original preenchida</returns>
    Public Function GerarRetencaoVendaDescontoImpostoPeloValorDaNota(ByRef dtoListParVendImposto As DTOs.Desconto.DTOListaParcVendaDescImposto) As List(Of VendaDescontoImpostoInfo)
        'Lista de descontos de imposto, utilizada para calculo
        Dim listVendasDescontosImpostos As New List(Of ObjetosDeNegocio.Venda.DescontoDeImposto)
        'Lista de Venda Descontos de Imposto, utilizada para gerar o lote de descontos
        Dim listVendaDescontoImposto As New List(Of VendaDescontoImpostoInfo)
        Dim listParciaisVendasDescontosImpostos As New List(Of VendaDescontoImpostoInfo)
        Dim listVndDescImpNormalizado As New List(Of VendaDescontoImpostoInfo)
        Dim dtoListParVendImpAux As DTOs.Desconto.DTOListaParcVendaDescImposto

        Dim numAgrupamento As Integer
        Dim valBaseDeCalculoItem, valBaseDeCalculoGeral As Double
        Dim qtdtitulos As Integer = 0
        Dim lastChaveAgr As String = ""
        Try

            ' This is the same object as the parameter, not a copy. It is read for group totals
            ' and for the largest parcel while the loop walks the same list.
            dtoListParVendImpAux = dtoListParVendImposto
            'Realiza o rateio e prepara os objetos
            For Each vendaParcImposto In dtoListParVendImposto.ParcVendaDescImposto
                ' A new group starts when an ungrouped parcel (NumAgrupamento 0) brings a
                ' different ChaveAgrupamento, or when a grouped parcel brings a different
                ' NumAgrupamento than the parcel before it. Taxes are recomputed only at that
                ' point. The parcels of one group must therefore sit next to each other in
                ' ParcVendaDescImposto; a group split by other parcels is taxed again for each run
                ' and its count restarts.
                If (vendaParcImposto.NumAgrupamento = 0 And Not lastChaveAgr = vendaParcImposto.ChaveAgrupamento) Or
                    (vendaParcImposto.NumAgrupamento > 0 And Not numAgrupamento = vendaParcImposto.NumAgrupamento) Then
                    If vendaParcImposto.NumAgrupamento > 0 Then
                        'Busca valor base de calculo do agrupamento e formata
                        Dim valoresCalculoAgrupamento As Double() = RetornarValorBaseDeCalculoDoAgrupamento(dtoListParVendImpAux, vendaParcImposto.NumAgrupamento)
                        ' The tax is computed once on the whole group base, rounded to two places.
                        ' Example: parcels of 1000.00, 1000.00 and 1500.00 in the same group give
                        ' 3500.00 here and 3 in valBaseDeCalculoGeral.
                        valBaseDeCalculoItem = FormatNumber(valoresCalculoAgrupamento(0), 2)
                        ' Index 1 of the returned array is the number of parcels in the group, not
                        ' an amount. It is compared with qtdtitulos to decide when the group is
                        ' complete.
                        valBaseDeCalculoGeral = valoresCalculoAgrupamento(1)
                    Else
                        'Carrega o valor base de calculo da parcela
                        valBaseDeCalculoItem = vendaParcImposto.ValorBaseCalculo
                        ' An ungrouped parcel is its own base, so its share is 1 and it carries
                        ' the whole tax. This zero also makes the flush test below pass
                        ' immediately for ungrouped parcels.
                        valBaseDeCalculoGeral = 0
                    End If
                    listVendasDescontosImpostos.Clear()
                    'Busca o retorno dos valores de imposto
                    qtdtitulos = 0

                    ' Consecutive ungrouped parcels with the same ChaveAgrupamento skip this
                    ' block. They reuse the list and the base of the first such parcel, so each
                    ' later parcel gets its own base over the first parcel's base times the first
                    ' parcel's tax. Example: a first base of 1000.00 with IRRF 15.00, followed by
                    ' a base of 500.00, gives 7.50 for the second parcel.
                    listVendasDescontosImpostos = GerarListaVendaDescontosImpostos(vendaParcImposto.Empresa, vendaParcImposto.Pessoa, vendaParcImposto.NumServico, valBaseDeCalculoItem)
                End If
                ''Realiza o rateio e preenche os objetos a serem inseridos
                listVendaDescontoImposto.AddRange(CalcularVendaDescontoImpostoPeloCodigoServico(vendaParcImposto.Empresa,
                                                                                     vendaParcImposto.Obra, vendaParcImposto.NumVend, vendaParcImposto.TipoParc,
                                                                                     vendaParcImposto.NumParc, vendaParcImposto.NumParcGeral, valBaseDeCalculoItem, vendaParcImposto.ValorBaseCalculo, listVendasDescontosImpostos))
                'Armazena o número do agrupamento
                numAgrupamento = vendaParcImposto.NumAgrupamento
                lastChaveAgr = vendaParcImposto.ChaveAgrupamento

                ''Enquanto estiver passando pelo mesmo agrupamento, adiciona mais um para a contagem de parcelas.
                If vendaParcImposto.ChaveAgrupamento = lastChaveAgr And vendaParcImposto.NumAgrupamento > 0 Then
                    ' lastChaveAgr was just set from this parcel, so the key test always holds.
                    ' The count rises for every grouped parcel and never for an ungrouped one.
                    qtdtitulos += 1 'Incrementa a contagem de parcelas
                End If

                listParciaisVendasDescontosImpostos.AddRange(listVendaDescontoImposto)
                listVendaDescontoImposto.Clear()

                ' Rows are flushed when the count reaches the group size, for example after the
                ' third parcel of a three-parcel group. An ungrouped parcel is flushed at once,
                ' because both qtdtitulos and valBaseDeCalculoGeral are 0 for it. Until the flush,
                ' the prorated rows wait in listParciaisVendasDescontosImpostos so that the
                ' rounding correction sees the whole group.
                If Not listParciaisVendasDescontosImpostos.Count <= 0 AndAlso qtdtitulos = valBaseDeCalculoGeral Then
                    If vendaParcImposto.NumAgrupamento > 0 Then
                        ' Grouped rows are corrected so that they add up to the group's tax and
                        ' base. Ungrouped rows go through unchanged, because a share of 1 leaves
                        ' no cents to spread.
                        listVndDescImpNormalizado.AddRange(CalcularDiferencaArredondamentoVendaDesconto(listParciaisVendasDescontosImpostos, listVendasDescontosImpostos, dtoListParVendImpAux, vendaParcImposto.NumAgrupamento, valBaseDeCalculoItem))
                    Else
                        listVndDescImpNormalizado.AddRange(listParciaisVendasDescontosImpostos)
                    End If
                    qtdtitulos = 0
                    listParciaisVendasDescontosImpostos.Clear()
                End If
            Next

            ' Only flushed rows are returned. Rows of a group whose count never reaches its size
            ' stay in listParciaisVendasDescontosImpostos and are left out.
            Return listVndDescImpNormalizado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Soma o valor de impostos por tipo
    ''' </summary>
    ''' <param name="listaVendaDescontoImposto">Lista de Parcelas</param>
    ''' <param name="tipoImposto">Tipo de Imposto a ser retornado valor</param>
    ''' <returns>Retorna o valor total de impostos</returns>
    Public Function RetornarValorVendaDescontoPorImposto(ByVal listaVendaDescontoImposto As List(Of VendaDescontoImpostoInfo), ByVal tipoImposto As Integer) As Double
        Dim valorImpostoNormalizado As Double = 0
        Try
            For Each vendaDescImposto In listaVendaDescontoImposto
                ' Sums one tax over all the rows given; rows of other types are ignored.
                If tipoImposto = vendaDescImposto.TipoImposto_vdi Then
                    valorImpostoNormalizado += vendaDescImposto.ValImposto_vdi
                End If
            Next
            Dim vndDescImposto = listaVendaDescontoImposto.FirstOrDefault
            Return valorImpostoNormalizado
        Catch
            Throw
        End Try
    End Function

    Public Function RetornarDiferencaValorBaseVendaDesconto(ByVal listaVendaDescontoImposto As List(Of VendaDescontoImpostoInfo), ByVal listaDescontoDeImposto As List(Of ObjetosDeNegocio.Venda.DescontoDeImposto), ByVal valorBaseAgrupamento As Double) As Double
        Dim diferencaValorBaseCalculo As Double
        Dim valorBaseCalcNormalizadoPorImposto As Double
        Try
            For Each desconImp In listaDescontoDeImposto
                valorBaseCalcNormalizadoPorImposto = 0
                For Each vendaDescImposto In listaVendaDescontoImposto

                    If (vendaDescImposto.TipoImposto_vdi = desconImp.TipoImposto) Then
                        valorBaseCalcNormalizadoPorImposto += vendaDescImposto.ValBase_vdi
                    End If
                Next
                ' Only the first tax whose base sum misses the group base is measured. Every tax
                ' row of a parcel got the same prorated base, so one difference serves all taxes.
                ' When every sum matches, 0 is returned.
                If Not valorBaseAgrupamento = valorBaseCalcNormalizadoPorImposto Then
                    diferencaValorBaseCalculo = CalcularDiferencaArredondamentoVendaDescontoPorImposto(valorBaseCalcNormalizadoPorImposto, valorBaseAgrupamento)
                    Exit For
                End If
            Next
            Dim vndDescImpostoAux = listaVendaDescontoImposto.FirstOrDefault

            Return diferencaValorBaseCalculo
        Catch
            Throw
        End Try
    End Function

    Public Function RetornarValorBaseDeCalculoDoAgrupamento(ByVal dtoListParVendImposto As DTOs.Desconto.DTOListaParcVendaDescImposto, ByVal numeroAgrupamento As Integer) As Double()
        Dim valorBaseCalculo As Double = 0
        Dim qtdParcelas As Double = 0
        Try
            For Each vendaDescontoImposto In dtoListParVendImposto.ParcVendaDescImposto
                If numeroAgrupamento = vendaDescontoImposto.NumAgrupamento Then
                    valorBaseCalculo += vendaDescontoImposto.ValorBaseCalculo
                    qtdParcelas += 1
                End If
            Next
            ' Returns {sum of ValorBaseCalculo, number of parcels} for the group. Both values are
            ' 0 when no parcel carries this number.
            Return {valorBaseCalculo, qtdParcelas}
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a ultima parcela do agrupamento, que possui o maior valor
    ''' </summary>
    ''' <param name="dtoListParVendImposto">Lista de DTO de Parcelas para desconto custos proprietário</param>
    ''' <param name="numeroAgrupamento">Numero do agrupamento</param>
    Public Function RetornarParcelaMaiorValorBaseDoAgrupamento(ByVal dtoListParVendImposto As DTOs.Desconto.DTOListaParcVendaDescImposto, ByVal numeroAgrupamento As Integer) As DTOs.Desconto.DTOParcVendaDescImposto
        Dim maiorValorParcela As Decimal = 0
        Dim parcelaMaiorValor As New DTOs.Desconto.DTOParcVendaDescImposto

        Try
            For Each vendaDescImposto In dtoListParVendImposto.ParcVendaDescImposto
                ' Strict < keeps the first parcel among several with the same largest base.
                ' Because the running maximum starts at 0, a group whose bases are all zero or
                ' negative returns an empty DTO. No row then matches it, and the rounding
                ' differences are not applied.
                If numeroAgrupamento = vendaDescImposto.NumAgrupamento AndAlso maiorValorParcela < vendaDescImposto.ValorBaseCalculo Then
                    maiorValorParcela = vendaDescImposto.ValorBaseCalculo
                    parcelaMaiorValor.ChaveAgrupamento = vendaDescImposto.ChaveAgrupamento
                    parcelaMaiorValor.NumAgrupamento = vendaDescImposto.NumAgrupamento
                    parcelaMaiorValor.Empresa = vendaDescImposto.Empresa
                    parcelaMaiorValor.Obra = vendaDescImposto.Obra
                    parcelaMaiorValor.NumVend = vendaDescImposto.NumVend
                    parcelaMaiorValor.NumParc = vendaDescImposto.NumParc
                    parcelaMaiorValor.NumParcGeral = vendaDescImposto.NumParcGeral
                    parcelaMaiorValor.TipoParc = vendaDescImposto.TipoParc
                End If
            Next
            Return parcelaMaiorValor
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Calcula a diferença entre os valores de reteção de impostos arredondados.
    ''' </summary>
    ''' <param name="valorImpostoCalc">Valor da base calculada de imposto com arredondamento original</param>
    ''' <param name="valorImposto">Valor base de imposto com arredondamento modificado</param>
    ''' <returns>Retorna um double com a diferença do arredondamento</returns>
    Public Function CalcularDiferencaArredondamentoVendaDescontoPorImposto(ByVal valorImpostoCalc As Double, ByVal valorImposto As Double) As Double
        Dim diferencaDoArredondamento As Double
        Try
            ' The result is expected minus summed. Example: 10.00 − 9.99 = +0.01 raises the target
            ' row, and 10.00 − 10.02 = −0.02 lowers it. Equal values give 0.
            If Not valorImpostoCalc = valorImposto Then
                diferencaDoArredondamento = valorImposto - valorImpostoCalc
            End If
            Return diferencaDoArredondamento
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Realiza a normalização do descontos de imposto
    ''' </summary>
    ''' <param name="listaVendaDescontoImposto">Lista de desconto de imposto</param>
    ''' <param name="listaDescontoDeImposto">Lista de desconto de imposto originada da configuração de códigos de serviço do Impost</param>
    ''' <param name="numeroAgrupamento">Numero de agrupamento, responsável por agrupar parcelas a serem calculados os impostos sobre valor de base único.</param>
    ''' <returns>Retorna a lista normalizada de Desconro de Imposto</returns>
    Public Function CalcularDiferencaArredondamentoVendaDesconto(ByVal listaVendaDescontoImposto As List(Of VendaDescontoImpostoInfo), ByVal listaDescontoDeImposto As List(Of ObjetosDeNegocio.Venda.DescontoDeImposto), ByVal dtoListParVendImpostoAux As DTOs.Desconto.DTOListaParcVendaDescImposto, ByVal numeroAgrupamento As Integer, ByVal valorBaseAgrupamento As Double) As List(Of VendaDescontoImpostoInfo)
        Dim listaVendaDescontoDiferencaArred As New List(Of VendaDescontoImpostoInfo)
        Dim valorImpostoNormalizado As Double
        Dim diferencaDoArredondamento As Double
        Dim parcelaMaiorValor As New DTOs.Desconto.DTOParcVendaDescImposto
        Dim listaDescImp As New List(Of ObjetosDeNegocio.Venda.DescontoDeImposto)
        Dim listVenDescImpAux As New List(Of VendaDescontoImpostoInfo)
        Dim diferencaValorBaseCalculo As Double
        Dim valoBaseCalculoParcela As Double
        Dim naoUsarDiferencaArred As Boolean
        Dim valBaseParcela As Double
        Try

            ' Taxes are processed in ascending TipoImposto order. The base difference is applied
            ' together with the first of them.
            listaDescImp.AddRange(From desconImp In listaDescontoDeImposto Order By desconImp.TipoImposto Ascending)

            ' The rows come back in this order. The target of each correction is chosen by key,
            ' not by position in the list.
            listVenDescImpAux.AddRange(From venDescImp In listaVendaDescontoImposto Order By venDescImp.ValBase_vdi And venDescImp.ValImposto_vdi Descending)

            'Pega a parcela que possui o maior valor, carrega e salva a diferença do arredondamento
            parcelaMaiorValor = RetornarParcelaMaiorValorBaseDoAgrupamento(dtoListParVendImpostoAux, numeroAgrupamento)

            ' This is the group base minus the summed rounded bases of one tax. Example: 1000.00 −
            ' 999.99 = +0.01, which is later added to the largest parcel.
            diferencaValorBaseCalculo = RetornarDiferencaValorBaseVendaDesconto(listVenDescImpAux, listaDescImp, valorBaseAgrupamento)

            ' For every tax of the group, every row of that tax is rebuilt into a new info. The
            ' input rows are never changed.
            For Each desconImp In listaDescImp
                'Verifica e realiza a normalização do imposto
                valorImpostoNormalizado = RetornarValorVendaDescontoPorImposto(listVenDescImpAux, desconImp.TipoImposto)

                '' Somente atribui diferença de arredondamento de valor de base de cálculo de imposto quando o imposto, 
                '' para a parcela normalização possuir diferença de arredondamento.
                naoUsarDiferencaArred = False

                ''Loop de validação e atribuição de diferença de arredondamento no item maior valor da lista 
                For Each vendaDescontoImposto In listVenDescImpAux
                    Dim vendaDescImposto As New VendaDescontoImpostoInfo
                    valBaseParcela = vendaDescontoImposto.ValBase_vdi
                    If (vendaDescontoImposto.TipoImposto_vdi = desconImp.TipoImposto) Then
                        ' Valor do imposto do item
                        valoBaseCalculoParcela = vendaDescontoImposto.ValImposto_vdi
                        ' The difference is computed on the first row of this tax, before the
                        ' largest parcel's row is reached, so the largest parcel may appear
                        ' anywhere in the list. Example: a tax of 10.00 over three parcels of
                        ' 100.00 prorates to 3.33 each. The sum of 9.99 gives +0.01, which brings
                        ' the rows back to 10.00.
                        If Not valorImpostoNormalizado = desconImp.ValImposto Then
                            If Not naoUsarDiferencaArred Then
                                'Caso necessário realizar a dedução do imposto
                                naoUsarDiferencaArred = True
                                diferencaDoArredondamento = CalcularDiferencaArredondamentoVendaDescontoPorImposto(valorImpostoNormalizado, desconImp.ValImposto)
                            End If
                        End If
                        'Realiza a normalização do valor da parcela
                        If vendaDescontoImposto.Empresa_vdi = parcelaMaiorValor.Empresa And
                            vendaDescontoImposto.Obra_vdi = parcelaMaiorValor.Obra And
                            vendaDescontoImposto.NumVend_vdi = parcelaMaiorValor.NumVend And
                            vendaDescontoImposto.NumParc_vdi = parcelaMaiorValor.NumParc And
                            vendaDescontoImposto.NumParcGer_vdi = parcelaMaiorValor.NumParcGeral And
                            vendaDescontoImposto.TipoParc_vdi = parcelaMaiorValor.TipoParc Then
                            ' Each tax difference is used once. It is zeroed after being added, so
                            ' only the largest parcel's row of that tax carries it.
                            If Not diferencaDoArredondamento = 0 Then
                                ''Realiza o agrupamento da diferença de arredondamento
                                valoBaseCalculoParcela += diferencaDoArredondamento
                                ''Limpa variável de diferença de arredondamento
                                diferencaDoArredondamento = 0
                            End If
                            ' The base difference is also zeroed after its first use. Only the
                            ' largest parcel's row of the first tax processed gets it; that
                            ' parcel's rows for the other taxes keep the prorated base.
                            If Not diferencaValorBaseCalculo = 0 Then
                                valBaseParcela += diferencaValorBaseCalculo
                                ''Limpa variável de diferença de arredondamento
                                diferencaValorBaseCalculo = 0
                            End If

                        End If
                        vendaDescImposto = PreencheInfoVendaDescontoImposto(
                                                               vendaDescontoImposto.Empresa_vdi, vendaDescontoImposto.Obra_vdi, vendaDescontoImposto.NumVend_vdi,
                                                               vendaDescontoImposto.TipoParc_vdi, vendaDescontoImposto.NumParc_vdi, vendaDescontoImposto.NumParcGer_vdi,
                                                               vendaDescontoImposto.TipoImposto_vdi, vendaDescontoImposto.CAP_vdi, valBaseParcela, vendaDescontoImposto.PorcImposto_vdi,
                                                               valoBaseCalculoParcela, vendaDescontoImposto.HistLanc_vdi)
                        listaVendaDescontoDiferencaArred.Add(vendaDescImposto)
                    End If
                Next
            Next
            Dim VndDescImpostoAux = listaVendaDescontoImposto.FirstOrDefault

            Return listaVendaDescontoDiferencaArred
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida e gerar retenção de parcela de venda do imposto
    ''' </summary>
    ''' <param name="usuario">Usuário que está vinculado ao processo de desconto de imposto</param>
    Public Function ValidarEGerarRetencaoVendaDescontoImpostoPeloValorDaNota(ByRef dtoListParVendImposto As DTOs.Desconto.DTOListaParcVendaDescImposto, ByVal usuario As String) As ResultadoExecucao
        Dim oValidacoesNotaFiscal As New UAU.Fiscal.Validacoes.ValidacoesNotaFiscal
        Dim resultado As New ResultadoExecucao
        Dim listVendaDescontoImposto As List(Of VendaDescontoImpostoInfo)
        Dim msgRetorno As String
        Dim rpVendaDescImposto = New Repositorio.VendaDescontoImposto
        Dim valorImpostoArrendodado As Decimal
        'Gerar boleto
        Dim compGerBoleto As New UAU.Comp.Boletos.GerBoleto

        Try
            listVendaDescontoImposto = GerarRetencaoVendaDescontoImpostoPeloValorDaNota(dtoListParVendImposto)
            'Realiza a validação da lista de Descontos de IMposto
            msgRetorno = ValidaListaDescontoImposto(listVendaDescontoImposto)
            ' The CAP check covers the whole list before any parcel is checked, so one missing CAP
            ' stops everything.
            If Not msgRetorno = "" Then
                resultado.Sucesso = False
                resultado.Mensagem = msgRetorno

                Return resultado
            End If

            ' Every parcel is checked before anything is deleted or inserted, and the first parcel
            ' with a message stops the run.
            For Each dtoParcVendaDescontoImposto As DTOs.Desconto.DTOParcVendaDescImposto In dtoListParVendImposto.ParcVendaDescImposto
                valorImpostoArrendodado = RetornarValorVendaDescontoImpPorParcela(listVendaDescontoImposto, dtoParcVendaDescontoImposto.Empresa, dtoParcVendaDescontoImposto.Obra, dtoParcVendaDescontoImposto.NumVend, dtoParcVendaDescontoImposto.TipoParc, dtoParcVendaDescontoImposto.NumParc, dtoParcVendaDescontoImposto.NumParcGeral)
                ' For parcels in bank, this check can already update RecebAuto through
                ' ValidarMntParcEmBanco, even when this run then stops.
                msgRetorno = PodeGerarDescontoImposto(dtoParcVendaDescontoImposto.TipoParc, dtoParcVendaDescontoImposto.Empresa, dtoParcVendaDescontoImposto.Obra, dtoParcVendaDescontoImposto.ValorParcela, dtoParcVendaDescontoImposto.NumVend, dtoParcVendaDescontoImposto.NumParc, dtoParcVendaDescontoImposto.NumParcGeral, usuario, valorImpostoArrendodado)
                ' This is written to the caller's DTO before the message test, so the failing
                ' parcel and those before it already carry the value. It is ValorBaseCalculo minus
                ' the parcel's total tax, not ValorParcela minus it. Example: a base of 1000.00
                ' with 15.00 IRRF and 50.00 ISS gives 935.00.
                dtoParcVendaDescontoImposto.ValorParcelaSemImposto = dtoParcVendaDescontoImposto.ValorBaseCalculo - valorImpostoArrendodado
                If Not msgRetorno = "" Then
                    resultado.Sucesso = False
                    resultado.Mensagem = msgRetorno

                    Return resultado
                End If
            Next

            'Exclui os boletos existentes caso seja uma venda com imposto.
            compGerBoleto.ExcluiBoleto(usuario, EnumeradoresBoleto.TipoBoleto.Venda)
            ' Unlinked slips of sales and then of proposals are removed before the old discounts
            ' are deleted.
            compGerBoleto.ExcluiBoleto(usuario, EnumeradoresBoleto.TipoBoleto.Proposta)

            'Deleta os impostos e parcelas já existentes

            For Each dtoParcVendaDescontoImposto As DTOs.Desconto.DTOParcVendaDescImposto In dtoListParVendImposto.ParcVendaDescImposto
                ' This delete runs at once. With no tax type given, it removes every tax row of
                ' the parcel. The following update then sets ValDescontoImposto_Prc to 0 through
                ' the RIGHT JOIN.
                DeletaDescontoImposto(dtoParcVendaDescontoImposto.Empresa, dtoParcVendaDescontoImposto.Obra, dtoParcVendaDescontoImposto.NumVend, dtoParcVendaDescontoImposto.TipoParc,
                                      dtoParcVendaDescontoImposto.NumParc, dtoParcVendaDescontoImposto.NumParcGeral, True)
                AtualizaDescImpostoContasReceber(dtoParcVendaDescontoImposto.Empresa, dtoParcVendaDescontoImposto.Obra, dtoParcVendaDescontoImposto.NumVend,
                                                 dtoParcVendaDescontoImposto.TipoParc, dtoParcVendaDescontoImposto.NumParc, dtoParcVendaDescontoImposto.NumParcGeral)
            Next

            For Each vendaDescontoImposto In listVendaDescontoImposto
                ' Rows are inserted through the repository, not through
                ' retonaSQLInsertVendaDescImp. The parcel total is recomputed after each tax row;
                ' the last call for a parcel leaves the sum of all its rows.
                rpVendaDescImposto.Insert(vendaDescontoImposto)
                AtualizaDescImpostoContasReceber(vendaDescontoImposto.Empresa_vdi, vendaDescontoImposto.Obra_vdi, vendaDescontoImposto.NumVend_vdi,
                                                 vendaDescontoImposto.TipoParc_vdi, vendaDescontoImposto.NumParc_vdi, vendaDescontoImposto.NumParcGer_vdi)
            Next

            resultado.Sucesso = True

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retronar o valor padrão, para quando estiver gerando nota com imposto e quando não existir deduções de imposto
    ''' </summary>
    ''' <param name="dtoListParVendImposto">DTO da lista dos impostos de parcela de venda</param>
    ''' <param name="empresa">Empresa a ser validada</param>
    ''' <param name="obra">Obra a ser validada</param>
    ''' <param name="numVenda">Venda  a ser validada</param>
    ''' <param name="tipoParcela">Tipo Parcela  a ser validada</param>
    ''' <param name="numParcela">Numero da parcela a ser validada</param>
    ''' <param name="numParcGeral">Numero da parcela geral a ser validada</param>
    Public Function RetornaValorParcelaCorrigido(ByVal dtoListParVendImposto As DTOs.Desconto.DTOListaParcVendaDescImposto, ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, ByVal tipoParcela As String, ByVal numParcela As Integer, ByVal numParcGeral As Integer) As Double
        Try
            'Localiza o registro
            Dim listDtoParcVendaDescImposto As List(Of DTOs.Desconto.DTOParcVendaDescImposto) = dtoListParVendImposto.ParcVendaDescImposto.FindAll(Function(d) d.Empresa = empresa And
                                                                                                                                                 d.Obra = obra And
                                                                                                                                                 d.NumVend = numVenda And
                                                                                                                                                 d.TipoParc = tipoParcela And
                                                                                                                                                 d.NumParc = numParcela And
                                                                                                                                                 d.NumParcGeral = numParcGeral)
            Dim valorParcela As Double
            ' The last match wins, and 0 is returned when there is none. ValorParcelaSemImposto is
            ' filled only by ValidarEGerarRetencaoVendaDescontoImpostoPeloValorDaNota, so call
            ' this after it.
            For Each dtoParcVendaDescImposto In listDtoParcVendaDescImposto
                valorParcela = dtoParcVendaDescImposto.ValorParcelaSemImposto
            Next

            Return valorParcela

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o valor de desconto de imposto gerado para uma determinada parcela 
    ''' </summary>
    ''' <param name="listaVendaDescontoImposto">Lista de desconto de imposto</param>
    ''' <param name="empresa">Empresa a ser validada</param>
    ''' <param name="obra">Obra a ser validada</param>
    ''' <param name="numVenda">Venda  a ser validada</param>
    ''' <param name="tipoParcela">Tipo Parcela  a ser validada</param>
    ''' <param name="numParcela">Numero da parcela a ser validada</param>
    ''' <param name="numParcGeral">Numero da parcela geral a ser validada</param>
    Public Function RetornarValorVendaDescontoImpPorParcela(ByVal listaVendaDescontoImposto As List(Of VendaDescontoImpostoInfo), ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, ByVal tipoParcela As String, ByVal numParcela As Integer, ByVal numParcGeral As Integer) As Double
        Dim valorImpostoParcela As Double = 0
        Try
            For Each vendaDescontoImposto In listaVendaDescontoImposto
                ' Sums all tax types of the parcel; returns 0 when the parcel has no rows.
                If vendaDescontoImposto.Empresa_vdi = empresa And
                    vendaDescontoImposto.Obra_vdi = obra And
                    vendaDescontoImposto.NumVend_vdi = numVenda And
                    vendaDescontoImposto.TipoParc_vdi = tipoParcela And
                    vendaDescontoImposto.NumParc_vdi = numParcela And
                    vendaDescontoImposto.NumParcGer_vdi = numParcGeral Then
                    valorImpostoParcela += vendaDescontoImposto.ValImposto_vdi
                End If

            Next

            Dim vndDescImposto = listaVendaDescontoImposto.FirstOrDefault
            Return valorImpostoParcela
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Calcula os valores de base de calculo e impostos normalizados por parcela
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="numVenda">Numero da Venda</param>
    ''' <param name="tipoParc">Tipo da Parcela</param>
    ''' <param name="numParc">Número da parcela</param>
    ''' <param name="numParcGer">Numero geral da parcela</param>
    ''' <param name="valorBaseAgrupamento">Valor da base de Cálculo do agrupamento</param>
    ''' <param name="valorBaseParcela">Valor base de Cálculo da parcela</param>
    ''' <param name="listaDescontoDeImposto">Lista de imposto de desconto</param>
    ''' <returns>Retorna lista com os valores de base de calculo e valores de imposto normalizados</returns>
    Public Function CalcularVendaDescontoImpostoPeloCodigoServico(ByVal codigoEmpresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal tipoParc As String, ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal valorBaseAgrupamento As Double,
                                                                  ByVal valorBaseParcela As Double, ByVal listaDescontoDeImposto As List(Of ObjetosDeNegocio.Venda.DescontoDeImposto)) As List(Of VendaDescontoImpostoInfo)
        Dim vendasDescontosImposto = New List(Of VendaDescontoImpostoInfo)
        Dim impostoNormalizado As Double
        Dim valorBaseCalcParcNormalizada As Double
        Try
            ' This builds one row per tax of the group, all with this parcel's key. Only the
            ' amounts are prorated; the aliquota is copied unchanged.
            For Each vendaDescImposto As ObjetosDeNegocio.Venda.DescontoDeImposto In listaDescontoDeImposto
                Dim vendaDescontoImposto As New VendaDescontoImpostoInfo
                'Normaliza o valor do imposto e o valor da base de cálculo
                impostoNormalizado = CalcularValorVendaDescontoImpostoPorParcela(valorBaseAgrupamento, valorBaseParcela, vendaDescImposto.ValImposto)
                ' Passing the group base as the amount to prorate yields the parcel's own base,
                ' rounded to two places. Example: 1000.00 / 3500.00 × 3500.00 = 1000.00. The
                ' rounded bases of a group can miss the group total by cents, and
                ' CalcularDiferencaArredondamentoVendaDesconto puts those cents back.
                valorBaseCalcParcNormalizada = CalcularValorVendaDescontoImpostoPorParcela(valorBaseAgrupamento, valorBaseParcela, valorBaseAgrupamento)

                vendaDescontoImposto = PreencheInfoVendaDescontoImposto(codigoEmpresa,
                                                                        obra, numVenda,
                                                                        tipoParc, numParc, numParcGer,
                                                                        vendaDescImposto.TipoImposto,
                                                                        vendaDescImposto.CAP,
                                                                        valorBaseCalcParcNormalizada,
                                                                        vendaDescImposto.Aliquota,
                                                                        impostoNormalizado,
                                                                        vendaDescImposto.HistoricoLancamentoContabil)
                vendasDescontosImposto.Add(vendaDescontoImposto)
            Next

            Return vendasDescontosImposto
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Calcula o percentual da base de calculo sobre o valor que será retido
    ''' </summary>
    ''' <param name="valorBaseAgrupamento">Valor de base de cálculo do agrupamento</param>
    ''' <param name="valorBaseParcela">Valor base de calculo ra parcela sobre o valor que será retido</param>
    ''' <returns>Retorna um double com o percentual de participação</returns>
    Public Function CalcularPercentualVendaDescontoImposto(ByVal valorBaseAgrupamento As Double, ByVal valorBaseParcela As Double) As Double
        Try
            ' The parcel's share in its group, as a plain Double division: 1000.00 over 3500.00
            ' gives 0.2857…. A zero group base gives NaN or Infinity, and the CDec in the caller
            ' then throws.
            Return valorBaseParcela / valorBaseAgrupamento
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Calcula o valor do imposto por parcela de acordo com o agrupamento
    ''' </summary>
    ''' <param name="valorBaseAgrupamento">Valor base de calculo do Agrupameno</param>
    ''' <param name="valorBaseParcela">Valor base de calculo da parcela</param>
    ''' <param name="valorImposto">Valor de originário da computação de imposto do agrupamento</param>
    ''' <returns>Retorna um decimal com o valor do imposto por parcela.</returns>
    Public Function CalcularValorVendaDescontoImpostoPorParcela(ByVal valorBaseAgrupamento As Double, ByVal valorBaseParcela As Double, ByVal valorImposto As Double) As Decimal
        Try
            Dim percCalcItem As Double = CalcularPercentualVendaDescontoImposto(valorBaseAgrupamento, valorBaseParcela)

            ' The parcel's part is rounded to two places. Example: 0.2857… × 52.50 = 15.00.
            ' FormatNumber returns a string, which is converted back to Decimal on return.
            Return FormatNumber(CDec(percCalcItem * valorImposto), 2)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Remove os valores com retenção de valor zerado, quando ultrapassado o limite das somas dos impostos.
    ''' </summary>
    ''' <returns>Retorna a lista sem os valores zerados de imposto de retenção</returns>
    Public Function RemoverValoresZerados(listaDescontoImposto As List(Of ObjetosDeNegocio.Venda.DescontoDeImposto)) As List(Of ObjetosDeNegocio.Venda.DescontoDeImposto)

        Dim listaImpostoSemZerados As New List(Of ObjetosDeNegocio.Venda.DescontoDeImposto)
        Try
            For Each impostoDesconto In listaDescontoImposto
                ' Negative amounts are removed as well as zero ones.
                If impostoDesconto.ValImposto > 0 Then
                    listaImpostoSemZerados.Add(impostoDesconto)
                End If
            Next

            Dim tmp = listaImpostoSemZerados.FirstOrDefault
            Return listaImpostoSemZerados
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Prepara um texto para ser usado dentro de um literal SQL delimitado por aspas simples
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As String) As String
        ' Nothing passes through unchanged. Any other value has each quote doubled, so it stays
        ' inside its literal.
        If valor Is Nothing Then Return valor
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Monta uma lista de inteiros separados por vírgula para uso em cláusula IN
    ''' </summary>
    Private Shared Function ListaInteirosSql(ByVal lista As String) As String
        Dim itens As New List(Of String)
        ' A Nothing list throws, and so does a blank item such as one left by a trailing comma.
        ' Each value is rewritten through Integer.ToString, so only digits and a sign reach the
        ' SQL.
        For Each item As String In lista.Split(","c)
            itens.Add(Integer.Parse(item.Trim()).ToString())
        Next
        Return String.Join(", ", itens)
    End Function

    ''' <summary>
    ''' Monta uma lista de literais de texto separados por vírgula para uso em cláusula IN
    ''' </summary>
    Private Shared Function ListaTextoSql(ByVal lista As String) As String
        Dim itens As New List(Of String)
        For Each item As String In lista.Split(","c)
            Dim valor As String = item.Trim()
            ' One pair of wrapping quotes is stripped, then the value is escaped and quoted again,
            ' so quoted and unquoted items give the same literal.
            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                valor = valor.Substring(1, valor.Length - 2)
            End If
            itens.Add("'" & TextoSql(valor) & "'")
        Next
        Return String.Join(", ", itens)
    End Function

#End Region

#Region "IDisposable Implementation"

    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ''' <summary>
    ''' Finalizador, executado para limpar variáveis retidad no objeto
    ''' </summary>
    ''' <param name="disposing">Indica se está realizando o Dispose do objeto</param>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The class holds no resources; this only marks the object as disposed.
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

#Region " IDisposable Support "
    ' Visual Basic adicionou este código para implementar corretamente o modelo descartável para aumentar a precisão.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de finalização em Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
