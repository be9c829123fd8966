' Reads and deletes the commission-model tables (distribution by hierarchy level, installment
' splits, linked works, calculation forms and their installments) by building SQL text and running
' it through repository entity objects. Each method creates its own StringBuilder and a fresh
' entity object (ComissaoDistribuicao, ComissaoParcelamento, ComissaoObra or ControleComissao)
' used only as a way to execute the statement, so no state is shared between calls and no call
' order is needed. The tree-shaped queries all return the same column set with an Id and IdParent
' pair, so one consumer can read a saved distribution or a blank structure built from the
' hierarchy alike. Deletes are sent as one multi-statement batch per method, and every catch block
' only rethrows.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Imports System.Runtime.InteropServices
Imports UAUADODB
Imports System.Text
Imports Newtonsoft.Json


Partial Public Class GerComissao

    ''' <summary>
    ''' Returns the installment split rows of one commission model, one row per hierarchy position
    ''' and installment, with the structure level carried along for ordering.
    ''' </summary>
    Public Function ConsultaComissaoParcelamento(ByVal NumCom As Integer) As UAUADODB.Recordset

        Dim sql As New StringBuilder()
        Dim comissaoParcelamento As New ComissaoParcelamento()

        Try

            sql.AppendLine("SELECT ")
            sql.AppendLine("  NumParcel_cop,")
            sql.AppendLine("  CodHrq_cop,")
            sql.AppendLine("  CodCargo_cop,")
            sql.AppendLine("  NumCom_cop,")
            sql.AppendLine("  CodPrimeiroIntegrante_cop,")
            sql.AppendLine("  CodPrimeiroIntegrante_cop,")
            sql.AppendLine("  PorcentRec_cop, ")
            sql.AppendLine("  PorcentParcCom_cop, ")
            sql.AppendLine("  CodStatusEscritura_cop,")
            sql.AppendLine("  TipoPar_cop,")
            sql.AppendLine("  NumParcelaVenda_cop,")
            sql.AppendLine("  FormaLiberacao_cop,")
            sql.AppendLine("  HierarquiaEstrutura.NumNivel_hqe,")
            sql.AppendLine("  ParcelamentoAut_cop")
            sql.AppendLine(" From ComissaoParcelamento")
            ' The inner join on both cargo and hierarchy code keeps only split rows whose position
            ' still exists in HierarquiaEstrutura; it also supplies NumNivel_hqe for the ORDER BY,
            ' so rows come back top level first.
            sql.AppendLine(" INNER JOIN HierarquiaEstrutura ON HierarquiaEstrutura.CodCargo_hqe = ComissaoParcelamento.CodCargo_cop")
            sql.AppendLine(" 	AND HierarquiaEstrutura.CodHrq_hqe = ComissaoParcelamento.CodHrq_cop")
            ' NumCom is an Integer, so the formatted value is always a plain number in the WHERE
            ' clause.
            sql.AppendLine(String.Format(" Where NumCom_cop = {0}", NumCom))
            sql.AppendLine("  ORDER BY HierarquiaEstrutura.NumNivel_hqe")

            Return comissaoParcelamento.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the works linked to a commission model, with the work description and company
    ''' description added by joins.
    ''' </summary>
    Public Function ConsultaComissaoObra(ByVal Codigo As Integer) As UAUADODB.Recordset

        Dim sql As New StringBuilder()
        Dim comissaoObra As New ComissaoObra()

        Try

            sql.AppendLine("SELECT ")
            sql.AppendLine("  NumCom_cob,")
            sql.AppendLine("  Obra_cob,")
            sql.AppendLine("  Empresa_cob,")
            sql.AppendLine("  DataCad_cob,")
            sql.AppendLine("  UsrCad_cob,")
            sql.AppendLine("  descr_obr AS Descr_obr,")
            sql.AppendLine("  Desc_emp")
            sql.AppendLine("From ComissaoObra ")
            sql.AppendLine("    INNER JOIN Empresas ")
            sql.AppendLine("        ON Empresas.Codigo_emp = ComissaoObra.Empresa_cob ")
            ' Works are matched on both work code and company, because a work code alone is only
            ' read together with its company here; a link whose work or company row is missing
            ' drops out of the result through the inner joins.
            sql.AppendLine("    INNER JOIN Obras ")
            sql.AppendLine("        ON Obras.cod_obr = ComissaoObra.Obra_cob ")
            sql.AppendLine("        AND Obras.Empresa_obr = ComissaoObra.Empresa_cob ")
            sql.AppendLine(String.Format("WHERE NumCom_cob = {0}", Codigo))

            Return comissaoObra.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads a saved distribution for a commission model as a single-chain tree: Id is the
    ''' hierarchy level and IdParent the level above, so level 3 gets Id 3 and IdParent 2.
    ''' </summary>
    Public Function ConsultarComissaoDistribuicaoSemMultinivel(ByVal Codigo As Integer) As UAUADODB.Recordset

        Dim sql As New StringBuilder()
        Dim comissaoDistribuicao As New ComissaoDistribuicao()

        Try

            sql.AppendLine("SELECT DISTINCT ")
            sql.AppendLine("NumNivel_hqe  AS Id,")
            sql.AppendLine("    CASE")
            ' Level 1 is the root, so its IdParent is NULL; every other level points to the level
            ' number one below it.
            sql.AppendLine("	    WHEN NumNivel_hqe = 1 THEN NULL")
            sql.AppendLine("        Else NumNivel_hqe - 1")
            sql.AppendLine("    End As IdParent,")
            sql.AppendLine("	CodHrq_cob, ")
            sql.AppendLine("	CodCargo_cob, ")
            sql.AppendLine("	Descr_cad, ")
            sql.AppendLine("	NumNivel_hqe, ")
            sql.AppendLine("	NumCom_cob, ")
            sql.AppendLine("	Valor_cob, ")
            sql.AppendLine("	Tipo_cob, ")
            sql.AppendLine("	GerarProcesso_cob, ")
            sql.AppendLine("	PgtoDireto_cob, ")
            sql.AppendLine("    CodPrimeiroIntegrante_cob, ")
            sql.AppendLine("	GerarComissao_cob, ")
            sql.AppendLine("	RegraLiberacao_cob, ")
            ' Parcelamento counts the installment split rows for the same hierarchy, cargo, model
            ' and first integrant; 0 means the position has no split rows, and any positive number
            ' is how many it has.
            sql.AppendLine("	(SELECT  ")
            sql.AppendLine("		COUNT(*) As Total ")
            sql.AppendLine("		From ComissaoParcelamento ")
            sql.AppendLine("        Where CodHrq_cop = ComissaoDistribuicao.CodHrq_cob ")
            sql.AppendLine("			And CodCargo_cop = ComissaoDistribuicao.CodCargo_cob ")
            sql.AppendLine("			And NumCom_cop = ComissaoDistribuicao.NumCom_cob ")
            sql.AppendLine("			And CodPrimeiroIntegrante_cop = ComissaoDistribuicao.CodPrimeiroIntegrante_cob ")
            sql.AppendLine("	) AS Parcelamento ")
            sql.AppendLine("FROM ComissaoDistribuicao ")
            sql.AppendLine("INNER JOIN Cargos ")
            sql.AppendLine("    ON ComissaoDistribuicao.CodCargo_cob = Cargos.Cod_cad ")
            ' Cargos is joined first and HierarquiaEstrutura is then matched on the hierarchy code
            ' and the cargo code, which gives each distribution row its level.
            sql.AppendLine("INNER JOIN HierarquiaEstrutura ON HierarquiaEstrutura.CodHrq_hqe = ComissaoDistribuicao.CodHrq_cob ")
            sql.AppendLine("	AND HierarquiaEstrutura.CodCargo_hqe = Cargos.Cod_cad ")
            sql.AppendLine(String.Format("WHERE NumCom_cob = {0}", Codigo))

            Return comissaoDistribuicao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a blank distribution for a hierarchy that has no saved model yet, with the same
    ''' column names as ConsultarComissaoDistribuicaoSemMultinivel, so the caller can fill a form
    ''' from either result.
    ''' </summary>
    Public Function ConsultarEstruturaHierarquiaSemMultinivel(ByVal codigoHierarquia As Integer) As UAUADODB.Recordset

        Dim sql As New StringBuilder()
        Dim comissaoDistribuicao As New ComissaoDistribuicao()

        Try

            sql.AppendLine("SELECT DISTINCT ")
            sql.AppendLine("NumNivel_hqe  AS Id, ")
            sql.AppendLine("    CASE ")
            sql.AppendLine("	    WHEN NumNivel_hqe = 1 THEN NULL ")
            sql.AppendLine("        Else NumNivel_hqe - 1 ")
            sql.AppendLine("    End As IdParent, ")
            ' Structure columns are aliased to the distribution names; the constants below give
            ' the defaults for a new model, for example NumCom_cob 0, Valor_cob 0 and
            ' GerarProcesso_cob 1.
            sql.AppendLine("	CodHrq_hqe AS CodHrq_cob, ")
            sql.AppendLine("	CodCargo_hqe AS CodCargo_cob, ")
            sql.AppendLine("	Descr_cad, ")
            sql.AppendLine("	NumNivel_hqe, ")
            sql.AppendLine("	0 AS NumCom_cob, ")
            sql.AppendLine("	0 AS Valor_cob, ")
            sql.AppendLine("	0 AS Tipo_cob, ")
            sql.AppendLine("	1 AS GerarProcesso_cob, ")
            sql.AppendLine("	1 AS PgtoDireto_cob, ")
            sql.AppendLine("	1 AS GerarComissao_cob, ")
            sql.AppendLine("	0 AS RegraLiberacao_cob, ")
            sql.AppendLine("	1 AS Parcelamento, ")
            ' The first integrant is taken as a TOP 1 member of the hierarchy whose
            ' CodPesSuper_hqi is null, so every row carries that same person code; it is NULL when
            ' the hierarchy has no such member.
            sql.AppendLine("	( SELECT TOP 1 HierarquiaIntegrante.CodPes_hqi FROM   HierarquiaIntegrante  ")
            sql.AppendLine("	 WHERE  CodHrq_hqi = HierarquiaEstrutura.CodHrq_hqe ")
            sql.AppendLine("	    AND CodPesSuper_hqi IS NULL  ")
            sql.AppendLine("	 )   AS CodPrimeiroIntegrante_cob ")
            sql.AppendLine("FROM HierarquiaEstrutura ")
            sql.AppendLine("INNER JOIN Cargos ")
            sql.AppendLine("    ON Cargos.Cod_cad = HierarquiaEstrutura.CodCargo_hqe ")
            sql.AppendLine(String.Format("WHERE CodHrq_hqe = {0} ", codigoHierarquia))

            Return comissaoDistribuicao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads a saved multilevel distribution, where several first integrants can each have their
    ''' own chain; the result is limited to the chain of one of them.
    ''' </summary>
    Public Function ConsultarComissaoDistribuicaoMultinivel(ByVal numModelo As Int32) As UAUADODB.Recordset

        Dim sql As New StringBuilder()
        Dim comissaoDistribuicao As New ComissaoDistribuicao()

        Try
            sql.AppendLine("SELECT HierarquiaEstrutura.NumNivel_hqe  AS Id,")
            sql.AppendLine("       CASE ")
            sql.AppendLine("            WHEN HierarquiaEstrutura.NumNivel_hqe = 1 THEN NULL")
            sql.AppendLine("            ELSE HierarquiaEstrutura.NumNivel_hqe - 1")
            sql.AppendLine("       END                               AS IdParent,")
            sql.AppendLine("       Cargos.Descr_cad,")
            sql.AppendLine("       ComissaoDistribuicao.CodHrq_cob,")
            sql.AppendLine("       ComissaoDistribuicao.CodCargo_cob,")
            sql.AppendLine("       HierarquiaEstrutura.NumNivel_hqe,")
            sql.AppendLine("       ComissaoDistribuicao.CodPrimeiroIntegrante_cob,")
            sql.AppendLine("       ComissaoDistribuicao.NumCom_cob,")
            sql.AppendLine("       ComissaoDistribuicao.Valor_cob,")
            sql.AppendLine("       ComissaoDistribuicao.Tipo_cob,")
            sql.AppendLine("       ComissaoDistribuicao.GerarProcesso_cob,")
            sql.AppendLine("       ComissaoDistribuicao.PgtoDireto_cob,")
            sql.AppendLine("       ComissaoDistribuicao.GerarComissao_cob,")
            sql.AppendLine("       ComissaoDistribuicao.RegraLiberacao_cob,")
            sql.AppendLine("       (")
            sql.AppendLine("           SELECT COUNT(*) AS Total")
            sql.AppendLine("           FROM   ComissaoParcelamento")
            sql.AppendLine("           WHERE  CodHrq_cop           = ComissaoDistribuicao.CodHrq_cob")
            sql.AppendLine("                  AND CodCargo_cop     = ComissaoDistribuicao.CodCargo_cob")
            sql.AppendLine("                 AND NumCom_cop       = ComissaoDistribuicao.NumCom_cob")
            sql.AppendLine("                  AND CodPrimeiroIntegrante_cop = ComissaoDistribuicao.CodPrimeiroIntegrante_cob")
            sql.AppendLine("       )                                 AS Parcelamento")
            sql.AppendLine("FROM   ComissaoDistribuicao")
            ' The derived table picks one CodPrimeiroIntegrante_cob from this model's level-1
            ' distribution rows; joining on it keeps only that integrant's rows at every level. A
            ' model without a level-1 row returns no rows at all.
            sql.AppendLine("       INNER JOIN (")
            sql.AppendLine("                SELECT TOP 1 CodPrimeiroIntegrante_cob")
            sql.AppendLine("                FROM   ComissaoDistribuicao")
            sql.AppendLine("                      INNER JOIN HierarquiaEstrutura")
            sql.AppendLine("                            ON  HierarquiaEstrutura.CodHrq_hqe = ComissaoDistribuicao.CodHrq_cob")
            sql.AppendLine("                            AND HierarquiaEstrutura.CodCargo_hqe = ComissaoDistribuicao.CodCargo_cob")
            sql.AppendLine("                            AND HierarquiaEstrutura.NumNivel_hqe = 1")
            ' The model number is formatted into both the inner and outer WHERE, so the chosen
            ' integrant and the returned rows always belong to the same model.
            sql.AppendLine(String.Format("                WHERE  NumCom_cob = {0}", numModelo))
            sql.AppendLine("            )                            AS PrimeiroIntegrante")
            sql.AppendLine("            ON  PrimeiroIntegrante.CodPrimeiroIntegrante_cob = ComissaoDistribuicao.CodPrimeiroIntegrante_cob")
            sql.AppendLine("       INNER JOIN HierarquiaEstrutura")
            sql.AppendLine("            ON  HierarquiaEstrutura.CodHrq_hqe = ComissaoDistribuicao.CodHrq_cob")
            sql.AppendLine("            AND HierarquiaEstrutura.CodCargo_hqe = ComissaoDistribuicao.CodCargo_cob")
            sql.AppendLine("       INNER JOIN Cargos")
            sql.AppendLine("            ON  Cargos.Cod_cad = HierarquiaEstrutura.CodCargo_hqe")
            sql.AppendLine(String.Format("WHERE  NumCom_cob = {0}", numModelo))

            Return comissaoDistribuicao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a blank multilevel distribution for a hierarchy: one root row for each top integrant,
    ''' plus one row for each pairing of a top integrant with a structure level above 1.
    ''' </summary>
    Public Function ConsultarEstruturaHierarquiaComMultinivel(codigoHierarquia As Int32) As UAUADODB.Recordset

        Dim sql As New StringBuilder()
        Dim comissaoDistribuicao As New ComissaoDistribuicao()

        Try

            ' Id is renumbered over the union by level, and the constant columns give the same
            ' defaults as the single-level blank structure.
            sql.AppendLine("SELECT ROW_NUMBER() OVER(ORDER BY EstruturaMultinivel.NumNivel_hqe) AS Id,  ")
            sql.AppendLine("	 EstruturaMultinivel.IdParent, EstruturaMultinivel.CodPes_hqi, EstruturaMultinivel.Descr_cad, EstruturaMultinivel.CodHrq_cob, ")
            sql.AppendLine("	 EstruturaMultinivel.CodCargo_cob, EstruturaMultinivel.NumNivel_hqe, EstruturaMultinivel.CodPrimeiroIntegrante_cob, 0  AS NumCom_cob, ")
            sql.AppendLine("	 0  AS Valor_cob, 0  AS Tipo_cob, 1  AS GerarProcesso_cob, 1  AS PgtoDireto_cob, 1  AS GerarComissao_cob, 0  AS RegraLiberacao_cob, 1  AS Parcelamento ")
            sql.AppendLine("FROM   (	 ")
            ' First part: members with no superior, with the person name in Descr_cad, their own
            ' cargo and level, and IdParent NULL, so they become root nodes.
            sql.AppendLine("	SELECT NULL AS IdParent, CodPes_hqi, Pessoas.nome_pes  AS Descr_cad, HierarquiaIntegrante.CodHrq_hqi AS CodHrq_cob,")
            sql.AppendLine("	    HierarquiaIntegrante.CodCargo_hqi AS CodCargo_cob, HierarquiaEstrutura.NumNivel_hqe, HierarquiaIntegrante.CodPes_hqi AS CodPrimeiroIntegrante_cob ")
            sql.AppendLine("	 FROM   HierarquiaIntegrante ")
            sql.AppendLine("	 INNER JOIN Pessoas ")
            sql.AppendLine("	    ON  Pessoas.cod_pes = HierarquiaIntegrante.CodPes_hqi ")
            sql.AppendLine("	 INNER JOIN HierarquiaEstrutura ")
            sql.AppendLine("	    ON  HierarquiaEstrutura.CodHrq_hqe = HierarquiaIntegrante.CodHrq_hqi ")
            sql.AppendLine("	    AND HierarquiaEstrutura.CodCargo_hqe = HierarquiaIntegrante.CodCargo_hqi ")
            sql.AppendLine(String.Format("	 WHERE  CodHrq_hqi = {0} AND CodPesSuper_hqi IS NULL ", codigoHierarquia))
            sql.AppendLine("    UNION ALL	 ")
            ' Second part: IdParent is numbered by level and then person. For two top integrants
            ' and levels 2 and 3, the first part gives two level-1 rows, this part gives four rows
            ' with IdParent 1 to 4, and the outer Id numbers all six rows 1 to 6 by level.
            sql.AppendLine("    SELECT ROW_NUMBER() OVER(ORDER BY abaixo.numnivel_hqe, HierarquiaIntegrante.CodPes_hqi) AS IdParent,")
            sql.AppendLine("	     NULL AS CodPes_hqi, Cargos.Descr_cad, HierarquiaIntegrante.CodHrq_hqi AS CodHrq_cob, abaixo.Cargo  AS CodCargo_cob, ")
            sql.AppendLine("	     abaixo.numnivel_hqe, HierarquiaIntegrante.CodPes_hqi AS CodPrimeiroIntegrante_cob ")
            sql.AppendLine("	FROM   HierarquiaIntegrante  ")
            sql.AppendLine("	INNER JOIN HierarquiaEstrutura ")
            sql.AppendLine("	    ON  HierarquiaEstrutura.CodHrq_hqe = HierarquiaIntegrante.CodHrq_hqi ")
            sql.AppendLine("	    AND HierarquiaEstrutura.CodCargo_hqe = HierarquiaIntegrante.CodCargo_hqi  ")
            ' The inner query lists the cargo of each level above 1 for this hierarchy; UNPIVOT
            ' over the single column CodCargo_hqe renames it to Cargo and, as UNPIVOT does, drops
            ' levels whose cargo is NULL.
            sql.AppendLine("	INNER JOIN ( ")
            sql.AppendLine("	         SELECT Cargo, numnivel_hqe, CodHrq_hqe FROM ( ")
            sql.AppendLine("	                SELECT * FROM   HierarquiaEstrutura ")
            sql.AppendLine(String.Format("	                WHERE  CodHrq_hqe = {0} AND NumNivel_hqe > 1 ) AS p  ", codigoHierarquia))
            sql.AppendLine("	         UNPIVOT(Cargo FOR [Valor] IN (CodCargo_hqe)) AS Z ")
            sql.AppendLine("	    )  AS abaixo  ")
            sql.AppendLine("	    ON  abaixo.CodHrq_hqe = HierarquiaIntegrante.CodHrq_hqi ")
            sql.AppendLine("	 INNER JOIN Cargos ")
            sql.AppendLine("	    ON  abaixo.Cargo = Cargos.Cod_cad ")
            ' Only members with no superior are crossed with the lower levels, so each lower-level
            ' row is tied to a top integrant through CodPrimeiroIntegrante_cob.
            sql.AppendLine(String.Format("	 WHERE  HierarquiaIntegrante.CodHrq_hqi = {0} AND HierarquiaIntegrante.CodPesSuper_hqi IS NULL ", codigoHierarquia))
            sql.AppendLine(")  AS EstruturaMultinivel 	 ")

            Return comissaoDistribuicao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns how many rows the join of hierarchy members and this model's distribution rows
    ''' yields; the join matches on hierarchy code only, so 3 members and 4 distribution rows give
    ''' 12, and a model without distribution rows gives 0.
    ''' </summary>
    Public Function ConsultarHierarquiaIntegrante(ByVal Codigo As Int32) As Int32

        Dim sql As New StringBuilder()
        Dim comissao As New ControleComissao()
        Dim _rec As New UAUADODB.RecordsetClass()

        Try
            sql.AppendLine("SELECT * FROM HierarquiaIntegrante ")
            sql.AppendLine("INNER Join ComissaoDistribuicao ON ComissaoDistribuicao.CodHrq_cob = HierarquiaIntegrante.CodHrq_hqi ")
            sql.AppendLine(String.Format("WHERE NumCom_cob = {0}", Codigo))

            Return comissao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc).RecordCount

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes a commission model and every row keyed by its number in one batch; the Comissao row
    ''' itself is the last statement, after the installment, distribution, work, product and unit
    ''' tables.
    ''' </summary>
    Public Sub ExcluiEstruturaModelosComissao(ByVal Codigo As Int32)

        Dim comissao As New ControleComissao()
        Dim sql As New StringBuilder

        Try

            sql.AppendLine(" DELETE From ComissaoParcelamento")
            sql.AppendLine(String.Format(" WHERE NumCom_cop = {0}", Codigo))
            sql.AppendLine(" DELETE From ComissaoDistribuicao")
            sql.AppendLine(String.Format(" WHERE NumCom_cob = {0}", Codigo))
            sql.AppendLine(" DELETE From ComissaoObra")
            sql.AppendLine(String.Format(" WHERE NumCom_cob = {0}", Codigo))
            sql.AppendLine(" DELETE From ComissaoProduto")
            sql.AppendLine(String.Format(" WHERE NumCom_cpr = {0}", Codigo))
            sql.AppendLine(" DELETE From ComissaoUnidadePer")
            sql.AppendLine(String.Format(" WHERE NumCom_cup = {0}", Codigo))
            sql.AppendLine(" DELETE From Comissao")
            sql.AppendLine(String.Format(" WHERE Num_com = {0}", Codigo))

            ' All six DELETE statements are sent together as text in a single ExecuteSql call.
            comissao.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Returns the hierarchy code of a commission model from its distribution rows, or 0 when the
    ''' model has none.
    ''' </summary>
    Public Function RetornaCodHierarquiaComissao(codigoComissao As Integer) As Integer

        Try

            Dim comissaoDistribuicao As New ComissaoDistribuicao()

            comissaoDistribuicao.Where.NumCom_cob.Value = codigoComissao
            ' The Where property marks NumCom_cob as the filter and Load runs the query, filling
            ' the entity with the matching rows.
            comissaoDistribuicao.Query.Load("AND")

            ' When rows were found, the CodHrq_cob returned is the one exposed by the loaded
            ' entity; this method reads no other row.
            If comissaoDistribuicao.RowCount > 0 Then
                Return comissaoDistribuicao.CodHrq_cob
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a hierarchy's distribution rows, narrowed to one cargo when CodigoCargo is given;
    ''' Nothing or an empty string returns every cargo.
    ''' </summary>
    Public Function ConsultarHierarquiaComissaoDistribuicao(ByVal Codigo As Int32, ByVal CodigoCargo As String) As UAUADODB.Recordset

        Dim sql As New StringBuilder()
        Dim comissao As New ControleComissao()

        Try
            sql.AppendLine("SELECT * FROM ComissaoDistribuicao ")
            sql.AppendLine(String.Format("WHERE CodHrq_cob = {0}", Codigo))

            If Not String.IsNullOrEmpty(CodigoCargo) Then
                ' Single quotes are doubled so a cargo code such as A'B becomes the literal 'A''B'
                ' and the string stays closed.
                sql.AppendLine(String.Format("AND CodCargo_cob = '{0}'", CodigoCargo.Replace("'", "''")))
            End If
            Return comissao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Overload that narrows a hierarchy's distribution rows by first integrant instead of by
    ''' cargo; calls with an Integer second argument reach this one.
    ''' </summary>
    Public Function ConsultarHierarquiaComissaoDistribuicao(ByVal Codigo As Int32, codigoPessoa As Integer) As UAUADODB.Recordset

        Dim sql As New StringBuilder()
        Dim comissao As New ControleComissao()

        Try
            sql.AppendLine("SELECT * FROM ComissaoDistribuicao ")
            sql.AppendLine(String.Format("WHERE CodHrq_cob = {0}", Codigo))
            sql.AppendLine(String.Format("AND CodPrimeiroIntegrante_cob = {0}", codigoPessoa))

            Return comissao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns how many commission models use the given calculation form, read from the record
    ''' count of the loaded Comissao rows.
    ''' </summary>
    Public Function ConsultarFormaCalcComiss(ByVal Codigo As Int32) As Int32

        Dim sql As New StringBuilder()
        Dim comissao As New ControleComissao()
        Dim _rec As New UAUADODB.RecordsetClass()

        Try
            sql.AppendLine("SELECT * FROM Comissao")
            sql.AppendLine(String.Format("WHERE NumCfc_com = {0}", Codigo))

            Return comissao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc).RecordCount

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes a calculation form with its ignored installments and its installment rows, the
    ''' ComissaoFormasCalculo row last, all in one batch.
    ''' </summary>
    Public Sub ExcluiFormaCalcComiss(ByVal Codigo As Int32)

        Dim comissao As New ControleComissao()
        Dim sql As New StringBuilder

        Try

            sql.AppendLine("DELETE From ComissaoParcelasDesconsiderar")
            sql.AppendLine(String.Format("Where NumCfc_cpd = {0}", Codigo))
            sql.AppendLine(" DELETE From ComissaoParcelasCalculo")
            sql.AppendLine(String.Format("Where NumCfc_cpc = {0}", Codigo))
            sql.AppendLine(" DELETE From ComissaoFormasCalculo")
            sql.AppendLine(String.Format("Where Num_cfc = {0}", Codigo))

            comissao.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Returns the installment rows of a calculation form; DISTINCT drops repeated rows with the
    ''' same values in all listed columns.
    ''' </summary>
    Public Function ConsultarParcelaCalc(codigo As Integer?) As UAUADODB.Recordset

        Dim sql As New StringBuilder()
        Dim comissao As New ControleComissao()

        Try

            sql.AppendLine("Select Distinct Num_cpc, ")
            sql.AppendLine("       TipoPar_cpc,")
            sql.AppendLine("       Tipo_cpc,")
            sql.AppendLine("       Valor_cpc,")
            sql.AppendLine("       NumParc_cpc,")
            sql.AppendLine("       UsrCad_cpc,")
            sql.AppendLine("       DataCad_cpc")
            sql.AppendLine("From ComissaoParcelasCalculo")

            ' With Option Strict Off the nullable number is used as a Boolean, so a null or zero
            ' codigo takes the Else branch, which filters on 0.
            If codigo Then
                sql.AppendLine(String.Format("Where NumCfc_cpc = {0}", codigo))
            Else
                sql.AppendLine("Where NumCfc_cpc = 0")
            End If

            Return comissao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes one installment row of a calculation form; both keys are required, so only the row
    ''' matching the form number and the installment number goes.
    ''' </summary>
    Public Sub ExcluiParcelaCalcComiss(ByVal codigoCfc As Int32, ByVal codigoCpc As Int32)

        Dim comissao As New ControleComissao()
        Dim sql As New StringBuilder

        Try

            sql.AppendLine("DELETE From ComissaoParcelasCalculo")
            sql.AppendLine(String.Format("Where NumCfc_cpc = {0}", codigoCfc))
            sql.AppendLine(String.Format("  AND Num_cpc = {0}", codigoCpc))

            comissao.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
