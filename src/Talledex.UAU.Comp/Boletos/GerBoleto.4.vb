' Reads boleto data in three ways: for a client, for one pair of boleto keys, and for a company,
' obra and sale with an optional NumArq_Bol. Each result comes back as a UAUADODB Recordset. Every
' method builds T-SQL text and hands it to RecebAuto.LoadSqlRecordset, which runs it. The methods
' share no state, so they can be called in any order. The client query numbers its grouped rows by
' due date and accepts an extra caller condition over that numbering. The third query merges
' boletos reached through RecebAuto with those reached through PropostaRecebAuto into one filtered
' result.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Boletos
Partial Public Class GerBoleto
    ''' <summary>
    ''' Returns at most limit registered boletos of the client codCliente, taken from VendaClientes
    ''' rows with Tipo_Cven 0, with one row per distinct boleto and a Row number by ascending due
    ''' date. naoMostraBoletoVencido drops boletos due before today. whereClausule is applied after
    ''' the numbering, so it may test any selected column, including Row.
    ''' </summary>
    Public Function ConsultarBoletosClienteMob(ByVal codCliente As Integer, ByVal naoMostraBoletoVencido As Boolean, usuario As String, limit As Integer, whereClausule As String) As Recordset

        ' oRA is what runs the finished SQL through LoadSqlRecordset at the end.
        Dim oRA As New RecebAuto()
        Dim oBoleto As New Boleto()
        Dim oVendaClientes As New VendaClientes()
        ' Holds the inner query, which is later embedded as the derived table CONSULTA, so it must
        ' stay a plain SELECT with no trailing ORDER BY, which SQL Server refuses inside a derived
        ' table.
        Dim sqlPageLimit As StringBuilder = New StringBuilder()

        '******************************************************************************************
        '*** Consulta foi validada com uma consulta CTE e utilizando OVER no MSSQL 
        '******************************************************************************************

        Try
            ' Every column selected here other than Row must also appear in the GROUP BY list
            ' further down, or SQL Server rejects the query, so adding a column means adding it in
            ' both places.
            sqlPageLimit.AppendLine(" Select DataEmis_Bol,")
            sqlPageLimit.AppendLine(" ValDoc_Bol,")
            sqlPageLimit.AppendLine(" Banco_Bol,")
            sqlPageLimit.AppendLine(" SeuNum_Bol,")
            sqlPageLimit.AppendLine(" DataVenc_bol,")
            sqlPageLimit.AppendLine(" LocalPgto_Bol,")
            sqlPageLimit.AppendLine(" LinhaDigitavel_Bol,")
            sqlPageLimit.AppendLine(" AgCodCed_Bol,")
            sqlPageLimit.AppendLine(" DataGera_Bol,")
            sqlPageLimit.AppendLine(" NossoNum_Bol,")
            sqlPageLimit.AppendLine(" Instrucao_Bol,")
            sqlPageLimit.AppendLine(" Carteira_Bol,")
            sqlPageLimit.AppendLine(" CampoLivre_Bol,")
            sqlPageLimit.AppendLine(" Nome_banco,")
            sqlPageLimit.AppendLine(" Desc_emp,")
            sqlPageLimit.AppendLine(" Descr_obr,")
            ' The company, obra and sale keys are returned so each boleto row can be traced back
            ' to the sale it came from.
            sqlPageLimit.AppendLine(" Empresa_rea,")
            sqlPageLimit.AppendLine(" ObraPrc_Rea,")
            sqlPageLimit.AppendLine(" NumVendPrc_Rea,")
            ' ROW_NUMBER is evaluated after the GROUP BY, so each distinct boleto gets one number,
            ' counted from 1 in DataVenc_bol order; boletos sharing a due date still get distinct
            ' numbers, in no fixed order among themselves.
            sqlPageLimit.AppendLine(" ROW_NUMBER () OVER (ORDER BY DataVenc_bol ASC) As Row")
            sqlPageLimit.AppendLine(" FROM RecebAuto")
            ' The inner joins drop any RecebAuto row with no matching boleto, company, obra, bank
            ' or sale; the boleto is matched on both SeuNum and bank, and the sale on company,
            ' obra and sale number together.
            sqlPageLimit.AppendLine("    INNER JOIN Boleto As Boleto")
            sqlPageLimit.AppendLine("        On  RecebAuto.SeuNum_Rea = boleto.SeuNum_Bol")
            sqlPageLimit.AppendLine("        And RecebAuto.Banco_Rea = Boleto.Banco_Bol")
            sqlPageLimit.AppendLine("    INNER JOIN Empresas As Empresas")
            sqlPageLimit.AppendLine("        On  RecebAuto.Empresa_rea = Empresas.Codigo_emp")
            sqlPageLimit.AppendLine("    INNER JOIN Obras As Obras")
            sqlPageLimit.AppendLine("        On  RecebAuto.ObraPrc_Rea = Obras.Cod_obr")
            sqlPageLimit.AppendLine("        And RecebAuto.Empresa_rea = Obras.Empresa_obr")
            sqlPageLimit.AppendLine("    INNER JOIN Bancos As Bancos")
            sqlPageLimit.AppendLine("        On  RecebAuto.Banco_Rea = Bancos.Numero_banco")
            sqlPageLimit.AppendLine("    INNER JOIN VendaClientes As VendaClientes")
            sqlPageLimit.AppendLine("        On  RecebAuto.Empresa_rea = VendaClientes.Empresa_cven")
            sqlPageLimit.AppendLine("        And RecebAuto.ObraPrc_Rea = VendaClientes.Obra_CVen")
            sqlPageLimit.AppendLine("        And RecebAuto.NumVendPrc_Rea = VendaClientes.Num_CVen")
            ' codCliente is an Integer, so it is written as a plain numeric literal; only sales of
            ' that client with Tipo_Cven 0 reach the result.
            sqlPageLimit.AppendLine($" WHERE  VendaClientes.Cliente_CVen = {codCliente}")
            sqlPageLimit.AppendLine(" And VendaClientes.Tipo_Cven = 0")

            '***************************************************************
            '*** Condição para considerar os boletos registrados
            '***************************************************************
            sqlPageLimit.AppendLine(" And Boleto.NossoNum_Bol <> ''")
            ' With the previous line, boletos whose NossoNum_Bol is NULL or empty are excluded,
            ' leaving only those that carry a NossoNum.
            sqlPageLimit.AppendLine(" AND Boleto.NossoNum_Bol IS NOT NULL")

            '***************************************************************
            '*** Condição para definir se não exibe boletos vencidos
            '***************************************************************
            If naoMostraBoletoVencido Then
                ' Today's date is written as a month/day/year literal and compared with >=, so a
                ' boleto due today is still returned and only earlier due dates are dropped; when
                ' the flag is False no due-date filter is added at all.
                sqlPageLimit.AppendLine($" AND Boleto.DataVenc_bol >= '{DateTime.Today.ToString("MM/dd/yyyy")}'")
            End If

            '***************************************************************
            '*** Condição para considerar apenas a última venda inadimplente.
            '***************************************************************
            sqlPageLimit.AppendLine(" AND EXISTS (")
            '*** REPETE CONDIÇÃO DO WHERE PARA REPETIR AS RESTRIÇÕES
            sqlPageLimit.AppendLine("    SELECT COUNT(*) AS Total")
            sqlPageLimit.AppendLine("    FROM   RecebAuto AS Receb")
            ' The subquery is correlated on the outer RecebAuto row's full installment key:
            ' company, obra, sale, TipoPrc, NumParcGerPrc and NumParcPrc. Every RecebAuto row
            ' sharing that key is counted.
            sqlPageLimit.AppendLine("    WHERE  Receb.Empresa_rea = RecebAuto.Empresa_rea")
            sqlPageLimit.AppendLine("        AND Receb.ObraPrc_Rea = RecebAuto.ObraPrc_Rea")
            sqlPageLimit.AppendLine("        AND Receb.NumVendPrc_Rea = RecebAuto.NumVendPrc_Rea")
            sqlPageLimit.AppendLine("        AND Receb.TipoPrc_Rea = RecebAuto.TipoPrc_Rea")
            sqlPageLimit.AppendLine("        AND Receb.NumParcGerPrc_Rea = RecebAuto.NumParcGerPrc_Rea")
            sqlPageLimit.AppendLine("        AND Receb.NumParcPrc_Rea = RecebAuto.NumParcPrc_Rea")
            ' Grouping by the same fixed key values yields at most one group. HAVING COUNT(*) = 1
            ' keeps it only when exactly one RecebAuto row carries the key. Example: an
            ' installment with two RecebAuto rows gives a count of 2, the subquery returns
            ' nothing, EXISTS is false, and every boleto tied to that installment is left out.
            sqlPageLimit.AppendLine("    GROUP BY")
            sqlPageLimit.AppendLine("    Receb.Empresa_rea,")
            sqlPageLimit.AppendLine("    Receb.NumParcPrc_Rea,")
            sqlPageLimit.AppendLine("    Receb.TipoPrc_Rea,")
            sqlPageLimit.AppendLine("    Receb.NumParcGerPrc_Rea,")
            sqlPageLimit.AppendLine("    Receb.ObraPrc_Rea,")
            sqlPageLimit.AppendLine("    Receb.NumVendPrc_Rea")
            '*** -------------------------------------------
            '*** CONSULTA PARA VERIFICAR SOMENTE AS VENDAS QUE POSSUEM APENAS UMA INADIMPLENCIA POR NUMPARCGERPREA
            sqlPageLimit.AppendLine("    HAVING COUNT(*) = 1")
            sqlPageLimit.AppendLine(" )")


            '*** Adicionado o Group by pois estoura erro de que não podemos exibir valores pois não temos o agrupamento correto
            '*** As linhas duplicadas são trazidas por conta de parcelas inadimplentes a mais com um mesmo número de parcela
            sqlPageLimit.AppendLine(" GROUP BY")
            ' Grouping on every selected column works like DISTINCT. Join rows that repeat the
            ' same boleto collapse into one row before ROW_NUMBER runs, for example several
            ' installments of one sale pointing at the same SeuNum and bank.
            sqlPageLimit.AppendLine(" DataEmis_Bol,")
            sqlPageLimit.AppendLine(" Banco_Bol,")
            sqlPageLimit.AppendLine(" SeuNum_Bol,")
            sqlPageLimit.AppendLine(" LocalPgto_Bol,")
            sqlPageLimit.AppendLine(" LinhaDigitavel_Bol,")
            sqlPageLimit.AppendLine(" AgCodCed_Bol,")
            sqlPageLimit.AppendLine(" DataGera_Bol,")
            sqlPageLimit.AppendLine(" NossoNum_Bol,")
            sqlPageLimit.AppendLine(" Instrucao_Bol,")
            sqlPageLimit.AppendLine(" Banco_Bol,")
            sqlPageLimit.AppendLine(" Carteira_Bol,")
            sqlPageLimit.AppendLine(" Nome_banco,")
            sqlPageLimit.AppendLine(" Desc_emp,")
            sqlPageLimit.AppendLine(" Descr_obr,")
            sqlPageLimit.AppendLine(" ValDoc_Bol,")
            sqlPageLimit.AppendLine(" DataVenc_bol,")
            sqlPageLimit.AppendLine(" CampoLivre_Bol,")
            sqlPageLimit.AppendLine(" Empresa_rea,")
            sqlPageLimit.AppendLine(" ObraPrc_Rea,")
            sqlPageLimit.AppendLine(" NumVendPrc_Rea")

            ' The inner query becomes CONSULTA, so TOP and whereClausule act on grouped, numbered
            ' rows. limit is an Integer inlined as TOP n, and the outer query has no ORDER BY. An
            ' exact page comes from bounding Row in whereClausule: Row BETWEEN 21 AND 30 with
            ' limit 10 returns the 21st to 30th boletos by due date.
            Dim cteSql As StringBuilder = New StringBuilder($"SELECT TOP {limit} * FROM ({sqlPageLimit.ToString()}) As CONSULTA")
            ' A blank, whitespace-only or Nothing whereClausule becomes the always-true 1 = 1 so
            ' the WHERE keyword stays valid. Any other text is appended exactly as given and must
            ' be a valid condition over the columns of CONSULTA.
            cteSql.Append($" WHERE {If(Trim(whereClausule) = "", "1 = 1", whereClausule)}")

            ' The Recordset produced by LoadSqlRecordset is handed straight back to the caller.
            Return oRA.LoadSqlRecordset(cteSql.ToString())

        Catch ex As Exception

            ' Any error from building or running the query reaches the caller as the same
            ' exception object.
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Passes both keys unchanged to ConsultarDadosBoletoSQL, which produces the query text, and
    ''' returns what RecebAuto.LoadSqlRecordset yields for it; no filtering or checking of the keys
    ''' happens here.
    ''' </summary>
    Public Function ConsultarDadosBoleto(chaveBancoNossoNumero As String, chaveBancoNossoNumeroOrdenado As String) As UAUADODB.Recordset
        Dim oRA As New RecebAuto()

        Try

            Return oRA.LoadSqlRecordset(ConsultarDadosBoletoSQL(chaveBancoNossoNumero, chaveBancoNossoNumeroOrdenado))

        Catch ex As Exception

            Throw ex

        End Try
    End Function
    ''' <summary>
    ''' Returns boleto, person, address, company, bank and BoletoHibrido columns for one company,
    ''' obra and sale, optionally narrowed to a single NumArq_Bol. The rows come from a UNION of two
    ''' grouped queries, one starting at RecebAuto and one at PropostaRecebAuto joined to
    ''' PropostaVenda. All filters are applied to the merged table TAB, not inside either branch.
    ''' </summary>
    Public Function ConsultarDadosCarneChaveRemessa(empresa As String, numeroRemessa As String, obra As String, venda As String) As UAUADODB.Recordset
        Dim repositorio As New RecebAuto()

        Try

            ' Each filter is a quoted literal with every apostrophe doubled, so a value like A'1
            ' becomes 'A''1' and stays inside its string; the conditions are joined with AND at
            ' the end of the query text.
            Dim sqlWheres As Collections.Generic.List(Of String) = New Collections.Generic.List(Of String)
            ' Each branch groups by all the boleto, person, address, company, bank and
            ' BoletoHibrido columns and takes MIN of obra and sale, so a boleto tied to several
            ' installments yields one row per branch. UNION then drops rows identical across both
            ' branches. Because the WHERE runs after this, a boleto linked to more than one obra
            ' or sale is matched only through its smallest values.
            Dim sqlBoleto As String
            sqlWheres.Add($"Codigo_emp = '{Replace(empresa, "'", "''")}'")
            ' A UNION takes its column names from its first SELECT, so in proposal rows
            ' ObraPrc_Rea and NumVendPrc_Rea hold MIN(Obra_pven) and MIN(NumProp_rea). These two
            ' filters therefore also match a proposal's obra and proposal number.
            sqlWheres.Add($"ObraPrc_Rea = '{Replace(obra, "'", "''")}'")
            sqlWheres.Add($"NumVendPrc_Rea = '{Replace(venda, "'", "''")}'")
            ' Only the exact text "0" leaves the NumArq_Bol filter out; any other value, such as
            ' "00", is compared literally against NumArq_Bol.
            If (Not numeroRemessa = "0") Then
                sqlWheres.Add($"NumArq_Bol = '{Replace(numeroRemessa, "'", "''")}'")
            End If

            ' CGCForm_emp masks CGC_emp according to TipoInsc_emp. A value of 0 gives 3.3.3-2
            ' groups, e.g. 12345678901 becomes 123.456.789-01; any other value gives 2.3.3/4-2,
            ' e.g. 12345678000199 becomes 12.345.678/0001-99. PesEndereco is cut to Tipo_pend 1
            ' inside a derived table, so the LEFT JOIN still keeps people lacking such an address.
            ' BoletoHibrido columns are NULL when a boleto has no row there.
            sqlBoleto = $"SELECT
                                   * 
                                FROM
                                   (
                                      SELECT
                                         DataVenc_bol AS [DataVenc],
                                         CASE
                                            WHEN
                                               TipoInsc_emp = 0 
                                            THEN
                                               SUBSTRING(CGC_emp, 1, 3) + '.' + SUBSTRING(CGC_emp, 4, 3) + '.' + SUBSTRING(CGC_emp, 7, 3) + '-' + SUBSTRING(CGC_emp, 10, 2) 
                                            ELSE
                                               SUBSTRING(CGC_emp, 1, 2) + '.' + SUBSTRING(CGC_emp, 3, 3) + '.' + SUBSTRING(CGC_emp, 6, 3) + '/' + SUBSTRING(CGC_emp, 9, 4) + '-' + SUBSTRING(CGC_emp, 13, 2) 
                                         END
                                         AS [CGCForm_emp], MIN(ObraPrc_Rea) AS [ObraPrc_Rea], MIN(NumVendPrc_Rea) AS [NumVendPrc_Rea], [Boleto].[SeuNum_Bol], [Boleto].[Banco_Bol], [Boleto].[DataEmis_Bol], [Boleto].[DataGera_Bol], [Boleto].[NumArq_Bol], [Boleto].[LocalPgto_Bol], [Boleto].[NumDoc_Bol], [Boleto].[Aceite_Bol], [Boleto].[Especie_Bol], [Boleto].[Carteira_Bol], [Boleto].[EspecieDoc_Bol], [Boleto].[AgCodCed_Bol], [Boleto].[NossoNum_Bol], [Boleto].[ValDesconto_Bol], [Boleto].[ValDeducao_Bol], [Boleto].[ValMoraMulta_Bol], [Boleto].[ValAcrescimo_Bol], [Boleto].[ValCobrado_Bol], [Boleto].[ValDoc_Bol], [Boleto].[Instrucao_Bol], [Boleto].[CampoLivre_Bol], [Boleto].[DataCorrecao_Bol], [Boleto].[UsoBanco_Bol], [Boleto].[ClienteVen_Bol], [Boleto].[DataVenc_bol], [Boleto].[ValDiaAtraso_Bol], [Boleto].[ValMultaAtraso_Bol], [Boleto].[BoletoParcial_bol], [Boleto].[InstrucaoImp_bol], [Boleto].[LinhaDigitavel_Bol], [Boleto].[CedenteRemessa_bol], [Boleto].[Ididc_bol], [Boleto].[BoletoBase64_bol], [Boleto].[CodigoDeBarras_Bol], [Boleto].[NumPcb_bol], [Boleto].[IdUnicoCancelamento_bol], [Pessoas].[Nome_pes], [Pessoas].[Tipo_pes], [Pessoas].[Cpf_pes], [PesEndereco].[Endereco_pend], [PesEndereco].[ComplEndereco_pend], [PesEndereco].[NumEnd_pend], [PesEndereco].[Bairro_pend], [PesEndereco].[Cidade_pend], [PesEndereco].[UF_pend], [PesEndereco].[CEP_pend], [Empresas].[Codigo_emp], [Empresas].[Desc_emp], [Empresas].[Endereco_emp], [Empresas].[Setor_emp], [Empresas].[Cidade_emp], [Empresas].[UF_emp], [Empresas].[CEP_emp], [Empresas].[NumEnd_emp], [Bancos].[Digito_banco], [BoletoHibrido].[PixCopiaCola_bhc], [BoletoHibrido].[SeuNum_bhc] 
                                      FROM
                                         RecebAuto 
                                         INNER JOIN
                                            [Boleto] AS [Boleto] 
                                            ON [RecebAuto].[SeuNum_Rea] = [Boleto].[SeuNum_Bol] 
                                            AND [RecebAuto].[Banco_Rea] = [Boleto].[Banco_Bol] 
                                         INNER JOIN
                                            [Pessoas] AS [Pessoas] 
                                            ON [Boleto].[ClienteVen_Bol] = [Pessoas].[Cod_pes] 
                                         LEFT JOIN
                                            (
                                               SELECT
                                                  PesEndereco.* 
                                               FROM
                                                  PesEndereco 
                                               WHERE
                                                  [PesEndereco].[Tipo_pend] = 1 
                                            )
                                            AS [PesEndereco] 
                                            ON [Pessoas].[Cod_pes] = [PesEndereco].[CodPes_pend] 
                                         INNER JOIN
                                            [Empresas] AS [Empresas] 
                                            ON [RecebAuto].[Empresa_rea] = [Empresas].[Codigo_emp] 
                                         INNER JOIN
                                            [Bancos] AS [Bancos] 
                                            ON [RecebAuto].[Banco_Rea] = [Bancos].[Numero_banco] 
                                         LEFT JOIN
                                            [BoletoHibrido] AS [BoletoHibrido] 
                                            ON [Boleto].[Banco_Bol] = [BoletoHibrido].[Banco_bhc] 
                                            AND [Boleto].[SeuNum_Bol] = [BoletoHibrido].[SeuNum_bhc] 
                                      GROUP BY
                                         [SeuNum_Bol],
                                         [Banco_Bol],
                                         [DataEmis_Bol],
                                         [DataGera_Bol],
                                         [NumArq_Bol],
                                         [LocalPgto_Bol],
                                         [NumDoc_Bol],
                                         [Aceite_Bol],
                                         [Especie_Bol],
                                         [Carteira_Bol],
                                         [EspecieDoc_Bol],
                                         [AgCodCed_Bol],
                                         [NossoNum_Bol],
                                         [ValDesconto_Bol],
                                         [ValDeducao_Bol],
                                         [ValMoraMulta_Bol],
                                         [ValAcrescimo_Bol],
                                         [ValCobrado_Bol],
                                         [ValDoc_Bol],
                                         [Instrucao_Bol],
                                         [LinhaDigitavel_Bol],
                                         [CedenteRemessa_bol],
                                         [CampoLivre_Bol],
                                         [DataCorrecao_Bol],
                                         [UsoBanco_Bol],
                                         [ClienteVen_Bol],
                                         [DataVenc_bol],
                                         [ValDiaAtraso_Bol],
                                         [ValMultaAtraso_Bol],
                                         [BoletoParcial_bol],
                                         [NumPcb_bol],
                                         [IdUnicoCancelamento_bol],
                                         [Codigo_emp],
                                         [Desc_emp],
                                         [Cod_pes],
                                         [Nome_pes],
                                         [Endereco_pend],
                                         [ComplEndereco_pend],
                                         [NumEnd_pend],
                                         [Bairro_pend],
                                         [Cidade_pend],
                                         [Tipo_pes],
                                         [UF_pend],
                                         [CEP_pend],
                                         [Cpf_pes],
                                         [Digito_banco],
                                         [CGC_emp],
                                         [TipoInsc_emp],
                                         [Endereco_emp],
                                         [Setor_emp],
                                         [Cidade_emp],
                                         [UF_emp],
                                         [CEP_emp],
                                         [NumEnd_emp],
                                         [InstrucaoImp_bol],
                                         [Ididc_bol],
                                         [BoletoBase64_bol],
                                         [CodigoDeBarras_Bol],
                                         [PixCopiaCola_bhc],
                                         [SeuNum_bhc]
                                      UNION
                                      SELECT
                                         DataVenc_bol AS [DataVenc],
                                         CASE
                                            WHEN
                                               TipoInsc_emp = 0 
                                            THEN
                                               SUBSTRING(CGC_emp, 1, 3) + '.' + SUBSTRING(CGC_emp, 4, 3) + '.' + SUBSTRING(CGC_emp, 7, 3) + '-' + SUBSTRING(CGC_emp, 10, 2) 
                                            ELSE
                                               SUBSTRING(CGC_emp, 1, 2) + '.' + SUBSTRING(CGC_emp, 3, 3) + '.' + SUBSTRING(CGC_emp, 6, 3) + '/' + SUBSTRING( CGC_emp, 9, 4) + '-' + SUBSTRING(CGC_emp, 13, 2) 
                                         END
                                         AS [CGCForm_emp], MIN(Obra_pven) AS [Obra_pven], MIN(NumProp_rea) AS [NumProp_rea], [Boleto].[SeuNum_Bol], [Boleto].[Banco_Bol], [Boleto].[DataEmis_Bol], [Boleto].[DataGera_Bol], [Boleto].[NumArq_Bol], [Boleto].[LocalPgto_Bol], [Boleto].[NumDoc_Bol], [Boleto].[Aceite_Bol], [Boleto].[Especie_Bol], [Boleto].[Carteira_Bol], [Boleto].[EspecieDoc_Bol], [Boleto].[AgCodCed_Bol], [Boleto].[NossoNum_Bol], [Boleto].[ValDesconto_Bol], [Boleto].[ValDeducao_Bol], [Boleto].[ValMoraMulta_Bol], [Boleto].[ValAcrescimo_Bol], [Boleto].[ValCobrado_Bol], [Boleto].[ValDoc_Bol], [Boleto].[Instrucao_Bol], [Boleto].[CampoLivre_Bol], [Boleto].[DataCorrecao_Bol], [Boleto].[UsoBanco_Bol], [Boleto].[ClienteVen_Bol], [Boleto].[DataVenc_bol], [Boleto].[ValDiaAtraso_Bol], [Boleto].[ValMultaAtraso_Bol], [Boleto].[BoletoParcial_bol], [Boleto].[InstrucaoImp_bol], [Boleto].[LinhaDigitavel_Bol], [Boleto].[CedenteRemessa_bol], [Boleto].[Ididc_bol], [Boleto].[BoletoBase64_bol], [Boleto].[CodigoDeBarras_Bol], [Boleto].[NumPcb_bol], [Boleto].[IdUnicoCancelamento_bol], [Pessoas].[Nome_pes], [Pessoas].[Tipo_pes], [Pessoas].[Cpf_pes], [PesEndereco].[Endereco_pend], [PesEndereco].[ComplEndereco_pend], [PesEndereco].[NumEnd_pend], [PesEndereco].[Bairro_pend], [PesEndereco].[Cidade_pend], [PesEndereco].[UF_pend], [PesEndereco].[CEP_pend], [Empresas].[Codigo_emp], [Empresas].[Desc_emp], [Empresas].[Endereco_emp], [Empresas].[Setor_emp], [Empresas].[Cidade_emp], [Empresas].[UF_emp], [Empresas].[CEP_emp], [Empresas].[NumEnd_emp], [Bancos].[Digito_banco], [BoletoHibrido].[PixCopiaCola_bhc], [BoletoHibrido].[SeuNum_bhc] 
                                      FROM
                                         PropostaRecebAuto 
                                         INNER JOIN
                                            [PropostaVenda] AS [PropostaVenda] 
                                            ON [PropostaRecebAuto].[NumProp_rea] = [PropostaVenda].[NumProp_pven] 
                                         INNER JOIN
                                            [Boleto] AS [Boleto] 
                                            ON [PropostaRecebAuto].[SeuNum_rea] = [Boleto].[SeuNum_Bol] 
                                            AND [PropostaRecebAuto].[Banco_rea] = [Boleto].[Banco_Bol] 
                                         INNER JOIN
                                            [Pessoas] AS [Pessoas] 
                                            ON [Boleto].[ClienteVen_Bol] = [Pessoas].[Cod_pes] 
                                         LEFT JOIN
                                            (
                                               SELECT
                                                  PesEndereco.* 
                                               FROM
                                                  PesEndereco 
                                               WHERE
                                                  [PesEndereco].[Tipo_pend] = 1 
                                            )
                                            AS [PesEndereco] 
                                            ON [Pessoas].[Cod_pes] = [PesEndereco].[CodPes_pend] 
                                         INNER JOIN
                                            [Empresas] AS [Empresas] 
                                            ON [PropostaVenda].[Empresa_pven] = [Empresas].[Codigo_emp] 
                                         INNER JOIN
                                            [Bancos] AS [Bancos] 
                                            ON [PropostaRecebAuto].[Banco_rea] = [Bancos].[Numero_banco] 
                                         LEFT JOIN
                                            [BoletoHibrido] AS [BoletoHibrido] 
                                            ON [Boleto].[Banco_Bol] = [BoletoHibrido].[Banco_bhc] 
                                            AND [Boleto].[SeuNum_Bol] = [BoletoHibrido].[SeuNum_bhc] 
                                      GROUP BY
                                         [SeuNum_Bol],
                                         [Banco_Bol],
                                         [DataEmis_Bol],
                                         [DataGera_Bol],
                                         [NumArq_Bol],
                                         [LocalPgto_Bol],
                                         [NumDoc_Bol],
                                         [Aceite_Bol],
                                         [Especie_Bol],
                                         [Carteira_Bol],
                                         [EspecieDoc_Bol],
                                         [AgCodCed_Bol],
                                         [NossoNum_Bol],
                                         [ValDesconto_Bol],
                                         [ValDeducao_Bol],
                                         [ValMoraMulta_Bol],
                                         [ValAcrescimo_Bol],
                                         [ValCobrado_Bol],
                                         [ValDoc_Bol],
                                         [Instrucao_Bol],
                                         [LinhaDigitavel_Bol],
                                         [CedenteRemessa_bol],
                                         [CampoLivre_Bol],
                                         [DataCorrecao_Bol],
                                         [UsoBanco_Bol],
                                         [ClienteVen_Bol],
                                         [DataVenc_bol],
                                         [ValDiaAtraso_Bol],
                                         [ValMultaAtraso_Bol],
                                         [BoletoParcial_bol],
                                         [NumPcb_bol],
                                         [IdUnicoCancelamento_bol],
                                         [Codigo_emp],
                                         [Desc_emp],
                                         [Cod_pes],
                                         [Nome_pes],
                                         [Endereco_pend],
                                         [ComplEndereco_pend],
                                         [NumEnd_pend],
                                         [Bairro_pend],
                                         [Cidade_pend],
                                         [Tipo_pes],
                                         [UF_pend],
                                         [CEP_pend],
                                         [Cpf_pes],
                                         [Digito_banco],
                                         [CGC_emp],
                                         [TipoInsc_emp],
                                         [Endereco_emp],
                                         [Setor_emp],
                                         [Cidade_emp],
                                         [UF_emp],
                                         [CEP_emp],
                                         [NumEnd_emp],
                                         [InstrucaoImp_bol],
                                         [Ididc_bol],
                                         [BoletoBase64_bol],
                                         [CodigoDeBarras_Bol],
                                         [PixCopiaCola_bhc],
                                         [SeuNum_bhc]
                                   )
                                   As TAB 
                                WHERE {String.Join(" AND ", sqlWheres)}"
            ' The complete text, branches and filters together, is run in one call and its
            ' Recordset is returned as is.
            Return repositorio.LoadSqlRecordset(sqlBoleto)

        Catch ex As Exception

            Throw ex

        End Try
    End Function


End Class
End Namespace
