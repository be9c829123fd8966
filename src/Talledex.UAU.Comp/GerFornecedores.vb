' Reads people and supplier records from the database into repository objects. Two queries are
' built as raw SQL text and run through loadDefaultView on a Pessoas object. The other two are set
' up through the repository query builder with filters and joins, then run with Query.Load. Before
' the procurement query inserts the caller's comma-separated company list into its SQL,
' MontarListaEmpresas rebuilds it from parsed integers. Each method creates and returns a new
' repository object, and any exception is rethrown unchanged.
Imports System.Text
Imports System.Globalization
Imports System.Collections.Generic
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' The ComClass attribute exposes the public methods, and the nested enum used by
''' ConsultarAvalFornecedor, to COM clients.
''' </summary>
<ComClass()>
Public Class GerFornecedores
    Implements IDisposable
#Region "Methods"

    Public Enum OrigemAvaliacao
        DadosProc = 0
        Medicoes = 1
        Todos = 2
    End Enum

    ''' <summary>
    ''' Returns every active person (atInat_pes = 0) in code order, joined to their principal
    ''' address and to their PesJur contacts. Both joins are LEFT, so a person with neither row is
    ''' still listed with null columns. Because of ISNULL, Endereco_pend is then a single space
    ''' rather than null.
    ''' </summary>
    Public Function ConsultarFornecedores() As Repositorio.Pessoas
        Dim pggeFornece As New Pessoas
        Dim strSql As New StringBuilder

        Try
            With strSql

                ' DISTINCT collapses duplicate rows, for example when one person matches more than
                ' one PesJur row with identical contact columns.
                .AppendLine(" SELECT DISTINCT Pessoas.cod_pes,
                                    Pessoas.nome_pes,
                                    Pessoas.tipo_pes,
                                    Pessoas.cpf_pes,
                                    ISNULL(PesEndereco.Endereco_pend, '') + ' ' + ISNULL(PesEndereco.ComplEndereco_pend, '') AS 
                                    Endereco_pend,
                                    PesEndereco.Bairro_pend,
                                    PesEndereco.Cidade_pend,
                                    PesEndereco.UF_pend,
                                    PesEndereco.CEP_pend,
                                    Pessoas.NomeFant_pes,
                                    Pessoas.inscrest_pes,
                                    Pessoas.email_pes,
                                    Pesjur.contato2_pj,
                                    PesJur.contato_pj
                            FROM   Pessoas WITH (NOLOCK)
                                    LEFT JOIN PesEndereco(NOLOCK)
                                        ON  Pessoas.cod_pes = CodPes_pend
                                        AND Tipo_pend = 0 /* ENDEREÇO PRINCIPAL */
                                    LEFT JOIN PesJur WITH (NOLOCK)
                                        ON  Pessoas.cod_pes = PesJur.cod_pj                       
                            WHERE  atInat_pes = 0
                            ORDER BY cod_pes")

                ' The complete SQL text is handed to the repository here, and the returned object
                ' holds the loaded rows.
                pggeFornece.loadDefaultView(.ToString())

                Return pggeFornece
            End With
        Catch ex As Exception

            ' A bare Throw rethrows the caught exception and keeps its original stack trace.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unions three person sets. The first is people with a PesSGQ row for one of the companies
    ''' that passes the qualification rule. The second is people with no PesSGQ row for any of those
    ''' companies. The third is people with no PesSGQ row at all. UNION drops rows repeated across
    ''' the sets. A fornecedor above zero narrows the result to that code, and zero or a negative
    ''' value returns everyone.
    ''' </summary>
    Public Function ConsultarFornecedorProcPagamento(empresas As String, fornecedor As Int32) As Repositorio.Pessoas

        Dim pggeFornece As New Repositorio.Pessoas
        Dim strSql As New StringBuilder

        Try

            ' The rebuilt list is placed into both {0} and {1}, so the first and second sets are
            ' filtered by the same companies.
            Dim listaEmpresas As String = MontarListaEmpresas(empresas)

            ' In the first set, an audited supplier (Audi_pes = 1) must also have QualiFor_pes =
            ' 1. A null Audi_pes counts as 0 through COALESCE, so such a supplier only needs
            ' Fornecedor_pes = 1. Rows whose Fornecedor_pes is not 1 pass without these checks.
            strSql.Append(String.Format("SELECT *
                           FROM (SELECT DISTINCT     cod_pes,
                                        nome_pes,
                                        cpf_pes,
                                        ISNULL(Endereco_pend, '') + ' ' + ISNULL(ComplEndereco_pend, '') AS Endereco_pend,
                                        Bairro_pend,
                                        Cidade_pend,
                                        UF_pend,
                                        Anexos_pes,
                                        'A'       AS ITEM
                                FROM   Pessoas WITH (NOLOCK)
                                        LEFT JOIN PesEndereco WITH (NOLOCK)
                                            ON  Pessoas.cod_pes = PesEndereco.CodPes_pend
                                            AND PesEndereco.Tipo_pend = 0 /* ENDEREÇO PRINCIPAL */
                                        INNER JOIN PesSGQ
                                            ON  PesSGQ.CodPessoas_pes = Pessoas.cod_pes
                                            AND (
                                                    Cliente_pes = 1
                                                    OR Fornecedor_pes = 1
                                                    OR Funcionario_pes = 1
                                                    OR CodPessoas_pes IS NULL
                                                )
                                WHERE  atInat_pes = 0
                                        AND (
                                                (
                                                    (
                                                        (
                                                            COALESCE(PesSGQ.Audi_pes, 0) = 1
                                                            AND PesSGQ.QualiFor_pes = 1
                                                            AND PesSGQ.Fornecedor_pes = 1
                                                        )
                                                        OR (
                                                                COALESCE(PesSGQ.Audi_pes, 0) = 0
                                                                AND PesSGQ.Fornecedor_pes = 1
                                                            )
                                                        OR (PesSGQ.Fornecedor_pes <> 1)
                                                    )
                                                    AND PesSGQ.Emp_pes IN ({0})
                                                )
                                            )
                                UNION 
                                SELECT DISTINCT     cod_pes,
                                        nome_pes,
                                        cpf_pes,
                                        ISNULL(Endereco_pend, '') + ' ' + ISNULL(ComplEndereco_pend, '') AS Endereco_pend,
                                        Bairro_pend,
                                        Cidade_pend,
                                        UF_pend,
                                        Anexos_pes,
                                        'A'       AS ITEM
                                FROM   Pessoas WITH (NOLOCK)
                                        LEFT JOIN PesEndereco WITH (NOLOCK)
                                            ON  Pessoas.cod_pes = PesEndereco.CodPes_pend
                                            AND PesEndereco.Tipo_pend = 0 /* ENDEREÇO PRINCIPAL */
                                        INNER JOIN PesSGQ
                                            ON  PesSGQ.CodPessoas_pes = Pessoas.cod_pes
                                            AND (
                                                    Cliente_pes = 1
                                                    OR Fornecedor_pes = 1
                                                    OR Funcionario_pes = 1
                                                    OR CodPessoas_pes IS NULL
                                                )
                                WHERE  atInat_pes = 0
                                        AND Pessoas.cod_pes NOT IN (SELECT Pes.CodPessoas_pes
                                                                    FROM   PesSgq AS Pes
                                                                            INNER JOIN Empresas AS Emp
                                                                                ON  Pes.Emp_pes = Emp.Codigo_emp
                                                                                AND Pes.Emp_pes IN ({1}))
           
                                UNION 
                                SELECT *
                                FROM   (
                                            SELECT DISTINCT     cod_pes,
                                                    nome_pes,
                                                    cpf_pes,
                                                    ISNULL(Endereco_pend, '') + ' ' + ISNULL(ComplEndereco_pend, '') AS Endereco_pend,
                                                    Bairro_pend,
                                                    Cidade_pend,
                                                    UF_pend,
                                                    Anexos_pes,
                                                    'A'       AS ITEM
                                            FROM   Pessoas WITH (NOLOCK)
                                                    LEFT JOIN PesEndereco WITH (NOLOCK)
                                                        ON  Pessoas.cod_pes = PesEndereco.CodPes_pend
                                                        AND PesEndereco.Tipo_pend = 0 /* ENDEREÇO PRINCIPAL */
                                                    LEFT JOIN PesSGQ WITH (NOLOCK)
                                                        ON  (Pessoas.Cod_Pes = PesSGQ.CodPessoas_Pes)
                                            WHERE  atInat_pes = 0
                                                    AND PesSGQ.CodPessoas_pes IS NULL
                                        ) AS Pessoas
                                    ) AS Pessoas", listaEmpresas, listaEmpresas))

            ' The filter goes after the closing alias, so it applies to the outer derived table
            ' named Pessoas rather than to any one branch of the union. fornecedor is an Int32, so
            ' only a number can be formatted into the text.
            If fornecedor > 0 Then
                strSql.AppendLine(String.Format(" WHERE cod_pes = {0}", fornecedor))
            End If

            ' Sorts the final rows by name, after the optional code filter.
            strSql.AppendLine("ORDER BY
                            nome_pes")

            pggeFornece.loadDefaultView(strSql.ToString)

            Return pggeFornece

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a list such as "'1', 2 ,'03'" into "1,2,3": it splits on commas, trims spaces and then
    ''' single quotes, parses each item and writes it back as an invariant integer. Non-numeric text
    ''' or an empty string raises FormatException, and values outside the Int32 range raise
    ''' OverflowException.
    ''' </summary>
    Private Shared Function MontarListaEmpresas(empresas As String) As String
        Dim codigos As New List(Of String)
        For Each item As String In empresas.Split(","c)
            ' Spaces are trimmed before quotes, so " ' 5' " becomes " 5". NumberStyles.Integer
            ' then accepts the leading blank and parses 5.
            Dim codigo As Int32 = Int32.Parse(item.Trim().Trim("'"c), NumberStyles.Integer, CultureInfo.InvariantCulture)
            codigos.Add(codigo.ToString(CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", codigos)
    End Function


    ''' <summary>
    ''' Loads evaluations for one supplier code whose Emp_AvalFor is in codigoEmpresas. It can also
    ''' keep only one origin, compared on the first ten characters of Origem_AvalFor.
    ''' </summary>
    Public Function ConsultarAvalFornecedor(codigoFornecedor As Int32, codigoEmpresas As String, origem As OrigemAvaliacao) As Repositorio.AvalFornecedor
        Dim avalFornecedor As New Repositorio.AvalFornecedor
        Try
            With avalFornecedor
                .Where.CodPes_AvalFor.Value = codigoFornecedor
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(Emp_AvalFor)", SqlDbType.NVarChar, WhereParameter.Operand.IN_, codigoEmpresas)

                Select Case origem
                    Case OrigemAvaliacao.DadosProc
                        ' "DADOS_PROC" has exactly ten characters, so any origin that starts with
                        ' it matches, such as "DADOS_PROC_1".
                        .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "LEFT( Origem_AvalFor, 10)", SqlDbType.VarChar, WhereParameter.Operand.Equal, "DADOS_PROC")

                    Case OrigemAvaliacao.Medicoes
                        ' "MEDICOES 1" is also ten characters long, so it is compared the same way
                        ' as the DADOS_PROC prefix.
                        .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "LEFT( Origem_AvalFor, 10)", SqlDbType.VarChar, WhereParameter.Operand.Equal, "MEDICOES 1")
                End Select

                ' Load runs the query built from the filters above. The filters must all be added
                ' before this call.
                .Query.Load()

            End With

            Return avalFornecedor

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the suppliers tied to price list numeroLista along with all of that list's columns.
    ''' The joins are inner, so a supplier missing a principal address row is left out. When
    ''' retornaSqlParaFiltro is True, the query is set up but not run, and the caller receives the
    ''' prepared joins and filters with no rows loaded.
    ''' </summary>
    Public Function ConsultarFornecedorListaPrecoReferencia(numeroLista As Integer, Optional retornaSqlParaFiltro As Boolean = False) As Pessoas
        Dim objPessoa As New Pessoas
        Try
            With objPessoa
                ' The list table's columns come first, followed by the selected person and address
                ' columns.
                .Query.AddResultExpression("listaprecoreferforn.*")
                .Query.AddResultColumn("Cod_pes")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Tipo_pes")
                .Query.AddResultColumn("Cpf_pes")
                .Query.AddResultColumn("Email_pes")
                .Query.AddResultColumn("AtInat_pes")
                .Query.AddResultColumn("UF_pend")
                .Joins.Add("listaprecoreferforn", JoinParameter.enumJoinType.Inner)
                ' Links the person code to the supplier column of the price list table. It is set
                ' right after Add because the join is looked up by that table name.
                .Joins("listaprecoreferforn").Cod_pes.JoinColumn = "CodForn_lprf"
                .Joins.Add("PesEndereco", JoinParameter.enumJoinType.Inner)
                .Joins("PesEndereco").Cod_pes.JoinColumn = "CodPes_pend"

                ' IN_ is given a single value, so in effect this is an equality test on the list
                ' number.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumLista_lprf", SqlDbType.Int, WhereParameter.Operand.IN_, numeroLista)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tipo_pend", SqlDbType.Int, WhereParameter.Operand.IN_, 0)  'Endereço principal do fornecedor

                If Not retornaSqlParaFiltro Then
                    .Query.Load()
                End If
            End With

            Return objPessoa

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region
#Region "Construtor"

    ''' <summary>
    ''' ComClass needs a public constructor with no parameters so that COM clients can create
    ''' instances.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region
#Region "IDisposable Support"

    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Não altere este código.  Coloque o código de limpeza na Dispose(disposing As Boolean).
        Dispose(True)
        ' Tells the garbage collector not to run a finalizer for this instance, since Dispose has
        ' already been called.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
