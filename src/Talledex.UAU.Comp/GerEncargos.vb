' Builds SQL Server statements for SEFIP and payroll-charge work, and runs them through
' Cnuau.Execute or the repository loaders. In the first path, the caller checks whether monthly or
' 13th-salary encargos already exist for the selected companies and works.
' IncluirAlterarRegistrosSEFIP then updates and inserts Sefip rows for the month, leaving out
' companies whose encargos were generated. In the second path, a caller-named temporary table is
' filled from the monthly, regular, 13th, advance and termination payrolls, with each row tagged
' CM, C, DT, AQ or R in Tipo_Temp; SEFIPRetornarSQLTabTempCalculosFunc returns a query that reads
' those tags back, so the table must be filled before that query runs. In the third path, each
' payroll item is split across an employee's allocations and the shares are inserted into a
' separate temporary table.
Option Explicit On

Imports System.Linq
Imports System.Text
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.Infra.Entidade
Imports Talledex.UAU.DAO.EmpRhEnc
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports Talledex.UAU.Repositorio.Enumeradores


''' <summary>
''' ComClass exposes the public members and public enums to COM callers. The only instance field is
''' the disposed flag, so any number of instances can run the same SQL side by side.
''' </summary>
<ComClass()>
Public Class GerEncargos
    Implements IDisposable

    ''' <summary>
    ''' Takes the place of a zero codigoRecolhimento in IncluirAlterarRegistrosSEFIP.
    ''' RetornarQueryIdentificador also compares against it to choose the tomador/CEI/CNPJ CASE
    ''' expression, so changing this value changes both the stored code and the identifier rule.
    ''' </summary>
    Private Const CodigoRecolhimentoDefault = 155

    ''' <summary>
    ''' Compared with the identificador byte that callers pass to IncluirAlterarRegistrosSEFIP. Only
    ''' the CNO value (1) changes the identifier expression; CNPJ and every other value fall through
    ''' to the company CGC.
    ''' </summary>
    Private Enum EnTipoIdentificador As Byte
        CNPJ = 0
        CNO = 1
    End Enum

    ''' <summary>
    ''' The numeric values are explicit, so any stored codes stay fixed even if the members are
    ''' reordered.
    ''' </summary>
    Public Enum EnTipoEncargo As Byte
        FGTS = 1
        GPS = 2
        FGTS8 = 4
        FGTS2 = 5
    End Enum

    ''' <summary>
    ''' These match TipoFolha_Enc in EmpRhEncObra. GetHashCode on a Byte-based enum yields the
    ''' numeric value, so the queries below embed 1 for Folha and 2 for DecimoTerceiro.
    ''' </summary>
    Private Enum EnTipoFolha As Byte
        Folha = 1
        DecimoTerceiro = 2
    End Enum


    ''' <summary>
    ''' Loads one row per distinct company/works pair that already has a monthly-payroll encargo in
    ''' the month of mesReferencia. obrasSel is the comma-separated list that fn_ListEmpObr splits
    ''' into Empresa and Obra columns. The result carries EmpProcLot_Enc and ObraProcLot_Enc, which
    ''' is what RetornarEmpresaObraComEncargoGerado reads. An empty result (EOF at once) means no
    ''' selected pair has a monthly encargo that month.
    ''' </summary>
    Public Function ValidarSeExisteEncargoMensal(ByVal obrasSel As String, ByVal mesReferencia As Date) As EmpRhEncObra
        Dim encObra = New EmpRhEncObra

        Dim query As New StringBuilder
        With query
            .AppendLine("   SELECT EmpProcLot_Enc, ObraProcLot_Enc")
            .AppendLine("   FROM EmpRhEncObra")
            ' Single quotes are doubled so the whole list can sit inside one SQL string literal
            ' passed to fn_ListEmpObr.
            .AppendLine($"      INNER JOIN (SELECT * FROM fn_ListEmpObr('{Replace(obrasSel, "'", "''")}', ',')) EmpObr")
            .AppendLine("           ON EmpObr.Empresa = EmpRhEncObra.EmpProcLot_Enc AND EmpObr.Obra = EmpRhEncObra.ObraProcLot_Enc ")
            .AppendLine($"  WHERE TipoFolha_Enc = {EnTipoFolha.Folha.GetHashCode} ")
            ' Both sides are the first day of the month, so any date inside the month matches. For
            ' example, a mesReferencia on the 17th becomes the 1st and finds the row stored for
            ' that month.
            .AppendLine($"      AND DataFolhaMesFech_Enc = {FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, mesReferencia))}")
            ' GROUP BY collapses several encargos of the same pair in the month into one row. The
            ' EmpProcLot_Enc list built later therefore repeats a company only once per works.
            .AppendLine("   GROUP BY EmpProcLot_Enc, ObraProcLot_Enc")
        End With

        encObra.LoadFromSqlRepository(query.ToString())

        Return encObra
    End Function

    ''' <summary>
    ''' Unlike the monthly check, obrasSel here is a plain list of company codes compared with
    ''' EmpProcLot_Enc; works are not filtered. The query returns full EmpRhEncObra rows of
    ''' 13th-salary type for the month, plus Empresa_EncTri.
    ''' </summary>
    Public Function ValidarSeExisteEncargoDecimoTerceiro(ByVal obrasSel As String, ByVal mesReferencia As Date) As EmpRhEncObra
        Dim encObra = New EmpRhEncObra

        Dim query As New StringBuilder
        With query
            .AppendLine("   SELECT Distinct EmpRhEncObra.*, EmpEncTributo.Empresa_EncTri")
            .AppendLine("   FROM EmpRhEncObra")
            ' The LEFT JOIN keeps encargos that have no EmpEncTributo row, with Empresa_EncTri
            ' NULL. DISTINCT then removes the duplicates that several tributo rows with the same
            ' company would produce.
            .AppendLine("      LEFT JOIN EmpEncTributo ON EmpEncTributo.NumEnc_EncTri = EmpRhEncObra.Num_Enc")
            ' FormatarListaCodigos rewrites the list as integers only, so nothing but digits and
            ' commas reaches the IN clause.
            .AppendLine($"  WHERE EmpProcLot_Enc IN ( {FormatarListaCodigos(obrasSel)} ) ")
            .AppendLine($"      AND DataFolhaMesFech_Enc = {FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, mesReferencia))}")
            .AppendLine($"      AND TipoFolha_Enc = {EnTipoFolha.DecimoTerceiro.GetHashCode}")
        End With

        encObra.LoadFromSqlRepository(query.ToString())

        Return encObra
    End Function

    ''' <summary>
    ''' Splits on commas, trims each entry, parses it with Integer.Parse and joins the results
    ''' again. For example, "1, 02 ,3" becomes "1,2,3". An empty string or any non-numeric entry
    ''' makes Integer.Parse throw FormatException, so no query is built in that case.
    ''' </summary>
    Private Function FormatarListaCodigos(ByVal lista As String) As String
        Dim codigos = lista.Split(","c).Select(Function(item) Integer.Parse(item.Trim()).ToString()).ToArray()
        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' Scales the employer INSS rate by the year and applies it to the base. The first three listed
    ''' years cut the rate by 25%, 50% and 75%; any later year gives 0, and any earlier year keeps
    ''' the full rate. For example, with a rate of 20 and a base of 3000 in the 50% year, the rate
    ''' becomes 10 and the result is 3000 * 10 / 100 = 300.
    ''' </summary>
    Private Function RetornaReoneracaoProgressiva(ByVal BaseInss As Double,
                                                 ByVal Ano As Integer,
                                                 ByVal AliquotaPatronal As Double) As Double
        Try
            Dim vReoneracaoPatronal As Double

            ' The exact-year cases are tested before Case Is >, so only years after the last
            ' listed one reach the zero branch.
            Select Case Ano
                Case 2025
                    vReoneracaoPatronal = AliquotaPatronal - (AliquotaPatronal * 25 / 100)
                Case 2026
                    vReoneracaoPatronal = AliquotaPatronal - (AliquotaPatronal * 50 / 100)
                Case 2027
                    vReoneracaoPatronal = AliquotaPatronal - (AliquotaPatronal * 75 / 100)
                Case Is > 2027
                    vReoneracaoPatronal = 0
                Case Else
                    vReoneracaoPatronal = AliquotaPatronal
            End Select

            ' The rate is a percentage and is divided by 100 before it multiplies the base. The
            ' product then goes through TruncaN with 2 as its second argument. For example, a base
            ' of 1234.567 at rate 5 gives 61.72835 before that call.
            RetornaReoneracaoProgressiva = TruncaN(BaseInss * (vReoneracaoPatronal / 100), 2)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The 13th-salary variant has no year graduation: the full rate applies for every year up to
    ''' the last listed one, and 0 applies after it. For example, a base of 2000 at rate 20 gives
    ''' 400 in any year that is not later than the last listed one.
    ''' </summary>
    Public Function RetornaReoneracaoProgressivaDecTerc(ByVal BaseInssD As Double,
                                                 ByVal Ano As Integer,
                                                 ByVal AliquotaPatronal As Double) As Double
        Try
            ' AliquotaPatronal is passed ByVal, so setting it to 0 affects only this calculation.
            If Ano > 2027 Then
                AliquotaPatronal = 0
            End If

            RetornaReoneracaoProgressivaDecTerc = TruncaN(BaseInssD * (AliquotaPatronal / 100), 2)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Walks the encargo view from its current position to EOF. Each row adds an "empresa|obra"
    ''' line to the message, under a single header line, and adds its company code to a comma list.
    ''' The list goes back in CampoValidado and becomes the NOT IN filter for the Sefip update and
    ''' insert. Sucesso is left True, so the message only informs. A company with two works appears
    ''' twice, which NOT IN accepts. The view is left at EOF afterwards.
    ''' </summary>
    Private Function RetornarEmpresaObraComEncargoGerado(ByVal encargo As EmpRhEncObra) As ResultadoExecucao
        Try
            Dim resultado = New ResultadoExecucao With {.Sucesso = True, .Mensagem = "", .CampoValidado = ""}
            Dim queryMsg As New StringBuilder
            Dim empObrasEncargoGerado = ""
            queryMsg.Clear()

            If Not encargo.DefaultView.EOF Then
                queryMsg.AppendLine($"As informações da SEFIP não serão atualizadas no banco de dados para Empresas/Obras com encargos gerados.")
                While Not encargo.DefaultView.EOF
                    ' The company code is read from the EmpProcLot_Enc column, so the view must
                    ' come from a query that selects that column, as ValidarSeExisteEncargoMensal
                    ' does.
                    empObrasEncargoGerado &= encargo.DefaultView.Fields("EmpProcLot_Enc").Value & ","
                    queryMsg.AppendLine($"{encargo.DefaultView.Fields("EmpProcLot_Enc").Value}|{encargo.DefaultView.Fields("ObraProcLot_Enc").Value}")
                    encargo.MoveNext()
                End While
            End If

            ' Left with the length minus one removes the comma that the loop adds after every
            ' code. For example, "3,7," becomes "3,7".
            empObrasEncargoGerado = Left(empObrasEncargoGerado, Len(empObrasEncargoGerado) - 1)
            resultado.Mensagem = queryMsg.ToString
            resultado.CampoValidado = empObrasEncargoGerado

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Coordinates the monthly Sefip maintenance. A zero recolhimento code is replaced by the
    ''' default. Companies with generated encargos are collected from encargo, and a SQL identifier
    ''' expression is built. The existing Sefip rows for the month are updated first, then rows are
    ''' inserted for selected works that still have none. Because the insert runs second, the update
    ''' never touches the rows just created. The returned ResultadoExecucao carries the encargo
    ''' message, or an empty one when encargo is at EOF.
    ''' </summary>
    Public Function IncluirAlterarRegistrosSEFIP(ByVal encargo As EmpRhEncObra,
                                                ByVal codigoRecolhimento As Integer,
                                                ByVal identificador As Byte,
                                                ByVal numArquivoSEFIP As Integer,
                                                ByVal obrasSel As String,
                                                ByVal mesReferencia As Date,
                                                ByVal usuarioAlteracao As String) As ResultadoExecucao

        Dim resultado = New ResultadoExecucao With {.Sucesso = True, .Mensagem = "", .CampoValidado = ""}

        Dim queryIdentificador As String = ""
        Dim empObrasEncargoGerado As String = ""

        If codigoRecolhimento = 0 Then
            codigoRecolhimento = CodigoRecolhimentoDefault
        End If

        ' The view is read from its current position. A caller that has already moved it to EOF
        ' gets no exclusions, and every selected company is updated.
        If Not encargo.DefaultView.EOF Then
            resultado = RetornarEmpresaObraComEncargoGerado(encargo)
            empObrasEncargoGerado = resultado.CampoValidado
        End If

        ' The returned value is SQL text, not a value. It is evaluated per row inside both
        ' statements below, and both join ObraRH, Obras, Empresas and ConfigEmpresas so that any
        ' of the three expressions can resolve.
        queryIdentificador = RetornarQueryIdentificador(codigoRecolhimento, identificador)

        AlterarSEFIP(numArquivoSEFIP, queryIdentificador, codigoRecolhimento, usuarioAlteracao, obrasSel, mesReferencia, empObrasEncargoGerado)
        IncluirRegistrosSEFIP(queryIdentificador, obrasSel, mesReferencia, empObrasEncargoGerado, codigoRecolhimento, usuarioAlteracao, numArquivoSEFIP)

        Return resultado
    End Function

    ''' <summary>
    ''' Returns the selected works that have an ObraRH row and no Sefip row for the month. The LEFT
    ''' JOIN puts the month test in the ON clause and keeps only rows where the joined Mes_Sfp is
    ''' NULL. That holds when no Sefip row for that month exists for the works, or when a joined row
    ''' itself has a NULL month. Companies in empresasComEncargo are left out.
    ''' </summary>
    Private Function ConsultarObrasSemSEFIPGeradaNoMes(ByVal queryIdentificador As String, ByVal obrasSel As String, ByVal mesReferencia As Date, ByVal empresasComEncargo As String) As Obras
        Dim retorno = New Obras

        Dim query As StringBuilder = New StringBuilder()
        With query
            .AppendLine("   SELECT Empresa_obr, Cod_obr, ")
            ' The identifier expression is computed by SQL Server for each works and exposed as
            ' the Identificador column, which IncluirRegistrosSEFIP copies into
            ' IdentificadorGPS_Sfp.
            .AppendLine($"      {queryIdentificador} AS Identificador")
            .AppendLine("   FROM Obras")
            .AppendLine("   INNER JOIN Empresas")
            .AppendLine("       ON Empresas.Codigo_emp = Obras.Empresa_obr")
            .AppendLine("   INNER JOIN (")
            .AppendLine("       SELECT *")
            .AppendLine($"      FROM fn_ListEmpObr('{Replace(obrasSel, "'", "''")}', ',')) EmpObr")
            .AppendLine("           ON EmpObr.Empresa = Obras.Empresa_obr AND EmpObr.Obra = Obras.cod_obr")
            .AppendLine("       INNER JOIN ObraRH")
            .AppendLine("           ON ObraRH.Empresa_Orh = EmpObr.Empresa AND ObraRH.Obra_Orh = EmpObr.Obra")
            .AppendLine("   LEFT JOIN Sefip")
            .AppendLine("       ON Sefip.Obra_Sfp = Obras.cod_obr AND Sefip.Empresa_Sfp = Obras.Empresa_obr")
            .AppendLine($"          AND (Sefip.Mes_Sfp = {FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, mesReferencia))} ")
            .AppendLine("           OR Sefip.Mes_Sfp  IS NULL)")
            ' This join supplies ConfigEmpresas.Valor_cfg, which the CNO identifier expression
            ' reads. Without it, that expression would not compile inside this query.
            .AppendLine("   LEFT JOIN ConfigEmpresas")
            .AppendLine("       ON ConfigEmpresas.CodEmp_cfg = Empresas.Codigo_emp AND ConfigEmpresas.Configuracao_cfg = 'WFolhaCEIEmpresa'")
            .AppendLine("   WHERE Sefip.Mes_Sfp IS NULL")
            ' An empty exclusion list adds no filter, because "NOT IN ( )" is not valid SQL.
            If empresasComEncargo <> "" Then
                .AppendLine($"   AND Empresa_obr NOT IN ( {empresasComEncargo} )")
            End If
        End With

        retorno.LoadFromSqlRepository(query.ToString)

        Return retorno
    End Function

    ''' <summary>
    ''' Runs one INSERT per works returned by ConsultarObrasSemSEFIPGeradaNoMes. The insert stores
    ''' the month's first day, the user and the current time, the file number, the recolhimento code
    ''' and the computed identifier. DesoneracaoFuncPIS is 0, the compensation start and end dates
    ''' are NULL, and every value column is 0. AtualizarValorExcedenteERetTomSEFIP and the
    ''' compensation updates later fill in those values.
    ''' </summary>
    Private Sub IncluirRegistrosSEFIP(ByVal queryIdentificador As String, ByVal obrasSel As String, ByVal mesReferencia As Date, ByVal empresasComEncargo As String,
                                      ByVal codigoRecolhimento As Integer, ByVal usuarioAlteracao As String, ByVal numArquivoSEFIP As Integer)
        Dim obraSemSEFIP As New Obras
        Dim query As New StringBuilder
        obraSemSEFIP = ConsultarObrasSemSEFIPGeradaNoMes(queryIdentificador, obrasSel, mesReferencia, empresasComEncargo)

        ' Each pass reads the current row of obraSemSEFIP and moves forward at the end. When the
        ' query returns nothing, the loop body never runs and no rows are inserted.
        While Not obraSemSEFIP.DefaultView.EOF
            ' The builder is cleared on each pass so that each INSERT stands alone, not appended
            ' to the previous one.
            query.Clear()
            With query
                .AppendLine("   INSERT INTO Sefip (")
                .AppendLine("       Empresa_Sfp,")
                .AppendLine("       Obra_Sfp,")
                .AppendLine("       Mes_Sfp,")
                .AppendLine("       UsrAlt_Sfp,")
                .AppendLine("       DataAlt_Sfp,")
                .AppendLine("       DesoneracaoFuncPIS_Sfp,")
                .AppendLine("       NumArquivo_sfp, ")
                .AppendLine("       CodRec_sfp, ")
                .AppendLine("       IdentificadorGPS_Sfp, ")
                .AppendLine("       DataInicioCom_Sfp, ")
                .AppendLine("       DataFimComp_Sfp, ")
                .AppendLine("       ValCompensacao_Sfp, ")
                .AppendLine("       ValSemFolha_Sfp, ")
                .AppendLine("       ValTerceiros_Sfp, ")
                .AppendLine("       ValProdRural_Sfp, ")
                .AppendLine("       ValProdRuralTerc_Sfp, ")
                .AppendLine("       ValRetTom_Sfp, ")
                .AppendLine("       ValCoopTrab_Sfp, ")
                .AppendLine("       ValRetTomSefip_Sfp, ")
                .AppendLine("       ValExcedente_Sfp, ")
                .AppendLine("       ValDesoneracao_Sfp ")
                .AppendLine("   ) VALUES ( ")
                .AppendLine($"{obraSemSEFIP.Empresa_obr} ,")
                .AppendLine($"'{obraSemSEFIP.Cod_obr}',")
                ' The month is stored as its first day, the same key that
                ' ConsultarObrasSemSEFIPGeradaNoMes and AlterarSEFIP compare with.
                .AppendLine($"{FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, mesReferencia))}, ")
                .AppendLine($"'{Replace(usuarioAlteracao, "'", "''")}' ,")
                ' The second argument True to FormatarDataBD is used for the audit timestamps in
                ' this file, while month keys use the one-argument form.
                .AppendLine($"{FormatarDataBD(Now(), True)} ,")
                .AppendLine($"0,")
                .AppendLine($"{numArquivoSEFIP}, ")
                .AppendLine($" {codigoRecolhimento},")

                ' An empty identifier is stored as NULL, not as an empty string, so readers can
                ' test IdentificadorGPS_Sfp with IS NULL.
                If String.IsNullOrEmpty(obraSemSEFIP.DefaultView.Fields("Identificador").Value) Then
                    .AppendLine($" NULL, ")
                Else
                    .AppendLine($"'{obraSemSEFIP.DefaultView.Fields("Identificador").Value}', ")
                End If

                .AppendLine($" NULL, ")
                .AppendLine($" NULL, ")
                .AppendLine($" 0,")
                .AppendLine($" 0,")
                .AppendLine($" 0,")
                .AppendLine($" 0,")
                .AppendLine($" 0,")
                .AppendLine($" 0,")
                .AppendLine($" 0,")
                .AppendLine($" 0,")
                .AppendLine($" 0,")
                .AppendLine($" 0")
                .AppendLine($" )")
            End With

            Cnuau.Execute(query.ToString)

            obraSemSEFIP.MoveNext()
        End While
    End Sub

    ''' <summary>
    ''' Inserts a Sefip row holding only a compensation value for the given company, works and
    ''' month, with the other listed values set to 0. Columns that are not listed take the table's
    ''' defaults. The month comes from mesReferencia as given, normalized to its first day, so a
    ''' caller that wants the next month must pass a date inside it. The method does not check for
    ''' an existing row for that month.
    ''' </summary>
    Public Sub IncluirCompensacaoSEFIPMesSeguinte(ByVal empresa As Integer, obra As String, mesReferencia As Date, valorCompensacao As Double, usuarioAlteracao As String)
        Dim query = New StringBuilder()

        query.Clear()

        With query
            .AppendLine("   INSERT INTO Sefip (")
            .AppendLine("       Empresa_Sfp,")
            .AppendLine("       Obra_Sfp,")
            .AppendLine("       Mes_Sfp,")
            .AppendLine("       DesoneracaoFuncPIS_Sfp,")
            .AppendLine("       ValRetTom_Sfp, ")
            .AppendLine("       ValRetTomSefip_Sfp, ")
            .AppendLine("       ValExcedente_Sfp, ")
            .AppendLine("       ValCompensacao_Sfp, ")
            .AppendLine("       UsrAlt_Sfp, ")
            .AppendLine("       DataAlt_Sfp ")
            .AppendLine("   ) VALUES ( ")
            .AppendLine($"{empresa} ,")
            .AppendLine($"'{Replace(obra, "'", "''")}',")
            .AppendLine($"{FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, mesReferencia))}, ")
            .AppendLine($"0,")
            .AppendLine($"0,")
            .AppendLine($"0,")
            .AppendLine($"0,")
            ' Str always writes a period as the decimal separator whatever the current culture,
            ' and adds a leading space for non-negative numbers. For example, 1234.5 becomes "
            ' 1234.5", which SQL Server reads as a number.
            .AppendLine($" {Str(valorCompensacao)},")
            .AppendLine($"'{Replace(usuarioAlteracao, "'", "''")}' ,")
            .AppendLine($"{FormatarDataBD(Now(), True)} ")
            .AppendLine(" )")
        End With

        Cnuau.Execute(query.ToString)
    End Sub

    ''' <summary>
    ''' Refreshes the file number, identifier, recolhimento code, DesoneracaoFuncPIS flag and audit
    ''' columns on the existing Sefip rows of the month for the selected works. The inner joins
    ''' restrict the update to pairs that exist in fn_ListEmpObr, Empresas, Obras and ObraRH.
    ''' Companies in empresasComEncargo are left untouched.
    ''' </summary>
    Private Sub AlterarSEFIP(ByVal numArquivoSEFIP As Integer, ByVal queryIdentificador As String, ByVal codigoRecolhimento As Integer,
                             ByVal usuarioAlteracao As String, ByVal obrasSel As String, ByVal mesReferencia As Date, ByVal empresasComEncargo As String)
        Dim queryUpdate As New StringBuilder

        queryUpdate.AppendLine($" UPDATE SEFIP SET NumArquivo_Sfp = {numArquivoSEFIP} , ")
        ' The identifier is an expression, not a literal, so every updated row gets its own value
        ' from its joined ObraRH, Obras, Empresas and ConfigEmpresas rows.
        queryUpdate.AppendLine($"     IdentificadorGPS_Sfp =  {queryIdentificador} , ")
        queryUpdate.AppendLine($"     CodRec_sfp = {codigoRecolhimento} ,")
        queryUpdate.AppendLine($"      DesoneracaoFuncPIS_Sfp = 0,")
        queryUpdate.AppendLine($"     UsrAlt_Sfp = '{Replace(usuarioAlteracao, "'", "''")}',")
        queryUpdate.AppendLine($"     DataAlt_Sfp = {FormatarDataBD(Now(), True)}")
        queryUpdate.AppendLine("  FROM Sefip ")
        queryUpdate.AppendLine("      INNER JOIN (")
        queryUpdate.AppendLine("          SELECT *")
        queryUpdate.AppendLine($"          FROM fn_ListEmpObr('{Replace(obrasSel, "'", "''")}', ',')) EmpObr")
        queryUpdate.AppendLine("      ON EmpObr.Empresa = SEFIP.Empresa_Sfp AND EmpObr.Obra = SEFIP.Obra_Sfp")
        queryUpdate.AppendLine("    INNER JOIN Empresas ")
        queryUpdate.AppendLine("       ON Empresas.Codigo_emp = EmpObr.Empresa ")
        queryUpdate.AppendLine("    INNER JOIN Obras ")
        queryUpdate.AppendLine("       ON EmpObr.Empresa = Obras.Empresa_obr AND Obras.cod_obr = EmpObr.Obra ")
        queryUpdate.AppendLine("    INNER JOIN ObraRH ")
        queryUpdate.AppendLine("       ON ObraRH.Empresa_Orh = EmpObr.Empresa AND ObraRH.Obra_Orh = EmpObr.Obra ")
        queryUpdate.AppendLine("    LEFT JOIN ConfigEmpresas ")
        queryUpdate.AppendLine("       ON ConfigEmpresas.CodEmp_cfg = Empresas.Codigo_emp AND ConfigEmpresas.Configuracao_cfg = 'WFolhaCEIEmpresa'")
        ' Mes_Sfp is compared with the month's first day, matching how IncluirRegistrosSEFIP
        ' stores it.
        queryUpdate.AppendLine($" WHERE Mes_Sfp = {FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, mesReferencia))}")
        If empresasComEncargo <> "" Then
            queryUpdate.AppendLine($"     AND Empresa_Sfp NOT IN ( {empresasComEncargo}) ")

        End If

        Cnuau.Execute(queryUpdate.ToString)
    End Sub

    ''' <summary>
    ''' Sets the excess value and the SEFIP retention value of one Sefip row. Mes_Sfp is compared
    ''' with mesReferencia exactly as passed, without moving it to the month's first day. The caller
    ''' must therefore pass the stored first-of-month date; a date on the 15th, for example, matches
    ''' no row and nothing changes.
    ''' </summary>
    Public Sub AtualizarValorExcedenteERetTomSEFIP(ByVal valorExcedente As Double, ByVal valorRetSEFIP As Double, ByVal usuarioAlteracao As String,
                                                   ByVal empresa As Integer, ByVal obra As String, ByVal mesReferencia As Date)
        Dim queryUpdate As New StringBuilder

        With queryUpdate
            .AppendLine("UPDATE SEFIP SET")
            .AppendLine($"    ValExcedente_Sfp = {Str(valorExcedente)},")
            .AppendLine($"    ValRetTomSefip_Sfp = {Str(valorRetSEFIP)},")
            .AppendLine($"    UsrAlt_Sfp = '{Replace(usuarioAlteracao, "'", "''")}',")
            .AppendLine($"    DataAlt_Sfp = {FormatarDataBD(Now(), True)}")
            .AppendLine($"WHERE Empresa_Sfp = {empresa}")
            .AppendLine($"    AND Obra_Sfp = '{Replace(obra, "'", "''")}'")
            .AppendLine($"    AND Mes_Sfp = {FormatarDataBD(mesReferencia)}")
        End With

        Cnuau.Execute(queryUpdate.ToString)
    End Sub

    ''' <summary>
    ''' Same as AtualizarValorExcedenteERetTomSEFIP, but also sets ValCompensacao_Sfp. The same
    ''' precondition applies: mesReferencia must already be the first day of the month, or no row
    ''' matches.
    ''' </summary>
    Public Sub AtualizarValorExcedenteRetTomCompensacaoSEFIP(ByVal valorExcedente As Double, ByVal valorRetSEFIP As Double, ByVal valorCompensacao As Double, ByVal usuarioAlteracao As String,
                                                   ByVal empresa As Integer, ByVal obra As String, ByVal mesReferencia As Date)
        Dim queryUpdate As New StringBuilder

        With queryUpdate
            .AppendLine("UPDATE SEFIP SET")
            .AppendLine($"    ValExcedente_Sfp = {Str(valorExcedente)},")
            .AppendLine($"    ValRetTomSefip_Sfp = {Str(valorRetSEFIP)},")
            .AppendLine($"    ValCompensacao_Sfp = {Str(valorCompensacao)},")
            .AppendLine($"    UsrAlt_Sfp = '{Replace(usuarioAlteracao, "'", "''")}',")
            .AppendLine($"    DataAlt_Sfp = {FormatarDataBD(Now(), True)}")
            .AppendLine($"WHERE Empresa_Sfp = {empresa}")
            .AppendLine($"    AND Obra_Sfp = '{Replace(obra, "'", "''")}'")
            .AppendLine($"    AND Mes_Sfp = {FormatarDataBD(mesReferencia)}")
        End With

        Cnuau.Execute(queryUpdate.ToString)

    End Sub

    ''' <summary>
    ''' Returns a SQL CASE expression, not a value, and the caller's query must expose the columns
    ''' it uses. The default recolhimento code is tested first, so with that code the identificador
    ''' argument is ignored.
    ''' </summary>
    Private Function RetornarQueryIdentificador(ByVal codigoRecolhimento As Integer, ByVal identificador As Byte) As String
        'Em outros casos (Encargos GPS e FGTS) o Identificador GPS será de acordo o codigo de identificador
        Dim queryIdentificador = New StringBuilder

        ' With the default code: a non-zero Tomador_Orh takes CnpjCei_Orh; otherwise the works CEI
        ' is used when it is non-empty; otherwise the company CGC. Requires ObraRH, Obras and
        ' Empresas in scope.
        If codigoRecolhimento = CodigoRecolhimentoDefault Then
            With queryIdentificador
                .AppendLine("  CASE WHEN Tomador_orh <> 0 THEN CnpjCei_Orh ELSE ")
                .AppendLine("      CASE WHEN Tomador_Orh = 0 AND (Obras.CEI_obr IS NOT NULL AND Obras.CEI_obr <> '') THEN CEI_obr ELSE")
                .AppendLine("          CASE WHEN Tomador_Orh = 0 AND (Obras.CEI_obr IS NULL OR Obras.CEI_obr = '') THEN CGC_emp ")
                .AppendLine("          END")
                .AppendLine("      END")
                .AppendLine("  END")
            End With
        ElseIf identificador = EnTipoIdentificador.CNO.GetHashCode Then
            With queryIdentificador
                ' With CNO: the company's WFolhaCEIEmpresa configuration value is used when
                ' ConfigEmpresas has a non-empty one; otherwise the CGC. A company with no config
                ' row gets NULL from the LEFT JOIN, which ISNULL turns into '' and so into the
                ' CGC.
                .AppendLine("  CASE ISNULL(ConfigEmpresas.Valor_cfg,'') WHEN '' THEN Empresas.CGC_emp ELSE ConfigEmpresas.Valor_cfg END ")
            End With
        Else
            With queryIdentificador
                ' Any other identificador value, CNPJ included, always yields the company CGC.
                .AppendLine(" Empresas.CGC_emp ")
            End With
        End If

        Return queryIdentificador.ToString
    End Function


    ''' <summary>
    ''' Returns True when at least one selected company has DtSEFIPAlocacao_empes on or before the
    ''' competence date. Companies whose date is NULL never satisfy the &lt;= test. competencia is a
    ''' string turned into a date by CDate, so its format must suit the current culture.
    ''' </summary>
    Private Function GeraDesoneracaoPorAlocacao(competencia As String, empObraSel As String) As Boolean
        'verifica se há data de inicio de desonero para  empresa/obra selecionada
        'e retorna True o False
        Dim sqlDtDesoneracao As New StringBuilder
        Dim repEsoc = New EmpresaESocial()

        sqlDtDesoneracao.AppendLine($"    SELECT DtSEFIPAlocacao_empes FROM empresaesocial
                              INNER JOIN (SELECT * FROM fn_ListEmpObr('{Replace(empObraSel, "'", "''")}', ',')) EmpObr
                                  ON empresaesocial.Empresa_empes = EmpObr.Empresa
                              WHERE DtSEFIPAlocacao_empes <= {FormatarDataBD(CDate(competencia))}")

        repEsoc.LoadFromSqlRepository(sqlDtDesoneracao.ToString)

        ' RowCount counts the matching companies, so any positive count means True, whatever the
        ' number of rows.
        Return (repEsoc.RowCount > 0)
    End Function

    ''' <summary>
    ''' Returns SQL text for a one-row summary over a caller-named item table; the method runs
    ''' nothing itself. The text nets the INSS base per employee and calculation type, then adds up
    ''' only the positive nets. The same is done for the 13th base (INSS_PD 'D'), and the highest
    ''' PorcINSSEmp_erh of the companies involved is returned.
    ''' </summary>
    Private Function DesoneracaoRetornarValorPorAlocacao(empObras As String, tabTmpItensRubrica As String) As String

        Dim query As String
        Dim proventoDesconto As GerProventoDesconto = New GerProventoDesconto

        ' The outer SUM drops negative nets, so one employee's negative base does not reduce
        ' another's. For example, nets of 3000 and -200 give ValorTribInss 3000, not 2800. ISNULL
        ' turns an empty set into 0.
        query = "SELECT  ISNULL(SUM(CASE WHEN ValorTribInss > 0 THEN ValorTribInss ELSE 0 END), 0) AS ValorTribInss
       , ISNULL(SUM(CASE WHEN ValorTribInssD > 0 THEN ValorTribInssD ELSE 0 END), 0) AS ValorTribInssD
       , ISNULL(MAX(PorcINSSEmp_erh), 0) AS PorcINSSEmp_erh
    FROM (
       SELECT NumCap, TpCalculo
             ,SUM(ValorTribINSSCredito) - SUM(ValorTribINSSDebito) - SUM(BaseIsencaoPatronalMaternidade) AS ValorTribInss
             ,SUM(ValorTribINSSDCredito)- SUM(ValorTribINSSDDebito) - SUM(BaseIsencaoPatronalMaternidadeD) AS ValorTribInssD
             ,PorcINSSEmp_erh
"

        ' The innermost level splits item values by INSS flag and credit/debit type. 'S' and 'F'
        ' items feed the main base, and 'D' items feed the 13th base. Items with codes from
        ' GetEventosFixos(79) also build the maternity exemption base: positive for 'P' items and
        ' negative for 'D' items. That base is subtracted when the middle level nets each
        ' employee.
        query += " FROM (
                SELECT NumCap, TpCalculo
                       ,CASE WHEN INSS_PD IN ('S', 'F') AND Tipo_PD = 'P'
                             THEN SUM(VALOR) ELSE 0 END ValorTribINSSCredito
                       ,CASE WHEN INSS_PD IN ('S', 'F') AND Tipo_PD = 'D'
                             THEN SUM(VALOR) ELSE 0 END ValorTribINSSDebito
                       ,CASE WHEN INSS_PD IN ('D') AND Tipo_PD = 'P'
                             THEN SUM(VALOR) ELSE 0 END ValorTribINSSDCredito
                       ,CASE WHEN INSS_PD IN ('D') AND Tipo_PD = 'D'
                             THEN SUM(VALOR) ELSE 0 END ValorTribINSSDDebito
                       ,CASE WHEN INSS_PD IN ('S') AND CodProvDesc IN (" & proventoDesconto.GetEventosFixos(79) & ")
                             THEN CASE WHEN Tipo_PD = 'P' THEN SUM(VALOR) ELSE (SUM(VALOR) * -1) END ELSE 0 END BaseIsencaoPatronalMaternidade
                       ,CASE WHEN INSS_PD IN ('D') AND CodProvDesc IN (" & proventoDesconto.GetEventosFixos(79) & ")
                             THEN CASE WHEN Tipo_PD = 'P' THEN SUM(VALOR) ELSE (SUM(VALOR) * -1) END ELSE 0 END BaseIsencaoPatronalMaternidadeD
                       ,PorcINSSEmp_erh
                  FROM " & tabTmpItensRubrica & "
            INNER JOIN (SELECT * FROM fn_ListEmpObr('" & Replace(empObras, "'", "''") & "', ',')) EmpObr
                    ON " & tabTmpItensRubrica & ".Empresa     = EmpObr.Empresa
                   AND " & tabTmpItensRubrica & ".Obra        = EmpObr.Obra
            INNER JOIN EmpRH
                    ON EmpObr.Empresa = EmpRH.Empresa_erh
            INNER JOIN CapacitacaoRH
                    ON " & tabTmpItensRubrica & ".numCap      = Num_CapRH
                   AND (OptFGTS_CapRh <> 0 OR TipoSal_CapRh = 8 OR TipoSal_CapRh = 9)
              GROUP BY NumCap, TpCalculo, INSS_PD, Tipo_PD, PorcINSSEmp_erh, CodProvDesc
           ) AS TAB
       GROUP BY NumCap, TpCalculo, PorcINSSEmp_erh
    ) AS TAB
    "

        Return query
    End Function

    ''' <summary>
    ''' Fills strNomeTabela with one row per payroll item, copying header values onto each item row.
    ''' The table must already exist with the columns listed in strInser, as the non-allocation
    ''' layout of CriarTabelaTemporaria defines. Up to five INSERT…SELECT statements run in a fixed
    ''' order: CalculoMes (CM), Calculo (C), DecimoTerceiro (DT), AdiantamentoQuinz (AQ) and
    ''' Rescisao (R). When blnSenha is False, item codes 700 to 799 are left out of every source.
    ''' The function returns True once all statements have run; any SQL error propagates instead.
    ''' </summary>
    Public Function SEFIPPreencheTabTempCalculosFunc(strNomeTabela As String, dtmDataFolha As Date, blnFolhaRes As Boolean, blnFolhaResComp As Boolean, blnSenha As Boolean, Optional blnFolhaSEFIPMensal As Integer = 0) As Boolean

        Dim strSQL As String
        Dim strInser As String
        Dim strSelect As String
        Dim dtmIniMesAtual As Date
        Dim dtmFimMesAtual As Date
        Dim objProventoDesconto As New EnProventoDesconto
        Dim objProvDesc As New GerProventoDesconto

        ' The month's first and last days are used only by the termination block, which selects by
        ' DataSefip_Res range. The other blocks match dtmDataFolha exactly.
        dtmIniMesAtual = RetornaInicioFimMes(TipoDataRetorno.InicioMes, dtmDataFolha)
        dtmFimMesAtual = RetornaInicioFimMes(TipoDataRetorno.FinalMes, dtmDataFolha)

        ' Every SELECT below maps onto this column list by position, not by alias. A column added
        ' here needs a value at the same position in all five selects, or the INSERT fails or puts
        ' values in the wrong columns.
        strInser = " INSERT INTO " & strNomeTabela & " (
 Empresa_temp , Obra_temp, NumCapRH_Temp , DataFolha_temp 
, CodProvDesc_Temp , CredDeb_Temp , Valor_Temp , Qtde_Temp , TipoCalc_Temp , Tipo_Temp 
, Rescisao_Temp , Folha13_Temp , QtdeHora_Temp , OptFGTS_Temp 
, ValorBruto_Temp , ValorLiquido_Temp , ValorProvento_Temp , ValorDesconto_Temp 
, PorcAliqInss_Temp , ValorTribInss_Temp, ValorTribInssF_Temp , ValorTribInssD_Temp 
, PorcAliqIrrf_Temp , ValorTribIrrf_Temp , ValorTribIrrfF_Temp , ValorTribIrrfD_Temp 
, BaseBrutaIRRFDifFerias_Temp, VlrDedIRRFPensaoDifFerias_Temp, DifInssFerias_Temp  
, ValorTribFgts_Temp , ValorFgts_Temp , ValorFgtsD_Temp, ValorTribFgtsD_Temp , ValorSalFamilia_Temp 
, ValorTribFGTS8_Temp , ValorFGTS8_Temp , ValorTribFGTSD8_Temp , ValorFGTSD8_Temp 
, ValorTribFGTS2_Temp , ValorFGTS2_Temp , ValorTribFGTSD2_Temp , ValorFGTSD2_Temp 
, CodSitF_Temp , NumCotaSalFam_Temp , NumFalta_Temp , ValorDepIrrf_Temp , ValorDespMedIrrf_Temp 
, QtdeHExtra_Temp , ValorRemuneracao_Temp , CEIObra_Temp , QtdeRemuneracao_Temp 
, ValorC_Temp , ValorD_Temp , ContVale_Temp , DecTercIsolado_Temp, ValorSalMaternidade_Temp, Estagiario_Temp
, BaseIsencaoPatronalMaternidade_Temp, ValorTribInssRPA_Temp, ValorInssSegurado_Temp, ValorFGTSAnt_Temp) 
"
        ' CM rows come from CalculoMes, with Rescisao 0 and Folha13 0. Each item appears once, in
        ' the credit or the debit branch of the derived table, with its value in ValorC_Temp or
        ' ValorD_Temp.
        strSelect = " SELECT Empresa_CalM , Obra_CalM, NumCapRH_CalM, DataFolha_CalM 
 , CodProvDesc_PDCM, CredDeb_PDCM, Valor_PDCM, Qtde_PDCM, TipoCalc_PDCM, 'CM' AS TIPO
 , 0 AS RESCISAO, 0 AS FOLHA_13, QtdeHora_CalM , CRH.OptFGTS_Caprh 
"
        strSelect = strSelect & " , ISNULL(ValSalBase_CalM,0) AS ValorBruto_CalM , ISNULL(ValorLiquido_CalM,0) AS ValorLiquido_CalM 
"
        ' FGTS is routed by OptFGTS_Caprh: 1 copies the FGTS values into the FGTS8 columns, and
        ' any value above 1 copies them into the FGTS2 columns. 0 leaves both at zero.
        ' Salário-maternidade adds codes from GetEventosFixos(22) and subtracts the single code
        ' from GetEventosFixos(25).
        strSelect = strSelect & " , ISNULL(ValorProvento_CalM,0) AS ValorProvento_CalM , ISNULL(ValorDesconto_CalM,0) AS ValorDesconto_CalM 
 , ISNULL(PorcAliqInss_CalM,0) AS PorcAliqInss_CalM , ISNULL(ValorTribInss_CalM,0) AS ValorTribInss_CalM
 , ISNULL(ValorTribInssF_CalM,0) AS ValorTribInssF_CalM , ISNULL(ValorTribInssD_CalM,0) AS ValorTribInssD_CalM 
 , ISNULL(PorcAliqIRRF_CalM,0) AS PorcAliqIRRF_CalM , ISNULL(ValorTribIRRF_CalM,0) AS ValorTribIRRF_CalM 
 , ISNULL(ValorTribIRRFF_CalM,0) AS ValorTribIRRFF_CalM , ISNULL(ValorTribIRRFD_CalM,0) AS ValorTribIRRFD_CalM 
 , ISNULL(BaseBrutaIRRFDifFerias_CalM,0) AS BaseBrutaIRRFDifFerias_CalM , ISNULL(VlrDedIRRFPensaoDifFerias_CalM, 0) AS VlrDedIRRFPensaoDifFerias_CalM 
 , CASE WHEN CodProvDesc_PDCM = " & objProventoDesconto.DifInssFerias.Codigo & " THEN VALOR_PDCM ELSE 0 END AS DifInssFerias_Temp 
 , ISNULL(ValorTribFGTS_CalM,0) AS ValorTribFGTS_CalM , ISNULL(ValorFGTS_CalM,0) AS ValorFGTS_CalM 
 , ISNULL(ValorFGTSD_CalM,0) AS ValFGTSD_CalM, ISNULL(ValorTribFGTSD_CalM,0) AS ValorTribFGTSD_CalM 
 , CASE WHEN CodProvDesc_PDCM IN (" & objProvDesc.GetEventosFixos(21) & ") THEN (VALOR_PDCM ) ELSE 0  END AS ValorSalFamilia
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ISNULL(ValorTribFGTS_CalM,0) ELSE 0 END AS ValorTribFGTS8 
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ISNULL(ValorFGTS_CalM,0) ELSE 0 END AS ValorFGTS8 
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ISNULL(ValorTribFGTSD_CalM,0) ELSE 0 END AS ValorTribFGTSD8
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ISNULL(ValorFGTSD_CalM,0) ELSE 0 END AS ValorFGTSD8 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ISNULL(ValorTribFGTS_CalM,0) ELSE 0 END AS ValorTribFGTS2 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ISNULL(ValorFGTS_CalM,0) ELSE 0 END AS ValorFGTS2 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ISNULL(ValorTribFGTSD_CalM,0) ELSE 0 END AS ValorTribFGTSD2
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ISNULL(ValorFGTSD_CalM,0) ELSE 0 END AS ValorFGTSD2 
 , CodSitF_CalM , NumCotaSalFam_CalM , NumFalta_CalM , ISNULL(ValorDepIRRF_CalM,0) AS ValorDepIRRF_CalM , ISNULL(ValorDespMedIRRF_CalM,0) AS ValorDespMedIRRF_CalM 
 , QtdeHExtra_CalM , ISNULL(ValorRemuneracao_CalM,0) AS ValorRemuneracao_CalM , CEIObra_CalM , QtdeRemuneracao_CalM 
 , ValorC_Temp, ValorD_Temp, ContVale_Temp, DecTercIsolado_Temp, CASE WHEN CodProvDesc_PDCM IN (" & objProvDesc.GetEventosFixos(22) & ") THEN VALOR_PDCM ELSE CASE WHEN CodProvDesc_PDCM = " & objProvDesc.GetEventosFixos(25) & " THEN (VALOR_PDCM  * -1) ELSE 0 END END AS ValorSalMaternidade, Estagiario_CapRH 
 , CASE WHEN INSS_PD = 'S' AND CodProvDesc_PDCM IN (" & objProvDesc.GetEventosFixos(79) & ") THEN CASE WHEN CredDeb_PDCM = 'C' THEN VALOR_PDCM ELSE (VALOR_PDCM  * -1) END ELSE 0 END AS BaseIsencaoPatronalMaternidade 
 , CASE WHEN CodProvDesc_PDCM = 969 THEN VALOR_PDCM ELSE 0 END AS ValorTribInssRPA, ValorInssSegurado 
 , ISNULL (ValorFGTSAnt_Res, 0) AS ValorFGTSAnt_Res 
"
        ' The derived table is a UNION ALL of a credit branch and a debit branch over the same
        ' LEFT JOIN. The credit branch puts the item value in ValorC_Temp with ValorInssSegurado
        ' 0. The debit branch puts it in ValorD_Temp and may set ValorInssSegurado.
        strSQL = strSelect & " FROM ( 
       SELECT      CalculoMes.*, CodProvDesc_PDCM, CredDeb_PDCM, Valor_PDCM, Qtde_PDCM, TipoCalc_PDCM, VwProvDescCalcMes.Valor_PDCM AS ValorC_Temp, 0 AS ValorD_Temp 
 , CASE VwProvDescCalcMes.CodProvDesc_PDCM WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp
                , CASE MONTH(DataFolha_CalM) WHEN 12 THEN (CASE VwProvDescCalcMes.CodProvDesc_PDCM WHEN 911 THEN 1 ELSE 0 END) ELSE 0 END AS DecTercIsolado_Temp, 0 AS ValorInssSegurado, VwProvDescCalcMes.Inss_PD 
 FROM CalculoMes 
LEFT JOIN VwProvDescCalcMes
       ON NumCapRH_PDCM = CalculoMes.NumCapRH_CalM   
      AND DataFolha_PDCM = CalculoMes.DataFolha_CalM 
"
        strSQL = strSQL & "       WHERE (DataFolha_CalM IS NOT null) 
"

        ' The NumCapRH_PDCM IS NULL test keeps payroll headers that have no items, so employees
        ' without items still get a row.
        strSQL = strSQL & "          AND ((VwProvDescCalcMes.NumCapRH_PDCM IS NULL OR (VwProvDescCalcMes.NumCapRH_PDCM is not null AND VwProvDescCalcMes.CredDeb_PDCM = 'C'
"
        ' When blnSenha is False, codes 700 to 799 are left out. The same test recurs in each
        ' branch of every source below.
        If Not blnSenha Then
            strSQL = strSQL & " AND NOT VwProvDescCalcMes.CodProvDesc_PDCM BETWEEN 700 AND 799
"
        End If

        ' This OR sits outside the credit and 700–799 conditions. An item with the
        ' RemuneracaoDiasAfastamentoCovid19 code therefore passes this branch whatever its CredDeb
        ' value, even when blnSenha is False.
        strSQL = strSQL & "       ))OR VwProvDescCalcMes.CodProvDesc_PDCM = " & objProventoDesconto.RemuneracaoDiasAfastamentoCovid19.Codigo & ")
"

        ' In the debit branch, ValorInssSegurado takes the item value when VerbaInss_PD is 0 and
        ' the code is outside the listed fixed events and literal codes. Otherwise it is 0.
        strSQL = strSQL & " UNION ALL 
       SELECT CalculoMes.*,CodProvDesc_PDCM, CredDeb_PDCM, Valor_PDCM, Qtde_PDCM, TipoCalc_PDCM, 0 AS ValorC_Temp , VwProvDescCalcMes.Valor_PDCM AS ValorD_Temp
          , CASE VwProvDescCalcMes.CodProvDesc_PDCM WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp 
          , CASE MONTH(DataFolha_CalM) WHEN 12 THEN (CASE VwProvDescCalcMes.CodProvDesc_PDCM WHEN 911 THEN 1 ELSE 0 END) ELSE 0 END AS DecTercIsolado_Temp 
          , CASE WHEN VwProvDescCalcMes.CodProvDesc_PDCM NOT IN (" & objProvDesc.GetEventosFixos(22) & " , " & objProvDesc.GetEventosFixos(26) & " , " & objProvDesc.GetEventosFixos(21) & ", " & objProvDesc.GetEventosFixos(24) & ", " & objProvDesc.GetEventosFixos(27) & ", 108, " & objProvDesc.GetEventosFixos(25) & ", 282, 911) 
                      AND VwProvDescCalcMes.VerbaInss_PD = 0 THEN VwProvDescCalcMes.VALOR_PDCM ELSE 0 END AS ValorInssSegurado, VwProvDescCalcMes.Inss_PD 
 FROM CalculoMes 
LEFT JOIN VwProvDescCalcMes
       ON NumCapRH_PDCM = CalculoMes.NumCapRH_CalM   
      AND DataFolha_PDCM = CalculoMes.DataFolha_CalM 
"
        strSQL = strSQL & " WHERE (DataFolha_CalM IS NOT Null) 
"
        strSQL = strSQL & "    AND (VwProvDescCalcMes.NumCapRH_PDCM IS NULL OR (VwProvDescCalcMes.NumCapRH_PDCM is not null AND VwProvDescCalcMes.CredDeb_PDCM = 'D'
"
        If Not blnSenha Then
            strSQL = strSQL & " AND NOT VwProvDescCalcMes.CodProvDesc_PDCM BETWEEN 700 AND 799
"
        End If
        strSQL = strSQL & " ))
"
        ' The inner join with CapacitacaoRH supplies OptFGTS_Caprh, Estagiario_CapRH and the FGTS
        ' routing, so items of an employee with no CapacitacaoRH row are dropped.
        strSQL = strSQL & " ) AS TAB INNER JOIN CapacitacaoRH CRH ON CRH.Num_CapRH = NumCapRH_CalM
"

        ' The LEFT JOIN adds the 0/1 flag from SefipRetornarSQLRescisaoProximoMes. Employees with
        ' no qualifying termination get NULL, and ISNULL turns it into 0 in ValorFGTSAnt_Res.
        strSQL = strSQL & " LEFT JOIN ( " & SefipRetornarSQLRescisaoProximoMes(dtmDataFolha) & " ) AS FGTSResProxMes 
 ON FGTSResProxMes.NumCapRH_Res = CRH.Num_CapRH "

        ' DataFolha_CalM must equal dtmDataFolha itself, so the caller has to pass the exact
        ' payroll date stored in CalculoMes.
        strSQL = strSQL & " WHERE TAB.DataFolha_CalM = " & FormatarDataBD(dtmDataFolha) & vbNewLine

        strSQL = strInser & strSQL

        ' The CM insert runs before the rest; the later blocks add to the same table and do not
        ' clear it.
        Cnuau.Execute(strSQL)

        ' The C block mirrors the CM block over Calculo and VwProvDescCalc and tags rows 'C'.
        ' SEFIPRetornarSQLTabTempCalculosFunc uses those rows for both the monthly and the
        ' vacation selections.
        strSelect = " SELECT Empresa_Cal , Obra_Cal, NumCapRH_Cal , DataFolha_Cal 
 , CodProvDesc_PDC, CredDeb_PDC, Valor_PDC, Qtde_PDC, TipoCalc_PDC, 'C' AS TIPO
 , 0 AS RESCISAO, 0 AS FOLHA_13, QtdeHora_Cal , CRH.OptFGTS_Caprh 
"
        strSelect = strSelect & " , ISNULL(ValSalBase_Cal,0) AS ValBruto_Cal , ISNULL(ValLiquido_Cal, 0) AS ValLiquido_Cal 
"
        strSelect = strSelect & " , ISNULL(ValProvento_Cal,0) AS ValProvento_Cal , ISNULL(ValDesconto_Cal,0) AS ValDesconto_Cal 
 , ISNULL(PorcAliqInss_Cal,0) AS PorcAliqInss_Cal , ISNULL(ValTribInss_Cal,0) AS ValTribInss_Cal 
 , ISNULL(ValTribInssF_Cal,0) AS ValTribInssF_Cal , ISNULL(ValTribInssD_Cal,0) AS ValTribInssD_Cal 
 , ISNULL(PorcAliqIRRF_Cal,0) AS PorcAliqIRRF_Cal , ISNULL(ValTribIRRF_Cal,0) AS ValTribIRRF_Cal 
 , ISNULL(ValTribIRRFF_Cal,0) AS ValTribIRRFF_Cal , ISNULL(ValTribIRRFD_Cal,0) AS ValTribIRRFD_Cal  
 , ISNULL(BaseBrutaIRRFDifFerias_Cal,0) AS BaseBrutaIRRFDifFerias_Cal, ISNULL(VlrDedIRRFPensaoDifFerias_Cal,0) AS VlrDedIRRFPensaoDifFerias_Cal  
 , CASE WHEN CodProvDesc_PDC = " & objProventoDesconto.DifInssFerias.Codigo & " THEN VALOR_PDC ELSE 0 END AS DifInssFerias_Temp 
 , ISNULL(ValTribFGTS_Cal,0) AS ValTribFGTS_Cal , ISNULL(ValFGTS_Cal,0) AS ValFGTS_Cal 
 , ISNULL(ValFGTSD_Cal,0) AS ValFGTSD_Cal, ISNULL(ValTribFGTSD_Cal, 0) AS ValTribFGTSD_Cal 
 , CASE WHEN CodProvDesc_PDC IN (" & objProvDesc.GetEventosFixos(21) & ") THEN (VALOR_PDC ) ELSE 0 END AS ValorSalFamilia
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ISNULL(ValTribFGTS_Cal,0) ELSE 0 END AS ValorTribFGTS8 
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ISNULL(ValFGTS_Cal,0) ELSE 0 END AS ValorFGTS8 
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ISNULL(ValTribFGTSD_Cal,0) ELSE 0 END AS ValorTribFGTSD8 
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ISNULL(ValFGTSD_Cal,0) ELSE 0 END  AS ValorFGTSD8 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ISNULL(ValTribFGTS_Cal,0) ELSE 0 END AS ValorTribFGTS2 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ISNULL(ValFGTS_Cal,0) ELSE 0 END AS ValorFGTS2 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ISNULL(ValTribFGTSD_Cal,0) ELSE 0 END AS ValorTribFGTSD2 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ISNULL(ValFGTSD_Cal,0) ELSE 0 END AS ValorFGTSD2 
 , CodSitF_Cal , NumCotaSalFam_Cal , NumFalta_Cal, ISNULL(ValDepIRRF_Cal,0) AS ValDepIRRF_Cal , ISNULL(ValDespMedIRRF_Cal,0) AS ValDespMedIRRF_Cal 
 , QtdeHExtra_Cal , ISNULL(ValRemuneracao_Cal,0) AS ValRemuneracao_Cal , CEIObra_Cal , ISNULL(QtdeRemuneracao_Cal,0) AS QtdeRemuneracao_Cal 
 , ValorC_Temp, ValorD_Temp, ContVale_Temp, DecTercIsolado_Temp, CASE WHEN CodProvDesc_PDC IN (" & objProvDesc.GetEventosFixos(22) & ") THEN VALOR_PDC ELSE CASE WHEN CodProvDesc_PDC = " & objProvDesc.GetEventosFixos(25) & " THEN (VALOR_PDC  * -1) ELSE 0 END END AS ValorSalMaternidade, Estagiario_CapRH
 , CASE WHEN INSS_PD = 'S' AND CodProvDesc_PDC IN (" & objProvDesc.GetEventosFixos(79) & ") THEN CASE WHEN CredDeb_PDC = 'C' THEN VALOR_PDC ELSE (VALOR_PDC  * -1) END ELSE 0 END AS BaseIsencaoPatronalMaternidade 
 , CASE WHEN CodProvDesc_PDC = 969 THEN VALOR_PDC ELSE 0 END AS ValorTribInssRPA, ValorInssSegurado 
 , ISNULL (ValorFGTSAnt_Res, 0) AS ValorFGTSAnt_Res 
"
        strSQL = strSelect & " FROM ( 
   SELECT Calculo.*, CodProvDesc_PDC, CredDeb_PDC, Valor_PDC, Qtde_PDC, TipoCalc_PDC, VwProvDescCalc.Valor_PDC AS ValorC_Temp , 0 AS ValorD_Temp, CASE VwProvDescCalc.CodProvDesc_PDC WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp 
      , CASE MONTH(DataFolha_Cal) WHEN 12 THEN (CASE VwProvDescCalc.CodProvDesc_PDC WHEN 911 THEN 1 ELSE 0 END) ELSE 0 END AS DecTercIsolado_Temp, 0 AS ValorInssSegurado, VwProvDescCalc.Inss_PD 
 FROM Calculo 
LEFT JOIN VwProvDescCalc
       ON NumCapRH_PDC = Calculo.NumCapRH_Cal
      AND DataFolha_PDC = Calculo.DataFolha_Cal
"
        strSQL = strSQL & "    WHERE (DataFolha_Cal IS NOT null) 
"
        strSQL = strSQL & "       AND ((VwProvDescCalc.NumCapRH_PDC IS NULL OR (VwProvDescCalc.NumCapRH_PDC IS NOT null AND (VwProvDescCalc.CredDeb_PDC = 'C')
"
        If Not blnSenha Then
            strSQL = strSQL & " AND NOT VwProvDescCalc.CodProvDesc_PDC BETWEEN 700 AND 799
"
        End If

        ' As in the CM block, the RemuneracaoDiasAfastamentoCovid19 code bypasses the credit and
        ' 700–799 tests of this branch.
        strSQL = strSQL & " ))OR VwProvDescCalc.CodProvDesc_PDC = " & objProventoDesconto.RemuneracaoDiasAfastamentoCovid19.Codigo & ")
"

        strSQL = strSQL & " UNION ALL 
 SELECT Calculo.*,CodProvDesc_PDC, CredDeb_PDC, Valor_PDC, Qtde_PDC, TipoCalc_PDC, 0 AS ValorC_Temp , VwProvDescCalc.Valor_PDC AS ValorD_Temp, CASE VwProvDescCalc.CodProvDesc_PDC WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp 
    , CASE MONTH(DataFolha_Cal) WHEN 12 THEN (CASE VwProvDescCalc.CodProvDesc_PDC WHEN 911 THEN 1 ELSE 0 END) ELSE 0 END AS DecTercIsolado_Temp 
    , CASE WHEN VwProvDescCalc.CodProvDesc_PDC NOT IN (" & objProvDesc.GetEventosFixos(22) & ", " & objProvDesc.GetEventosFixos(26) & ", " & objProvDesc.GetEventosFixos(21) & ", " & objProvDesc.GetEventosFixos(24) & ", " & objProvDesc.GetEventosFixos(27) & ", 108," & objProvDesc.GetEventosFixos(25) & ", 282, 911)     AND VwProvDescCalc.VerbaInss_PD = 0 THEN VwProvDescCalc.VALOR_PDC ELSE 0 END AS ValorInssSegurado, VwProvDescCalc.Inss_PD 
 FROM Calculo 
LEFT JOIN VwProvDescCalc
       ON NumCapRH_PDC = Calculo.NumCapRH_Cal
      AND DataFolha_PDC = Calculo.DataFolha_Cal
"
        strSQL = strSQL & " WHERE (DataFolha_Cal IS NOT null) 
"
        strSQL = strSQL & "    AND (VwProvDescCalc.NumCapRH_PDC IS NULL OR (VwProvDescCalc.NumCapRH_PDC IS NOT null AND VwProvDescCalc.CredDeb_PDC = 'D'
"
        If Not blnSenha Then
            strSQL = strSQL & "    AND NOT VwProvDescCalc.CodProvDesc_PDC BETWEEN 700 AND 799
"
        End If
        strSQL = strSQL & " ))
"
        strSQL = strSQL & " ) AS TAB INNER JOIN CapacitacaoRH CRH ON CRH.Num_CapRH = NumCapRH_Cal
"

        strSQL = strSQL & " LEFT JOIN ( " & SefipRetornarSQLRescisaoProximoMes(dtmDataFolha) & " ) AS FGTSResProxMes 
 ON FGTSResProxMes.NumCapRH_Res = CRH.Num_CapRH "

        ' The C rows are also matched on the exact payroll date, with no month normalization.
        strSQL = strSQL & " WHERE TAB.DataFolha_Cal = " & FormatarDataBD(dtmDataFolha)

        strSQL = strInser & strSQL

        Cnuau.Execute(strSQL)

        ' The DT block always runs when blnFolhaSEFIPMensal is 0. With a non-zero flag it runs for
        ' every month except January.
        Dim blnExecutaDTer As Boolean = False
        strSQL = ""

        If blnFolhaSEFIPMensal <> 0 Then
            If Month(dtmDataFolha) <> 1 Then
                'somente o mes de Janeiro do ano não loop no cursor de decimo terceiro
                'SEFIP Mensal
                blnExecutaDTer = True
            End If
        Else
            blnExecutaDTer = True
        End If

        If blnExecutaDTer Then
            ' blnFolhaSEFIPMensal is written into the SQL as a number. A flag of 1, for example,
            ' yields "CASE WHEN 1 = 0 …", which zeroes Valor_PDDTer, ValProvento_DTer and
            ' ValTribInssD_DTer, while 0 keeps them. 13th-salary FGTS always goes into the D
            ' columns, and the non-D FGTS columns are 0.
            strSelect = " SELECT Empresa_DTer , Obra_DTer, NumCapRH_DTer , DataFolha_DTer 
 , CodProvDesc_PDDTer, CredDeb_PDDTer, CASE WHEN " & blnFolhaSEFIPMensal & " = 0 then  Valor_PDDTer ELSE 0 END AS Valor_PDDTer, Qtde_PDDTer, 'DT' AS TipoCalc , 'DT' AS TIPO
 , 0 AS RESCISAO, 1 AS FOLHA_13, 0 AS QtdeHora_DTer , CRH.OptFGTS_Caprh 
"
            strSelect = strSelect & "    , ValSalBase_DTer as ValBruto_DTer 
"
            strSelect = strSelect & "    , ValLiquido_DTer , CASE WHEN " & blnFolhaSEFIPMensal & " = 0 then ValProvento_DTer ELSE 0 END AS ValProvento_DTer , ValDesconto_DTer 
 , PorcAliqInss_DTer , 0 AS ValTribInss_DTer , 0 AS ValTribInssF_DTer , CASE WHEN " & blnFolhaSEFIPMensal & " = 0 then ValTribInss_DTer ELSE 0 END AS ValTribInssD_DTer 
 , PorcAliqIRRF_DTer , 0 AS ValTribIRRF_DTer , 0 AS ValTribIRRFF_DTer , ValTribIRRF_DTer AS ValTribIRRFD_DTer, 0 AS BaseBrutaIRRFDifFerias_Temp, 0 AS VlrDedIRRFPensaoDifFerias_Temp, 0 AS DifInssFerias_Temp 
 , 0 AS ValTribFGTS_DTer , 0 AS ValFGTS_DTer, ValFGTS_DTer AS ValFGTSD_DTer , ValTribFGTS_DTer AS ValTribFGTSD_DTer, 0 AS ValorSalFamilia 
 , 0 AS ValorTribFGTS8, 0 AS ValorFGTS8 
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ValTribFGTS_DTer ELSE 0 END AS ValorTribFGTSD8
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ValFGTS_DTer ELSE 0 END AS ValorFGTSD8
 , 0 AS ValorTribFGTS2, 0 AS ValorFGTS2
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ValTribFGTS_DTer ELSE 0 END AS ValorTribFGTSD2
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ValFGTS_DTer ELSE 0 END AS ValorFGTSD2 
 , CRH.CodSitF_CapRH AS CodSitF_DTer , 0 AS NumCotaSalFam_DTer , 0 AS NumFalta_DTer , ValDepIRRF_DTer , 0 AS ValDespMedIRRF_DTer 
 , QtdeHExtra_DTer , ValRemuneracao_DTer , '' AS CEIObra_DTer , QtdeRemuneracao_DTer 
    , ValorC_Temp, ValorD_Temp, ContVale_Temp, DecTercIsolado_Temp, 
"
            ' With a non-zero flag, salário-maternidade and the exemption base are 0 for DT rows.
            ' Otherwise maternity takes the codes from GetEventosFixos(24) and (27), and the
            ' exemption base uses items whose INSS_PD is 'D'.
            If blnFolhaSEFIPMensal <> 0 Then
                strSelect = strSelect & "0 As ValorSalMaternidade, Estagiario_CapRH, 0 AS BaseIsencaoPatronalMaternidade 
"
            Else

                strSelect = strSelect & "CASE WHEN CodProvDesc_PDDTer IN (" & objProvDesc.GetEventosFixos(24) & "," & objProvDesc.GetEventosFixos(27) & " ) THEN Valor_PDDTer ELSE 0 END AS ValorSalMaternidade, 
"
                strSelect = strSelect & "Estagiario_CapRH, "
                strSelect = strSelect & "CASE WHEN INSS_PD = 'D' AND CodProvDesc_PDDTer IN (" & objProvDesc.GetEventosFixos(79) & ") THEN CASE WHEN CredDeb_PDDTer = 'C' THEN VALOR_PDDTer ELSE (VALOR_PDDTer * -1) END ELSE 0 END AS BaseIsencaoPatronalMaternidade 
"

            End If
            strSelect = strSelect & vbNewLine & "    , 0 AS ValorTribInssRPA 
    , ValorInssSegurado 
    , ISNULL (ValorFGTSAnt_Res, 0) AS ValorFGTSAnt_Res 
"

            ' In the credit branch SELECT * is taken over the join, and the added columns follow
            ' the table and view columns. The outer select then picks its columns by name.
            strSQL = strSelect & " FROM ( 
             SELECT *, Valor_PDDTER AS ValorC_Temp, 0 AS ValorD_Temp, CASE CodProvDesc_PDDTer WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp 
                , CASE MONTH(DataFolha_PDDTer) WHEN 12 THEN (CASE CodProvDesc_PDDTer WHEN 911 THEN 1 ELSE 0 END) ELSE 0 END AS DecTercIsolado_Temp, 0 AS ValorInssSegurado 
 FROM DecimoTerceiro 
"
            strSQL = strSQL & " LEFT JOIN VWProvDescDTer ProvDescDTer ON NumCapRH_PDDTer = DecimoTerceiro.NumCapRH_DTer AND DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer 
"
            strSQL = strSQL & "       WHERE (DataFolha_DTer IS NOT NULL) 
"
            strSQL = strSQL & "          AND (NumCapRH_PDDTer IS NULL OR (NumCapRH_PDDTer IS NOT NULL AND CredDeb_PDDTER = 'C'
"
            If Not blnSenha Then
                strSQL = strSQL & " AND NOT CodProvDesc_PDDTer BETWEEN 700 AND 799
"
            End If
            strSQL = strSQL & " ))
"
            strSQL = strSQL & " UNION ALL 
 SELECT DecimoTerceiro.*,ProvDescDTer.*, 0 AS ValorC_Temp , ProvDescDTer.Valor_PDDTER AS ValorD_Temp, CASE ProvDescDTer.CodProvDesc_PDDTer WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp 
    , CASE MONTH(ProvDescDTer.DataFolha_PDDTer) WHEN 12 THEN (CASE ProvDescDTer.CodProvDesc_PDDTer WHEN 911 THEN 1 ELSE 0 END) ELSE 0 END AS DecTercIsolado_Temp 
    , 0 AS ValorInssSegurado 
 FROM DecimoTerceiro 
"
            strSQL = strSQL & " LEFT JOIN VWProvDescDTer ProvDescDTer ON NumCapRH_PDDTer = DecimoTerceiro.NumCapRH_DTer AND DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer 
"
            strSQL = strSQL & " WHERE (DecimoTerceiro.DataFolha_DTer IS NOT NULL) 
"
            strSQL = strSQL & "    AND (ProvDescDTer.NumCapRH_PDDTer IS NULL OR (ProvDescDTer.NumCapRH_PDDTer IS NOT NULL AND ProvDescDTer.CredDeb_PDDTER = 'D'
"
            If Not blnSenha Then
                strSQL = strSQL & " AND NOT ProvDescDTer.CodProvDesc_PDDTer BETWEEN 700 AND 799
"
            End If
            strSQL = strSQL & " ))
"
            strSQL = strSQL & " ) AS TAB INNER JOIN CapacitacaoRH CRH ON CRH.Num_CapRH = NumCapRH_DTer
"

            strSQL = strSQL & " LEFT JOIN ( " & SefipRetornarSQLRescisaoProximoMes(dtmDataFolha) & " ) AS FGTSResProxMes 
 ON FGTSResProxMes.NumCapRH_Res = CRH.Num_CapRH "

            ' DT rows are matched on the exact payroll date, like CM and C.
            strSQL = strSQL & " WHERE TAB.DataFolha_DTer = " & FormatarDataBD(dtmDataFolha) & vbNewLine
        End If

        'no SEFIP mensal , sempre processa 13 o do proximo mes
        If Month(dtmDataFolha) = 12 And blnFolhaSEFIPMensal Then
            ' Month = 12 And blnFolhaSEFIPMensal mixes a Boolean and an Integer, so VB performs a
            ' bitwise And. True (-1) And 1 gives 1, which is non-zero and so True. Any non-zero
            ' flag in December therefore runs this block.
            Dim strSQLAux As String

            ' Reads the DecimoTerceiro rows dated in the following month and moves DataFolha_DTer
            ' back one month, so they are stored under the December payroll date. Values are not
            ' zeroed here, unlike the non-zero-flag case above, and maternity and the exemption
            ' base are 0.
            strSQLAux = " SELECT Empresa_DTer , Obra_DTer, NumCapRH_DTer , DATEADD(MONTH, -1, DataFolha_DTer) AS DataFolha_DTer 
, CodProvDesc_PDDTer, CredDeb_PDDTer,  Valor_PDDTer , Qtde_PDDTer, 'DT' AS TipoCalc , 'DT' AS TIPO
, 0 AS RESCISAO, 1 AS FOLHA_13, 0 AS QtdeHora_DTer , CRH.OptFGTS_Caprh 
"
            strSQLAux = strSQLAux & ", ValSalBase_DTer as ValBruto_DTer 
"
            strSQLAux = strSQLAux & ", ValLiquido_DTer, ValProvento_DTer , ValDesconto_DTer 
 , PorcAliqInss_DTer , 0 AS ValTribInss_DTer , 0 AS ValTribInssF_DTer , ValTribInss_DTer 
 , PorcAliqIRRF_DTer , 0 AS ValTribIRRF_DTer , 0 AS ValTribIRRFF_DTer , ValTribIRRF_DTer AS ValTribIRRFD_DTer, 0 AS BaseBrutaIRRFDifFerias_Temp, 0 AS VlrDedIRRFPensaoDifFerias_Temp, 0 AS DifInssFerias_Temp 
 , 0 AS ValTribFGTS_DTer , 0 AS ValFGTS_DTer, ValFGTS_DTer AS ValFGTSD_DTer , ValTribFGTS_DTer AS ValTribFGTSD_DTer, 0 AS ValorSalFamilia 
 , 0 AS ValorTribFGTS8, 0 AS ValorFGTS8 
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ValTribFGTS_DTer ELSE 0 END AS ValorTribFGTSD8
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ValFGTS_DTer ELSE 0 END AS ValorFGTSD8
 , 0 AS ValorTribFGTS2, 0 AS ValorFGTS2
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ValTribFGTS_DTer ELSE 0 END AS ValorTribFGTSD2
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ValFGTS_DTer ELSE 0 END AS ValorFGTSD2 
 , CRH.CodSitF_CapRH AS CodSitF_DTer , 0 AS NumCotaSalFam_DTer , 0 AS NumFalta_DTer , ValDepIRRF_DTer , 0 AS ValDespMedIRRF_DTer 
 , QtdeHExtra_DTer , ValRemuneracao_DTer , '' AS CEIObra_DTer , QtdeRemuneracao_DTer 
 , ValorC_Temp, ValorD_Temp, ContVale_Temp, DecTercIsolado_Temp, 0 AS ValorSalMaternidade, Estagiario_CapRH, 0 AS BaseIsencaoPatronalMaternidade 
 , 0 AS ValorTribInssRPA 
 , ValorInssSegurado 
 , ISNULL (ValorFGTSAnt_Res, 0) AS ValorFGTSAnt_Res 
"

            strSQLAux = strSQLAux & " FROM ( 
             SELECT *, Valor_PDDTER AS ValorC_Temp, 0 AS ValorD_Temp, CASE CodProvDesc_PDDTer WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp 
                , CASE MONTH(DataFolha_PDDTer) WHEN 12 THEN (CASE CodProvDesc_PDDTer WHEN 911 THEN 1 ELSE 0 END) ELSE 0 END AS DecTercIsolado_Temp, 0 AS ValorInssSegurado 
 FROM DecimoTerceiro 
"
            strSQLAux = strSQLAux & " LEFT JOIN VWProvDescDTer ProvDescDTer ON NumCapRH_PDDTer = DecimoTerceiro.NumCapRH_DTer AND DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer 
"
            strSQLAux = strSQLAux & "       WHERE (DataFolha_DTer IS NOT NULL) 
"
            strSQLAux = strSQLAux & "          AND (NumCapRH_PDDTer IS NULL OR (NumCapRH_PDDTer IS NOT NULL AND CredDeb_PDDTER = 'C'
"
            If Not blnSenha Then
                strSQLAux = strSQLAux & " AND NOT CodProvDesc_PDDTer BETWEEN 700 AND 799
"
            End If
            strSQLAux = strSQLAux & " ))
"
            strSQLAux = strSQLAux & " UNION ALL 
 SELECT DecimoTerceiro.*,ProvDescDTer.*, 0 AS ValorC_Temp , ProvDescDTer.Valor_PDDTER AS ValorD_Temp, CASE ProvDescDTer.CodProvDesc_PDDTer WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp 
    , CASE MONTH(ProvDescDTer.DataFolha_PDDTer) WHEN 12 THEN (CASE ProvDescDTer.CodProvDesc_PDDTer WHEN 911 THEN 1 ELSE 0 END) ELSE 0 END AS DecTercIsolado_Temp 
    , 0 AS ValorInssSegurado 
 FROM DecimoTerceiro 
"
            strSQLAux = strSQLAux & " LEFT JOIN VWProvDescDTer ProvDescDTer ON NumCapRH_PDDTer = DecimoTerceiro.NumCapRH_DTer AND DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer 
"
            strSQLAux = strSQLAux & " WHERE (DecimoTerceiro.DataFolha_DTer IS NOT NULL) 
"
            strSQLAux = strSQLAux & "    AND (ProvDescDTer.NumCapRH_PDDTer IS NULL OR (ProvDescDTer.NumCapRH_PDDTer IS NOT NULL AND ProvDescDTer.CredDeb_PDDTER = 'D'
"
            If Not blnSenha Then
                strSQLAux = strSQLAux & " AND NOT ProvDescDTer.CodProvDesc_PDDTer BETWEEN 700 AND 799
"
            End If
            ' The debit branch also leaves out the codes from GetEventosFixos(24) and (27).
            strSQLAux = strSQLAux & " AND ProvDescDTer.CodProvDesc_PDDTer NOT IN (" & objProvDesc.GetEventosFixos(24) & "," & objProvDesc.GetEventosFixos(27) & ")))
"
            strSQLAux = strSQLAux & " ) AS TAB INNER JOIN CapacitacaoRH CRH ON CRH.Num_CapRH = NumCapRH_DTer
"

            strSQLAux = strSQLAux & " LEFT JOIN ( " & SefipRetornarSQLRescisaoProximoMes(dtmDataFolha) & " ) AS FGTSResProxMes 
 ON FGTSResProxMes.NumCapRH_Res = CRH.Num_CapRH "

            ' The outer filter uses the following month, while DataFolha_DTer in the select list
            ' has already been moved back; the filter applies to the inner, unshifted column.
            strSQLAux = strSQLAux & " WHERE TAB.DataFolha_DTer = " & FormatarDataBD(DateAdd("M", 1, dtmDataFolha)) & vbNewLine
            ' In December with a non-zero flag, blnExecutaDTer is always True, so strSQL already
            ' holds the DT query and the UNION ALL has a left side.
            strSQL = strSQL & vbNewLine & "UNION ALL " & vbNewLine & strSQLAux
            ' The wrapper turns the two unioned selects into a single source, so strInser can be
            ' placed in front of one SELECT.
            strSQL = "Select * FROM (" & strSQL & ") AS Tab13 " & vbNewLine
        End If

        ' strSQL is empty only when the DT block was skipped, which happens in January with a
        ' non-zero flag; then no 13th-salary insert runs.
        If strSQL <> "" Then
            strSQL = strInser & strSQL
            Cnuau.Execute(strSQL)
        End If

        ' AQ rows come from AdiantamentoQuinz. A 'P' credit/debit value is rewritten to 'C', so
        ' the reporting query treats it as a credit. INSS and FGTS fields are 0, and only
        ' IRRF-related values and header amounts are kept.
        strSelect = " SELECT Empresa_AdQ, Obra_AdQ, NumCapRH_AdQ, DataFolha_AdQ 
 , CodProvDesc_PdAdQ, (CASE WHEN CredDeb_PdAdQ = 'P' THEN 'C' ELSE CredDeb_PdAdQ END) AS CredDeb_PdAdQ, Valor_PdAdQ, Qtde_PdAdQ, 'AQ' AS TipoCalc, 'AQ' AS TIPO
 , 0 AS RESCISAO, 0 AS FOLHA_13, QtdeHoras_AdQ, CRH.OptFGTS_Caprh 
"
        strSelect = strSelect & " , ISNULL(ValSalBase_AdQ, 0) AS ValBruto_AdQ 
"
        strSelect = strSelect & " , ISNULL(ValorAdiant_AdQ, 0) AS ValorAdiant_AdQ 
 , ISNULL(ValProventos_AdQ, 0) AS ValProventos_AdQ, ISNULL(ValDescontos_AdQ, 0) AS ValDescontos_AdQ 
 , 0 AS PorcAliqInss_AdQ, 0 AS ValTribInss_AdQ 
 , 0 AS ValTribInssF_AdQ, 0 AS ValTribInssD_AdQ 
 , ISNULL(PorcAliqIrrf_AdQ,0) AS PorcAliqIrrf_AdQ, ISNULL(ValTribIrrf_AdQ, 0) AS ValTribIrrf_AdQ 
 , 0 AS ValTribIRRFF_AdQ, 0 AS ValTribIRRFD_AdQ , 0 AS BaseBrutaIRRFDifFerias_Temp, 0 AS VlrDedIRRFPensaoDifFerias_Temp, 0 AS DifInssFerias_Temp 
 , 0 AS ValTribFGTS_AdQ, 0 AS ValFGTS_AdQ 
 , 0 AS ValFGTSD_AdQ, 0 AS ValTribFGTSD_AdQ, 0 AS ValorSalFamilia
 , 0 AS ValorTribFGTS8 
 , 0 AS ValorFGTS8 
 , 0 AS ValorTribFGTSD8, 0 AS ValorFGTSD8 
 , 0 AS ValorTribFGTS2 
 , 0 AS ValorFGTS2 
 , 0 AS ValorTribFGTSD2, 0 AS ValorFGTSD2 
 , 0 AS CodSitF_AdQ, 0 AS NumCotaSalFam_AdQ, 0 AS NumFalta_AdQ, ISNULL(ValorIrrf_AdQ,0) AS ValorIrrf_AdQ, 0 AS ValDespMedIRRF_AdQ 
 , QtdeHoras_AdQ, ISNULL(ValorRemuneracao_AdQ, 0) AS ValorRemuneracao_AdQ, '' AS CEIObra_AdQ, 0 AS QtdeRemuneracao_AdQ 
    , ValorC_Temp, ValorD_Temp, 0 AS ContVale_Temp, 0 AS DecTercIsolado_Temp, 0 AS ValorSalMaternidade , Estagiario_CapRH
    , 0 AS BaseIsencaoPatronalMaternidade, 0 AS ValorTribInssRPA, 0 AS ValorInssSegurado, 0 AS ValorFGTSAnt_Res 
"

        strSQL = strSelect & " FROM (              SELECT *, Valor_PdAdQ AS ValorC_Temp, 0 AS ValorD_Temp, CASE CodProvDesc_PdAdQ WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp 
 , 0 AS DecTercIsolado_Temp 
 FROM AdiantamentoQuinz 
"
        ' The inner join drops advances that have no items, unlike the LEFT JOINs of the other
        ' sources.
        strSQL = strSQL & " INNER JOIN VWProvDescAdiantQuinz ProvDescAdiantQuinz ON ProvDescAdiantQuinz.NumCapRH_PdAdQ = AdiantamentoQuinz.NumCapRH_AdQ AND ProvDescAdiantQuinz.DataFolha_PdAdQ = AdiantamentoQuinz.DataFolha_AdQ 

"
        ' Only 'P' items reach the credit branch and only 'D' items reach the debit branch, so
        ' items with any other value are left out.
        strSQL = strSQL & "       WHERE (DataFolha_AdQ IS NOT Null) AND (NumCapRH_AdQ IS NOT Null) AND CredDeb_PdAdQ = 'P'
"
        If Not blnSenha Then
            strSQL = strSQL & " AND NOT CodProvDesc_PdAdQ BETWEEN 700 AND 799
"
        End If
        strSQL = strSQL & "       UNION ALL 
 SELECT *, 0 AS ValorC_Temp, Valor_PdAdQ AS ValorD_Temp, CASE CodProvDesc_PdAdQ WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp 
 , 0 AS DecTercIsolado_Temp 
 FROM AdiantamentoQuinz 
"
        strSQL = strSQL & " INNER JOIN VWProvDescAdiantQuinz ProvDescAdiantQuinz ON ProvDescAdiantQuinz.NumCapRH_PdAdQ = AdiantamentoQuinz.NumCapRH_AdQ AND ProvDescAdiantQuinz.DataFolha_PdAdQ = AdiantamentoQuinz.DataFolha_AdQ 

"
        strSQL = strSQL & "       WHERE (DataFolha_AdQ IS NOT Null) AND (NumCapRH_AdQ IS NOT Null) AND CredDeb_PdAdQ = 'D'
"
        If Not blnSenha Then
            strSQL = strSQL & " AND NOT CodProvDesc_PdAdQ BETWEEN 700 AND 799
"
        End If
        strSQL = strSQL & " ) AS TAB INNER JOIN CapacitacaoRH CRH ON CRH.Num_CapRH = NumCapRH_AdQ
"

        ' AQ rows are matched on the exact payroll date.
        strSQL = strSQL & " WHERE TAB.DataFolha_AdQ = " & FormatarDataBD(dtmDataFolha)

        strSQL = strInser & strSQL

        Cnuau.Execute(strSQL)

        ' A data de rescisao > 10/08/2021, os dados sao pela data da sefip
        strSelect = " SELECT CRH.Empresa_CapRH, CRH.Obra_CapRH, NumCapRH_Res , DataSefip_Res ,CodProvDesc_PdRes, CredDeb_PdRes, Valor_PdRes  
 , 0 AS Qtde_PdRes, 'R' AS TipoCalc_PdRes, 'R' AS TIPO,1 AS RESCISAO, 0 AS FOLHA_13, 0 AS QtdeHora_Res , CRH.OptFGTS_Caprh 
 , ValorSalBase_Res AS ValorBruto , ValorLiquido_Res , ValorProvento_Res , ValorDesconto_Res 
 , PorcAliqInss_Res , ValorTribInss_Res , 0 AS ValorTribInssF_Res , ValorBaseDecTerc_Res AS ValorTribInssD_Res 
 , PorcAliqIRRF_Res , ValorTribIRRF_Res , CASE WHEN (ValorBaseFerias_Res - ValInssF) < 0 THEN 0 ELSE (ValorBaseFerias_Res - ValInssF) END AS ValorTribIRRFF_Res 
 , CASE WHEN (ValorBaseDecTerc_Res - ValInssD) < 0 THEN 0 ELSE (ValorBaseDecTerc_Res - ValInssD)END AS ValorTribIRRFD_Res 
 , 0 AS BaseBrutaIRRFDifFerias_Temp, 0 AS VlrDedIRRFPensaoDifFerias_Temp, 0 AS DifInssFerias_Temp  
 , ValorTribFGTS_Res, ValorFGTS_Res, ValorFGTSDecTerc_Res, ValorTribFGTSDecTerc_Res
 , CASE WHEN CodProvDesc_PdRes IN (" & objProvDesc.GetEventosFixos(21) & ") THEN Valor_PdRes  ELSE 0 END AS ValorSalFamilia
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ValorTribFGTS_Res        ELSE 0 END AS ValorTribFGTS8 
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ValorFGTS_Res            ELSE 0 END AS ValorFGTS8 
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ValorTribFGTSDecTerc_Res ELSE 0 END AS ValorTribFGTSD8 
 , CASE WHEN CRH.OptFGTS_Caprh = 1 THEN ValorFGTSDecTerc_Res     ELSE 0 END AS ValorFGTSD8 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ValorTribFGTS_Res        ELSE 0 END AS ValorTribFGTS2 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ValorFGTS_Res            ELSE 0 END AS ValorFGTS2 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ValorTribFGTSDecTerc_Res ELSE 0 END AS ValorTribFGTSD2 
 , CASE WHEN CRH.OptFGTS_Caprh > 1 THEN ValorFGTSDecTerc_Res     ELSE 0 END AS ValorFGTSD2 
 , 0 CodSitF_Res , 0 AS NumCotaSalFam_Res , 0 AS NumFalta_Res , 0 AS ValorDepIRRF_Res , 0 AS ValorDespMedIRRF_Res 
 , 0 AS QtdeHExtra_Res , ISNULL(ValorRemuneracao_Res, 0) As ValorRemuneracao_Res , '' AS CEIObra_Res , 0 AS QtdeRemuneracao_Res 
 , ValorC_Temp, ValorD_Temp, ContVale_Temp, DecTercIsolado_Temp, CASE WHEN CodProvDesc_PDRes IN (" & objProvDesc.GetEventosFixos(22) & ", " & objProvDesc.GetEventosFixos(24) & ", " & objProvDesc.GetEventosFixos(27) & ") THEN VALOR_PDRes ELSE CASE WHEN CodProvDesc_PDRes = " & objProvDesc.GetEventosFixos(25) & " THEN (VALOR_PDRes  * -1) ELSE 0 END END AS ValorSalMaternidade, Estagiario_CapRH
 , CASE WHEN INSS_PD IN ('S','D') AND CodProvDesc_PDRes IN (" & objProvDesc.GetEventosFixos(79) & ") THEN CASE WHEN CredDeb_PDRes = 'C' THEN VALOR_PDRes ELSE (VALOR_PDRes  * -1) END ELSE 0 END AS BaseIsencaoPatronalMaternidade 
 , CASE WHEN CodProvDesc_PDRes = 969 THEN VALOR_PDRes ELSE 0 END AS ValorTribInssRPA, ValorInssSegurado, 0 as ValorFGTSAnt_Res  
"

        ' R rows come from terminations whose DataSefip_Res falls in the month. Empresa and Obra
        ' come from CapacitacaoRH, not from the termination. The date stored is the month's first
        ' day, taken from DataRescisao. The IRRF vacation and 13th bases are the base minus the
        ' matching INSS deduction, floored at 0. For example, a 13th base of 1500 with 120
        ' deducted gives 1380, and a base of 100 with 120 deducted gives 0.
        strSQL = strSelect & " FROM ( 
"
        strSQL = strSQL & "     SELECT TabPDRes.* , NumCapRH_Res, ValorProvento_Res, ValorDesconto_Res, ValorLiquido_Res, ValorRemuneracao_Res, TipoRes_Res 
     , ValorBaseFerias_Res , ValorTribINSS_Res AS ValorTribINSS_Res , ValorTribIRRF_Res AS ValorTribIRRF_Res 
     , DataRescisao as DataSefip_Res, MaxNumRes, PorcAliqIRRF as PorcAliqIRRF_Res, PorcAliqInss as PorcAliqInss_Res
     , 0 AS BaseBrutaIRRFDifFerias_Temp, 0 AS VlrDedIRRFPensaoDifFerias_Temp, 0 AS DifInssFerias_Temp  
     , CASE CodProvDesc_PdRes WHEN 282 THEN 1 ELSE 0 END AS ContVale_Temp, 0 AS DecTercIsolado_Temp 
     , ValorBaseDecTerc_Res, ValorTribFGTSDecTerc_Res, ValorFGTSDecTerc_Res, ValorSalBase_Res 
     , ValorTribFGTS_Res, ValorFGTS_Res"
        ' ValInssD and ValInssF add up the debit items of the same termination and SEFIP month
        ' whose VerbaInss_PD is 0, with DecTerceiro_PD or Ferias_PD equal to 0 respectively. The
        ' outer select subtracts them from the 13th and vacation bases.
        strSQL = strSQL & "     , ISNULL(           (SELECT SUM(PDR.Valor_PdRes) FROM VwProvDescRescisao PDR  
           INNER JOIN Rescisao RES ON RES.NumCapRH_Res = PDR.NumCapRH_PdRes AND RES.Num_Res = PDR.NumRes_PdRes 
           WHERE RES.NumCapRH_Res = TabRescisao.NumCapRH_Res AND RES.Num_Res = TabRescisao.Num_Res 
           AND MONTH( RES.DataSefip_Res) = MesDataSefip AND YEAR( RES.DataSefip_Res) = AnoDataSefip 
           AND (PDR.DecTerceiro_PD = 0 AND PDR.VerbaInss_PD = 0) AND PDR.Tipo_PD = 'D') 
                    ,0) AS ValInssD  
     , ISNULL(           (SELECT SUM(PDR.Valor_PdRes) FROM VwProvDescRescisao PDR 
           INNER JOIN Rescisao RES ON RES.NumCapRH_Res = PDR.NumCapRH_PdRes AND RES.Num_Res = PDR.NumRes_PdRes  
           WHERE RES.NumCapRH_Res = TabRescisao.NumCapRH_Res AND RES.Num_Res = TabRescisao.Num_Res 
           AND MONTH( RES.DataSefip_Res) = MesDataSefip AND YEAR( RES.DataSefip_Res) = AnoDataSefip 
           AND (PDR.Ferias_PD = 0 AND PDR.VerbaInss_PD = 0) AND PDR.Tipo_PD = 'D')                    ,0) AS ValInssF"
        strSQL = strSQL & "     , (SELECT ValTribFgts_Dter FROM DecimoTerceiro WHERE NumCapRH_DTer = NumCapRH_Res AND DataFolha_DTer = DataRescisao ) AS ValTribFgts13_Dter 
     , (SELECT ValFgts_DTer FROM DecimoTerceiro WHERE NumCapRH_DTer = NumCapRH_Res AND DataFolha_DTer = DataRescisao ) AS ValFgts13_DTer, 0 AS ValorTribInssRPA 
"
        ' ValorInssSegurado is computed once per termination and repeated on each of its item
        ' rows. This is why the reporting query takes MAX of it for R rows, not SUM.
        strSQL = strSQL & "     , ISNULL(           (SELECT SUM(PDR.Valor_PdRes) FROM VwProvDescRescisao PDR  
           INNER JOIN Rescisao RES ON RES.NumCapRH_Res = PDR.NumCapRH_PdRes AND RES.Num_Res = PDR.NumRes_PdRes 
           WHERE RES.NumCapRH_Res = TabRescisao.NumCapRH_Res AND RES.Num_Res = TabRescisao.Num_Res 
           AND MONTH( RES.DataSefip_Res) = MesDataSefip AND YEAR( RES.DataSefip_Res) = AnoDataSefip 
           AND (PDR.VerbaInss_PD = 0)  
           AND PDR.CodProvDesc_PD NOT IN (" & objProvDesc.GetEventosFixos(22) & ", " & objProvDesc.GetEventosFixos(26) & ", " & objProvDesc.GetEventosFixos(21) & ", " & objProvDesc.GetEventosFixos(24) & ", " & objProvDesc.GetEventosFixos(27) & ", 108," & objProvDesc.GetEventosFixos(25) & ", 282, 911)            AND PDR.Tipo_PD = 'D') 
                    ,0) AS ValorInssSegurado  
 FROM ( 
     SELECT TabResC.NumCapRH_PdRes, TabResC.CodProvDesc_PdRes, TabResC.CredDeb_PdRes, SUM(TabResC.Valor_PdRes) AS Valor_PdRes, SUM(TabResC.Valor_PdRes) AS ValorC_Temp, 0 AS ValorD_Temp, TabResC.NumRes_PdRes AS NumRes, Inss_PD
     FROM (
        SELECT VwProvDescRescisao.NumCapRH_PdRes, VwProvDescRescisao.CodProvDesc_PdRes, VwProvDescRescisao.CredDeb_PdRes, VwProvDescRescisao.Valor_PdRes, VwProvDescRescisao.NumRes_PdRes, VwProvDescRescisao.Inss_PD 
        FROM VwProvDescRescisao 
        INNER JOIN Rescisao  ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes AND Rescisao.Num_Res = VwProvDescRescisao.NumRes_PdRes 
"
        ' Credit items are limited to DataSefip_Res within the month's first and last day.
        strSQL = strSQL & "        WHERE (VwProvDescRescisao.NumCapRH_PdRes IS NOT Null)
          AND ((VwProvDescRescisao.CredDeb_PdRes = 'C' 
            AND DataSefip_Res BETWEEN " & FormatarDataBD(dtmIniMesAtual) & "
                                  AND " & FormatarDataBD(dtmFimMesAtual) & "
"

        ' Xor makes the filter apply only when exactly one flag is True. blnFolhaRes alone keeps
        ' normal terminations (Complementar_Res 0), blnFolhaResComp alone keeps complementary ones
        ' (1), and both or neither add no filter. The same rule is repeated for the debit branch
        ' and for the totals subquery.
        If blnFolhaRes Xor blnFolhaResComp Then

            If blnFolhaRes Then
                strSQL = strSQL & " AND Complementar_Res = 0"
            Else
                strSQL = strSQL & " AND Complementar_Res = 1"
            End If

        End If

        If Not blnSenha Then
            strSQL = strSQL & " AND NOT VwProvDescRescisao.CodProvDesc_PdRes BETWEEN 700 AND 799
"
        End If
        ' As in the other sources, the RemuneracaoDiasAfastamentoCovid19 code bypasses the date,
        ' complementary and 700–799 tests of the credit branch.
        strSQL = strSQL & ") OR VwProvDescRescisao.CodProvDesc_PdRes = " & objProventoDesconto.RemuneracaoDiasAfastamentoCovid19.Codigo & "))TabResC"
        strSQL = strSQL & " GROUP BY TabResC.NumCapRH_PdRes, TabResC.CodProvDesc_PdRes, TabResC.CredDeb_PdRes, TabResC.NumRes_PdRes, Inss_PD"
        ' Debit items are grouped the same way as credits, so each code of each termination gives
        ' one row with its total in ValorD_Temp.
        strSQL = strSQL & " UNION ALL 
     SELECT NumCapRH_PdRes, CodProvDesc_PdRes, CredDeb_PdRes, SUM(Valor_PdRes) AS Valor_PdRes, 0 AS ValorC_Temp, SUM(Valor_PdRes) AS ValorD_Temp, NumRes_PdRes AS NumRes, Inss_PD FROM VwProvDescRescisao 
     INNER JOIN Rescisao  ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes AND Rescisao.Num_Res = VwProvDescRescisao.NumRes_PdRes 
  WHERE (NumCapRH_PdRes IS NOT null) AND CredDeb_PdRes = 'D' 
  AND DataSefip_Res BETWEEN " & FormatarDataBD(dtmIniMesAtual) & " AND " & FormatarDataBD(dtmFimMesAtual)

        If blnFolhaRes Xor blnFolhaResComp Then

            If blnFolhaRes Then
                strSQL = strSQL & " AND Complementar_Res = 0"
            Else
                strSQL = strSQL & " AND Complementar_Res = 1"
            End If

        End If

        If Not blnSenha Then
            strSQL = strSQL & " AND NOT CodProvDesc_PdRes BETWEEN 700 AND 799
"
        End If

        strSQL = strSQL & " GROUP BY NumCapRH_PdRes, CodProvDesc_PdRes, CredDeb_PdRes, NumRes_PdRes, Inss_PD"
        strSQL = strSQL & " ) AS TabPDRes 
"

        ' TabRescisao adds up termination totals per employee, termination number and SEFIP month.
        ' The correlated subqueries add each employee's highest termination number and highest
        ' IRRF and INSS rates over all of that employee's terminations.
        strSQL = strSQL & " INNER JOIN ( 
    SELECT NumCapRH_Res, DataRescisao, MaxNumRes, PorcAliqIRRF, PorcAliqInss, TipoRes_Res, MesDataSefip, AnoDataSefip 
       , SUM(ValorProvento_Res) AS ValorProvento_Res, SUM(ValorDesconto_Res) AS ValorDesconto_Res, SUM(ValorLiquido_Res) AS ValorLiquido_Res, SUM(ValorRemuneracao_Res) AS ValorRemuneracao_Res 
       , SUM(ValorBaseFerias_Res) AS ValorBaseFerias_Res, SUM(ValorBaseDecTerc_Res) AS ValorBaseDecTerc_Res 
       , SUM(ValorTribINSS_Res) AS ValorTribINSS_Res, SUM(ValorTribIRRF_Res) AS ValorTribIRRF_Res
       , SUM(ValorTribFGTS_Res) AS ValorTribFGTS_Res, SUM(ValorFGTS_Res) as ValorFGTS_Res 
       , SUM(ValorTribFGTSDecTerc_Res) AS ValorTribFGTSDecTerc_Res, SUM(ValorFGTSDecTerc_Res) as ValorFGTSDecTerc_Res, SUM(ValorSalBase_Res) AS ValorSalBase_Res, SUMRESCISAO.Num_Res 
    FROM ( 
        SELECT NumCapRH_Res, Num_Res, ValorProvento_Res, ValorDesconto_Res, ValorLiquido_Res, ValorRemuneracao_Res, TipoRes_Res 
        , ValorTribINSS_Res, ValorBaseFerias_Res, ValorBaseDecTerc_Res, ValorTribIRRF_Res, ValorSalBase_Res
        , ValorTribFGTS_Res, ValorFGTS_Res, ValorTribFGTSDecTerc_Res, ValorFGTSDecTerc_Res, MONTH(DataSefip_Res) AS MesDataSefip, YEAR(DataSefip_Res) AS AnoDataSefip 
        , CONVERT(DATETIME,(CONVERT(VARCHAR, MONTH(DataSefip_Res)) + '/' + CONVERT(VARCHAR, '01/') + CONVERT(VARCHAR, YEAR(DataSefip_Res)))) as DataRescisao 
        , (SELECT Max(Res.Num_Res) FROM Rescisao Res WHERE Res.NumCapRH_Res = Rescisao.NumCapRH_Res ) as MaxNumRes 
        , (SELECT Max(Res.PorcAliqIRRF_Res) FROM Rescisao Res WHERE Res.NumCapRH_Res = Rescisao.NumCapRH_Res ) as PorcAliqIRRF 
        , (SELECT Max(Res.PorcAliqInss_Res) FROM Rescisao Res WHERE Res.NumCapRH_Res = Rescisao.NumCapRH_Res ) as PorcAliqInss
        FROM Rescisao 
"
        ' This is the first condition on Rescisao here, so the filter starts with WHERE rather
        ' than AND.
        If blnFolhaRes Xor blnFolhaResComp Then

            If blnFolhaRes Then
                strSQL = strSQL & " WHERE Complementar_Res = 0 "
            Else
                strSQL = strSQL & " WHERE Complementar_Res = 1 "
            End If

        End If

        strSQL = strSQL & _
            "     ) AS SUMRESCISAO GROUP BY NumCapRH_Res, DataRescisao, MaxNumRes, PorcAliqIRRF, PorcAliqInss, TipoRes_Res, MesDataSefip, " & _
            "AnoDataSefip, ValorSalBase_Res, SUMRESCISAO.Num_Res " & vbNewLine & _
            " ) AS TabRescisao ON TabRescisao.NumCapRH_Res = TabPDRes.NumCapRH_PdRes AND TabRescisao.Num_Res = TabPDRes.NumRes" & vbNewLine
        ' Terminations of employees without a CapacitacaoRH row are dropped by this inner join.
        strSQL = strSQL & " ) AS TAB INNER JOIN CapacitacaoRH CRH ON CRH.Num_CapRH = NumCapRH_Res
"
        ' The inner join with SalarioFunc drops employees that have no salary row, and repeats the
        ' item rows once per matching salary row.
        strSQL = strSQL & " INNER JOIN SalarioFunc ON SalarioFunc.NumCapRH_SalF = CRH.Num_CapRH
"

        ' Only rows whose normalized month equals the month's first day are kept, so a termination
        ' with DataSefip_Res in another month is not inserted even if its items matched.
        strSQL = strSQL & " WHERE TAB.DataSefip_Res = " & FormatarDataBD(dtmIniMesAtual) & vbNewLine
        ' With INSERT…SELECT, SQL Server assigns the Item_temp identity values in this order, so
        ' termination rows are numbered by company, works and employee.
        strSQL = strSQL & " ORDER BY CRH.Empresa_CapRH, CRH.Obra_CapRH, TAB.NumCapRH_Res"

        strSQL = strInser & strSQL

        Cnuau.Execute(strSQL)

        ' No path returns False: any failure reaches the caller as an exception from
        ' Cnuau.Execute.
        SEFIPPreencheTabTempCalculosFunc = True

    End Function

    ''' <summary>
    ''' Returns report SQL without running it. The text reads the table filled by
    ''' SEFIPPreencheTabTempCalculosFunc in three levels. First, temp rows of one Tipo are grouped
    ''' per payroll header with their item values summed. Second, each of those is grouped again.
    ''' Third, the union is joined to the employee, company, works, user access and rate views and
    ''' grouped per employee. CM rows are always included; the other sources are added by the flags.
    ''' </summary>
    Public Function SEFIPRetornarSQLTabTempCalculosFunc(strNomeTabela As String, strTipoFolha As String, blnZerarLiquidoRescisao As Boolean, blnFolhaMensal As Boolean, blnFolha13Salario As Boolean, blnFolhaFerias As Boolean, blnFolhaRescisao As Boolean, blnFolhaAdiantamento As Boolean, blnSenha As Boolean, strEmpObra As String, strNumCapRH As String, strTipoSalario As String, blnTotalTomador As Boolean, blnTotalObra As Boolean, blnTotalDepartamento As Boolean, blnTotalFuncao As Boolean, bytTipoOrdenacao As Byte, strCondicaoGenerica As String, Optional dtmDataFolha As Date = Nothing, Optional blnRelAnalitico As Boolean = False) As String
        'Créditos nas folhas
        Dim strSQL As String
        Dim strFolha As String
        Dim strGroupBy As String
        Dim strFolhaCM As String
        Dim strFolhaC As String
        Dim strFolhaCamposAdiantamento As String
        Dim strFolhaLiq As String
        Dim strSQLFolhaCM As String
        Dim strSQLFolhaC As String
        Dim strFolha13 As String
        Dim strFolhaRes As String
        Dim strFolhaAdiantamento As String
        Dim strUnion As String = ""
        Dim strWhere As String
        Dim strOrderBY As String
        Dim dtmIniMesAtual As Date
        Dim dtmFimMesAtual As Date

        ' When dtmDataFolha is omitted it is Nothing, which for Date is Date.MinValue. The
        ' health-plan filter and the analytic lookups then use that value's month.
        dtmIniMesAtual = RetornaInicioFimMes(TipoDataRetorno.InicioMes, dtmDataFolha)
        dtmFimMesAtual = RetornaInicioFimMes(TipoDataRetorno.FinalMes, dtmDataFolha)

        ' strFolha wraps each per-Tipo subquery and groups it again, adding up the family,
        ' maternity, exemption, credit, debit, RPA, insured INSS and vacation-difference amounts.
        strFolha = " SELECT Empresa, Obra, NumCapRH, OptFGTS, DataFolha, ValorFGTSAnt, TEM_RESCISAO, FOLHA_13, Tipo, QtdeHora, ValorBruto, ValorLiquido, ValorProvento, ValorDesconto, PorcAliqInss, ValorTribInss, ValorTribInssF, ValorTribInssD, PorcAliqIrrf, ValorTribIrrf, ValorTribIrrfF, ValorTribIrrfD, BaseBrutaIRRFDifFerias, VlrDedIRRFPensaoDifFerias,   ValorTribFgts, ValorFgts, ValorFgtsD, ValorTribFgtsD, ValorTribFGTS8, ValorFGTS8, ValorTribFGTS2, ValorFGTS2, ValorTribFGTSD8, ValorFGTSD8, ValorTribFGTSD2, ValorFGTSD2, SUM(ValorSalFamilia) AS ValorSalFamilia, SUM(ValorSalMaternidade) AS ValorSalMaternidade, SUM(BaseIsencaoPatronalMaternidade) AS BaseIsencaoPatronalMaternidade, TipoCalc, CodSitF, NumCotaSalFam, NumFalta, ValorDepIrrf, ValorDespMedIrrf, QtdeHExtra, ValorRemuneracao, CEIObra, QtdeRemuneracao, SUM(VALOR_C) AS VALOR_C, SUM(VALOR_D) AS VALOR_D, MAX(ContVale) AS ContVale, DECIMO_13_ISOLADO, SUM(ValorTribInssRPA) AS ValorTribInssRPA, SUM(ValorInssSegurado) AS ValorInssSegurado, SUM(DifInssFerias) As DifInssFerias FROM (" & vbNewLine

        strGroupBy = " GROUP BY Empresa, Obra, NumCapRH, OptFGTS, DataFolha, ValorFGTSAnt, TEM_RESCISAO, FOLHA_13, Tipo, QtdeHora, ValorBruto, ValorLiquido, " & _
 " ValorProvento, ValorDesconto, PorcAliqInss, ValorTribInss, ValorTribInssF, ValorTribInssD, PorcAliqIrrf, ValorTribIrrf, ValorTribIrrfF, " & _
 "ValorTribIrrfD, BaseBrutaIRRFDifFerias, VlrDedIRRFPensaoDifFerias, " & _
 " ValorTribFgts, ValorFgts, ValorFgtsD, ValorTribFgtsD, ValorTribFGTS8, ValorFGTS8, ValorTribFGTS2, ValorFGTS2, " & _
 "ValorTribFGTSD8, ValorFGTSD8, " & _
 " ValorTribFGTSD2, ValorFGTSD2, " & _
 "TipoCalc, CodSitF, NumCotaSalFam, NumFalta, ValorDepIrrf, ValorDespMedIrrf, QtdeHExtra, ValorRemuneracao, CEIObra, QtdeRemuneracao, DECIMO_13_ISOLADO" & vbNewLine

        ' VALOR_C leaves out rows whose CredDeb_Temp is 'I', so those items add nothing to credits
        ' while their header values still count.
        strFolhaCM = " SELECT Empresa_temp AS Empresa, Obra_temp AS Obra, NumCapRH_temp AS NumCapRH, OptFGTS_temp AS OptFGTS, " & vbNewLine & _
         " DataFolha_temp AS DataFolha, ValorFGTSAnt_Temp As ValorFGTSAnt, Rescisao_temp AS TEM_RESCISAO, Folha13_temp AS FOLHA_13, " & vbNewLine & _
         " Tipo_temp AS Tipo, QtdeHora_temp AS QtdeHora, ValorBruto_temp AS ValorBruto, ValorLiquido_temp AS ValorLiquido, " & vbNewLine & _
         " ValorProvento_temp AS ValorProvento, ValorDesconto_temp AS ValorDesconto, " & vbNewLine & _
         " PorcAliqInss_temp AS PorcAliqInss, ValorTribInss_temp AS ValorTribInss, ValorTribInssF_temp AS ValorTribInssF, ValorTribInssD_temp AS ValorTribInssD, " & vbNewLine & _
         " PorcAliqIrrf_temp AS PorcAliqIrrf, ValorTribIrrf_temp AS ValorTribIrrf, " & vbNewLine & _
         " ValorTribIrrfF_temp AS ValorTribIrrfF, " & vbNewLine & _
         " ValorTribIrrfD_temp AS ValorTribIrrfD, " & vbNewLine & _
         " BaseBrutaIRRFDifFerias_temp AS BaseBrutaIRRFDifFerias, " & vbNewLine & _
         " VlrDedIRRFPensaoDifFerias_temp AS VlrDedIRRFPensaoDifFerias, " & vbNewLine & _
         " ValorTribFgts_temp AS ValorTribFgts, ValorFgts_temp AS ValorFgts, " & vbNewLine & _
         " ValorFgtsD_temp AS ValorFgtsD, ValorTribFgtsD_temp AS ValorTribFgtsD, " & vbNewLine & _
         " ValorTribFGTS8_temp AS ValorTribFGTS8, ValorFGTS8_Temp AS ValorFGTS8, " & vbNewLine & _
         " ValorTribFGTS2_temp AS ValorTribFGTS2, ValorFGTS2_temp AS ValorFGTS2, " & vbNewLine & _
         " ValorTribFGTSD8_temp AS ValorTribFGTSD8, ValorFGTSD8_temp AS ValorFGTSD8, " & vbNewLine & _
         " ValorTribFGTSD2_temp AS ValorTribFGTSD2, ValorFGTSD2_temp AS ValorFGTSD2, SUM(ValorSalFamilia_temp) AS ValorSalFamilia, SUM(ValorSalMaternidade_temp) AS ValorSalMaternidade, " & vbNewLine & _
         " SUM(BaseIsencaoPatronalMaternidade_Temp) AS BaseIsencaoPatronalMaternidade, ISNULL(TipoCalc_temp, '') AS TipoCalc, CodSitF_temp AS CodSitF, NumCotaSalFam_temp AS NumCotaSalFam, " & vbNewLine & _
         " NumFalta_temp AS NumFalta, ValorDepIrrf_temp AS ValorDepIrrf, ValorDespMedIrrf_temp AS ValorDespMedIrrf, QtdeHExtra_temp AS QtdeHExtra, " & vbNewLine & _
         " ValorRemuneracao_temp AS ValorRemuneracao, CEIObra_temp AS CEIObra, QtdeRemuneracao_temp AS QtdeRemuneracao, " & vbNewLine & _
         " SUM(CASE WHEN CredDeb_Temp = 'I' THEN 0 ELSE ValorC_temp END) AS VALOR_C,"
        ' strFolhaC copies the shared prefix before the VALOR_D part is added, so the termination
        ' query can build its own VALOR_D and closing aggregates.
        strFolhaC = strFolhaCM

        ' All non-termination sources add up ValorTribInssRPA, ValorInssSegurado and DifInssFerias
        ' across items, because these values are per item.
        strFolhaCM = strFolhaCM & "    SUM(ValorD_temp) AS VALOR_D, " & vbNewLine & _
         "    MAX(ContVale_temp) AS ContVale, SUM(DecTercIsolado_Temp) AS DECIMO_13_ISOLADO, SUM(ValorTribInssRPA_temp) AS ValorTribInssRPA, SUM(ValorInssSegurado_temp) AS ValorInssSegurado, SUM(DifInssFerias_temp) As DifInssFerias " & vbNewLine

        ' For terminations, blnZerarLiquidoRescisao adds the net pay to the debits, plus
        ' ValorRemuneracao when blnSenha is True. For example, with credits of 2000, debits of 800
        ' and a net of 1200, VALOR_D becomes 2000 and equals VALOR_C.
        If blnZerarLiquidoRescisao Then
            strFolhaC = strFolhaC & " (SUM(ValorD_temp) + " & vbNewLine
            If Not blnSenha Then
                strFolhaC = strFolhaC & " ValorLiquido_Temp ) AS VALOR_D, " & vbNewLine
            Else
                strFolhaC = strFolhaC & " (ValorLiquido_Temp + ValorRemuneracao_Temp) ) AS VALOR_D, " & vbNewLine
            End If
        Else
            strFolhaC = strFolhaC & " SUM(ValorD_temp) AS VALOR_D, " & vbNewLine
        End If

        ' Termination rows repeat ValorInssSegurado on every item, so MAX keeps it once where SUM
        ' would multiply it by the item count. RPA and vacation difference also use MAX here.
        strFolhaC = strFolhaC & " MAX(ContVale_temp) AS ContVale, SUM(DecTercIsolado_Temp) AS DECIMO_13_ISOLADO, MAX(ValorTribInssRPA_temp) AS ValorTribInssRPA, MAX(ValorInssSegurado_temp) AS ValorInssSegurado, MAX(DifInssFerias_temp) As DifInssFerias " & vbNewLine

        ' Advances reuse the CM select list, so they add up their debits without the termination
        ' rules.
        strFolhaCamposAdiantamento = strFolhaCM

        ' Grouping by every header column gives one row per payroll header, with the item-level
        ' values added up.
        strFolhaLiq = " GROUP BY Empresa_temp, Obra_temp, NumCapRH_temp, OptFGTS_temp, DataFolha_temp, ValorFGTSAnt_temp, Rescisao_temp, Folha13_temp, Tipo_temp, " & vbNewLine & _
        " QtdeHora_temp, ValorBruto_temp, ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp, PorcAliqInss_temp, " & vbNewLine & _
        " ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp, PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, " & vbNewLine & _
        " ValorTribIrrfD_temp, BaseBrutaIRRFDifFerias_temp, VlrDedIRRFPensaoDifFerias_temp,  ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp, ValorTribFGTS8_temp, " & vbNewLine & _
        " ValorFGTS8_Temp, ValorTribFGTS2_temp, ValorFGTS2_temp, ValorTribFGTSD8_temp, ValorFGTSD8_temp, ValorTribFGTSD2_temp, " & vbNewLine & _
        " ValorFGTSD2_temp, TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp, ValorDepIrrf_temp, " & vbNewLine & _
        " ValorDespMedIrrf_temp, QtdeHExtra_temp, ValorRemuneracao_temp, CEIObra_temp, QtdeRemuneracao_temp" & vbNewLine

        ' Each source filters the temp table by the Tipo_Temp tag written by
        ' SEFIPPreencheTabTempCalculosFunc; a tag written there with no matching filter here would
        ' never be reported.
        strSQLFolhaCM = strFolha & strFolhaCM & " FROM " & strNomeTabela & vbNewLine & _
        " WHERE Tipo_temp = 'CM'" & vbNewLine & strFolhaLiq
        strSQLFolhaCM = strSQLFolhaCM & " ) AS TABCM " & strGroupBy

        strSQLFolhaC = strFolha & strFolhaCM & " FROM " & strNomeTabela & vbNewLine & _
        " WHERE Tipo_temp = 'C'" & vbNewLine & strFolhaLiq
        strSQLFolhaC = strSQLFolhaC & " ) AS TABC " & strGroupBy

        strFolha13 = strFolha & strFolhaCM & " FROM " & strNomeTabela & vbNewLine & _
        " WHERE Tipo_temp = 'DT'" & vbNewLine & strFolhaLiq
        strFolha13 = strFolha13 & " ) AS TABDT " & strGroupBy

        ' Only the termination source uses strFolhaC. The CM, C, DT and AQ sources all use
        ' strFolhaCM.
        strFolhaRes = strFolha & strFolhaC & " FROM " & strNomeTabela & vbNewLine & _
        " WHERE Tipo_temp = 'R'" & vbNewLine & strFolhaLiq
        strFolhaRes = strFolhaRes & " ) AS TABRES " & strGroupBy

        strFolhaAdiantamento = strFolha & strFolhaCamposAdiantamento & " FROM " & strNomeTabela & vbNewLine & _
        " WHERE Tipo_temp = 'AQ'" & vbNewLine & strFolhaLiq
        strFolhaAdiantamento = strFolhaAdiantamento & " ) AS TABADQ " & strGroupBy

        ' Function, cargo and department come from ULTIMAFUNCAO when it has a value, otherwise
        ' from CapacitacaoRH and its lookups. For third-party and FAP rates, the works-level view
        ' row wins over the company-level row (Obra IS NULL). The RAT rate is 0 when
        ' OptSimples_emp is 2.
        strSQL = " SELECT DISTINCT 1 AS contFunc, tabCalculo.Empresa AS Empresa_CapRH, Desc_emp, Empresas.CGC_emp, tabCalculo.Obra AS Obra_CapRH, descr_obr, " & _
                "CASE WHEN ULTIMAFUNCAO.CodDep_Cal IS NULL THEN CapacitacaoRH.CodDep_CapRh ELSE ULTIMAFUNCAO.CodDep_Cal END AS CodDep_CapRh, " & _
                "CASE WHEN ULTIMAFUNCAO.UltimaDescr_Depto IS NULL THEN Departamentos.Descr_cad ELSE ULTIMAFUNCAO.UltimaDescr_Depto END as Descr_Depto, " & _
                " CEI_obr," & vbNewLine & _
                " CodPesTom_Orh AS CodPesTomador, CnpjCei_Orh AS CnpjCeiTomador, PesTomador.Nome_pes AS DescTomador, " & vbNewLine & _
                " DataMesFolha_erh, MONTH(DataMesFolha_erh) AS mes,  YEAR(DataMesFolha_erh) AS ano " & vbNewLine & _
                " , COALESCE((CASE WHEN vwLTO.PorcTerc IS NULL THEN vwLT.PorcTerc ELSE vwLTO.PorcTerc END),0) AS PorcTerc_erh" & vbNewLine & _
                " , COALESCE((CASE WHEN Empresas.OptSimples_emp <> 2 THEN CASE WHEN vwEstO.aliqRat IS NULL THEN vwEst.aliqRat ELSE vwEstO.aliqRat END ELSE 0 END),0) AS PorcSat_erh" & vbNewLine & _
                " , COALESCE((CASE WHEN vwEstO.fap IS NULL THEN vwEst.fap ELSE vwEstO.fap END),0) AS PorcFAP_erh" & vbNewLine & _
                " , PorcINSSEmp_erh, PorcFGTS_erh," & vbNewLine & _
                " CapacitacaoRH.Num_CapRH, CodPes_CapRH, dtAdimissao_CapRH, dtDemissao_CapRH, DataRescisao_CapRh, " & vbNewLine & _
                " TipoSal_CapRh, CodSitF_CapRH, CapacitacaoRH.OptFGTS_CapRh, CodRes_CapRh, ContINSS_CapRH, ISNULL(CodPlano_psb,0) as PlanoSaude_CapRh, " & vbNewLine & _
                " DepIRRF_CapRh, DepSalFam_CapRh, Pessoas.cpf_pes, PisPasep_CapRh, CartTrab_CapRH, SerieCT_CapRh, NacaoCT_CapRh, UfCt_CapRh, " & vbNewLine & _
                " Pessoas.dtnasc_pes, CodCTrab_CapRH, Moeda_SalF, MatFunc_CapRH, Estagiario_CapRH, CASE WHEN ULTIMAFUNCAO.CodCargo_Cal IS NULL THEN CodCargo_CapRh ELSE ULTIMAFUNCAO.CodCargo_Cal END CodCargo_CapRh, Pessoas.Nome_pes," & vbNewLine & _
                " CASE WHEN ULTIMAFUNCAO.NumFunc_Cal IS NULL THEN NumFunc_CapRh ELSE ULTIMAFUNCAO.NumFunc_Cal END AS NumFunc_CapRh, (CartTrab_CapRH + ' / ' +  SerieCT_CapRH + CASE WHEN DvSerieCt_CapRh IS NULL THEN '' ELSE '-' END  + isnull(DvSerieCt_CapRh,'') + ' / ' + UfCt_CapRh) AS CTPS, " & vbNewLine & _
                " CASE WHEN ULTIMAFUNCAO.DesFuncao IS NULL THEN Funcao.Descricao_Func ELSE ULTIMAFUNCAO.DesFuncao END AS Descricao_Func, Funcao.CodIRRF_Func, Funcao.PorcSat_Func, CASE WHEN ULTIMAFUNCAO.DesCargo IS NULL THEN Cargos.Descr_cad ELSE ULTIMAFUNCAO.DesCargo END AS Descr_cad, " & vbNewLine
        ' Most per-employee values are added up across all the included sources. ValorBruto takes
        ' the MAX, so including several payrolls does not add up the base salary.
        strSQL = strSQL & " (SELECT TOP 1 CPRH.CodSitF_CapRH FROM CapacitacaoRH CPRH WHERE CPRH.Num_CapRH = CapacitacaoRH.Num_CapRH ) AS CodSitF, " & vbNewLine & _
                " DataFolha, ValorFGTSAnt, SUM(QtdeHora) AS QtdeHora, MAX(ValorBruto) AS ValorBruto, " & vbNewLine & _
                " SUM(ValorProvento) AS ValorProvento, SUM(ValorDesconto) AS ValorDesconto, " & vbNewLine & _
                " SUM(ValorLiquido) AS ValorLiquido, SUM(ValorFGTS) AS ValorFGTS, SUM(ValorTribFGTS) AS ValorTribFGTS, " & vbNewLine & _
                " SUM(ValorTribInss) AS ValorTribInss, SUM(ValorTribIRRF) AS ValorTribIRRF, SUM(ValorTribIRRFF) AS ValorTribIRRFF, " & vbNewLine & _
                " SUM(BaseBrutaIRRFDifFerias) AS BaseBrutaIRRFDifFerias, SUM(VlrDedIRRFPensaoDifFerias) AS VlrDedIRRFPensaoDifFerias,  " & vbNewLine & _
                " SUM(ValorTribInssF) AS ValorTribInssF, SUM(ValorTribInssD) AS ValorTribInssD, SUM(ValorTribIRRFD) AS ValorTribIRRFD, " & vbNewLine & _
                " SUM(ValorFGTSD) AS ValorFGTSD, SUM(ValorTribFGTSD) AS ValorTribFGTSD, SUM(NumCotaSalFam) AS NumCotaSalFam, SUM(NumFalta) AS NumFalta, " & vbNewLine & _
                " SUM(PorcAliqIRRF) AS PorcAliqIRRF, SUM(ValorDepIRRF) AS ValorDepIRRF, SUM(ValorDespMedIRRF) AS ValorDespMedIRRF, " & vbNewLine & _
                " SUM(QtdeHExtra) AS QtdeHExtra, SUM(ValorRemuneracao) AS ValorRemuneracao, SUM(QtdeRemuneracao) AS QtdeRemuneracao, " & vbNewLine & _
                " SUM(PorcAliqINSS) AS PorcAliqINSS, SUM(VALOR_C) AS VALOR_C, SUM(VALOR_D) AS VALOR_D, MAX(ContVale) AS ContVale, " & vbNewLine & _
                " SUM(DECIMO_13_ISOLADO) AS DECIMO_13_ISOLADO, SUM(FOLHA_13) AS FOLHA_13, SUM(TEM_RESCISAO) AS TEM_RESCISAO, Valor_cfg AS blnFGTSGrrf, " & vbNewLine
        strSQL = strSQL & " SUM(ValorTribFGTS8) AS ValorTribFGTS8, SUM(ValorTribFGTS2) AS ValorTribFGTS2, SUM(ValorFGTS8) AS ValorFGTS8, SUM(ValorFGTS2) AS ValorFGTS2,"
        strSQL = strSQL & " SUM(ValorTribFGTSD8) AS ValorTribFGTSD8, SUM(ValorTribFGTSD2) AS ValorTribFGTSD2, SUM(ValorFGTSD8) AS ValorFGTSD8, SUM(ValorFGTSD2) AS ValorFGTSD2, SUM(ValorSalFamilia) AS ValorSalFamilia, SUM(ValorSalMaternidade) AS ValorSalMaternidade, "
        strSQL = strSQL & " SUM(BaseIsencaoPatronalMaternidade) AS BaseIsencaoPatronalMaternidade, Empresas.OptSimples_emp, SUM(ValorTribInssRPA) AS ValorTribInssRPA, SUM(ValorInssSegurado) AS ValorInssSegurado, SUM(DifInssFerias) As DifInssFerias " & vbNewLine
        strSQL = strSQL & " FROM ("

        ' CM always forms the first member, so the other sources are joined to it with UNION ALL.
        strSQL = strSQL & vbNewLine & strSQLFolhaCM

        If blnFolhaMensal Then
            strUnion = strUnion & vbNewLine & "UNION All " & vbNewLine & strSQLFolhaC
        End If

        If blnFolha13Salario Then
            strUnion = strUnion & vbNewLine & "UNION All " & vbNewLine & strFolha13
        End If

        ' The vacation option uses the same 'C' rows as the monthly option and is added only when
        ' the monthly option is off, so 'C' rows are never counted twice.
        If blnFolhaFerias And Not blnFolhaMensal Then
            strUnion = strUnion & vbNewLine & "UNION All " & vbNewLine & strSQLFolhaC
        End If

        If blnFolhaRescisao Then
            strUnion = strUnion & vbNewLine & "UNION All " & vbNewLine & strFolhaRes
        End If

        If blnFolhaAdiantamento Then
            strUnion = strUnion & vbNewLine & "UNION All " & vbNewLine & strFolhaAdiantamento
        End If

        strSQL = strSQL & vbNewLine & strUnion
        strSQL = strSQL & " ) tabCalculo "
        ' ObrUsr limits the report to works the current ContextoSeguranca.UsuarioUAU user may
        ' access, and the status test keeps only works with status below 1 or equal to 3.
        strSQL = strSQL & " INNER JOIN CapacitacaoRH   ON tabCalculo.NumCapRH = CapacitacaoRH.Num_CapRH" & vbNewLine & " INNER JOIN Empresas        ON tabCalculo.Empresa = Empresas.Codigo_emp" & vbNewLine & " INNER JOIN Obras           ON tabCalculo.Empresa = Obras.Empresa_obr" & vbNewLine & "        AND tabCalculo.Obra = Obras.cod_obr" & vbNewLine & " INNER JOIN ObrUsr          ON tabCalculo.Empresa = ObrUsr.emp_uo" & vbNewLine & "        AND tabCalculo.Obra = ObrUsr.Obr_uo " & vbNewLine & "        AND ObrUsr.usr_uo = '" & ContextoSeguranca.UsuarioUAU & "' AND (Obras.status_obr < 1 OR Obras.status_obr = 3)" & vbNewLine & " INNER JOIN EmpRH           ON EmpRH.Empresa_erh = Empresas.Codigo_emp" & vbNewLine & "  LEFT JOIN ObraRH          ON ObraRH.Empresa_Orh = OBRAS.Empresa_obr" & vbNewLine & "        AND ObraRH.Obra_Orh = Obras.Cod_Obr" & vbNewLine & "  LEFT JOIN Pessoas PesTomador    ON ObraRH.CodPesTom_Orh = PesTomador.Cod_Pes" & vbNewLine
        ' The WFolhaFGTSrescisoesPagoGRRF configuration (Tipo_cfg 9) is exposed as blnFGTSGrrf. A
        ' company without it gets NULL.
        strSQL = strSQL & " INNER JOIN Pessoas         ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes" & vbNewLine & " INNER JOIN SalarioFunc     ON SalarioFunc.CodPes_SalF = CapacitacaoRH.CodPes_CapRH" & vbNewLine & "        AND SalarioFunc.NumCapRH_SalF = CapacitacaoRH.Num_CapRH " & vbNewLine & " LEFT JOIN Funcao           ON CapacitacaoRH.NumFunc_CapRh = Funcao.Num_Func" & vbNewLine & " LEFT JOIN Cargos           ON CapacitacaoRH.CodCargo_CapRh = Cargos.Cod_cad" & vbNewLine & " LEFT JOIN Departamentos    ON CapacitacaoRH.CodDep_CapRh = Departamentos.Cod_cad" & vbNewLine & " LEFT JOIN ConfigEmpresas   ON ConfigEmpresas.CodEmp_cfg = tabCalculo.Empresa" & vbNewLine & "       AND Tipo_cfg = 9" & vbNewLine & "       AND Configuracao_cfg = 'WFolhaFGTSrescisoesPagoGRRF' " & vbNewLine
        strSQL = strSQL & " LEFT JOIN vwInfoLotacao vwLT ON vwLT.Empresa = tabCalculo.Empresa AND vwLT.Obra IS NULL " & vbNewLine & " LEFT JOIN vwInfoLotacao vwLTO ON vwLTO.Empresa = tabCalculo.Empresa AND vwLTO.Obra = tabCalculo.Obra" & vbNewLine
        strSQL = strSQL & " LEFT JOIN vwInfoEstabelecimentoObra vwEst ON vwEst.Empresa = tabCalculo.Empresa AND vwEst.Obra IS NULL" & vbNewLine & " LEFT JOIN vwInfoEstabelecimentoObra vwEstO ON vwEstO.Empresa = tabCalculo.Empresa AND vwEstO.Obra = tabCalculo.Obra" & vbNewLine

        ' The analytic report takes ULTIMAFUNCAO from GerCalculoFolha for the month. Otherwise a
        ' single all-NULL row is joined; its NumCapRH_Cal never matches, so every CASE falls back
        ' to the CapacitacaoRH values.
        If blnRelAnalitico Then

            strSQL = strSQL & New GerCalculoFolha().RetornarSQLTempFuncaoCargoDepartamento(True, dtmFimMesAtual, dtmIniMesAtual)

        Else
            strSQL = strSQL & " LEFT JOIN ( " & vbNewLine & _
           "            SELECT NULL AS NumFunc_Cal, NULL AS CodCargo_Cal, NULL AS CodDep_Cal, NULL AS DataCad_Cal, NULL AS desCargo, NULL AS UltimaDescr_Depto, NULL AS DesFuncao, NULL AS NumCapRH_Cal " & vbNewLine & _
           "      ) AS ULTIMAFUNCAO " & vbNewLine & _
           " ON ULTIMAFUNCAO.NumCapRH_Cal = Num_CapRh " & vbNewLine

        End If

        ' An empty strEmpObra adds no works filter, so every works the user can access is
        ' reported.
        If strEmpObra <> "" Then
            strSQL = strSQL & " INNER JOIN (SELECT * FROM fn_ListEmpObr('" & Replace(strEmpObra, "'", "''") & "', ',')) EmpObr " & vbNewLine & "    ON tabCalculo.Empresa = EmpObr.Empresa" & vbNewLine & "   And tabCalculo.Obra = EmpObr.Obra " & vbNewLine
        End If

        ' A plan counts when it started on or before the month's first day and has no end or ends
        ' on or after that day. AND binds tighter than OR, so the conditions group as intended.
        ' MAX picks one plan per employee, and employees without a plan get 0 through ISNULL.
        strSQL = strSQL & "LEFT JOIN(SELECT MAX(CodPlano_psb) AS CodPlano_psb,NumCapRh_psb  
              FROM PlanoSaudeBeneficiarios  
             WHERE ((DataInicio_psb <= " & FormatarDataBD(dtmIniMesAtual) & " AND DataTermino_psb IS NULL) 
                OR   DataInicio_psb <= " & FormatarDataBD(dtmIniMesAtual) & " AND DataTermino_psb >=" & FormatarDataBD(dtmIniMesAtual) & ")
            GROUP BY NumCapRh_psb) AS PLANO 
       ON PLANO.NumCapRh_psb = CapacitacaoRH.Num_CapRH
"

        ' strTipoFolha must be a ready-made SQL list such as 'CM','DT'. An empty value becomes '',
        ' which matches only rows whose TipoCalc was NULL or empty.
        strWhere = " WHERE TipoCalc IN (" & IIf(strTipoFolha <> "", strTipoFolha, "''") & ")" & vbNewLine

        ' strWhere already starts with WHERE, so WHERE_AND returns AND for every filter added
        ' below.
        If Trim(strNumCapRH) & "" <> "" Then
            strWhere = strWhere & WHERE_AND(strWhere) & " tabCalculo.NumCapRH IN (" & strNumCapRH & ")" & vbNewLine
        End If
        If strTipoSalario <> "" Then
            strWhere = strWhere & WHERE_AND(strWhere) & " TipoSal_CapRh IN (" & strTipoSalario & ")" & vbNewLine
        End If

        If strCondicaoGenerica <> "" Then
            strWhere = strWhere & WHERE_AND(strWhere) & strCondicaoGenerica & vbNewLine
        End If

        strSQL = strSQL & strWhere

        strSQL = strSQL & "GROUP BY tabCalculo.Empresa, Desc_emp, Empresas.CGC_emp, tabCalculo.Obra, descr_obr, CASE WHEN ULTIMAFUNCAO.CodDep_Cal IS NULL THEN CapacitacaoRH.CodDep_CapRh ELSE ULTIMAFUNCAO.CodDep_Cal END, CASE WHEN ULTIMAFUNCAO.UltimaDescr_Depto IS NULL THEN Departamentos.Descr_cad ELSE ULTIMAFUNCAO.UltimaDescr_Depto END, CEI_obr, CodPesTom_Orh , " & vbNewLine & _
        "CnpjCei_Orh, PesTomador.Nome_pes, DataMesFolha_erh" & vbNewLine & _
        ", (CASE WHEN vwLTO.PorcTerc IS NULL THEN vwLT.PorcTerc ELSE vwLTO.PorcTerc END) " & vbNewLine & _
        ", (CASE WHEN Empresas.OptSimples_emp <> 2 THEN CASE WHEN vwEstO.aliqRat IS NULL THEN vwEst.aliqRat ELSE vwEstO.aliqRat END ELSE 0 END) " & vbNewLine & _
        ", PorcINSSEmp_erh, PorcFGTS_erh, " & vbNewLine & _
        "CapacitacaoRH.Num_CapRH, CodPes_CapRH, dtAdimissao_CapRH, dtDemissao_CapRH, DataRescisao_CapRh, TipoSal_CapRh, CodSitF_CapRH, " & vbNewLine & _
        "CapacitacaoRH.OptFGTS_CapRh, CodRes_CapRh, ContINSS_CapRH, ISNULL(CodPlano_psb,0), DepIRRF_CapRh, DepSalFam_CapRh, Pessoas.cpf_pes, " & vbNewLine & _
        "PisPasep_CapRh, CartTrab_CapRH, SerieCT_CapRh, DvSerieCt_CapRh, NacaoCT_CapRh, UfCt_CapRh, Pessoas.dtnasc_pes, CodCTrab_CapRH, Moeda_SalF, " & vbNewLine & _
        "MatFunc_CapRH, CASE WHEN ULTIMAFUNCAO.CodCargo_Cal IS NULL THEN CodCargo_CapRh ELSE ULTIMAFUNCAO.CodCargo_Cal END , Pessoas.Nome_pes, CASE WHEN ULTIMAFUNCAO.NumFunc_Cal IS NULL THEN NumFunc_CapRh ELSE ULTIMAFUNCAO.NumFunc_Cal END, CASE WHEN ULTIMAFUNCAO.DesFuncao IS NULL THEN Funcao.Descricao_Func ELSE ULTIMAFUNCAO.DesFuncao END, Funcao.CodIRRF_Func, " & vbNewLine & _
        "Funcao.PorcSat_Func, CASE WHEN ULTIMAFUNCAO.DesCargo IS NULL THEN Cargos.Descr_cad ELSE ULTIMAFUNCAO.DesCargo END, dataFolha, ValorFGTSAnt, Valor_cfg" & vbNewLine & _
        ", (CASE WHEN vwEstO.fap IS NULL THEN vwEst.fap ELSE vwEstO.fap END) " & vbNewLine & _
        ", Estagiario_CapRH, Empresas.OptSimples_emp" & vbNewLine
        ' With a tomador total the order goes by tomador CNPJ/CEI; otherwise works, department and
        ' function are added as requested. Company always comes first.
        strOrderBY = " ORDER BY tabCalculo.Empresa"
        If Not blnTotalTomador Then
            If blnTotalObra Then strOrderBY = strOrderBY & " , tabCalculo.Obra"

            If blnTotalDepartamento Then strOrderBY = strOrderBY & ", CodDep_CapRh"

            If blnTotalFuncao Then strOrderBY = strOrderBY & ", NumFunc_CapRh"

        ElseIf blnTotalTomador Then
            strOrderBY = strOrderBY & " , CnpjCei_Orh"
        End If

        ' Type 1 sorts employees by name within each group; any other value sorts by employee
        ' registration number.
        If bytTipoOrdenacao = 1 Then
            strOrderBY = strOrderBY & " , Pessoas.Nome_pes "
        Else
            strOrderBY = strOrderBY & " , CapacitacaoRH.MatFunc_CapRH"
        End If

        strSQL = strSQL & strOrderBY

        SEFIPRetornarSQLTabTempCalculosFunc = strSQL

    End Function


    ''' <summary>
    ''' Splits each payroll item of the month across the employee's allocations and inserts the
    ''' shares into strNomeTabelaTemporia, which must already exist with the allocation layout.
    ''' Employees whose non-worked plus allocated days are inconsistent are skipped and reported
    ''' through strMsgErros. The return value is the RetornoAlocacao code. When there are no items
    ''' or no allocations, the GoTo leaves before the result is assigned, and the Integer default is
    ''' returned.
    ''' </summary>
    Public Function Alocacao_PreencheTabelaTemporariaComRubricas(strEmpObras As String, strFuncionarios As String, strMesReferencia As String, strNomeTabelaTemporia As String, ByRef strMsgErros As String, Optional ByVal blnProvDescAdiantQuinz As Boolean = True, Optional ByVal blnProvDescCalc As Boolean = True, Optional ByVal blnProvDescCalcMes As Boolean = True, Optional ByVal blnProvDescFerias As Boolean = True, Optional ByVal blnProvDescDTer As Boolean = True, Optional ByVal blnProvDescRescisao As Boolean = True, Optional ByVal blnTiraRubricaDeFeriasNoCalculoeRescisao As Boolean = True, Optional ByVal strEmpresaConsolidada As String = "", Optional blnSomenteRescisaoComplementar As Boolean = False, Optional blnZerarLiquidoRescisao As Boolean = False, Optional blnGeraComRubricasInformativas As Boolean = False, Optional blnBuscarPorDtPrevistaPgto As Boolean = False) As Integer

        Try
            Dim queryExclui As String
            Dim contAux As Integer
            Dim rsCalculos As New Recordset
            Dim rsLotacoes As New Recordset
            Dim capRhAlocacao As New GerCapRhAlocacao
            Dim strNumCapRhAux As String = ""
            Dim calculo As New Calculo
            Dim retornoAlocacao As GerCapRhAlocacao.RetornoAlocacao
            Dim lotacao As DTOImportaAlocacao
            Dim capRhAuxiliar As New CapRhAlocacao
            Dim resultado = New ResultadoExecucao
            Dim auxEmpresa As Integer

            retornoAlocacao = GerCapRhAlocacao.RetornoAlocacao.SemAlocacao
            UAUPrompt.SetMessageProgress("Dividindo rubricas por alocação", 0, 0)
            ' Looks up the session temporary table #name in tempdb. The DELETE then empties it, so
            ' rows from an earlier run are not mixed with this one.
            Dim query = $"IF OBJECT_ID('tempdb..#{strNomeTabelaTemporia}') IS NOT NULL SELECT 1 ELSE SELECT 0"
            calculo.LoadDefaultView(query)
            If calculo.RowCount > 0 Then
                queryExclui = "DELETE FROM " & strNomeTabelaTemporia
                Cnuau.Execute(queryExclui)
            End If

            UAUPrompt.SetMessageProgress("Dividindo rubricas por alocação (Selecionando rubricas e suas parametrizações)", 0, 0)

            ' The item query applies the caller's source and complementary-termination options;
            ' see Alocacao_RetornaRubricasCalculadasDentroDoMes.
            queryExclui = Alocacao_RetornaRubricasCalculadasDentroDoMes(strMesReferencia, strFuncionarios, strEmpObras, blnProvDescAdiantQuinz, blnProvDescCalc, blnProvDescCalcMes, blnProvDescFerias, blnProvDescDTer, blnProvDescRescisao,
                                                                 blnTiraRubricaDeFeriasNoCalculoeRescisao, blnSomenteRescisaoComplementar, strEmpresaConsolidada, blnZerarLiquidoRescisao, blnGeraComRubricasInformativas, blnBuscarPorDtPrevistaPgto)

            calculo.LoadDefaultView(queryExclui)
            rsCalculos = calculo.UAURecordset

            If rsCalculos.EOF Then GoTo SAIR_DA_ROTINA
            ' When no employees were given, the list is built from the items. Sorting by numCap
            ' makes repeats adjacent, so comparing with the previous value writes each employee
            ' once; for example, 12, 12, 15 gives "12,15".
            If String.IsNullOrEmpty(strFuncionarios) Then
                strFuncionarios = ""
                rsCalculos.Sort = "numCap"
                While Not rsCalculos.EOF
                    If strNumCapRhAux <> rsCalculos.Fields("NumCap").Value.ToString Then
                        strFuncionarios &= rsCalculos.Fields("NumCap").Value & ","
                    End If

                    strNumCapRhAux = rsCalculos.Fields("NumCap").Value
                    rsCalculos.MoveNext()
                End While

                strFuncionarios = Left(strFuncionarios, Len(strFuncionarios) - 1)
            End If

            ' The scan above leaves the recordset at EOF, so it is moved back to the start before
            ' it is reused.
            rsCalculos.MoveFirst()

            UAUPrompt.SetMessageProgress("Dividindo rubricas por alocação (Selecionando alocações)", 0, 0)

            ' Allocations are fetched for the same employee list that the items produced or the
            ' caller gave.
            queryExclui = capRhAlocacao.QueryLotacaoTributariaDofuncionarioPoAlocacao(strMesReferencia, strFuncionarios, 0, 0)
            calculo.LoadDefaultView(queryExclui)

            rsLotacoes = calculo.UAURecordset

            If rsLotacoes.EOF Then GoTo SAIR_DA_ROTINA
            UAUPrompt.SetMessageProgress("Dividindo rubricas por alocação (Buscando dias não trabalhados)", 0, 0)
            ' Items are sorted by company so that the day-count validation runs once per company.
            ' auxEmpresa starts at 0, so the first company always triggers it.
            rsCalculos.Sort = "Empresa_CapEmp"

            While Not rsCalculos.EOF
                If auxEmpresa <> rsCalculos.Fields("Empresa_CapEmp").Value Then
                    auxEmpresa = rsCalculos.Fields("Empresa_CapEmp").Value
                    ' Each returned row describes an employee whose non-worked days plus allocated
                    ' days exceed the month. That employee is recorded as an inconsistency with a
                    ' text showing the sum.
                    capRhAuxiliar = capRhAlocacao.ValidaDiasNaoTrabMaisAlocacaoMaiorQueQtdeDiasMes(
                                         strMesReferencia, auxEmpresa, "", strFuncionarios)

                    While Not capRhAuxiliar.DefaultView.EOF
                        lotacao = New DTOImportaAlocacao()
                        lotacao.NumCapRH = capRhAuxiliar.GetColumn("Num_CapRH")
                        lotacao.MesFolha = RetornaInicioFimMes(TipoDataRetorno.InicioMes, strMesReferencia)
                        lotacao.CodEmpresaAlocacao = capRhAuxiliar.GetColumn("Empresa_CapEmp")
                        lotacao.CodObraAlocacao = capRhAuxiliar.GetColumn("Obra_CapEmp")
                        lotacao.Usuario = ContextoSeguranca.UsuarioUAU
                        lotacao.ResultadoIncosistencia.AddTexto(capRhAuxiliar.GetColumn("Observacao") & " => Dias não Trab: " & capRhAuxiliar.GetColumn("DiasNaoTrabalhados") & " + Dias Aloc: " & capRhAuxiliar.GetColumn("QtdeAlocada") & " = Total dias: " & capRhAuxiliar.GetColumn("TotalDiasAlocNaoTtrab"))
                        capRhAlocacao.AlimentaListaMensagem(lotacao)
                        capRhAuxiliar.MoveNext()
                    End While
                End If

                rsCalculos.MoveNext()
            End While

            ' The recorded employees are turned into a filter such as "numCap <> 12 AND numCap <>
            ' 15", so their items are left out of the split.
            Dim filtroInconsistencia As String = ""
            For contAux = 0 To capRhAlocacao.RetornarCountListaMensagem() - 1
                filtroInconsistencia &= If(filtroInconsistencia = "", "", " AND ") & "numCap <> " & capRhAlocacao.RetornarItemListaMensagem(contAux).NumCapRH.ToString
            Next
            If filtroInconsistencia <> "" Then
                rsCalculos.Filter = filtroInconsistencia
            End If

            ' RecordCount is read after the filter, so it counts only the items of consistent
            ' employees.
            If rsCalculos.RecordCount > 0 Then
                UAUPrompt.SetMessageProgress("Dividindo rubricas por alocação (Calculando proporcionalidade)", 0, 0)
                rsCalculos.MoveFirst()
                rsCalculos.Sort = "numCap, Tipo_PD"

                While Not rsCalculos.EOF
                    ' The month's day count is the day number of the month's last date, for
                    ' example 30, and it is passed as the total against which allocation days are
                    ' weighed.
                    Alocacao_CalcularProporcionalidadeItem(rsCalculos, rsLotacoes, Day(RetornaInicioFimMes(TipoDataRetorno.FinalMes, strMesReferencia)), strNomeTabelaTemporia, blnBuscarPorDtPrevistaPgto)
                    rsCalculos.MoveNext()
                End While
            End If

            ' Inconsistent employees do not stop the run: the others' shares are already inserted,
            ' and the error text goes back through strMsgErros.
            If capRhAlocacao.ExisteIncosistencia() Then
                retornoAlocacao = GerCapRhAlocacao.RetornoAlocacao.AlocacaoComErro
                resultado = capRhAlocacao.TratarResultadoValidacaoComMensagem("", "Funcionário(s) abaixo com inconsistência(s) nos dias de alocação" & vbCrLf)
                strMsgErros = resultado.Mensagem
            Else
                retornoAlocacao = GerCapRhAlocacao.RetornoAlocacao.ComAlocacao
            End If

            rsCalculos = Nothing
            rsLotacoes = Nothing
            capRhAlocacao = Nothing
            capRhAuxiliar = Nothing
            lotacao = Nothing

            Alocacao_PreencheTabelaTemporariaComRubricas = retornoAlocacao
        Catch
            Throw
        End Try

SAIR_DA_ROTINA:
    End Function

    ''' <summary>
    ''' Wraps the item query from GerCalculoFolha and filters it by calculation type. Types 0 to 4
    ''' map to advance, regular/monthly, vacation, 13th and termination. Regular and monthly share
    ''' type 1, so it is excluded only when both flags are False.
    ''' </summary>
    Private Function Alocacao_RetornaRubricasCalculadasDentroDoMes(dtMesReferencia As Date, strfuncsSel As String, strEmpObras As String, blnProvDescAdiantQuinz As Boolean, blnProvDescCalc As Boolean, blnProvDescCalcMes As Boolean, blnProvDescFerias As Boolean, blnProvDescDTer As Boolean, blnProvDescRescisao As Boolean, blnTiraRubricaDeFeriasNoCalculoeRescisao As Boolean, blnSomenteRescisaoComplementar As Boolean, Optional strEmpresaConsolidada As String = "", Optional blnZerarLiquidoRescisao As Boolean = False, Optional blnGeraRubricasInformativas As Boolean = False, Optional blnBuscarPorDtPrevistaPgto As Boolean = False) As String

        Dim query As String
        Dim strWhere As String
        Dim codProvDescProvFerias As String
        Dim gerencialFolha = New GerCalculoFolha
        ' The numCap <> 0 condition makes strWhere non-empty from the start, so every later
        ' condition can begin with AND.
        strWhere = vbCrLf & "WHERE TabRubricas.numCap <> 0" & vbCrLf


        If Not blnProvDescAdiantQuinz Then
            strWhere = strWhere & " AND TabRubricas.TipoCalculo <> 0" & vbCrLf
        End If

        If Not blnProvDescCalc And Not blnProvDescCalcMes Then
            strWhere = strWhere & " AND TabRubricas.TipoCalculo <> 1" & vbCrLf
        End If

        If Not blnProvDescFerias Then
            strWhere = strWhere & " AND TabRubricas.TipoCalculo <> 2" & vbCrLf
        End If

        If Not blnProvDescDTer Then
            strWhere = strWhere & " AND TabRubricas.TipoCalculo <> 3" & vbCrLf
        End If

        If Not blnProvDescRescisao Then
            strWhere = strWhere & " AND TabRubricas.TipoCalculo <> 4" & vbCrLf
        End If

        ' When blnSomenteRescisaoComplementar is False, complementary terminations are left out.
        ' When it is True, no Complementar_Res filter is added and both kinds are kept.
        If Not blnSomenteRescisaoComplementar Then
            strWhere = strWhere & " AND TabRubricas.Complementar_Res <> 1" & vbCrLf
        End If

        codProvDescProvFerias = (New GerProventoDesconto).RetornarFiltroRubricaFerias()
        query = gerencialFolha.Alocacao_RetornaRubricasCalculadasDentroDoMes(dtMesReferencia, strfuncsSel, strEmpObras, New GerProventoDesconto().RetornaCaseValidacaoQuebraQtdeRubricaGeracaoEvento(), strEmpresaConsolidada, blnGeraRubricasInformativas, blnTiraRubricaDeFeriasNoCalculoeRescisao, codProvDescProvFerias, blnZerarLiquidoRescisao, blnBuscarPorDtPrevistaPgto)

        ' The outer SELECT exposes the inner columns as TabRubricas, so the WHERE above can name
        ' them.
        query = "SELECT * FROM(" & query & ") AS TabRubricas " & strWhere

        Alocacao_RetornaRubricasCalculadasDentroDoMes = query

    End Function

    ''' <summary>
    ''' Splits one item across the current employee's allocations. The item's value and quantity go
    ''' into itemrRubrica, and the lotação rows are restricted to the employee. For every lotação
    ''' that qualifies and for which CalcularProporcionalidadeItem returns True, itemrRubrica.vrRubr
    ''' and qtdRubr are inserted as they stand after that call. The recordset's filter is cleared at
    ''' the end so the next item sees all lotações.
    ''' </summary>
    Private Sub Alocacao_CalcularProporcionalidadeItem(rsItens As Recordset, rsLotacoes As Recordset, intTotalDiasDoMes As Integer, strNomeTabelaTemporia As String, blnBuscarPorDtPrevistaPgto As Boolean)

        Dim itemrRubrica As New ItemRemunecaraoDTO
        Dim lngCont As Long

        With itemrRubrica
            ' A NULL quantity becomes 0, so the insert always has a numeric QtdeRubrica.
            .qtdRubr = If(IsDBNull(rsItens.Fields("QtdeEvento").Value), 0, rsItens.Fields("QtdeEvento").Value)
            .qtdRubrTotal = .qtdRubr
            .vrRubr = rsItens.Fields("Valor").Value
            .vrRubrTotal = rsItens.Fields("Valor").Value
            .parametroAlocacao = rsItens.Fields("ParametroAlocacao").Value
            .diasNaotrabalhados = rsItens.Fields("DiasNaoTrabalhados").Value
            .quebraQtdeRubrica = rsItens.Fields("QuebraQtdeRubrica").Value
        End With

        ' An employee with no lotação leaves RecordCount at 0, so the loop does not run and
        ' nothing is inserted for the item.
        rsLotacoes.Filter = "NumCapRh = " & rsItens.Fields("numCap").Value

        For lngCont = 0 To rsLotacoes.RecordCount - 1

            ' And binds tighter than Or in VB. 'LP' lotações are therefore always processed, and
            ' other lotações only when the item's ParametroAlocacao is not 0.
            If rsItens.Fields("ParametroAlocacao").Value <> 0 And rsLotacoes.Fields("TipoLotacao").Value <> "LP" Or rsLotacoes.Fields("TipoLotacao").Value = "LP" Then

                If New GerESocialEventos().CalcularProporcionalidadeItem(itemrRubrica, intTotalDiasDoMes, rsLotacoes.Fields("qtdDiasAv").Value, rsLotacoes.Fields("TipoLotacao").Value = "LP") Then
                    Alocacao_InsereNaTabelaTemporaria(rsItens, itemrRubrica.vrRubr, rsLotacoes.Fields("codLotacao").Value, rsLotacoes.Fields("Descricao_Lot").Value, strNomeTabelaTemporia, rsLotacoes.Fields("empresa").Value, rsLotacoes.Fields("obra").Value, itemrRubrica.qtdRubr, blnBuscarPorDtPrevistaPgto)
                End If

            End If

            rsLotacoes.MoveNext()
        Next

        'reseta o filter para NUMCAPRH
        rsLotacoes.Filter = ""
        rsLotacoes.MoveFirst()

    End Sub

    ''' <summary>
    ''' Builds one INSERT into the allocation table. strRelCampos and strRelValores are paired by
    ''' position, so a column added to one needs a value at the same place in the other. Text fields
    ''' are quoted with their single quotes doubled, and numbers use Str so the decimal separator is
    ''' always a period.
    ''' </summary>
    Private Sub Alocacao_InsereNaTabelaTemporaria(rsItens As Recordset, dblVlrRubrica As Double, strCodLotacao As String, strDescricaoLotacao As String, strNomeTabelaTemporia As String, lngEmpresa As Integer, strObra As String, dblQtdeRubrica As Double, blnBuscarPorDtPrevistaPgto As Boolean)

        Dim query As String
        Dim strRelCampos As String
        Dim strRelValores As String

        strRelCampos = "numCap, CodProvDesc, CodESocial, Descricao_PD, Tipo_PD, Valor, INSS_PD, CodINCINSS_PD,IRRF_PD,CodINCIRRF_PD,FGTS_PD," & vbCrLf &
        "CodINCFGTS_PD, Natureza_PD, Descricao_tes, TpCalculo, Cpf_Pes, Codigo_Pes, Nomes_Pes,codLotacao, Descricao_Lot," & vbCrLf &
        "VerbaIrrfPD, VerbaInssPD, NumRes, VerbaIrrfPlrPD, RescisaoPD, DecTerceiroPD, FeriasPD, BaseAdtoQuinzPD, BaseCalculoPD," & vbCrLf &
        "Empresa, Obra, DataCadastro, QtdeRubrica, CategTrabESocial, Dissidio"

        If blnBuscarPorDtPrevistaPgto Then
            'Nao foi removido o campo DataFolha pois é tratado como SmallDateTime no select

            strRelCampos += ", DataFolha, dataPrevistaPgtoLiquidoMesAno"

        End If


        ' Appending "" before Replace turns a NULL field into an empty string, so a missing
        ' description is stored as '' rather than failing in Replace.
        strRelValores = rsItens.Fields("numCap").Value & " ," & rsItens.Fields("CodProvDesc").Value &
            " ,'" & rsItens.Fields("CodESocial").Value & "'" &
            ",'" & Replace(rsItens.Fields("Descricao_PD").Value & "", "'", "''") & "'" &
            ",'" & rsItens.Fields("Tipo_PD").Value & "'" &
            " ," & Str(dblVlrRubrica) & ",'" &
            rsItens.Fields("INSS_PD").Value & "'" &
            ",'" & rsItens.Fields("CodINCINSS_PD").Value & "'" &
            ",'" & rsItens.Fields("IRRF_PD").Value & "'" &
            ",'" & rsItens.Fields("CodINCIRRF_PD").Value & "'" &
            ",'" & rsItens.Fields("FGTS_PD").Value & "'" &
            ",'" & rsItens.Fields("CodINCFGTS_PD").Value & "'" &
            ",'" & Replace(rsItens.Fields("Natureza_PD").Value & "", "'", "''") & "'" &
            ",'" & Replace(rsItens.Fields("Descricao_tes").Value & "", "'", "''") & "'" &
            " ," & rsItens.Fields("TipoCalculo").Value &
            " ,'" & rsItens.Fields("Cpf_Pes").Value & "'" &
            " ," & rsItens.Fields("Cod_Pes").Value & ",'" &
            Replace(rsItens.Fields("Nome_Pes").Value & "", "'", "''") & "'," &
            "'" & strCodLotacao & "','" & Replace(strDescricaoLotacao, "'", "''") & "'" &
            ", " & rsItens.Fields("VerbaIrrf_PD").Value &
            ", " & rsItens.Fields("VerbaInss_PD").Value &
            ", " & rsItens.Fields("NumRes").Value &
            ", " & rsItens.Fields("VerbaIrrfPlr_PD").Value

        strRelValores = strRelValores & ", " & rsItens.Fields("Rescisao_PD").Value &
            ", " & rsItens.Fields("DecTerceiro_PD").Value &
            ", " & rsItens.Fields("Ferias_PD").Value &
            ", " & rsItens.Fields("BaseAdtoQuinz_PD").Value &
            ", " & rsItens.Fields("BaseCalculo_PD").Value &
            ", " & lngEmpresa &
            ",'" & strObra & "'" &
            ", " & FormatarDataBD(rsItens.Fields("DataCadastro").Value, False) &
            ", " & Str(dblQtdeRubrica) &
            ", " & rsItens.Fields("CodESocial_dpes").Value &
            ", '" & rsItens.Fields("Dissidio").Value & "'"

        ' The two extra dates are added only when the extra columns were added to strRelCampos
        ' above, which keeps the two lists the same length.
        If blnBuscarPorDtPrevistaPgto Then
            'Nao foi removido o campo DataFolha pois é tratado como SmallDateTime no select

            strRelValores &= ", " & FormatarDataBD(rsItens.Fields("DataFolha").Value, False) &
                                ", " & FormatarDataBD(rsItens.Fields("dataPrevistaPgtoLiquidoMesAno").Value, False)

        End If

        query = "INSERT INTO " & strNomeTabelaTemporia & "(" & strRelCampos & ") VALUES (" & strRelValores & ")"

        Cnuau.Execute(query)

    End Sub

    ''' <summary>
    ''' Returns SQL text for a subquery giving one row per employee with a 1 flag. An employee
    ''' qualifies with a termination dated between the first day of the month after strCompetencia
    ''' and a few days later, with ValorFGTSAnt_Res above 0, no reintegration and a GRRF date. The
    ''' window is 6 days, or 8 when the next month starts after the cutoff tested below.
    ''' </summary>
    Public Function SefipRetornarSQLRescisaoProximoMes(strCompetencia As String) As String
        Dim bytQtdeDiasRescVerifica As Byte = 6 'este campo aumenta em 2 dias a partir de 01/03/2024 por este motivo é usado esta validacao
        ' strCompetencia and the cutoff literal are both turned into dates by CDate under the
        ' current culture. When the caller passes a Date, it is first converted to text and then
        ' back.
        If CDate(RetornaInicioFimMes(TipoDataRetorno.InicioMes, DateAdd("M", 1, CDate(strCompetencia)))) > CDate("01/03/2024") Then
            bytQtdeDiasRescVerifica = 8
        End If
        SefipRetornarSQLRescisaoProximoMes = " SELECT NumCapRH_Res, CASE WHEN SUM(ValorFGTSAnt_Res) > 0 THEN 1 ELSE 0 END AS ValorFGTSAnt_Res " & vbNewLine & _
                " FROM Rescisao " & vbNewLine & _
                " WHERE DataRescisao_Res BETWEEN " & FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, DateAdd("M", 1, CDate(strCompetencia))), False) & " AND " & FormatarDataBD(DateAdd("d", bytQtdeDiasRescVerifica, RetornaInicioFimMes(TipoDataRetorno.InicioMes, DateAdd("M", 1, CDate(strCompetencia)))), False) & vbNewLine & _
                " AND ValorFGTSAnt_Res > 0 " & vbNewLine & _
                " AND NumReintegracao_Res IS NULL " & vbNewLine & _
                 " AND DataGerGrrf_Res IS NOT NULL " & vbNewLine & _
                " GROUP BY NumCapRH_Res "

    End Function

    ''' <summary>
    ''' Drops the named table if it exists, then creates it. The allocation layout matches
    ''' Alocacao_InsereNaTabelaTemporaria's column list, and the other layout matches strInser in
    ''' SEFIPPreencheTabTempCalculosFunc. OBJECT_ID looks the name up in tempdb, so the name needs
    ''' its # prefix for the drop to find it.
    ''' </summary>
    Private Sub CriarTabelaTemporaria(ByVal nomeTabela As String, ByVal padraoAlocacao As Boolean)
        Dim Script As New StringBuilder
        Dim campos As String
        Try
            Cnuau.Execute($"IF OBJECT_ID(N'TEMPDB..{nomeTabela}',N'U') IS NOT NULL DROP TABLE {nomeTabela}")
            Script.AppendLine($"CREATE TABLE {nomeTabela} (")
            ' In the allocation layout, IdentificadorSFP, DataCadastro and the two payment dates
            ' accept NULL. This allows inserts that leave them out, such as the one that skips the
            ' dates when blnBuscarPorDtPrevistaPgto is False.
            If padraoAlocacao Then
                campos = "Item_Temp INT IDENTITY(1,1) PRIMARY KEY NOT NULL, numCap          INT NOT NULL," &
                "CodProvDesc     INT NOT NULL, CodESocial      VarChar(30) COLLATE SQL_Latin1_General_CP1_CI_AI NULL, Descricao_PD" +
                "    VarChar(100) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, Tipo_PD         VarChar(1)" +
                " COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, Valor           NUMERIC(18, 6)" +
                "NOT NULL, INSS_PD         VarChar(1)COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, CodINCINSS_PD   VarChar(2)" +
                "COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, IRRF_PD         VarChar(1)" +
                "COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, CodINCIRRF_PD   VarChar(4)COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, FGTS_PD         VarChar(1)" +
                "COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, CodINCFGTS_PD   VarChar(2)COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, Natureza_PD     VarChar(200)" +
                "COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, Descricao_tes   VarChar(500)COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, TpCalculo       INT NOT NULL," +
                " Cpf_Pes         Varchar(14)COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, Codigo_Pes      INT NOT NULL, Nomes_Pes       VarChar(200)COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL," +
                " codLotacao      Varchar(50)COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, Descricao_Lot   Varchar(255)" +
                "COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL,"
                campos = campos + "VerbaIrrfPD     SmallInt NOT NULL," +
                "VerbaInssPD     SmallInt NOT NULL,NumRes          int NOT NULL,VerbaIrrfPlrPD  SmallInt NOT NULL,RescisaoPD  " +
                "    SmallInt NOT NULL,DecTerceiroPD   SmallInt NOT NULL,FeriasPD        SmallInt NOT NULL," +
                "BaseAdtoQuinzPD SmallInt NOT NULL,BaseCalculoPD   SmallInt NOT NULL,Empresa         SmallInt NOT NULL," +
                "Obra            VarChar(5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL,IdentificadorSFP VarChar(20) COLLATE SQL_Latin1_General_CP1_CI_AI NULL," +
                "DataCadastro    DateTime NULL, QtdeRubrica      NUMERIC(18, 6) NOT NULL,CategTrabESocial INT NOT NULL,Dissidio         VarChar(1)" +
                " COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL,DataFolha DateTime NULL,dataPrevistaPgtoLiquidoMesAno DateTime NULL"

            Else
                ' In this layout, ValorFGTSAnt_Temp and BaseIsencaoPatronalMaternidade_Temp are
                ' NOT NULL, so every SELECT feeding them wraps them in ISNULL or a CASE that ends
                ' in 0.
                campos = " Item_temp int IDENTITY (1, 1) " +
                "PRIMARY KEY , Empresa_temp SmallInt NOT NULL , Obra_temp VarChar(5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL ," +
                " Depto_temp VarChar(5) COLLATE SQL_Latin1_General_CP1_CI_AI NULL ," +
                " NumCapRH_Temp Int NULL," +
                " OptFGTS_Temp SmallInt NULL ," +
                " CodProvDesc_Temp Int NULL ," +
                " DataFolha_temp DateTime NOT NULL," +
                " CredDeb_Temp VarChar(1) COLLATE SQL_Latin1_General_CP1_CI_AI NULL," +
                " Valor_Temp Numeric(18,2) NULL," +
                " Qtde_Temp Int NULL," +
                " TipoCalc_Temp VarChar(2) COLLATE SQL_Latin1_General_CP1_CI_AI NULL," +
                " Tipo_Temp VarChar(2) COLLATE SQL_Latin1_General_CP1_CI_AI NULL"
                campos = campos + ", Rescisao_Temp SmallInt NULL, Folha13_Temp  SmallInt NULL," +
                " QtdeHora_Temp        Numeric(18,2) NULL," +
                " ValorBruto_Temp      Numeric(18,2) NULL," +
                " ValorLiquido_Temp    Numeric(18,2) NULL," +
                " ValorProvento_Temp   Numeric(18,2) NULL," +
                " ValorDesconto_Temp   Numeric(18,2) NULL"
                campos = campos + ", PorcAliqInss_Temp    Numeric(18,2) NULL," +
                " ValorTribInss_Temp   Numeric(18,2) NULL," +
                " PorcAliqIrrf_Temp    Numeric(18,2) NULL," +
                " ValorTribIrrf_Temp   Numeric(18,2) NULL," +
                " ValorTribIrrfF_Temp  Numeric(18,2) NULL," +
                " ValorTribIrrfD_Temp  Numeric(18,2) NULL," +
                " ValorTribInssF_Temp  Numeric(18,2) NULL," +
                " ValorTribInssD_Temp  Numeric(18,2) NULL, BaseBrutaIRRFDifFerias_Temp  Numeric(15,2) NULL, VlrDedIRRFPensaoDifFerias_Temp  Numeric(15,2) NULL, DifInssFerias_Temp  Numeric(18,2) NULL," +
                " ValorFgtsD_Temp      Numeric(18,2) NULL," +
                " ValorTribFgtsD_Temp  Numeric(18,2) NULL," +
                " ValorSalFamilia_Temp Numeric(18,2) NULL"
                campos = campos + ", ValorTribFgts_Temp   Numeric(18,2) NULL," +
                " ValorFgts_Temp  Numeric(18,2) NULL," +
                " ValorTribFGTS8_Temp  Numeric(18,2) NULL," +
                " ValorFGTS8_Temp      Numeric(18,2) NULL," +
                " ValorTribFGTS2_Temp  Numeric(18,2) NULL," +
                " ValorFGTS2_Temp      Numeric(18,2) NULL," +
                " ValorTribFGTSD8_Temp Numeric(18,2) NULL," +
                " ValorFGTSD8_Temp     Numeric(18,2) NULL," +
                " ValorTribFGTSD2_Temp Numeric(18,2) NULL," +
                " ValorFGTSD2_Temp     Numeric(18,2) NULL"
                campos = campos + ", CodSitF_temp Int NULL," +
                " NumCotaSalFam_Temp   Numeric(18,2) NULL," +
                " NumFalta_Temp        Numeric(18,2) NULL," +
                " ValorDepIrrf_Temp    Numeric(18,2) NULL," +
                " ValorDespMedIrrf_Temp Numeric(18,2) NULL," +
                " QtdeHExtra_Temp      Numeric(18,2) NULL," +
                " ValorRemuneracao_Temp  Numeric(18,2) NULL," +
                " CEIObra_Temp VarChar(50) COLLATE SQL_Latin1_General_CP1_CI_AI NULL," +
                " QtdeRemuneracao_Temp Numeric(18,2) NULL"
                campos = campos + ", ValorC_Temp Numeric(18,2) NULL," +
                " ValorD_Temp   Numeric(18,2) NULL," +
                " ContVale_Temp        Int NULL," +
                " DecTercIsolado_Temp  SmallInt NULL," +
                " ValorSalMaternidade_Temp Numeric(18,2) NULL," +
                " Estagiario_Temp int null," +
                " NumFunc_Temp INT NULL," +
                " CodCargo_Temp VARCHAR(5) COLLATE SQL_Latin1_General_CP1_CI_AI NULL," +
                " ValorTribInssRPA_Temp Numeric(18,2) NULL," +
                " ValorInssSegurado_Temp Numeric(18,2) NULL," +
                " ValorFGTSAnt_Temp Numeric(18,2) NOT NULL," +
                " BaseIsencaoPatronalMaternidade_Temp Numeric(18,2) NOT NULL"

            End If
            Script.AppendLine(campos)
            Script.AppendLine(")")

            Cnuau.Execute(Script.ToString)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns " WHERE " for an empty string and " AND " for anything else, so a caller can add a
    ''' condition without tracking whether one already exists.
    ''' </summary>
    Public Function WHERE_AND(ByVal strS As String) As String
        If strS = "" Then
            WHERE_AND = " WHERE "
        Else
            WHERE_AND = " AND "
        End If
    End Function


    ''' <summary>
    ''' Set once by Dispose(Boolean). It is the class's only instance field.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Only records that disposal happened. No resource is released here, and later calls do
    ''' nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the standard IDisposable pattern: it calls the overridable Dispose with True and
    ''' then suppresses finalization.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(disposing:=True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
