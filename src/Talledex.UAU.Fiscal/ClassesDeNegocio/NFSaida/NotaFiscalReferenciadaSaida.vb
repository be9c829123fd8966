' Persists referenced-note links through the NotaFiscalReferenciada repository. Links can be
' queried by company and note, deleted one at a time by the three-part key or all at once for a
' note, and inserted by Salvar without any check for an existing row. Two search methods build SQL
' that lists candidate notes for referencing: one reads entry notes from NotasFiscaisEnt and the
' other reads exit notes from NotasFiscais. Both exclude notes already listed in a comma-separated
' string, which MontarListaNotas validates and re-quotes before it is placed in the query.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida
Imports System.Collections.Generic
Imports System.Text.RegularExpressions

Namespace ClassesDeNegocio.NFSaida
Public Class NotaFiscalReferenciadaSaida
	Inherits NotaFiscalReferenciadaInfo

    Public Function Consultar(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As NotaFiscalReferenciada
        Dim repositorio As New NotaFiscalReferenciada

        repositorio.Where.EmpresaNF_nfr.Value = CodigoEmpresa
        repositorio.Where.NumNF_nfr.Value = NumeroNF

        repositorio.Query.Load("AND")

        Return repositorio
    End Function


    Public Sub Excluir()

        Dim repositorio As New NotaFiscalReferenciada
        Dim info As New NotaFiscalReferenciadaInfo

        Try

            ' The key is the company, the note number and Num_nfr, so only that single reference
            ' is removed.
            If repositorio.LoadByPrimaryKey(EmpresaNF_nfr, NumNF_nfr, Num_nfr) Then
                info = repositorio.GetInfoData
                repositorio.Delete(info)
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Removes every reference row for the given company and note in one statement, whatever its
    ''' Num_nfr.
    ''' </summary>
    Public Sub ExcluirTodos(ByVal codigoEmpresa As Short, ByVal numNFe As Integer)
        Try
            Dim repositorio As New NotaFiscalReferenciada

            repositorio.Where.EmpresaNF_nfr.Operator = WhereParameter.Operand.Igual
            repositorio.Where.EmpresaNF_nfr.Value = codigoEmpresa

            repositorio.Where.NumNF_nfr.Operator = WhereParameter.Operand.Igual
            repositorio.Where.NumNF_nfr.Value = numNFe

            repositorio.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub Salvar()

        Dim repositorio As New NotaFiscalReferenciada
        Dim info As New NotaFiscalReferenciadaInfo

        Try
            info = PreencherInfo()
            ' Always inserts. Saving a key that already exists relies on whatever the repository
            ' does with a duplicate.
            repositorio.Insert(info)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function PreencherInfo() As NotaFiscalReferenciadaInfo
        Dim info As New NotaFiscalReferenciadaInfo
        Try
            info.EmpresaNF_nfr = EmpresaNF_nfr
            info.NumNF_nfr = NumNF_nfr
            info.Num_nfr = Num_nfr
            info.EntSai_nfr = EntSai_nfr
            info.EmpresaNFRef_nfr = EmpresaNFRef_nfr
            info.NumNFRef_nfr = NumNFRef_nfr

            Return info

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function BuscarNotaFiscalReferenciada(codEmpresa As Integer, strNumNFAux As String) As NotaFiscalReferenciada

        Dim repositorio As New NotaFiscalReferenciada

        Try

            ' Selects entry notes that are electronic, of species NF, of type 0 or 2, with status
            ' 1 and model 01, 04 or 55, for the given company. The CASE turns Tipo_nfe into a text
            ' label such as "2 - Mista".
            Dim strSQL As String = String.Format("SELECT Empresa_nfe, Especie_nfe, Serie_nfe, NumNfAux_nfe, Num_nfe, CodModelo_mnf, 
                       CASE Tipo_nfe 
                          WHEN 0 THEN '0 - Estadual' 
                          WHEN 1 THEN '1 - Municipal' 
                          WHEN 2 THEN '2 - Mista' 
                       END AS Tipo_nfe 
                    FROM NotasFiscaisEnt 
                    INNER JOIN ModeloNF 
                       ON ModeloNF.Num_mnf = NotasFiscaisEnt.NumMnf_nfe 
                    WHERE NumNfAux_nfe <> '0' 
                       AND Especie_nfe = 'NF' 
                       AND NfEletronica_nfe = 1 
                       AND Tipo_nfe IN (0, 2) 
                       AND Status_nfe = 1 
                       AND ModeloNF.CodModelo_mnf IN ('01','04','55') 
                       AND EmpresaEscr_nfe = {0} ", codEmpresa)

            ' In VB, a Nothing string compares equal to "", so both Nothing and an empty string
            ' skip the exclusion filter.
            If strNumNFAux <> "" Then
                ' Each row's company and number are joined as "Empresa-Num" and compared to the
                ' rebuilt list. For example, "1-250,'1-251'" becomes '1-250','1-251', which drops
                ' notes 250 and 251 of company 1.
                strSQL = strSQL &
                            String.Format("   AND CAST(Empresa_nfe AS VARCHAR) + '-' + CAST(Num_nfe AS VARCHAR) NOT IN ({0}) ", MontarListaNotas(strNumNFAux))
            End If

            ' Lists the most recently issued notes first, then orders by the auxiliary number.
            strSQL = strSQL &
                         "ORDER BY DataEmis_nfe DESC, NumNfAux_nfe "

            repositorio.loadDefaultView(strSQL)

            Return repositorio
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function BuscarNotaFiscalReferenciadaSaida(codEmpresa As Integer, strNumNFAux As String) As NotaFiscalReferenciada

        Dim repositorio As New NotaFiscalReferenciada

        Try

            ' Unlike the entry search, this query also rejects null or empty auxiliary numbers,
            ' requires status 0 and accepts only model 55.
            Dim strSQL As String = String.Format("SELECT Empresa_nf, Especie_nf, Serie_nf, NumNfAux_nf, Num_nf, CodModelo_mnf, 
                   CASE Tipo_nf 
                  WHEN 0 THEN '0 - Estadual' 
                  WHEN 1 THEN '1 - Municipal' 
                  WHEN 2 THEN '2 - Mista' 
                   END AS Tipo_nf 
                FROM NotasFiscais 
                INNER JOIN ModeloNF 
                   ON ModeloNF.Num_mnf = NotasFiscais.NumMnf_nf 
                WHERE NumNfAux_nf <> '0' 
                   AND NumNfAux_nf IS NOT NULL
                   AND NumNfAux_nf <> ''
                   AND Especie_nf = 'NF' 
                   AND NfEletronica_nf = 1 
                   AND Tipo_nf IN (0, 2) 
                   AND Status_nf = 0 
                   AND ModeloNF.CodModelo_mnf = '55' 
                   AND EmpresaEscr_nf = {0} ", codEmpresa)

            If strNumNFAux <> "" Then
                strSQL = strSQL &
                            String.Format("   AND CAST(Empresa_nf AS VARCHAR) + '-' + CAST(Num_nf AS VARCHAR) NOT IN ({0}) ", MontarListaNotas(strNumNFAux))
            End If

            strSQL = strSQL &
                         "ORDER BY DataEmis_nf DESC, NumNfAux_nf "

            repositorio.loadDefaultView(strSQL)

            Return repositorio
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Shared because it uses no instance state. Each comma-separated item is trimmed and has one
    ''' pair of enclosing single quotes removed. It must then look like digits, a dash and digits,
    ''' each number optionally negative, for example "-1--5". Any other item, including an empty one
    ''' from a trailing comma, throws ArgumentException. Valid items are re-wrapped in single
    ''' quotes.
    ''' </summary>
    Private Shared Function MontarListaNotas(ByVal strNumNFAux As String) As String
        Dim itens As New List(Of String)

        For Each item As String In strNumNFAux.Split(","c)
            Dim valor As String = item.Trim()

            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                valor = valor.Substring(1, valor.Length - 2)
            End If

            If Not Regex.IsMatch(valor, "^-?[0-9]+--?[0-9]+$") Then
                Throw New ArgumentException("Lista de notas fiscais inválida.", "strNumNFAux")
            End If

            itens.Add("'" & valor & "'")
        Next

        Return String.Join(",", itens)
    End Function
End Class
End Namespace
