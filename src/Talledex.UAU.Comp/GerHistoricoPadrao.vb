' Reads and maintains standard accounting history records and their per-customisation links, keyed
' by company, year, cap, provisioned/real/advance flag, stage and credit/debit, and moves those
' links to and from spreadsheets. Each method builds a fresh data-layer object, sets its Where
' filters, and then loads, deletes or inserts through it, so no query state is shared between
' calls. Spreadsheet import works in two steps: LerPlanilhaExcelHistoricoPersonCap bulk-loads the
' file into a new uniquely named table, and the caller gets that table name back in the result
' messages.
Imports System.Runtime.InteropServices
Imports Talledex.UAU
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public members to COM clients, so changing a public signature changes the
''' COM interface those clients bind to.
''' </summary>
<ComClass()>
Public Class GerHistoricoPadrao

    Private guidTabela As String = ""

    ''' <summary>
    ''' Returns the universal type 0 records plus any requested types. TiposHistorico is expected to
    ''' be a comma-separated list that can be appended to an IN list.
    ''' </summary>
    Public Function ConsultarHistoricoPadrao(TiposHistorico As String) As HistoricoPadrao

        Dim objHistoricoPadrao As New HistoricoPadrao

        If Not String.IsNullOrEmpty(TiposHistorico) Then
            'Traz tipo historico 0 que é universal + os outros tipos passados no parametro
            objHistoricoPadrao.Where.Tipo_cger.Operator = WhereParameter.Operand.In_
            ' Type 0 is always put first. For example, TiposHistorico "2,5" yields the IN list
            ' "0,2,5", and an empty or Nothing argument goes to the Else branch below.
            objHistoricoPadrao.Where.Tipo_cger.Value = "0," & TiposHistorico

        Else

            ' No operator is set here, unlike the branch above, so only the single value "0" is
            ' filtered.
            objHistoricoPadrao.Where.Tipo_cger.Value = "0"

        End If

        objHistoricoPadrao.Query.Load()
        Return objHistoricoPadrao
    End Function

    Public Sub InserirHistoricoPadraoPersonalizacao(infoHistPer As HistoricoPadrao_PersoCapInfo)

        Try

            Dim objHistPerCap As New HistoricoPadrao_PersoCap

            'Inserção do histórico padrão
            objHistPerCap.Insert(infoHistPer)

        Catch ex As Exception

            ' A bare Throw rethrows with the original stack trace. The Try/Catch blocks in this
            ' class add no handling of their own.
            Throw

        End Try

    End Sub

    Public Function ConsultarHistoricoPadraoPorChave(codigo As String) As HistoricoPadrao

        Try

            Dim objHistPer As New HistoricoPadrao

            ' The code is passed as the key value. Whether anything was found has to be checked on
            ' the returned object.
            objHistPer.LoadByPrimaryKey(codigo)

            Return objHistPer

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Unlike the delete and validation methods, which filter on the same six keys, this query
    ''' embeds every filter as a literal in the SQL text.
    ''' </summary>
    Public Function ConsultarHistoricoPadraoPorPersonalizacao(codigoEmpresa As Integer, capPersonalizacao As String, provisionadoAdiant As String, etapaPersonalizacao As String, creditoDebito As String, anoPersonalizacao As Integer) As HistoricoPadrao_PersoCap

        Try

            Dim objHistPer As New HistoricoPadrao_PersoCap

            'Carrega apenas o campo descrição
            objHistPer.Query.AddResultExpression("Desc_cger")

            ' A left join keeps customisation rows whose history code has no match in
            ' HistoricoPadrao. Those rows come back with an empty Desc_cger.
            objHistPer.Joins.Add("HistoricoPadrao", JoinParameter.enumJoinType.Left)
            ' Links CodigoCger_CgerPer on the customisation side to Codigo_cger on the history
            ' side. This is where the description loaded above comes from.
            objHistPer.Joins("HistoricoPadrao").CodigoCger_CgerPer.JoinColumn = "Codigo_cger"


            'Filtros
            objHistPer.Where.EmpresaPer_CgerPer.Value = codigoEmpresa
            objHistPer.Where.EmpresaPer_CgerPer.UseParameter = False
            ' UseParameter False puts the value into the SQL text as it stands, so the string is
            ' quoted here and each apostrophe doubled. For example, O'Neil becomes 'O''Neil'.
            objHistPer.Where.CapPer_CgerPer.Value = "'" & Replace(capPersonalizacao, "'", "''") & "'"
            objHistPer.Where.CapPer_CgerPer.UseParameter = False
            objHistPer.Where.ProvRealPer_CgerPer.Value = "'" & Replace(provisionadoAdiant, "'", "''") & "'"
            objHistPer.Where.ProvRealPer_CgerPer.UseParameter = False
            objHistPer.Where.EtapaPer_CgerPer.Value = "'" & Replace(etapaPersonalizacao, "'", "''") & "'"
            objHistPer.Where.EtapaPer_CgerPer.UseParameter = False
            objHistPer.Where.CredDebPer_CgerPer.Value = "'" & Replace(creditoDebito, "'", "''") & "'"
            objHistPer.Where.CredDebPer_CgerPer.UseParameter = False
            objHistPer.Where.AnoPer_CgerPer.Value = anoPersonalizacao
            objHistPer.Where.AnoPer_CgerPer.UseParameter = False

            objHistPer.Query.Load()

            Return objHistPer

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Sub ExcluirHistoricoPersonalizacao(infoHistPer As HistoricoPadrao_PersoCapInfo)

        Try

            Dim histPerCap As New HistoricoPadrao_PersoCap

            ' Removes only the single link described by infoHistPer.
            histPerCap.Delete(infoHistPer)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes every link for the customisation whatever its history type. Use
    ''' ExcluirHistoricoPersonalizacaoPorTipoHist to remove only one type.
    ''' </summary>
    Public Sub ExcluirHistoricoPersonalizacaoPorPersonalizacao(codigoEmpresa As Integer, capPersonalizacao As String, provisionadoAdiant As String, etapaPersonalizacao As String, creditoDebito As String, anoPersonalizacao As Integer)

        Try

            Dim objHistPer As New HistoricoPadrao_PersoCap

            'Filtros
            objHistPer.Where.EmpresaPer_CgerPer.Value = codigoEmpresa
            objHistPer.Where.CapPer_CgerPer.Value = capPersonalizacao
            objHistPer.Where.ProvRealPer_CgerPer.Value = provisionadoAdiant
            objHistPer.Where.EtapaPer_CgerPer.Value = etapaPersonalizacao
            objHistPer.Where.CredDebPer_CgerPer.Value = creditoDebito
            objHistPer.Where.AnoPer_CgerPer.Value = anoPersonalizacao

            objHistPer.Query.DeleteFromQuery()

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Sucesso True means at least one link of tipoHistorico already exists for this customisation.
    ''' The result carries no message.
    ''' </summary>
    Public Function ValidarTipoHistoricoNaPersonalizacao(codigoEmpresa As Integer, capPersonalizacao As String, provisionadoAdiant As String, etapaPersonalizacao As String, creditoDebito As String, anoPersonalizacao As Integer, tipoHistorico As Integer) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao
            Dim objHistoricoPadrao_PersoCap As New HistoricoPadrao_PersoCap

            ' The outcome rests only on the row count. For example, 0 rows gives False, and 1 or
            ' more rows gives True.
            If ConsultarTipoHistoricoNaPersonalizacao(codigoEmpresa, capPersonalizacao, provisionadoAdiant, etapaPersonalizacao, creditoDebito, anoPersonalizacao, tipoHistorico).RowCount = 0 Then

                resultado.Sucesso = False

            Else

                resultado.Sucesso = True

            End If

            Return resultado

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Filters on the same six keys as the delete methods plus the history type, then loads the
    ''' matching rows for the caller to count.
    ''' </summary>
    Private Function ConsultarTipoHistoricoNaPersonalizacao(codigoEmpresa As Integer, capPersonalizacao As String, provisionadoAdiant As String, etapaPersonalizacao As String, creditoDebito As String, anoPersonalizacao As Integer, tipoHistorico As Integer) As HistoricoPadrao_PersoCap

        Try

            Dim objHistPer As New HistoricoPadrao_PersoCap

            objHistPer.Where.EmpresaPer_CgerPer.Value = codigoEmpresa
            objHistPer.Where.CapPer_CgerPer.Value = capPersonalizacao
            objHistPer.Where.ProvRealPer_CgerPer.Value = provisionadoAdiant
            objHistPer.Where.EtapaPer_CgerPer.Value = etapaPersonalizacao
            objHistPer.Where.CredDebPer_CgerPer.Value = creditoDebito
            objHistPer.Where.AnoPer_CgerPer.Value = anoPersonalizacao
            objHistPer.Where.TipoCger_CgerPer.Value = tipoHistorico

            objHistPer.Query.Load()

            Return objHistPer

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Sub ExcluirHistoricoPersonalizacaoPorTipoHist(codigoEmpresa As Integer, capPersonalizacao As String, provisionadoAdiant As String, etapaPersonalizacao As String, creditoDebito As String, anoPersonalizacao As Integer, tipoHistorico As Integer)

        Try

            Dim objHistPer As New HistoricoPadrao_PersoCap

            'Filtros
            objHistPer.Where.EmpresaPer_CgerPer.Value = codigoEmpresa
            objHistPer.Where.CapPer_CgerPer.Value = capPersonalizacao
            objHistPer.Where.ProvRealPer_CgerPer.Value = provisionadoAdiant
            objHistPer.Where.EtapaPer_CgerPer.Value = etapaPersonalizacao
            objHistPer.Where.CredDebPer_CgerPer.Value = creditoDebito
            objHistPer.Where.AnoPer_CgerPer.Value = anoPersonalizacao
            objHistPer.Where.TipoCger_CgerPer.Value = tipoHistorico

            ' Deletes only the rows of the given history type within the customisation, applying
            ' all seven filters above.
            objHistPer.Query.DeleteFromQuery()

        Catch ex As Exception

            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Writes the customisation spreadsheet to caminhoArquivo. Errors never escape: any exception
    ''' comes back as Sucesso False with a message starting "Erro: ".
    ''' </summary>
    Public Function GerarPlanilhaExcelHistoricoPersonCap(rsDadosPlanilha As UAUADODB.Recordset, caminhoArquivo As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao

        Try

            Dim objArquivoExcel As New Utilitarios.Excel.ArquivoExcel

            'Cabeçalho com as informações do arquivo 
            Dim sCabec = "Empresa;Ano;Cap;Prov./Real/Adiant.;Etapa;Cred/Deb;Espec./Obra/Fornec;Tipo histórico;Código histórico"

            Dim ds As New DataSet
            Dim tabela As New DataTable

            ' Each header becomes a column of an empty table. No rows are added here. The
            ' recordset goes to DataSetToExcel alongside the dataset.
            Dim valores() As String = sCabec.Split(";"c)
            For Each nomeColuna As String In valores

                tabela.Columns.Add(nomeColuna)

            Next

            ds.Tables.Add(tabela)

            'Insere o relatório no Excel, utilizando a instância do componente
            resultado = objArquivoExcel.DataSetToExcel(ds, caminhoArquivo, rsDadosPlanilha)

        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = $"Erro: {ex.Message}"

        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Accepts a .csv file, matched case-insensitively, or a spreadsheet. On success the only
    ''' message is the name of the new table holding the imported rows. On failure the message is
    ''' the exception text.
    ''' </summary>
    Public Function LerPlanilhaExcelHistoricoPersonCap(ArquivoExcel As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao With {
                .Sucesso = False
            }
        ' Created before the Try, so a failure in this constructor is not turned into a failed
        ' result.
        Dim uauBulk As New UAUBulkApi("")

        Try

            Dim dt As DataTable

            If IO.Path.GetExtension(ArquivoExcel).Equals(".csv", StringComparison.OrdinalIgnoreCase) Then
                dt = MetodosGerais.CarregarCsvToDataTable(ArquivoExcel)
            Else
                ' Only the first table returned is imported. If there are no tables, the exception
                ' is caught and reported as a failed result.
                dt = MetodosGerais.OpenExcelToDataSet(ArquivoExcel).Tables(0)
            End If

            Dim NomeTabelaTemp As String
            ' The GUID without hyphens makes the table name unique per call, so concurrent imports
            ' do not collide.
            Dim guid As String = Replace(New SystemInformation().GetGuid, "-", "")
            NomeTabelaTemp = $"dbo.TempExcel_HistoricoPadrao_{guid}"

            ' The DataTable is named after the target table before the bulk insert below.
            dt.TableName = NomeTabelaTemp

            Using ent As New SqlClientEntity

                ' Runs on its own before CREATE TABLE, which means the script never has to handle
                ' a name that already exists.
                ent.ExecuteSql($"IF OBJECT_ID(N'TEMPDB..{NomeTabelaTemp}', N'U') IS NOT NULL DROP TABLE {NomeTabelaTemp}")

                Dim sql As New Text.StringBuilder
                sql.AppendFormat("CREATE TABLE {0} (", NomeTabelaTemp)
                ' Every column is a nullable VARCHAR with the accent-insensitive collation, so
                ' cells are stored as text and any conversion is left to whoever reads the table.
                sql.AppendLine("Empresa  VARCHAR(30) COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
                sql.AppendLine("Ano      VARCHAR(10) COLLATE SQL_Latin1_General_CP1_CI_AI NULL,")
                sql.AppendLine("Cap      VARCHAR(40) COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
                sql.AppendLine("Prov     VARCHAR(5)  COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
                sql.AppendLine("Etapa    VARCHAR(5)  COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
                sql.AppendLine("CredDeb  VARCHAR(5)  COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
                sql.AppendLine("Espec    VARCHAR(5)  COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
                sql.AppendLine("TipoHist VARCHAR(30) COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
                sql.AppendLine("CodHist  VARCHAR(30) COLLATE SQL_Latin1_General_CP1_CI_AI NULL ")
                sql.AppendLine(")")

                ent.ExecuteSql(sql.ToString())

            End Using

            ' Runs after the Using block, so the table creation is already finished when the rows
            ' are copied in.
            uauBulk.BulkInsert(dt, NomeTabelaTemp)

            resultado.Sucesso = True
            ' The caller needs this name to read and later drop the imported table.
            resultado.AddMensagem(NomeTabelaTemp)

        Catch ex As Exception
            resultado.Sucesso = False
            resultado.AddMensagem(ex.Message)
        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Loads the customisation header rows matching the six keys shared by the other customisation
    ''' methods.
    ''' </summary>
    Public Function ConsultarPersonalizacaoCap(codigoEmpresa As Integer, capPersonalizacao As String, provisionadoAdiant As String, etapaPersonalizacao As String, creditoDebito As String, anoPersonalizacao As Integer) As PersoCap

        Try

            Dim objPersonalizacaoCap As New PersoCap

            'Filtros
            objPersonalizacaoCap.Where.Empresa_per.Value = codigoEmpresa
            objPersonalizacaoCap.Where.Cap_per.Value = capPersonalizacao
            objPersonalizacaoCap.Where.ProvReal_per.Value = provisionadoAdiant
            objPersonalizacaoCap.Where.Etapa_per.Value = etapaPersonalizacao
            objPersonalizacaoCap.Where.CredDeb_per.Value = creditoDebito
            objPersonalizacaoCap.Where.Ano_Per.Value = anoPersonalizacao

            objPersonalizacaoCap.Query.Load()

            Return objPersonalizacaoCap

        Catch ex As Exception

            Throw

        End Try

    End Function
End Class
