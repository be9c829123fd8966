' Stages the sheets of a sales import workbook, already loaded into a DataSet, as SQL Server
' tables and later drops them. GravarDataSetTabelasImportacao matches each DataTable to a known
' sheet name from ConstantesEmArray by its columns and renames it. PrepararDataSetImportacao then
' adjusts the tables, and one table per sheet is recreated and bulk-filled.
' ApagarTabelasImportacao drops the table of every sheet. TabelaImportacao builds each table name
' from the shared guidTabela field, so creation and deletion must run with the same guidTabela.
' Errors are added to the shared _logImportacao or _inconsistencias lists instead of being thrown
' to the caller.
Option Strict Off
Option Explicit On

Imports System.CodeDom.Compiler
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml.Serialization
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports Newtonsoft.Json
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda

Namespace Importacao

Partial Public Class ImportacaoVenda
    ''' <summary>
    ''' Used both as a DataTable name and as the base of a staging table name, like the other PLAN_
    ''' constants.
    ''' </summary>
    Private Const PLAN_PRORROGACOES As String = "Prorrogacoes"

    ''' <summary>
    ''' Members have explicit integer values, so their numbers stay fixed if members are reordered
    ''' or added.
    ''' </summary>
    Public Enum EnumTipoGerenciamentoNumControl As Integer
        PorEmpresaEObra = 0
        Geral = 1
    End Enum

    ''' <summary>
    ''' Renames the DataSet tables to sheet names and copies each one into its own SQL Server table.
    ''' Returns False when there are no tables or PrepararDataSetImportacao fails. Any exception
    ''' also gives False and adds its message to the import log, not to _inconsistencias: the caller
    ''' then falls back to reading sheet by sheet, which an inconsistency would stop.
    ''' </summary>
    Private Function GravarDataSetTabelasImportacao(ds As DataSet, ID As String) As Boolean
        Try
            Dim Comando = New UAU.DAL.SqlClientEntity()
            Dim bulkapi As UAU.Comp.UAUBulkApi = New UAU.Comp.UAUBulkApi("")
            Dim tabela As String = String.Empty
            If ds.Tables.Count = 0 Then
                Return False
            End If

            Dim ConstantesEmArray As String() = Me.ConstantesEmArray()
            ' Maps a DataTable index to the sheet name it was matched to. The sheet loop is the
            ' outer one, so a table whose columns fit several sheets goes to the earliest of them
            ' in ConstantesEmArray, and the ContainsKey test stops later sheets from taking it
            ' again.
            Dim nomeTabelaNoIndice = New Dictionary(Of Int16, String)()

            For Each planilha As String In ConstantesEmArray
                For i As Int16 = 0 To ds.Tables.Count - 1
                    If Not nomeTabelaNoIndice.ContainsKey(i) AndAlso Me.ProcurarNomeTabela(ds.Tables(i).Columns, planilha) Then
                        nomeTabelaNoIndice.Add(i, planilha)
                        ds.Tables(i).TableName = planilha
                    End If
                Next
            Next


            ' Must come after the renaming, because PrepararDataSetImportacao finds the comments
            ' table by its sheet name.
            If Not Me.PrepararDataSetImportacao(ds) Then
                Return False
            End If

            For Each key As Int16 In nomeTabelaNoIndice.Keys
                ' Example: with guidTabela empty, the Prorrogacoes sheet goes to the temporary
                ' table #Prorrogacoes; with guidTabela X1 it goes to dbo.ProrrogacoesX1.
                Dim tabelaComSufixo As String = String.Format("{0}", TabelaImportacao(nomeTabelaNoIndice(key)))

                ' Drops any leftover table of the same name first, so CreateTable below cannot
                ' collide with an earlier import; temporary tables are looked up in TEMPDB, named
                ' tables in the current database.
                Comando.ExecuteSql(String.Format("IF OBJECT_ID(N'{0}..{1}',N'U') IS NOT NULL DROP TABLE {2}",
                                                 IIf(String.IsNullOrEmpty(guidTabela), "TEMPDB", String.Empty),
                                                 tabelaComSufixo,
                                                 tabelaComSufixo),, UAUADODB.CommandTypeEnum.adCmdText)

                If ds.Tables(key).Columns.Count = 0 Then
                    Exit For
                End If

                ' Creates the table from the DataTable's columns, then bulk-inserts the
                ' DataTable's rows into it.
                Comando.ExecuteSql(UAU.Comp.MetodosGerais.CreateTable(tabelaComSufixo, ds.Tables(key)),, UAUADODB.CommandTypeEnum.adCmdText)
                bulkapi.BulkInsert(ds.Tables(key), tabelaComSufixo, Nothing, Nothing, True)
            Next

            GravarDataSetTabelasImportacao = True
        Catch ex As Exception
            ' Timestamps the log line in day/month/year, 24-hour format.
            Me._logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Houve problemas para gravar as tabelas de importação: " & ex.Message)
            GravarDataSetTabelasImportacao = False
        End Try

    End Function

    ''' <summary>
    ''' Drops the staging table of each of the same sheets listed in ConstantesEmArray. ApagarTabela
    ''' catches its own errors, so a failed drop is recorded and the remaining drops still run.
    ''' importacaoSemDriveExcel picks the database where the existence check looks.
    ''' </summary>
    Private Sub ApagarTabelasImportacao(ByVal importacaoSemDriveExcel As Boolean)
        Try
            Dim comando As New UAU.DAL.SqlClientEntity()

            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_VENDAS)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_CONTASRECEBER)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_ITENSVENDA)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_PLANOINDEXADOR)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_VENDACLIENTES)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_RECEBIDAS)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_RECEBIMENTOS)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_COMENTARIOS)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_CONTROLECOMISSAO)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_VENDASSEGURO)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_VENDAIMPOSTO)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_DESCONTOCONDICIONALVINCULADO)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_DESCONTOCUSTAS)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_VENDADESCONTOIMPOSTO)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_PRORROGACOES)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_VENDASVINCULO)), comando, importacaoSemDriveExcel)
            Me.ApagarTabela(String.Format("{0}", TabelaImportacao(ImportacaoVenda.PLAN_VENDASFIANCAS)), comando, importacaoSemDriveExcel)

        Catch ex As Exception
            Me._inconsistencias.Add(String.Format("Houve problemas para apagar tabelas temporárias com sufixo [{0}]", guidTabela))
        End Try
    End Sub

    Private Sub ApagarTabela(ByVal nomeTabela As String, ByVal cmd As UAU.DAL.SqlClientEntity, importacaoSemDriveExcel As Boolean)
        Try
            ' The OBJECT_ID check turns the drop into a no-op when the table was never created, so
            ' sheets missing from the workbook add no inconsistency.
            cmd.ExecuteSql(String.Format("IF OBJECT_ID(N'{0}..{1}',N'U') IS NOT NULL DROP TABLE {2}", IIf(importacaoSemDriveExcel, String.Empty, "TEMPDB"), nomeTabela, nomeTabela),, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Me._inconsistencias.Add(String.Format("Não conseguiu apagar a tabela [{0}].", nomeTabela))
        End Try
    End Sub

    ''' <summary>
    ''' Without a guidTabela, the # prefix makes a session-local temporary table; with one, the
    ''' result is a dbo table whose name ends in guidTabela.
    ''' </summary>
    Private Function TabelaImportacao(nomeTabela As String) As String
        If String.IsNullOrEmpty(guidTabela) Then
            Return String.Format("#{0}", nomeTabela)
        End If

        Return String.Format("dbo.{0}{1}", nomeTabela, guidTabela)
    End Function

    ''' <summary>
    ''' Lists the same seventeen sheets that ApagarTabelasImportacao drops, so a sheet added here
    ''' needs a matching drop there.
    ''' </summary>
    Private Function ConstantesEmArray() As String()
        Return {
            PLAN_VENDAS,
            PLAN_CONTASRECEBER,
            PLAN_ITENSVENDA,
            PLAN_PLANOINDEXADOR,
            PLAN_VENDACLIENTES,
            PLAN_RECEBIDAS,
            PLAN_RECEBIMENTOS,
            PLAN_COMENTARIOS,
            PLAN_CONTROLECOMISSAO,
            PLAN_VENDASSEGURO,
            PLAN_VENDAIMPOSTO,
            PLAN_DESCONTOCONDICIONALVINCULADO,
            PLAN_DESCONTOCUSTAS,
            PLAN_VENDADESCONTOIMPOSTO,
            PLAN_PRORROGACOES,
            PLAN_VENDASVINCULO,
            PLAN_VENDASFIANCAS
        }
    End Function

    Private Function PrepararDataSetImportacao(ds As DataSet) As Boolean
        If ds.Tables.Count = 0 Then
            Return False
        End If

        ' The lookup expects a table named after PLAN_COMENTARIOS that has an Empresa column; if
        ' either is absent, an exception is thrown, which GravarDataSetTabelasImportacao turns
        ' into False.
        ds.Tables(PLAN_COMENTARIOS).Columns("Empresa").ColumnName = "Empresa_com"
        Return True
    End Function
End Class

End Namespace
