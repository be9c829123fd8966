' Returns one page of active people matching a search text, built as a single T-SQL batch and run
' through the repository's ToList. The query unions two sets. The first is people with a PesSGQ
' row whose client, supplier or employee flag is set. The second is people with no PesSGQ row.
' Both sets left-join salary rows whose NumCapRH_SalF is null. The search text filters on name or
' code, and ROW_NUMBER over codPessoa slices out the requested page. The response then carries the
' page rows, the requested page number and a page count derived from the total match count.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Pessoas.DTOs
Imports Talledex.UAU.Repositorio

Namespace IntegracaoMobileAPI.Pessoas

    ''' <summary>
    ''' Integração de pessoas
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class PessoasIntegration

        ''' <summary>
        ''' Consulta as pessoas funcionarios ativos
        ''' </summary>
        ''' <param name="Page">Informe qual página deseja retornar</param>
        ''' <param name="PageSize">Informe a quantidade de itens por página que deseja retornar</param>
        ''' <param name="SearchText">Texto que deseja pesquisar (descrição de pessoa ou código da pessoa)</param>
        Public Function ConsultarPessoasFuncionariosAtivos(
                                                           ByVal Page As Integer,
                                                           ByVal PageSize As Integer,
                                                           ByVal SearchText As String) As ConsultarPessoasFuncionariosAtivosResponse

            ' A new repository object is created on each call and used only to run the query built
            ' below.
            Dim rep = New Repositorio.InsumosGeral

            Dim ListaPessoasList As New List(Of ConsultarPessoasFuncionariosAtivosList)
            Dim response As New ConsultarPessoasFuncionariosAtivosResponse

            Dim SQLPessoasAtivos As String


            ' Callers pass a 1-based Page, and subtracting 1 makes @page zero-based, so page 1
            ' covers rows 1 to PageSize. Both integers are concatenated into the batch as digits.
            SQLPessoasAtivos = "DECLARE @page as int
                    SET @page = " & Page - 1 & "
                    DECLARE @pageSize as int
                    SET @pageSize = " & PageSize
            ' UNION drops rows that appear in both branches. COUNT(*) OVER() is taken after the
            ' search filter, so totalPage on every row is the number of matching rows, not pages.
            ' Single quotes in SearchText are doubled before it goes inside the LIKE literals.
            ' Example: PageSize 10 and Page 3 give @page 2, so rows 21 to 30 are returned.
            SQLPessoasAtivos = SQLPessoasAtivos & "
                    SELECT codPessoa, nome, cpf, totalPage, Moeda_SalF AS Moeda, Renda_SalF AS Renda FROM
                    (
	                    SELECT *, 
	                    ROW_NUMBER()   OVER(ORDER BY codPessoa ASC)   AS RowN,
	                    COUNT(*) OVER() AS totalPage
	                    FROM   (
			                        SELECT DISTINCT     Cod_pes AS codPessoa,
					                        Nome_Pes AS nome,
					                        Cpf_pes AS cpf,
											Moeda_SalF, Renda_SalF
			                        FROM   Pessoas WITH (NOLOCK)
					                        INNER JOIN PesSGQ
						                        ON  PesSGQ.CodPessoas_pes = Pessoas.cod_pes
						                        AND (
								                        Cliente_pes = 1
								                        OR Fornecedor_pes = 1
								                        OR Funcionario_pes = 1
								                        OR CodPessoas_pes IS NULL
							                        )
													LEFT JOIN (
														SELECT CodPes_SalF, Moeda_SalF, Renda_SalF FROM SalarioFunc
														WHERE NumCapRH_SalF IS NULL
													) AS SALARIOFUNC
													ON SALARIOFUNC.CodPes_SalF = Pessoas.cod_pes
 
			                        WHERE  atInat_pes = 0
			                        UNION
			                        SELECT *
			                        FROM   (
						                        SELECT DISTINCT     Cod_pes AS codPessoa,
					                        Nome_Pes AS nome,
					                        Cpf_pes AS cpf,
											Moeda_SalF, Renda_SalF
						                        FROM   Pessoas WITH (NOLOCK)
								                        LEFT JOIN PesSGQ WITH (NOLOCK)
									                        ON  (Pessoas.Cod_Pes = PesSGQ.CodPessoas_Pes)
																											LEFT JOIN (
														SELECT CodPes_SalF, Moeda_SalF, Renda_SalF FROM SalarioFunc
														WHERE NumCapRH_SalF IS NULL
													) AS SALARIOFUNC
													ON SALARIOFUNC.CodPes_SalF = Pessoas.cod_pes
						                        WHERE  atInat_pes = 0
								                        AND PesSGQ.CodPessoas_pes IS NULL
					                        ) AS Pessoas
		                        ) AS Pessoas2
                                WHERE (nome LIKE  '%" & Replace(SearchText, "'", "''") & "%' OR codPessoa LIKE '%" & Replace(SearchText, "'", "''") & "%')
                    ) as A WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page;"

            ' The SELECT aliases codPessoa, nome, cpf, totalPage, Moeda and Renda match the
            ' property names of the list item type.
            response.Lista = rep.ToList(Of ConsultarPessoasFuncionariosAtivosList)(SQLPessoasAtivos)
            response.Page = Page
            If response.Lista.Count > 0 Then
                ' Any row's totalPage holds the full match count, so dividing by PageSize and
                ' rounding up gives the page count: 25 matches at PageSize 10 gives 2.5, then 3.
                response.TotalPage = Math.Ceiling(response.Lista.Item(0).totalPage / PageSize)
            Else
                ' An empty page, whether from no matches or a Page past the end, reports one page.
                response.TotalPage = 1
            End If


            Return response

        End Function


    End Class

End Namespace
