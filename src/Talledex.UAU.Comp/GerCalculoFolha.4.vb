' Builds SQL text for payroll calculation. One query lists a staff member's loan installments that
' count as already paid or calculated, along with the interest posted in each installment's month.
' The other lists the employees visible to the logged-in user for an analytical report. Neither
' method opens a connection or executes anything; each returns the finished string for the caller
' to run. Each call uses its own StringBuilder, so no state is shared between the two methods or
' between calls.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Helpers.Sistema
Imports System.Math
Imports UAU.Repositorio
Imports UAU.Comp.Monetario
Imports UAU.DAL.SQLServer
Imports UAU.Dal.Interfaces.Contracts
Imports UAU.Injector
Imports UAU.Cobranca.Services
Imports UAU.Dal.Contracts
Imports UAU.DAL.SQLServer.Cobranca.ParcelamentoDeDebitos
Imports UAU.EmprestimoFolha
Imports uauadodb

Partial Public Class GerCalculoFolha

    ''' <summary>
    ''' Returns the installment rows of loan numEmprestimo for staff record numCapRH, sorted by
    ''' month, by joining the loan to its link rows in EmprestimoMovFunc and its monthly movements
    ''' in MovFunc. codRubrica is used only inside the month filter, so when it differs from the
    ''' loan's main code the month list is empty and the query returns no rows. The three integer
    ''' arguments are written into the text as plain numbers.
    ''' </summary>
    Public Function BuscarParcelasPagasEmprestimo(numCapRH As Integer, codRubrica As Integer, numEmprestimo As Integer) As String
        Dim scriptSql As String
        Dim sb = New System.Text.StringBuilder()

        Try
            ' ValorJuros is a correlated subquery that sums the movement values posted under the
            ' loan's surcharge code in the same month as the row. For example, two such movements
            ' of 10 and 5 give 15, while none gives NULL, which ISNULL turns into 0. A month
            ' qualifies when it appears in any of four sources: ProvDescCalcMes, ProvDescCalc, or
            ' a zero-valued movement of the main code whose month also has a CalculoMes or a
            ' Calculo row. The first two sources are joined to the loan by employee only.
            ' Duplicates from UNION ALL do no harm because the list only feeds IN.
            sb.AppendLine($" 
                       --Select que busca as parcelas já pagas e ou calculadas 
                       SELECT EmprestimoFunc.ValorCobr_timo, EmprestimoFunc.CodProvDesc_timo, 
                              EmprestimoFunc.CodProvDescAcresc_timo, EmprestimoMovFunc.*, 
                              MovFunc.*, ISNULL( 
                                               ( 
                                               --Select feito para buscar o valor do juros usa as Tabelas MovFunc, EmprestimoFunc e EmprestimoMovFunc 
                                               --Caso o valor seja nulo e passado 0 
                                               /*Na tabela intermediária(EmprestimoMovFunc) o codigo de provento referente aos juros é o mesmo do código de provento principal do emprestimo 
                                               * (Ex.: Codigo 270-Emprestimo e 354-Juros do emprestimo na tabela EmprestimoFunc os campos serão CodProvDesc_timo = 270 
                                               * e CodProvDescAcresc_timo = 354, 8638 na tabela intermediária EmprestimoMovFunc o campo sempre será o codigo principal do 
                                               * empréstimo CodProvDesc_EmpFunc = 270 ja na tabela de movimentação mensal o padrao dos codigos de provento é a mesma de EmprestimoFunc) 
                                               * Por isso no Inner entre EmprestimoMovFunc e EmprestimoFunc as chaves é CodProvDesc_EmpFunc = CodProvDesc_Timo é não 
                                               * CodProvDesc_EmpFunc = CodProvDescAcresc_timo 
                                               */ 
                                      SELECT SUM(TabMovFunc.Valor_MovF) AS ValorJuros 
                                             FROM MovFunc AS TabMovFunc 
                                                    INNER JOIN EmprestimoFunc AS TabEmprestimo 
                                                        ON  TabEmprestimo.NumCapRH_Timo = TabMovFunc.NumCapRH_MovF 
                                                        AND TabEmprestimo.CodProvDescAcresc_timo = TabMovFunc.CodProvDesc_MovF 
                                                    INNER JOIN EmprestimoMovFunc AS TabEmprestimoMov 
                                                        ON  TabEmprestimoMov.NumEmprestimo_EmpFunc = TabEmprestimo.Num_timo 
                                                        AND TabEmprestimoMov.NumCapRH_EmpFunc = TabEmprestimo.NumCapRH_timo 
                                                        AND TabEmprestimoMov.CodProvDesc_EmpFunc = TabEmprestimo.CodProvDesc_Timo 
                                                        AND TabEmprestimoMov.NumMovF_EmpFunc = TabMovFunc.Num_MovF 
                                               WHERE TabMovFunc.NumCapRH_MovF = EmprestimoFunc.NumCapRH_timo 
                                                    AND TabEmprestimo.Num_timo = EmprestimoFunc.Num_timo 
                                                    AND TabMovFunc.CodProvDesc_MovF = EmprestimoFunc.CodProvDescAcresc_timo 
                                                    AND TabMovFunc.MesMov_MovF = MovFunc.MesMov_MovF 
                                         ), 
                                         0 
                                      ) AS ValorJuros  
                        FROM EmprestimoFunc 
                                      INNER JOIN EmprestimoMovFunc 
                                          ON  EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_timo 
                                          AND EmprestimoMovFunc.NumCapRH_EmpFunc = EmprestimoFunc.NumCapRH_timo 
                                          AND EmprestimoMovFunc.CodProvDesc_EmpFunc = EmprestimoFunc.CodProvDesc_timo 
                                      INNER JOIN MovFunc 
                                          ON  MovFunc.NumCapRH_MovF = EmprestimoMovFunc.NumCapRH_EmpFunc 
                                          AND MovFunc.Num_MovF = EmprestimoMovFunc.NumMovF_EmpFunc 
                                 WHERE EmprestimoFunc.NumCapRH_timo = {numCapRH} 
                                      AND EmprestimoFunc.Num_Timo = {numEmprestimo} 
                                      AND MovFunc.MesMov_MovF IN (   --Select que busca as datas onde já existe cálculos para cod do empréstimo e numero do emprestimo do funcionário  
                                       SELECT DataFolha 
                                             FROM   ( 
                                                     --Verifica se ja existe na tabela ProvDescCalcMes cálculo no mês para o cod do emprestimo, cod provento e funcionario 
                                                     SELECT ProvDescCalcMes.NumCapRH_PDCM AS NumCapRH, 
                                                          ProvDescCalcMes.DataFolha_PDCM AS DataFolha, 
                                                          ProvDescCalcMes.CodProvDesc_PDCM AS CodProvDesc 
                                                     FROM   EmprestimoFunc 
                                                          INNER JOIN ProvDescCalcMes 
                                                          ON  EmprestimoFunc.NumCapRH_Timo = ProvDescCalcMes.NumCapRH_PDCM 
                                                     WHERE  
                                                          EmprestimoFunc.NumCapRH_timo = {numCapRH} 
                                                          AND EmprestimoFunc.CodProvDesc_timo = {codRubrica} 
                                                          AND EmprestimoFunc.Num_Timo = {numEmprestimo} 
                                                     UNION ALL   
                                                     --Verifica se em ProvDescCalc existe ja calculo para o numero, provento e funcionario do emprestimo 
                                                     SELECT ProvDescCalc.NumCapRH_PDC AS NumCapRH, 
                                                          ProvDescCalc.DataFolha_PDC AS DataFolha, 
                                                          ProvDescCalc.CodProvDesc_PDC AS CodProvDesc 
                                                     FROM   EmprestimoFunc 
                                                          INNER JOIN ProvDescCalc 
                                                          ON EmprestimoFunc.NumCapRH_Timo = ProvDescCalc.NumCapRH_PDC 
                                                     WHERE  
                                                          EmprestimoFunc.NumCapRH_timo = {numCapRH} 
                                                          AND EmprestimoFunc.CodProvDesc_timo = {codRubrica} 
                                                          AND EmprestimoFunc.Num_Timo = {numEmprestimo} 
                                                     UNION ALL  
                                                     --Verifica se existe parcela zerada em MovFunc se sim e existir na tabela calculoMes data de calculo para a ref, considera a parcela zerada como paga 
                                                     SELECT MovFunc.NumCapRH_MovF AS NumCapRH, 
                                                            MovFunc.MesMov_MovF AS DataFolha, 
                                                            MovFunc.CodProvDesc_MovF AS CodProvDesc 
                                                     FROM  MovFunc 
                                                          INNER JOIN EmprestimoFunc 
                                                          ON MovFunc.NumCapRH_MovF = EmprestimoFunc.NumCapRH_timo 
                                                          AND MovFunc.CodProvDesc_MovF = EmprestimoFunc.CodProvDesc_timo 
                                                          INNER JOIN CalculoMes 
                                                          ON MovFunc.NumCapRH_MovF = CalculoMes.NumCapRH_CalM 
                                                          AND MovFunc.MesMov_MovF = CalculoMes.DataFolha_CalM 
                                                     WHERE 
                                                          EmprestimoFunc.NumCapRH_timo = {numCapRH} 
                                                          AND EmprestimoFunc.CodProvDesc_timo = {codRubrica} 
                                                          AND EmprestimoFunc.Num_Timo = {numEmprestimo} 
                                                          AND MovFunc.Valor_MovF = 0
                                                     UNION ALL  
                                                     --Verifica se existe parcela zerada em MovFunc se sim e existir na tabela calculo data de calculo para a ref, considera a parcela zerada como paga
                                                     SELECT MovFunc.NumCapRH_MovF AS NumCapRH, 
                                                            MovFunc.MesMov_MovF AS DataFolha, 
                                                            MovFunc.CodProvDesc_MovF AS CodProvDesc 
                                                     FROM  MovFunc 
                                                          INNER JOIN EmprestimoFunc 
                                                          ON MovFunc.NumCapRH_MovF = EmprestimoFunc.NumCapRH_timo 
                                                          AND MovFunc.CodProvDesc_MovF = EmprestimoFunc.CodProvDesc_timo 
                                                          INNER JOIN Calculo 
                                                          ON MovFunc.NumCapRH_MovF = Calculo.NumCapRH_Cal 
                                                          AND MovFunc.MesMov_MovF = Calculo.DataFolha_Cal 
                                                     WHERE 
                                                          EmprestimoFunc.NumCapRH_timo = {numCapRH} 
                                                          AND EmprestimoFunc.CodProvDesc_timo = {codRubrica} 
                                                          AND EmprestimoFunc.Num_Timo = {numEmprestimo} 
                                                          AND MovFunc.Valor_MovF = 0
                                                     ) 
                                            TAB)")

            ' Keeps the finished inner query, then empties the builder so it can be reused for the
            ' wrapper. Without Clear, the wrapper would be appended after the inner text and the
            ' resulting SQL would be invalid.
            scriptSql = sb.ToString()
            sb.Clear()
            ' Wraps the inner query as the derived table TABEMP so that the ascending sort on
            ' MesMov_MovF applies to the whole result. Callers receive the installments from the
            ' oldest month to the newest.
            sb.AppendLine($"SELECT * FROM ({scriptSql}) AS TABEMP ORDER BY TABEMP.MesMov_MovF ")


            scriptSql = sb.ToString()
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace; the Try block adds no
            ' handling of its own.
            Throw
        End Try
        ' scriptSql is assigned only on the success path, and any exception leaves through Throw,
        ' so this return never reads an unset value.
        Return scriptSql
    End Function

    ''' <summary>
    ''' Returns one row per distinct employee, with company, site, department, position, eSocial
    ''' category and union data, limited to sites the current user is linked to in ObrUsr. strInner
    ''' is inserted verbatim between the ObrUsr join conditions and WHERE. It must therefore be SQL
    ''' that is valid at that spot, such as further AND conditions on that join or extra JOIN
    ''' clauses; an empty string leaves the query unchanged.
    ''' </summary>
    Public Function SelecionaFuncionarios_ModeloRelAnalitico(strInner As String) As String
        Dim scriptSql As String
        Dim sb = New System.Text.StringBuilder()
        Try
            ' The CASE expressions turn stored codes into display labels. A code outside the
            ' listed ones has no ELSE branch and comes back as NULL, for example CodSitF_CapRH =
            ' 9. The LEFT JOINs keep employees without a department, category, eSocial mapping or
            ' union. The INNER JOINs drop anyone missing a position, company, site, EmpRH payroll
            ' month or ObrUsr link. Each single quote in the user name is doubled so the name
            ' stays one string literal. Only sites with status below 1 or equal to 3 pass, and
            ' only people with tipo_pes 0 who are flagged as employees.
            sb.AppendLine($"
                  SELECT DISTINCT Pessoas.Cod_Pes, Pessoas.Nome_Pes
                           ,CASE WHEN CodSitF_CapRH = 0 THEN '0 - Ativo'
                                 WHEN CodSitF_CapRH = 1 THEN '1 - Demitido'
                                 WHEN CodSitF_CapRH = 2 THEN '2 - Doente'
                                 WHEN CodSitF_CapRH = 3 THEN '3 - Licenciado'
                                 WHEN CodSitF_CapRH = 4 THEN '4 - Outros'
                                 WHEN CodSitF_CapRH = 5 THEN '5 - Em demissão'
                                 WHEN CodSitF_CapRH = 6 THEN '6 - Em férias'
                                 WHEN CodSitF_CapRH = 7 THEN '7 - Resc. complementar'
                                 WHEN CodSitF_CapRH = 8 THEN '8 - Término de vínculo'
                                  END CodSitF_CapRH
                           ,Num_CapRH
                           ,MatFunc_CapRH
                           ,CapacitacaoRH.PisPasep_CapRh
                           ,CASE WHEN Estagiario_CapRH = 0 THEN '0 - Não' 
                                 WHEN Estagiario_CapRH = 1 THEN '1 - Sim' 
                                  END AS Estagiario_CapRH
                           ,Codigo_emp
                           ,Desc_emp
                           ,cod_obr
                           ,Descr_obr
                           ,CASE WHEN TipoSal_CapRh = 0 THEN '0 - Todos'
                                  WHEN TipoSal_CapRh = 1 THEN '1 - Mensal'
                                  WHEN TipoSal_CapRh = 2 THEN '2 - Quinzenal'
                                  WHEN TipoSal_CapRh = 3 THEN '3 - Semanal'
                                  WHEN TipoSal_CapRh = 4 THEN '4 - Diário'
                                  WHEN TipoSal_CapRh = 5 THEN '5 - Horista'
                                  WHEN TipoSal_CapRh = 6 THEN '6 - Hora-aula'
                                  WHEN TipoSal_CapRh = 7 THEN '7 - Tarefa'
                                  WHEN TipoSal_CapRh = 8 THEN '8 - Pró-Labore'
                                  WHEN TipoSal_CapRh = 9 THEN '9 - RPA'
                                   END TipoSal_CapRh
                            ,CodDep_CapRH
                            ,Departamentos.Descr_cad AS DescrDep
                            ,CapacitacaoRH.dtDemissao_CapRH
                            ,CodCargo_CapRh
                            ,Cargos.Descr_cad AS DescrCargo
                            ,CodESocial_dpes
                            ,Descricao_tces, CapacitacaoRH.CodPesSind_CapRh, PSind.Nome_pes as NomeSindicato
                        FROM CapacitacaoRH
                  INNER JOIN Pessoas
                          ON CapacitacaoRH.CodPes_CapRH   = Pessoas.Cod_Pes
                   LEFT JOIN Departamentos
                          ON Departamentos.Cod_cad        = CapacitacaoRH.CodDep_CapRH 
                  INNER JOIN Cargos
                          ON Cargos.Cod_cad               = CapacitacaoRH.CodCargo_CapRh 
                  LEFT JOIN CatTrabalho ON CatTrabalho.Codigo_Ctrab = CapacitacaoRH.CodCTrab_CapRH 
                  LEFT JOIN DeParaESocial ON CodUAU_dpes = Codigo_Ctrab AND Tipo_dpes = 4 
                  LEFT JOIN TabCodigoESocial ON TabCodigoESocial.CodESocial_tces = DeParaESocial.CodESocial_dpes AND TabCodigoEsocial.Tipo_tces = Tipo_dpes 
                  LEFT JOIN Pessoas PSind ON CapacitacaoRH.CodPesSind_CapRh = PSind.cod_pes 
                 INNER JOIN Empresas
                         ON CapacitacaoRH.Empresa_CapRH   = Empresas.Codigo_Emp
                 INNER JOIN Obras
                         ON CapacitacaoRH.Empresa_CapRH   = Obras.Empresa_obr
                        AND CapacitacaoRH.Obra_CapRH      = Obras.Cod_Obr
                 INNER JOIN EmpRH
                         ON Empresas.Codigo_Emp  = EmpRH.Empresa_Erh
                        AND EmpRH.DataMesFolha_erh IS NOT NULL
                 INNER JOIN ObrUsr
                         ON Empresas.Codigo_Emp  = ObrUsr.emp_uo
                        AND Obras.Cod_Obr        = ObrUsr.Obr_uo 
                        AND ObrUsr.usr_uo        = '{Replace(UAUInfra.ContextoSeguranca.UsuarioUAU, "'", "''")}'
                        AND (Obras.status_obr < 1 OR Obras.status_obr = 3)
                        {strInner}
                 WHERE Pessoas.tipo_pes = 0
                        AND CapacitacaoRH.Funcionario_CapRH = 1")

            ' The string is returned as built, with no wrapper and no ORDER BY, so row order is
            ' whatever the database produces.
            scriptSql = sb.ToString()
        Catch ex As Exception
            ' Rethrows unchanged, in the same pattern as the installment query.
            Throw
        End Try
        Return scriptSql
    End Function
End Class
