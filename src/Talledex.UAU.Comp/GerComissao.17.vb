' Builds SQL text for the commission module's lookup lists and its calculation-form,
' calculated-parcel and disregarded-parcel rows, then runs it through a repository object's
' LoadSqlRecordset for reads or ExecuteSql for writes. Values are placed into the text with
' String.Format: numbers as they are, text in single quotes with any embedded quote doubled, dates
' through MetodosGerais.FormatarDataBD. No state is kept between calls, and each method creates
' its own repository object. The parcel methods write and filter by a NumCfc column, the same kind
' of code InserirFormaCalc reads back from Num_cfc. Any exception is rethrown to the caller.
Imports System.Text
Imports Talledex.UAU.Apuracoes.Comissao
Imports Talledex.UAU.Interfaces.Dal.Contracts.Contracts
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerComissao

#Region "CONSULTAS"

    ''' <summary>
    ''' Returns the levels of one hierarchy's structure, each joined to its cargo description, as a
    ''' parent/child list in which the level number is the row Id.
    ''' </summary>
    Public Function ConsultaCargoHierarquiaEstrutura(codigo As Int32) As Recordset

        Dim SQL As New StringBuilder
        Dim dbIf As New HierarquiaEstrutura

        Try

            SQL.AppendLine("SELECT DISTINCT ")
            SQL.AppendLine("NumNivel_hqe  AS Id,")
            ' The parent of a level is the level just above it, and level 1 gets 0 as its root
            ' marker; for example level 3 gets IdParent 2, and level 1 gets 0.
            SQL.AppendLine("CASE")
            SQL.AppendLine("WHEN NumNivel_hqe = 1 THEN 0")
            SQL.AppendLine("Else NumNivel_hqe-1")
            SQL.AppendLine("End As IdParent,")
            SQL.AppendLine("CodCargo_hqe,")
            SQL.AppendLine("Descr_cad, ")
            SQL.AppendLine("CodHrq_hqe,")
            SQL.AppendLine("NumNivel_hqe,")
            SQL.AppendLine("PodeAlterar_hqe")
            SQL.AppendLine("From HierarquiaEstrutura ")
            SQL.AppendLine("INNER Join Cargos ")
            SQL.AppendLine("On HierarquiaEstrutura.CodCargo_hqe = Cargos.Cod_cad ")
            SQL.AppendLine("INNER Join Hierarquia ON Hierarquia.Cod_hrq = HierarquiaEstrutura.CodHrq_hqe ")
            ' codigo is an Int32, so it formats as plain digits and needs no quotes.
            SQL.AppendLine(String.Format("WHERE Cod_hrq = {0}", codigo))
            SQL.AppendLine("ORDER BY NumNivel_hqe")

            Dim rsTemp As Recordset = dbIf.LoadSqlRecordset(SQL.ToString)

            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the people registered in HierarquiaIntegrante with the given cargo inside the given
    ''' hierarchy, with code, name and CPF.
    ''' </summary>
    Public Function ConsultaPessoaPorCargoHierarquiaEstrutura(CodigoCargo As String, CodHierarquia As Integer) As Recordset

        Dim SQL As New StringBuilder
        Dim dbIf As New Pessoas

        Try

            SQL.AppendLine("Select cod_pes, nome_pes, cpf_pes FROM Pessoas ")
            SQL.AppendLine("INNER Join  HierarquiaIntegrante ON HierarquiaIntegrante.CodPes_hqi = Pessoas.cod_pes")
            ' The cargo code is text, so it is quoted and any single quote is doubled; a code like
            ' A'B becomes 'A''B' and stays one literal.
            SQL.AppendLine(String.Format("WHERE CodCargo_hqi = '{0}'", Replace(CodigoCargo, "'", "''")))
            SQL.AppendLine(String.Format("And CodHrq_hqi = {0}", CodHierarquia))

            Dim rsTemp As Recordset = dbIf.LoadSqlRecordset(SQL.ToString)

            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists every member of a hierarchy together with the superior hierarchy, cargo and person
    ''' recorded for that member.
    ''' </summary>
    Public Function ConsultaPessoaPorHierarquia(CodHierarquia As Integer) As Recordset

        Dim SQL As New StringBuilder
        Dim dbIf As New Pessoas

        Try

            SQL.AppendLine("Select cod_pes, nome_pes, CodHrq_hqi, CodCargo_hqi, CodPes_hqi, CodHrqSuper_hqi, CodCargoSuper_hqi, CodPesSuper_hqi ")
            ' cod_pes is cast to varchar before concatenation so that + joins text instead of
            ' adding numbers; person 12 named Ana gives "12 - Ana".
            SQL.AppendLine(", (cast(cod_pes as varchar) + ' - ' + nome_pes) AS CodigoNome FROM Pessoas ")
            SQL.AppendLine("INNER Join  HierarquiaIntegrante ON HierarquiaIntegrante.CodPes_hqi = Pessoas.cod_pes")
            SQL.AppendLine(String.Format("WHERE CodHrq_hqi = {0}", CodHierarquia))

            Dim rsTemp As Recordset = dbIf.LoadSqlRecordset(SQL.ToString)

            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists each person who has at least one ControleComissao row; the GROUP BY on all selected
    ''' columns returns that person once even when several rows exist.
    ''' </summary>
    Public Function ConsultarPessoasComComissao() As Recordset
        Try

            Dim dbPes As New Pessoas
            Dim sql As String = "SELECT cod_pes, nome_pes, nomefant_pes, cpf_pes FROM ControleComissao AS cc
                    INNER JOIN Pessoas AS p
                    ON  p.cod_pes = cc.CodPes_ctrc
                    GROUP BY cod_pes, nome_pes, NomeFant_Pes, cpf_pes"

            Dim rs As Recordset = dbPes.LoadSqlRecordset(sql)

            Return rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns parcel types with a combined "type - description" column, leaving out the type codes
    ''' listed in the NOT IN clause.
    ''' </summary>
    Public Function ConsultarTipoParcela() As Recordset
        Dim SQL As New StringBuilder
        Dim dbIf As New ControleComissao

        Try

            SQL.AppendLine("Select Tipo_par, ")
            SQL.AppendLine("       Descricao_par,")
            SQL.AppendLine("       Tipo_par + ' - ' + Descricao_par AS TipoDescricao")
            SQL.AppendLine("From Parcelas")
            SQL.AppendLine(" WHERE Tipo_par NOT IN ('0','1','2','A', 'R') ")

            Dim rsTemp As Recordset = dbIf.LoadSqlRecordset(SQL.ToString)

            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns every product with a "number - description" column; the number is converted to
    ''' varchar(12) so it can be joined to the text.
    ''' </summary>
    Public Function ConsultarProduto() As Recordset
        Dim SQL As New StringBuilder
        Dim dbIf As New PrdSrv

        Try

            SQL.AppendLine("Select NumProd_psc, ")
            SQL.AppendLine("       Descricao_psc, Unidade_psc,")
            SQL.AppendLine("       CONVERT(varchar(12), NumProd_psc) + ' - ' + Descricao_psc AS NumDescricao")
            SQL.AppendLine(" From PrdSrv")

            Dim rsTemp As Recordset = dbIf.LoadSqlRecordset(SQL.ToString)

            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns every StatusEscritura row with a "code - description" column built the same way.
    ''' </summary>
    Public Function ConsultarStatusEscritura() As Recordset
        Dim SQL As New StringBuilder
        Dim dbIf As New StatusEscritura

        Try

            SQL.AppendLine("Select Codigo_ste,")
            SQL.AppendLine("Desc_ste,")
            SQL.AppendLine("Cast(Codigo_ste  As varchar) + ' - ' + Desc_ste AS CodigoDesc")
            SQL.AppendLine("From StatusEscritura")

            Dim rsTemp As Recordset = dbIf.LoadSqlRecordset(SQL.ToString)

            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Rewrites one calculated-parcel row, found by the pair of calculation-form code and parcel
    ''' code, replacing every editable column and the audit user and date.
    ''' </summary>
    Public Sub AtualizarParcelaCalc(codCfc As Integer, codCpc As Integer, tipoParcela As String, tipoCalc As Integer, valor As Double, numParcela As Integer, usrCad As String, dataCad As DateTime?)
        Dim SQL As New StringBuilder
        Dim dbIf As New ControleComissao

        Try

            SQL.AppendLine("UPDATE ComissaoParcelasCalculo")
            SQL.AppendLine("  SET ")
            SQL.AppendLine(String.Format("      TipoPar_cpc = '{0}', ", Replace(tipoParcela, "'", "''")))
            SQL.AppendLine(String.Format("      Tipo_cpc = {0}, ", tipoCalc))
            ' Double.ToString follows the current culture, so under a comma-decimal culture 2,5
            ' would break the SQL; replacing the comma gives 2.5, which SQL reads as a number.
            SQL.AppendLine(String.Format("      Valor_cpc = {0}, ", valor.ToString.Replace(",", ".")))
            ' A parcel number of 0 is stored as NULL rather than as 0.
            If numParcela = 0 Then
                SQL.AppendLine("      NumParc_cpc = NULL, ")
            Else
                SQL.AppendLine(String.Format("      NumParc_cpc = {0}, ", numParcela))
            End If
            SQL.AppendLine(String.Format("      UsrCad_cpc = '{0}', ", Replace(usrCad, "'", "''")))
            ' dataCad.Value throws InvalidOperationException when dataCad is Nothing, so no SQL
            ' runs without a date.
            SQL.AppendLine(String.Format("      DataCad_cpc = {0}", MetodosGerais.FormatarDataBD(dataCad.Value)))
            SQL.AppendLine(String.Format("WHERE NumCfc_cpc = {0}", codCfc))
            SQL.AppendLine(String.Format("      And Num_cpc = {0}", codCpc))

            dbIf.ExecuteSql(SQL.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a calculated-parcel row for a calculation form; the VALUES are listed in the same order
    ''' as the column list and follow the same quoting, decimal and zero-to-NULL rules as
    ''' AtualizarParcelaCalc.
    ''' </summary>
    Public Sub InserirParcelasCalc(codCfc As Integer, tipoParcela As String, tipoCalc As Integer, valor As Double, numParcela As Integer, usrCad As String, dataCad As DateTime?)
        Dim dbIf As New ControleComissao
        Dim SQL As New StringBuilder
        Try

            SQL.AppendLine("INSERT INTO ComissaoParcelasCalculo")
            SQL.AppendLine("(NumCfc_cpc, ")
            SQL.AppendLine("TipoPar_cpc,")
            SQL.AppendLine("Tipo_cpc,")
            SQL.AppendLine("Valor_cpc,")
            SQL.AppendLine("NumParc_cpc,")
            SQL.AppendLine("UsrCad_cpc,")
            SQL.AppendLine("DataCad_cpc")
            SQL.AppendLine(")")
            SQL.AppendLine("VALUES")

            SQL.AppendLine(String.Format("({0}, ", codCfc))
            SQL.AppendLine(String.Format("'{0}', ", Replace(tipoParcela, "'", "''")))
            SQL.AppendLine(String.Format("{0}, ", tipoCalc))
            SQL.AppendLine(String.Format("{0}, ", valor.ToString.Replace(",", ".")))
            If numParcela = 0 Then
                SQL.AppendLine("NULL, ")
            Else
                SQL.AppendLine(String.Format("{0}, ", numParcela))
            End If
            SQL.AppendLine(String.Format("'{0}', ", Replace(usrCad, "'", "''")))
            SQL.AppendLine(String.Format("{0}", MetodosGerais.FormatarDataBD(dataCad.Value)))
            SQL.AppendLine(")")

            dbIf.ExecuteSql(SQL.ToString)

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the disregarded parcel types registered for a calculation form.
    ''' </summary>
    Public Function ConsultarParcelaDesconsiderar(codigoCfc As Integer) As Recordset

        Dim SQL As New StringBuilder
        Dim dbIf As New ControleComissao

        Try

            SQL.AppendLine("Select Distinct Num_cpd, ")
            SQL.AppendLine("       TipoPar_cpd,")
            SQL.AppendLine("       UsrCad_cpd,")
            SQL.AppendLine("       DataCad_cpd")
            SQL.AppendLine("From ComissaoParcelasDesconsiderar")
            ' A code of 0 also filters on NumCfc_cpd = 0, so both branches give the same query for
            ' that value.
            If codigoCfc <> 0 Then
                SQL.AppendLine(String.Format("Where NumCfc_cpd = {0}", codigoCfc))
            Else
                SQL.AppendLine(String.Format("Where NumCfc_cpd = 0"))
            End If

            Dim rsTemp As Recordset = dbIf.LoadSqlRecordset(SQL.ToString)

            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the members of one hierarchy as a person tree, each row carrying the person, cargo
    ''' description and superior fields, ordered by structure level so upper levels come first.
    ''' </summary>
    Public Function ConsultaEstruturaPorCargoAbaixo(Cod_hrq As Integer) As Recordset

        Dim SQL As New StringBuilder
        Dim dbIf As New HierarquiaIntegrante

        Try

            SQL.AppendLine("SELECT ")
            SQL.AppendLine("	CodPes_hqi As Id, ")
            ' Rows with no structure level get 0 as parent; all others point to their superior
            ' person's code, which is the Id of the parent row.
            SQL.AppendLine("	Case ")
            SQL.AppendLine("		WHEN HierarquiaEstrutura.NumNivel_hqe IS NULL THEN 0 ")
            SQL.AppendLine("		Else CodPesSuper_hqi ")
            SQL.AppendLine("	End As IdParent, ")
            SQL.AppendLine("	CodPes_hqi, ")
            SQL.AppendLine("    Pessoas.cod_pes, ")
            SQL.AppendLine("	Pessoas.nome_pes, ")
            SQL.AppendLine("    (cast(Pessoas.cod_pes as varchar) + ' - ' + Pessoas.nome_pes) AS CodigoNome, ")
            SQL.AppendLine("	Cargos.Descr_cad, ")
            SQL.AppendLine("	HierarquiaIntegrante.CodHrq_hqi, ")
            SQL.AppendLine("	HierarquiaIntegrante.CodCargo_hqi, ")
            SQL.AppendLine("	HierarquiaIntegrante.CodPes_hqi, ")
            SQL.AppendLine("	HierarquiaIntegrante.CodHrqSuper_hqi, ")
            SQL.AppendLine("	HierarquiaIntegrante.CodCargoSuper_hqi, ")
            SQL.AppendLine("	HierarquiaIntegrante.CodPesSuper_hqi, ")
            SQL.AppendLine("	HierarquiaIntegrante.Anexos_hqi ")
            SQL.AppendLine("  FROM HierarquiaIntegrante INNER JOIN HierarquiaEstrutura ")
            SQL.AppendLine("		ON HierarquiaIntegrante.CodCargo_hqi = HierarquiaEstrutura.CodCargo_hqe ")
            SQL.AppendLine("		AND HierarquiaIntegrante.CodHrq_hqi = HierarquiaEstrutura.CodHrq_hqe ")
            SQL.AppendLine("		INNER JOIN Pessoas ON HierarquiaIntegrante.CodPes_hqi = Pessoas.cod_pes ")
            SQL.AppendLine("		INNER JOIN Cargos ON HierarquiaEstrutura.CodCargo_hqe = Cargos.Cod_cad ")
            SQL.AppendLine(String.Format(" WHERE HierarquiaEstrutura.CodHrq_hqe = {0} ", Cod_hrq))
            SQL.AppendLine(" ORDER BY HierarquiaEstrutura.NumNivel_hqe ")

            ' This query is run through ExecuteSql and its Recordset is returned, where the other
            ' reads use LoadSqlRecordset.
            Dim rsTemp As Recordset = dbIf.ExecuteSql(SQL.ToString())


            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes one disregarded-parcel row, found by both the calculation-form code and the row's
    ''' own code, so rows of other forms are never matched.
    ''' </summary>
    Public Sub ExcluiParcelaDesconsiderar(codigoCfc As Integer, codigoCpd As Integer)
        Dim dbIf As New ControleComissao
        Dim SQL As New StringBuilder

        Try

            SQL.AppendLine("DELETE From ComissaoParcelasDesconsiderar")
            SQL.AppendLine(String.Format("Where NumCfc_cpd = {0}", codigoCfc))
            SQL.AppendLine(String.Format("  AND Num_cpd = {0}", codigoCpd))

            dbIf.ExecuteSql(SQL.ToString)

        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub

    ''' <summary>
    ''' Lists the commissions linked to a calculation form, with their periods, ranges, active flag
    ''' and total-validation flag; a code of 0 filters on 0 as well.
    ''' </summary>
    Public Function ConsultarComissaoVinc(codigoCfc As Integer) As Recordset

        Dim SQL As New StringBuilder
        Dim dbIf As New ControleComissao

        Try

            SQL.AppendLine("Select Num_com, ")
            SQL.AppendLine("       Descr_com,")
            SQL.AppendLine("       DataInicio_com,")
            SQL.AppendLine("       DataTermino_com,")
            SQL.AppendLine("       FaixaInicial_com,")
            SQL.AppendLine("       FaixaFinal_com,")
            SQL.AppendLine("       AtInat_com,")
            SQL.AppendLine("       ValidarTotComissao_com")
            SQL.AppendLine("From Comissao")
            If codigoCfc <> 0 Then
                SQL.AppendLine(String.Format("Where NumCfc_com = {0}", codigoCfc))
            Else
                SQL.AppendLine(String.Format("Where NumCfc_com = 0"))
            End If

            Dim rsTemp As Recordset = dbIf.LoadSqlRecordset(SQL.ToString)

            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Rewrites the parcel type and audit user and date of one disregarded-parcel row, found by its
    ''' code and its calculation-form code.
    ''' </summary>
    Public Sub AtualizarParcelaDesconsiderar(codCfc As Integer, codCpd As Integer, tipoParcela As String, usrCad As String, dataCad As DateTime?)
        Dim SQL As New StringBuilder
        Dim dbIf As New ControleComissao

        Try

            SQL.AppendLine("UPDATE ComissaoParcelasDesconsiderar")
            SQL.AppendLine("  SET ")
            SQL.AppendLine(String.Format("      TipoPar_cpd = '{0}', ", Replace(tipoParcela, "'", "''")))
            SQL.AppendLine(String.Format("      UsrCad_cpd = '{0}', ", Replace(usrCad, "'", "''")))
            SQL.AppendLine(String.Format("      DataCad_cpd = {0}", MetodosGerais.FormatarDataBD(dataCad.Value)))
            SQL.AppendLine(String.Format("WHERE Num_cpd = {0}", codCpd))
            SQL.AppendLine(String.Format("      And NumCfc_cpd = {0}", codCfc))

            dbIf.ExecuteSql(SQL.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a disregarded parcel type to a calculation form; the text values are quoted with quotes
    ''' doubled, and the date must be present, as in the update.
    ''' </summary>
    Public Sub InserirParcelasDesconsiderar(codCfc As Integer, tipoParcela As String, usrCad As String, dataCad As DateTime?)
        Dim dbIf As New ControleComissao
        Dim SQL As New StringBuilder
        Try

            SQL.AppendLine("INSERT INTO ComissaoParcelasDesconsiderar")
            SQL.AppendLine("(NumCfc_cpd, ")
            SQL.AppendLine(" TipoPar_cpd,")
            SQL.AppendLine(" UsrCad_cpd,")
            SQL.AppendLine(" DataCad_cpd")
            SQL.AppendLine(")")
            SQL.AppendLine("VALUES")

            SQL.AppendLine(String.Format("({0}, ", codCfc))
            SQL.AppendLine(String.Format(" '{0}', ", Replace(tipoParcela, "'", "''")))
            SQL.AppendLine(String.Format(" '{0}', ", Replace(usrCad, "'", "''")))
            SQL.AppendLine(String.Format(" {0}", MetodosGerais.FormatarDataBD(dataCad.Value)))
            SQL.AppendLine(")")

            dbIf.ExecuteSql(SQL.ToString)

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every cargo with a "code - description" column.
    ''' </summary>
    Public Function ConsultarCargos() As Recordset

        Dim SQL As New StringBuilder
        Dim dbIf As New ControleComissao

        Try

            SQL.AppendLine("SELECT Cod_cad, Descr_cad,")
            ' Cod_cad is concatenated without a cast; the class treats cargo codes as text, as the
            ' quoted CodigoCargo filter shows.
            SQL.AppendLine("Cod_cad + ' - ' + Descr_cad AS CodigoNome")
            SQL.AppendLine("FROM Cargos ")

            Dim rsTemp As Recordset = dbIf.LoadSqlRecordset(SQL.ToString)

            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same list as ConsultarCargos, but only rows with AtInat_Cad = 0, the test ConsultarPessoas
    ''' applies to people.
    ''' </summary>
    Public Function ConsultarCargosAtivos() As Recordset

        Dim SQL As New StringBuilder
        Dim dbIf As New ControleComissao

        Try

            SQL.AppendLine("SELECT Cod_cad, Descr_cad,")
            SQL.AppendLine("Cod_cad + ' - ' + Descr_cad AS CodigoNome")
            SQL.AppendLine("FROM Cargos where AtInat_Cad = 0")

            Dim rsTemp As Recordset = dbIf.LoadSqlRecordset(SQL.ToString)

            Return rsTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists people with AtInat_pes = 0, capped by the configured row limit unless blnComissao is
    ''' True, and further narrowed by an optional SQL condition.
    ''' </summary>
    Public Function ConsultarPessoas(Optional filtro As String = "", Optional blnComissao As Boolean = False) As Recordset

        Dim db As New ControleComissao
        Dim SQL As String
        Dim objConfig As New GerConfiguracoesUAU
        Dim qtdeRegistros As Double

        Try
            If Not blnComissao Then
                ' If the setting cannot be parsed, TryParse leaves qtdeRegistros at 0, which means
                ' no cap.
                Double.TryParse(objConfig.ConsultarConfigGerais("ConfGeral", "WQtdeRegistrosLimite", "0"), qtdeRegistros)
            End If

            ' A limit of 50 produces "SELECT TOP 50 * FROM (...)"; with 0, the TOP clause is left
            ' out. WHERE 1 = 1 lets the filter always be added with AND.
            SQL = String.Format("SELECT {0} * FROM (SELECT cod_pes, nome_pes,(cast(cod_pes as varchar) + ' - ' + nome_pes) AS CodigoNome FROM Pessoas WHERE AtInat_pes = 0) As Tab WHERE 1 = 1", If(qtdeRegistros > 0, $"TOP {qtdeRegistros}", ""))

            ' filtro is a SQL expression placed as-is inside parentheses, so callers must pass
            ' valid SQL over the columns cod_pes, nome_pes and CodigoNome.
            SQL = SQL & If(String.IsNullOrEmpty(filtro), "", String.Format(" AND ({0})", filtro))

            Dim rs As Recordset = db.LoadSqlRecordset(SQL)

            Return rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts a calculation form and returns the Num_cfc key the database gives the new row.
    ''' </summary>
    Public Function InserirFormaCalc(tipoCalc As Integer, descFormaCalc As String, valor As Double, usrCad As String, dataCad As DateTime?, status As Integer) As Integer

        Dim db As New ControleComissao
        Dim SQL As New StringBuilder
        Dim rsTemp As New Recordset
        Dim idLancamento As Object = New Object

        Try

            SQL.AppendLine("INSERT INTO ComissaoFormasCalculo")
            SQL.AppendLine("(Tipo_cfc, ")
            SQL.AppendLine(" Descr_cfc,")
            SQL.AppendLine(" Valor_cfc,")
            SQL.AppendLine(" UsrCad_cpc,")
            SQL.AppendLine(" DataCad_cpc,")
            SQL.AppendLine(" AtInat_cfc")
            SQL.AppendLine(")")

            ' OUTPUT Inserted.Num_cfc must sit between the column list and VALUES; it makes the
            ' INSERT return a one-row result holding the new key.
            SQL.AppendLine("OUTPUT Inserted.Num_cfc")
            SQL.AppendLine("VALUES")
            SQL.AppendLine(String.Format("({0}, ", tipoCalc))
            ' The description goes through MetodosGerais.TrocarCaracteresEspeciais instead of the
            ' quote doubling used for the other text values.
            SQL.AppendLine(String.Format("'{0}', ", MetodosGerais.TrocarCaracteresEspeciais(descFormaCalc)))
            ' A value of 0 is stored as NULL; any other value is written with a dot as decimal
            ' separator.
            If valor <> 0 Then
                SQL.AppendLine(String.Format("{0}, ", valor.ToString.Replace(",", ".")))
            Else
                SQL.AppendLine("NULL, ")
            End If
            SQL.AppendLine(String.Format("'{0}', ", Replace(usrCad, "'", "''")))
            SQL.AppendLine(String.Format("{0},", MetodosGerais.FormatarDataBD(dataCad.Value)))
            SQL.AppendLine(String.Format("{0} ", status))
            SQL.AppendLine(")")

            ' The key is read from the Recordset that ExecuteSql returns for the OUTPUT clause and
            ' is converted with CInt.
            Return CInt(db.ExecuteSql(SQL.ToString).Fields("Num_cfc").Value)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Rewrites every column of one calculation form found by its code, with the same description,
    ''' zero-to-NULL and date rules as the insert.
    ''' </summary>
    Public Sub AtualizarFormaCalc(codCfc As Integer, tipoCalc As Integer, descFormaCalc As String, valor As Double, usrCad As String, dataCad As DateTime?, status As Integer)

        Dim SQL As New StringBuilder
        Dim dbIf As New ControleComissao

        Try

            SQL.AppendLine("UPDATE ComissaoFormasCalculo")
            SQL.AppendLine("  SET ")
            SQL.AppendLine(String.Format("      Tipo_cfc = '{0}', ", tipoCalc))
            SQL.AppendLine(String.Format("      Descr_cfc = '{0}', ", MetodosGerais.TrocarCaracteresEspeciais(descFormaCalc)))
            ' As in InserirFormaCalc, a value of 0 clears Valor_cfc to NULL.
            If valor <> 0 Then
                SQL.AppendLine(String.Format("      Valor_cfc = {0}, ", valor.ToString.Replace(",", ".")))
            Else
                SQL.AppendLine("      Valor_cfc = NULL, ")
            End If
            SQL.AppendLine(String.Format("      UsrCad_cpc = '{0}', ", Replace(usrCad, "'", "''")))
            SQL.AppendLine(String.Format("      DataCad_cpc = {0},", MetodosGerais.FormatarDataBD(dataCad.Value)))
            SQL.AppendLine(String.Format("      AtInat_cfc = {0}", status))
            SQL.AppendLine(String.Format("WHERE Num_cfc = {0}", codCfc))

            dbIf.ExecuteSql(SQL.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub


#End Region

End Class
