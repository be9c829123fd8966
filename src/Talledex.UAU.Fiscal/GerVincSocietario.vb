' Queries a selected company's corporate links for a given accounting mask and date by building
' raw SQL text and running it through LancSocietario.ExecuteSql, which returns ADODB recordsets.
' It also manages the session temp table named in tabTemp. CriarTabelaSelecaoEmpresa drops and
' recreates that table, and GravarSelecaoEmpresa then inserts one row into it, so the create call
' must come before any insert.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

<ComClass()>
Public Class GerVincSocietario
    Implements IDisposable

    ''' <summary>
    ''' The '#' prefix makes this a SQL Server local temp table, which is visible only to the
    ''' database session that created it.
    ''' </summary>
    Private tabTemp As String = "#EmpresaVinculoSocietario"

#Region " IDisposable Support "
    ' Detecta chamadas redundantes
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código foi adicionado por Visual Basic para implementar adequadamente o modelo de descarte.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza acima em Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
    ''' <summary>
    ''' Builds the CTE empresasComVinculo from two unioned branches. The first branch reads the
    ''' consolidation function, giving link type 2 when AlteracaoContratual_cs is null, 4 when the
    ''' selected company is the controller, and 5 otherwise. The second branch adds investor
    ''' companies as type 3 and the RH parent company as type 1. For each type 1 row, the outer
    ''' query adds that company's own invested companies as type 2, leaving out the selected
    ''' company. It then joins Empresas twice to get the controlled and controlling descriptions.
    ''' </summary>
    Public Function ConsultarEmpresasVinculoSocietario(empresa As String, mascara As Integer, data As Date, tipoVinculo As Byte) As Recordset
        Dim rs As Recordset
        Dim lancSocietario As New LancSocietario
        Dim sql As String
        ' The year is inlined as the AnoMascara literal on every branch; the RH parent branch also
        ' matches MascaraGeralEmpresa on the year of the date.
        Dim ano As Short = data.Year

        ' CInt on empresa throws before any SQL runs when the text is not numeric. Investor rows
        ' come from two sources. Origin 0 is the current contract, limited to contracts registered
        ' on or before the date or with no registration date. Origin 1 is the highest history
        ' number in the history tables. qtdeOrigemAtual counts the origin 0 rows: if there are
        ' any, only current rows are kept; if there are none, the latest history rows are used.
        ' Types 1 and 3 show an empty controller.
        sql = $" DECLARE @empseleciona int  
                    SET @empseleciona = {CInt(empresa)}; 
                    WITH empresasComVinculo AS ( 
                        SELECT {ano} AS AnoMascara, {mascara} AS NumMascara, controlada,   
                               CASE WHEN Alteracaocontratual_cs IS NULL THEN 2 else case when controladora = @empseleciona THEN 4 else 5 END end tipovinculo,  
                               CAST(controladora AS VARCHAR(10)) controladora 
                        FROM dbo.fn_RetornaEmpresasInvestidasGrupoConsolidacao(@empseleciona, {mascara}, '{data.ToString("MM/dd/yyyy")}') 
                        UNION ALL  
                        SELECT AnoMascara, NumMascara, Codigo_emp, tipovinculo, CASE WHEN tipoVinculo IN (1, 3) THEN '' ELSE CAST(Empresa_csse AS VARCHAR(10)) END Empresa_csse 
                        FROM  (  
                            SELECT {ano} AS AnoMascara, {mascara} AS NumMascara, historico.Codigo_emp, historico.Desc_emp, historico.Empresa_csse, historico.tipovinculo 
                            FROM ( 
                               SELECT *, SUM(CASE WHEN origem = 0 THEN 1 ELSE 0 END) OVER() qtdeOrigemAtual FROM (  
                                  SELECT Filiais.EmpresaSocia_csse  AS Codigo_emp, DadosMatriz.Desc_emp, filiais.Empresa_csse , 3 AS tipovinculo, 0 origem 
                                  FROM empresas AS Matriz    
                                  INNER JOIN ContratoSocialSocioEmpresa AS Filiais  
                                     ON Filiais.EmpresaSocia_csse = Matriz.Codigo_emp    
                                  INNER JOIN Empresas DadosMatriz    
                                     ON DadosMatriz.Codigo_emp = Matriz.Codigo_emp    
                                  INNER JOIN ContratoSocial 
                                     ON ContratoSocial.Empresa_cs = Filiais.Empresa_csse    
                                  WHERE (ContratoSocial.DataRegistro_cs <= '{data.ToString("MM/dd/yyyy")}' OR  ContratoSocial.DataRegistro_cs IS NULL) AND VinculoSocietario_csse = 2   
                                   AND empresa_csse = @empseleciona   
                                  UNION   
"
        'Os vínculos existentes em historico.
        ' Não entra registro quando ā empresa sai do contrato social. 
        ' Entra registro quando a empresa entra no contrato social .
        sql &= $"                  SELECT historico.Codigo_emp, historico.Desc_emp, historico.Empresa_csseh, historico.tipovinculo, 1 origem  
                                        FROM (  
                                           SELECT Filiais.EmpresaSocia_csseh  AS Codigo_emp, DadosMatriz.Desc_emp, filiais.Empresa_csseh , 3 AS tipovinculo, NumHist_csseh, MAX(Filiais.NumHist_csseh) OVER() maximoHistorico 
                                           FROM  empresas AS Matriz   
                                           INNER JOIN ContratoSocialSocioEmpresaHistorico AS Filiais   
                                              ON Filiais.EmpresaSocia_csseh = Matriz.Codigo_emp   
                                           INNER JOIN Empresas DadosMatriz   
                                              ON DadosMatriz.Codigo_emp = Matriz.Codigo_emp   
                                           INNER JOIN ContratoSocialHistorico   
                                              ON ContratoSocialHistorico.Empresa_csh = fILIAIS.Empresa_csseh   
                                           WHERE (ContratoSocialHistorico.DataRegistro_csh <= '{data.ToString("MM/dd/yyyy")}' OR  ContratoSocialHistorico.DataRegistro_csH IS NULL) AND VinculoSocietario_csseh = 2  
                                            AND Empresa_csseh = @empseleciona  
                                           GROUP BY Filiais.EmpresaSocia_csseh, DadosMatriz.Desc_emp, filiais.Empresa_csseh, NumHist_csseh  
                                        ) historico WHERE historico.NumHist_csseh = maximoHistorico  
                                   ) historico  
                                 GROUP BY Codigo_emp, Desc_emp, Empresa_csse , tipovinculo, origem) historico 
                                 WHERE ((qtdeOrigemAtual <> 0 AND historico.origem = 0) OR (qtdeOrigemAtual = 0 AND historico.origem = 1))"
        'Entra a matriz quando a empresa selecionada não tem vínculos e o tipo de vínculo for = 5
        'A matriz deve aparecer. 
        sql &= $"     UNION   
                           SELECT TOP 1 {ano} AS AnoMascara, {mascara} AS NumMascara, er.EmpresaMatriz_erh Codigo_emp, DadosMatriz.Desc_emp, er.Empresa_erh, 1 AS tipoVinculo 
                           FROM Empresas AS e  
                           INNER JOIN EmpRH AS er  
                              ON er.Empresa_erh = e.Codigo_emp  
                           INNER JOIN Empresas AS DadosMatriz  
                              ON DadosMatriz.Codigo_emp = er.EmpresaMatriz_erh   
                           LEFT JOIN MascaraGeralEmpresa mge 
                              ON mge.Empresa_mge  = er.EmpresaMatriz_erh 
                              AND mge.Ano_mge = YEAR('{data.ToString("MM/dd/yyyy")}') 
                           WHERE er.Empresa_erh = @empseleciona 
                              AND ((mge.NumMsc_mge = {mascara} AND Ano_mge = YEAR('{data.ToString("MM/dd/yyyy")}')) OR {mascara} = 0)
                      ) AS EmpresasInvestidoras 
                 ) 
                 SELECT AnoMascara, NumMascara, emp.*, e.Desc_emp descricaoControlada, e2.Desc_emp descricaoControladora  
                 FROM ( 
                      SELECT * FROM empresasComVinculo 
                      UNION 
                      SELECT {ano} AS AnoMascara, {mascara} AS NumMascara, filiaisDaMatriz.controlada, 2 tipovinculo, CAST(filiaisDaMatriz.controladora AS VARCHAR(10)) controladora  
                      FROM empresasComVinculo e 
                      CROSS APPLY ( 
                         SELECT * FROM dbo.fn_RetornaEmpresasInvestidasGrupoConsolidacao(e.controlada, {mascara}, '{data.ToString("MM/dd/yyyy")}') eigc 
                         WHERE eigc.Controlada <> @empseleciona 
                         AND eigc.AlteracaoContratual_cs IS NULL 
                      ) filiaisDaMatriz 
                      WHERE e.tipoVinculo = 1 
                 ) emp   
                 INNER JOIN Empresas AS e ON e.Codigo_emp = emp.controlada  
                 LEFT JOIN Empresas AS e2 ON e2.Codigo_emp = emp.controladora"

        ' tipoVinculo 2 leaves the result unfiltered. With 0, the filter becomes "IN (1, 2)", and
        ' any other value, for example 1, becomes "IN (3, 4, 5)".
        If tipoVinculo <> 2 Then 'Vínculos sociaais e contábeis 
            sql &= " WHERE tipoVinculo IN (" & IIf(tipoVinculo = 0, "1, 2", "3, 4, 5") & ")" & vbCrLf

            If tipoVinculo = 0 Then 'Apenas empresas vinculadas
                ' The filter is applied to the outer query and can reuse @empseleciona because it
                ' runs in the same batch. It keeps rows where the selected company is the
                ' controller or the controlled company, plus rows whose controller is empty.
                sql &= " AND (controladora = @empseleciona or controladora = '' or controlada=@empseleciona )"
            End If
        End If

        ' Rows are grouped by link type, so the parent company (1) comes before its subsidiaries
        ' (2) and the investor rows (3 to 5).
        sql &= " ORDER BY tipoVinculo "

        rs = lancSocietario.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

        Return rs
    End Function

    ''' <summary>
    ''' The SQL is built by GerContabil.MontarConsultaMascaraEmpresaUsuarios, with the year passed
    ''' as four-digit text, and is then run the same way as the link query.
    ''' </summary>
    Public Function ConsultaMascaraEmpresaUsuarios(empresa As String, mascara As Integer, data As Date, usr As String) As Recordset
        Dim rs As Recordset
        Dim lancSocietario As New LancSocietario
        Dim sql As String
        Dim ger As New GerContabil

        sql = ger.MontarConsultaMascaraEmpresaUsuarios(1, data.ToString("yyyy"), usr, mascara, empresa, False)

        rs = lancSocietario.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

        Return rs
    End Function

    ''' <summary>
    ''' Recreating the table empties any earlier selection. Empresa_evs is the primary key, so the
    ''' table holds at most one row per company.
    ''' </summary>
    Public Sub CriarTabelaSelecaoEmpresa()
        Dim sql As String
        Dim lancSocietario As New LancSocietario
        Dim definicaoTabela As String

        definicaoTabela = "Empresa_evs smallint PRIMARY KEY NOT NULL, 
                               DescEmpresaSelecionada_evs varchar(150) NOT NULL, 
                               Mascara_evs smallint NOT NULL, 
                               DescMascara_evs varchar(100) NOT NULL, 
                               User_evs varchar(8) NOT NULL "

        ' The DROP error is swallowed, so a first call in a session, when the table does not exist
        ' yet, still reaches the CREATE.
        Try
            lancSocietario.ExecuteSql($"DROP TABLE {tabTemp}", Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
        End Try

        sql = "CREATE TABLE " & tabTemp & " (" & definicaoTabela & ")"

        lancSocietario.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
    End Sub

    ''' <summary>
    ''' Needs CriarTabelaSelecaoEmpresa to have run earlier in the same session. A second insert for
    ''' the same company violates the primary key and fails in ExecuteSql.
    ''' </summary>
    Public Sub GravarSelecaoEmpresa(Empresa As String, EmpresaSelecionada As String, Mascara As Integer, DescMascara_evs As String, Usr As String)
        Dim sql As String
        Dim lancSocietario As New LancSocietario
        Dim fieldsList As String
        Dim valuesList As String

        fieldsList = $"INSERT INTO {tabTemp} 
                (Empresa_evs, DescEmpresaSelecionada_evs, Mascara_evs, DescMascara_evs, User_evs) 
                 VALUES ("

        ' Empresa and Mascara are inlined as numbers, and the text values are quoted with embedded
        ' single quotes doubled, so A'B becomes 'A''B'.
        valuesList = $" {CInt(Empresa)},'{Replace(EmpresaSelecionada, "'", "''")}',{Mascara},'{Replace(DescMascara_evs, "'", "''")}','{Replace(Usr, "'", "''")}'"

        sql = fieldsList & vbCrLf & valuesList & vbCrLf & ")"

        lancSocietario.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
    End Sub

End Class
