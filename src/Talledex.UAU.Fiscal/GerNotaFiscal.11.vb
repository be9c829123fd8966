' Builds SQL text that maps a state abbreviation or the first two digits of an IBGE code to a
' Brazilian state name, plus a query listing the states found through the address joins. The two
' CASE builders only place a column name into a fixed expression and return it.
' MontaConsultaSQLEstadosHomologadosNFe reuses the abbreviation-based builder as a result column
' and limits rows to code-prefix and abbreviation pairs taken from enums. Nothing here runs SQL;
' callers receive the string and execute it, and no state is shared between the methods.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.DAL.JoinParameter
Imports Talledex.UAU.DAL.Extensions
Imports Talledex.UAU.DAL.Connections
Imports Talledex.UAU.Models
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Fiscal.NFe
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Imports System.Text
Imports System.Web.HttpUtility
Imports System.Xml.Serialization


Partial Public Class GerNotaFiscal

    ''' <summary>
    ''' The argument is placed verbatim into every WHEN, so it can be any SQL column or expression;
    ''' for example, "DescUF_cid" produces CASE WHEN UPPER(DescUF_cid) = 'RO' THEN 'Rondônia' and so
    ''' on. UPPER makes the match case-insensitive, so 'sp' and 'SP' both give 'São Paulo'.
    ''' </summary>
    Public Function MontaCaseSQLNomeEstadosPorUf(NomeColunaUf As String) As String
        Dim CaseNomeEstado As New StringBuilder
        ' Each branch ends with vbCrLf only to keep the generated SQL readable; the line breaks
        ' have no effect on the result.
        CaseNomeEstado.AppendFormat("CASE WHEN UPPER({0}) = 'RO' THEN 'Rondônia' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'AC' THEN 'Acre' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'AM' THEN 'Amazonas' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'RR' THEN 'Roraima' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'PA' THEN 'Pará' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'AP' THEN 'Amapá' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'TO' THEN 'Tocantins' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'MA' THEN 'Maranhão' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'PI' THEN 'Piauí' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'CE' THEN 'Ceará' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'RN' THEN 'Rio Grande do Norte' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'PB' THEN 'Paraíba' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'PE' THEN 'Pernambuco' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'AL' THEN 'Alagoas' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'SE' THEN 'Sergipe' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'BA' THEN 'Bahia' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'MG' THEN 'Minas Gerais' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'ES' THEN 'Espírito Santo' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'RJ' THEN 'Rio de Janeiro' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'SP' THEN 'São Paulo' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'PR' THEN 'Paraná' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'SC' THEN 'Santa Catarina' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'RS' THEN 'Rio Grande do Sul' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'MS' THEN 'Mato Grosso do Sul' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'MT' THEN 'Mato Grosso' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'GO' THEN 'Goiás' {1} ", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'DF' THEN 'Distrito Federal' {1}", NomeColunaUf, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN UPPER({0}) = 'EX' THEN 'Exterior' {1}", NomeColunaUf, vbCrLf)
        ' 'EX', any code not listed and a NULL column all end up here as 'Exterior', because
        ' UPPER(NULL) matches no WHEN. The ELSE has no column, so only the line break fills {0}.
        CaseNomeEstado.AppendFormat("     ELSE 'Exterior' {0}", vbCrLf)
        CaseNomeEstado.Append("END")

        Return CaseNomeEstado.ToString()

    End Function

    ''' <summary>
    ''' The state is taken from the first two characters of the value cast to VARCHAR. For example,
    ''' 4312345 becomes '43' and returns 'Rio Grande do Sul', while a one-digit value such as 5
    ''' becomes '5', matches nothing and returns 'Exterior'.
    ''' </summary>
    Public Function MontaCaseSQLNomeEstadosPorCodigoIBGE(NomeColunaCodIBGE As String) As String
        Dim CaseNomeEstado As New StringBuilder
        ' COALESCE turns a NULL column into '00'. That value matches no branch, so NULL codes fall
        ' through to 'Exterior' rather than giving a NULL name.
        CaseNomeEstado.AppendFormat("CASE WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '11' THEN 'Rondônia' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '12' THEN 'Acre' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '13' THEN 'Amazonas' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '14' THEN 'Roraima' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '15' THEN 'Pará' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '16' THEN 'Amapá' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '17' THEN 'Tocantins' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '21' THEN 'Maranhão' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '22' THEN 'Piauí' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '23' THEN 'Ceará' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '24' THEN 'Rio Grande do Norte' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '25' THEN 'Paraíba' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '26' THEN 'Pernambuco' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '27' THEN 'Alagoas' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '28' THEN 'Sergipe' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '29' THEN 'Bahia' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '31' THEN 'Minas Gerais' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '32' THEN 'Espírito Santo' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '33' THEN 'Rio de Janeiro' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '35' THEN 'São Paulo' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '41' THEN 'Paraná' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '42' THEN 'Santa Catarina' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '43' THEN 'Rio Grande do Sul' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '50' THEN 'Mato Grosso do Sul' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '51' THEN 'Mato Grosso' {1}", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '52' THEN 'Goiás' {1} ", NomeColunaCodIBGE, vbCrLf)
        CaseNomeEstado.AppendFormat("     WHEN COALESCE(SUBSTRING(CAST({0} AS VARCHAR),1,2),'00') = '53' THEN 'Distrito Federal' {1}", NomeColunaCodIBGE, vbCrLf)
        ' This builder has no explicit 'EX' branch. Any prefix not in the list, including '00'
        ' from NULL, returns 'Exterior'.
        CaseNomeEstado.AppendFormat("     ELSE 'Exterior' {0}", vbCrLf)
        CaseNomeEstado.Append("END")

        Return CaseNomeEstado.ToString()

    End Function

    ''' <summary>
    ''' Returns the SELECT text from LogBairro's query builder without running it. The joined rows
    ''' are reduced to distinct triples of code prefix, state name and UF text, filtered to prefix
    ''' and UF pairs that come from the enums.
    ''' </summary>
    Public Function MontaConsultaSQLEstadosHomologadosNFe() As String
        Try
            Dim LogBairro As New LogBairro
            Dim sbCdgsIBGEsEstados As New StringBuilder
            Dim AuxStrVirgula As String

            ' DISTINCT is needed because many cities and address rows share the same state.
            ' Without it, each state would repeat once per joined row.
            LogBairro.Query.Distinct = True

            ' The alias CodIBGE_cid is reused for the two-character prefix, so callers reading
            ' that column receive the state prefix, not the full city code.
            LogBairro.Query.AddResultExpression("SUBSTRING(CAST(CodIBGE_cid AS VARCHAR),1,2)", "CodIBGE_cid")
            ' The state name comes from DescUF_cid through the abbreviation CASE, not from the
            ' IBGE prefix. The name and the prefix can therefore come from different sources.
            LogBairro.Query.AddResultExpression(Me.MontaCaseSQLNomeEstadosPorUf("DescUF_cid"), "NomeUf_cid")
            LogBairro.Query.AddResultColumn("DescUF_cid")

            ' The chain is LogBairro to Bairro on Num_brr, to NotaFiscalEndereco on two columns,
            ' and to Cidades via Bairro.NumCid_brr = Num_cid. Because every join is INNER, a row
            ' without a match at any step is dropped.
            LogBairro.Joins.Add("Bairro", JoinParameter.enumJoinType.innerJoin)
            LogBairro.Joins("Bairro").NumBrr_logBrr.JoinColumn = "Num_brr"

            LogBairro.Joins.Add("NotaFiscalEndereco", JoinParameter.enumJoinType.innerJoin)
            LogBairro.Joins("NotaFiscalEndereco").NumBrr_logBrr.JoinColumn = "NumBrrLogBrr_NfEnd"
            LogBairro.Joins("NotaFiscalEndereco").NumLogr_logBrr.JoinColumn = "NumLogrLogBrr_NfEnd"

            LogBairro.Joins.Add("Cidades", JoinParameter.enumJoinType.innerJoin)
            LogBairro.Joins("Cidades").AddJoinCondition(LogBairro.Joins("Bairro"), _Bairro.Parameters.NumCid_brr, WhereParameter.Operand.Igual).JoinColumn = "Num_cid"

            LogBairro.Query.AddWhereParemeter(WhereParameter.Conj.Nenhum, "CodIBGE_cid", SqlDbType.VarChar, WhereParameter.Operand.Nulo, "")

            ' AuxStrVirgula starts empty so that the first list item has no leading comma; after
            ' the first pass it becomes ",".
            AuxStrVirgula = ""
            ' Each value of CodigoEstadoIBGE is cast to TCodUfIBGE by its number. If that number
            ' has no named member in TCodUfIBGE, ToString returns the digits themselves, and the
            ' split then gives digits rather than a state abbreviation.
            For Each CodigosEstadosIBGE As Integer In [Enum].GetValues(GetType(CodigoEstadoIBGE))
                Dim CodIBGEEstado As TCodUfIBGE = CType(CodigosEstadosIBGE, TCodUfIBGE)
                Dim SiglaUf As String() = CodIBGEEstado.ToString.Split("_"c)

                ' The text before the first underscore in the member name is appended to the
                ' number. For example, value 43 with a name beginning "RS_" adds " '43RS'", and
                ' later items add ", '..'", which builds one quoted list for the IN.
                sbCdgsIBGEsEstados.AppendFormat("{0} '{1}'", AuxStrVirgula, CodigosEstadosIBGE & SiglaUf(0))

                AuxStrVirgula = ","
            Next
            ' The filter compares the code prefix concatenated with the upper-cased UF text
            ' against the list. A city whose UF text does not agree with its code prefix is
            ' excluded, even when each value is valid on its own.
            LogBairro.Query.AddWhereParemeter(WhereParameter.Conj.Nenhum, "(SUBSTRING(CAST(CodIBGE_cid AS VARCHAR),1,2) + UPPER(DescUF_cid))", SqlDbType.VarChar, WhereParameter.Operand.[In], sbCdgsIBGEsEstados.ToString)

            Return LogBairro.Query.GenerateSQL("AND")
        Catch ex As Exception
            ' The bare Throw rethrows the same exception with its original stack trace, so callers
            ' see exactly what the query builder raised.
            Throw
        End Try
    End Function

End Class
