' Builds and runs SQL queries over securitization data: the owners of units in the selected
' installments, the units held by given owners, a securitization contract's header, and the units
' of one sale. Each public method assembles its text in a StringBuilder, passes it to
' SqlClientEntity.ExecuteSql and returns the resulting Recordset unchanged. Two private helpers
' check caller-supplied text first: one brackets a table name and the other reduces an owner-code
' list to parsed numbers. Nothing is shared between calls. The first two queries repeat the same
' joins and the same Valor rule, so a change to one usually belongs in both.
Option Strict On
Option Explicit On

Imports System.Text

Imports UAUADODB

Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public functions of this class to COM callers, which receive ADO
''' Recordsets.
''' </summary>
<ComClass()>
Public Class GerSecuritizacao

#Region "Métodos públicos"

#End Region

    ''' <summary>
    ''' Lists owner code and name for units linked to the rows of the named table where
    ''' Selecionar_parc = 1. In detailed mode it also returns one row per owner, unit and sale, with
    ''' that owner's Valor. produto and unidade only narrow the detailed query.
    ''' </summary>
    Public Function ConsultarProprietariosDasUnidades(consultaDetalhada As Boolean, securitizacao As Short, nomeTabelaTemporaria As String, Optional produto As Short = 0, Optional unidade As Short = 0) As Recordset

        Dim query As New StringBuilder

        Dim sqlEntity As New SqlClientEntity

        Try

            With query

                .AppendLine("SELECT CodPes_unp, Pessoas.nome_pes ")

                If consultaDetalhada Then
                    ' When the unit takes part in a securitization and NumSec_unp is null, the
                    ' requested securitizacao is reported in its place. Units that do not take
                    ' part show the stored value as it is.
                    .AppendLine(" , ParticipaSecuritizacao_unp, PorcImovel_unp, CASE WHEN ParticipaSecuritizacao_unp = 1 THEN ISNULL(NumSec_unp, " & securitizacao & ") ELSE NumSec_unp END AS NumSec_unp, ItensParcela.Produto_Itv, ItensParcela.CodPerson_Itv ")
                    .AppendLine(" , Empresa_itv, Obra_Itv, NumVend_Itv ")
                    ' Valor is zero if the obra does not compute revenue by owner percentage, if
                    ' the unit's securitization (null counts as the requested one) differs, or if
                    ' the unit does not take part. Otherwise it sums VlrCorrigido_parc *
                    ' (PorcImovel_unp / 100 * PorcentItem_itv). For example, 1000 * (50 / 100 *
                    ' 0.4) = 200.
                    .AppendLine(" , CASE WHEN CalculaReceitaPorcProprietario_ofisc <> 1 THEN 0 WHEN ISNULL(NumSec_unp, " & securitizacao & ") <> " & securitizacao & " THEN 0 WHEN ISNULL(UnidadeProprietario.ParticipaSecuritizacao_unp, 0) = 0 THEN 0 ELSE SUM(VlrCorrigido_parc * ((UnidadeProprietario.PorcImovel_unp /100) * ItensParcela.PorcentItem_itv)) END AS Valor")
                End If

                ' The caller's table name is bracketed part by part. For example, dbo.#Tmp becomes
                ' [dbo].[#Tmp].
                .AppendFormat(" FROM   {0} ", DelimitarNomeTabela(nomeTabelaTemporaria))
                ' UNION, not UNION ALL, merges sold and received items and drops identical rows. A
                ' unit that appears in both with the same values is therefore counted once.
                .AppendLine("       INNER JOIN (SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv, PorcentItem_itv ")
                .AppendLine("           FROM   ItensVenda ")
                .AppendLine("           UNION ")
                .AppendLine("           SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr, PorcentItem_itr ")
                .AppendLine("           FROM   ItensRecebidas)  AS ItensParcela ")
                .AppendLine("			ON  ItensParcela.Empresa_itv = Empresa_parc ")
                .AppendLine("           AND ItensParcela.NumVend_Itv = NumVenda_parc ")
                .AppendLine("           AND ItensParcela.Obra_Itv = Obra_parc ")
                .AppendLine("       INNER JOIN UnidadeProprietario ")
                .AppendLine("           ON  ItensParcela.Empresa_itv = UnidadeProprietario.Empresa_unp ")
                .AppendLine("           AND ItensParcela.Produto_Itv = UnidadeProprietario.Prod_unp ")
                .AppendLine("           AND UnidadeProprietario.NumPer_unp = ItensParcela.CodPerson_Itv ")
                .AppendLine("       INNER JOIN Pessoas ")
                .AppendLine("           ON  Pessoas.cod_pes = UnidadeProprietario.CodPes_unp ")
                .AppendLine("       INNER JOIN ObraFiscal ")
                .AppendLine("           ON  ObraFiscal.Empresa_ofisc = Empresa_parc ")
                .AppendLine("           AND ObraFiscal.Obra_ofisc = Obra_parc ")
                .AppendLine("       WHERE  Selecionar_parc = 1 ")
                ' Items whose CodPerson is -1 are excluded, so they never match an owner row.
                .AppendLine("       AND ItensParcela.CodPerson_Itv <> -1 ")

                If consultaDetalhada Then

                    ' Both values must be nonzero. With the default of 0, or with only one of them
                    ' set, no unit filter is added.
                    If produto <> 0 AndAlso unidade <> 0 Then

                        .AppendFormat(" AND Prod_unp = {0} ", produto)
                        .AppendFormat(" AND NumPer_unp = {0} ", unidade)

                    End If

                End If

                .AppendLine(" GROUP BY ")
                .AppendLine("       CodPes_unp, ")
                .AppendLine("       nome_pes ")

                ' The detailed SELECT uses these columns outside SUM, including inside the Valor
                ' CASE. They must stay in GROUP BY or the server rejects the query.
                If consultaDetalhada Then

                    .AppendLine(",  ItensParcela.Produto_Itv, ")
                    .AppendLine("   ItensParcela.CodPerson_Itv, ")
                    .AppendLine("   UnidadeProprietario.ParticipaSecuritizacao_unp, ")
                    .AppendLine("   NumSec_unp, ")
                    .AppendLine("   Empresa_itv, ")
                    .AppendLine("   Obra_Itv, ")
                    .AppendLine("   NumVend_Itv, ")
                    .AppendLine("   UnidadeProprietario.PorcImovel_unp, ")
                    .AppendLine("   CalculaReceitaPorcProprietario_ofisc ")

                End If

            End With

            ' Any exception raised while building or executing the query is rethrown unchanged to
            ' the caller.
            Return sqlEntity.ExecuteSql(query.ToString)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the units and sales linked to the selected rows that belong to the listed owners.
    ''' Detailed mode adds owner, participation, securitization number and Valor, computed by the
    ''' same rule as ConsultarProprietariosDasUnidades.
    ''' </summary>
    Public Function ConsultarUnidadesDosProprietarios(codigoProprietarios As String, consultaDetalhada As Boolean, securitizacao As Short, nomeTabelaTemporaria As String) As Recordset

        Dim query As New StringBuilder

        Dim sqlEntity As New SqlClientEntity

        Try

            With query

                .AppendLine(" SELECT Produto_Itv, CodPerson_Itv, Empresa_itv, Obra_Itv, NumVend_Itv ")

                If consultaDetalhada Then
                    .AppendLine(", ParticipaSecuritizacao_unp, PorcImovel_unp, CASE WHEN ParticipaSecuritizacao_unp = 1 THEN ISNULL(NumSec_unp, " & securitizacao & ") ELSE NumSec_unp END AS NumSec_unp, CodPes_unp ")
                    .AppendLine(", CASE WHEN CalculaReceitaPorcProprietario_ofisc <> 1 THEN 0 WHEN ISNULL(NumSec_unp, " & securitizacao & ") <> " & securitizacao & " THEN 0 WHEN ISNULL(UnidadeProprietario.ParticipaSecuritizacao_unp, 0) = 0 THEN 0 ELSE SUM(VlrCorrigido_parc * ((UnidadeProprietario.PorcImovel_unp /100) * ItensParcela.PorcentItem_itv)) END AS Valor ")
                End If

                .AppendFormat(" FROM   {0} ", DelimitarNomeTabela(nomeTabelaTemporaria))
                .AppendLine("       INNER JOIN ( ")
                .AppendLine("            SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv, PorcentItem_itv FROM ItensVenda ")
                .AppendLine("            UNION ")
                .AppendLine("            SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr, PorcentItem_itr FROM ItensRecebidas) AS ItensParcela ")
                .AppendLine("               ON ItensParcela.Empresa_itv = Empresa_parc ")
                .AppendLine("               AND ItensParcela.NumVend_Itv = NumVenda_parc ")
                .AppendLine("               AND ItensParcela.Obra_Itv = Obra_parc ")
                .AppendLine("       INNER JOIN UnidadeProprietario ")
                .AppendLine("           ON ItensParcela.Empresa_itv = UnidadeProprietario.Empresa_unp ")
                .AppendLine("			AND ItensParcela.Produto_Itv = UnidadeProprietario.Prod_unp ")
                .AppendLine("			AND UnidadeProprietario.NumPer_unp = ItensParcela.CodPerson_Itv ")
                .AppendLine("       INNER JOIN ObraFiscal ")
                .AppendLine("           ON  ObraFiscal.Empresa_ofisc = Empresa_parc ")
                .AppendLine("           AND ObraFiscal.Obra_ofisc = Obra_parc ")
                .AppendLine(" WHERE Selecionar_parc = 1 AND ItensParcela.CodPerson_Itv <> -1 ")
                ' The comma-separated owner codes are parsed to integers before being placed in
                ' the IN list. For example, " 12, 007" becomes "12, 7".
                .AppendLine(" AND CodPes_unp IN (" & FiltrarCodigosNumericos(codigoProprietarios) & ") ")
                .AppendLine(" GROUP BY  ")
                .AppendLine("          Produto_Itv, ")
                .AppendLine("          CodPerson_Itv, ")
                .AppendLine("          Empresa_itv, ")
                ' Without detailed mode the grouping yields one row per product, unit, company,
                ' obra and sale, whatever the number of owners.
                .AppendLine(" Obra_Itv, NumVend_Itv ")

                If consultaDetalhada Then
                    .AppendLine(" ,CodPes_unp, ParticipaSecuritizacao_unp, ")
                    .AppendLine(" NumSec_unp, PorcImovel_unp , ")
                    .AppendLine(" CalculaReceitaPorcProprietario_ofisc ")
                End If

            End With

            Return sqlEntity.ExecuteSql(query.ToString)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the header of one securitization contract: description, securitizing party's name,
    ''' company, bank, agency and account.
    ''' </summary>
    Public Function ConsultarDetalheDaSecuritizacao(numeroSecurititzacao As Integer) As Recordset

        Dim query As New StringBuilder

        Dim sqlEntity As New SqlClientEntity

        Try

            With query

                .AppendLine(" SELECT SecuritizacaoContrato.Num_sec, ")
                .AppendLine(" SecuritizacaoContrato.Descricao_sec, ")
                .AppendLine(" Pessoas.nome_pes AS securitizadora, ")
                ' The company code and description are joined into one text column, for example "3
                ' - Desc".
                .AppendLine(" CONVERT(NVARCHAR(50), SecuritizacaoContrato.Empresa_sec) + ' - ' + Empresas.Desc_emp AS Empresa, ")
                .AppendLine(" SecuritizacaoContrato.Banco_sec, ")
                .AppendLine(" SecuritizacaoContrato.Agencia_sec, ")
                .AppendLine(" SecuritizacaoContrato.Conta_sec ")
                .AppendLine(" FROM   SecuritizacaoContrato ")
                .AppendLine("   INNER JOIN Empresas ")
                .AppendLine("       ON  Codigo_emp = SecuritizacaoContrato.Empresa_sec ")
                ' LEFT JOIN keeps contracts without a matching securitizing party; their
                ' securitizadora is null. The INNER JOIN on Empresas drops contracts whose company
                ' is not found.
                .AppendLine("   LEFT JOIN Pessoas ")
                .AppendLine("       ON  Pessoas.cod_pes = SecuritizacaoContrato.Securitizadora_sec ")
                .AppendLine(" Where Num_sec = " & numeroSecurititzacao)

            End With

            Return sqlEntity.ExecuteSql(query.ToString)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Retorna as unidades recebidas e/ou vendidas em uma parcela
    ''' </summary>
    Public Function ConsultarUnidadeDasParcelas(empresa As Integer, obra As String, venda As Integer) As Recordset

        Dim query As New StringBuilder

        Dim sqlEntity As New SqlClientEntity

        Try

            With query

                ' Lists the unit and product of every item sold or received in the given sale.
                .AppendLine(" SELECT CodPerson_Itv, Produto_Itv ")
                .AppendLine(" FROM   ( ")
                .AppendLine("   Select Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv FROM ItensVenda ")
                .AppendLine("   UNION ")
                .AppendLine("   Select Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr FROM ItensRecebidas) As ItensParcela ")
                .AppendLine(" WHERE  ItensParcela.Empresa_itv = " & empresa)
                ' Single quotes in obra are doubled inside the literal, so O'B is sent as 'O''B'.
                .AppendLine(" And ItensParcela.Obra_Itv = '" & Replace(obra, "'", "''") & "'")
                .AppendLine(" AND ItensParcela.NumVend_Itv =  " & venda)

            End With

            Return sqlEntity.ExecuteSql(query.ToString)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Wraps each dot-separated part of a table name in brackets and doubles any closing bracket
    ''' inside it. Null or empty input is returned as it is.
    ''' </summary>
    Private Shared Function DelimitarNomeTabela(nome As String) As String

        If String.IsNullOrEmpty(nome) Then Return nome

        Dim partes As String() = nome.Split("."c)

        For i As Integer = 0 To partes.Length - 1
            Dim parte As String = partes(i).Trim
            ' Empty parts stay empty, so db..tab becomes [db]..[tab].
            If parte.Length = 0 Then Continue For
            ' An already bracketed part is unwrapped and unescaped first, so it is not bracketed
            ' twice. For example, [a]]b] goes to a]b and back to [a]]b].
            If parte.Length >= 2 AndAlso parte.StartsWith("[") AndAlso parte.EndsWith("]") Then
                parte = parte.Substring(1, parte.Length - 2).Replace("]]", "]")
            End If
            partes(i) = "[" & parte.Replace("]", "]]") & "]"
        Next

        Return String.Join(".", partes)

    End Function

    ''' <summary>
    ''' Parses each comma-separated item as a Long and rejoins the values with ", ". Null or empty
    ''' input is returned unchanged.
    ''' </summary>
    Private Shared Function FiltrarCodigosNumericos(codigos As String) As String

        If String.IsNullOrEmpty(codigos) Then Return codigos

        Dim itens As New List(Of String)

        For Each item As String In codigos.Split(","c)
            Dim codigo As Long
            ' Any item that fails to parse throws ArgumentException for codigoProprietarios,
            ' including an empty item as in "1,,2".
            If Not Long.TryParse(item.Trim, codigo) Then
                Throw New ArgumentException("Código de proprietário inválido.", "codigoProprietarios")
            End If
            itens.Add(codigo.ToString)
        Next

        Return String.Join(", ", itens)

    End Function

End Class
