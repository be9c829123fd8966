' Tracks which installment keys are selected in memory, keeps the
' company/project-to-outsourced-collector mapping table (clear, insert, list), and builds a work
' table that flags each company/project to include in an outsourced remittance.
' IniciarDadosParaGeracaoRemessaPorInstancias creates the control table and fills it from a table
' of calculated installments. ExcluirTabelaControleGeracaoRemessa drops it. Because creation uses
' a plain CREATE TABLE, the drop must run before the table is built again.
Imports Talledex.UAU
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL


Namespace Gerenciadores
<ComClass()> _
Public Class GerCobrancaTerceirizada

    Const NOME_TABELA As String = "dbo.ControleGeracaoRemessaTerceirizada"
    ''' <summary>
    ''' Column list for the control table; EstaGerando_cgrt is always inserted as 0 by
    ''' InserirDadosTabelaControleGeracaoRemessa.
    ''' </summary>
    Const DECLARACAO_COLUNAS As String = "Empresa_cgrt SMALLINT NOT NULL" _
                + ", Obra_cgrt VARCHAR(5) NOT NULL" _
                + ", CodigoTerceirizada_cgrt VARCHAR(15) NOT NULL" _
                + ", EstaGerando_cgrt BIT NOT NULL"
    Const COLUNAS As String = "Empresa_cgrt, Obra_cgrt, CodigoTerceirizada_cgrt, EstaGerando_cgrt"
    ''' <summary>
    ''' One control row per company/project pair, so a pair that joins to more than one outsourced
    ''' code makes the insert fail and roll back.
    ''' </summary>
    Const CHAVE_PRIMARIA As String = "Empresa_cgrt, Obra_cgrt"

    ''' <summary>
    ''' Duplicates are allowed: including "X" twice and excluding it once leaves "X" selected,
    ''' because Remove drops only the first match.
    ''' </summary>
    Private ParcelasSelecionadas As New List(Of String)

#Region "Seleção de parcelas"
    Public Sub IncluirParcelaSelecionada(ByVal chave As String)
        ParcelasSelecionadas.Add(chave)
    End Sub

    Public Sub ExcluirParcelaSelecionada(ByVal chave As String)
        ParcelasSelecionadas.Remove(chave)
    End Sub

    Public Sub LimparParcelasSelecionadas()
        ParcelasSelecionadas.Clear()
    End Sub

    Public Function ParcelaEstaSelecionada(ByVal chave As String)
        Return ParcelasSelecionadas.Contains(chave)
    End Function
#End Region

    ''' <summary>
    ''' Deletes every row from the mapping source with no filter; returns True or rethrows, never
    ''' False.
    ''' </summary>
    Public Function ExcluirTodos() As Boolean
        Dim sqlStr As New System.Text.StringBuilder
        Dim remessaTerceirizadaEmpObr As New Talledex.UAU.Repositorio.RemessaTerceirizadaEmpObr
        Try
            sqlStr.Append("DELETE FROM " & remessaTerceirizadaEmpObr.QuerySource)
            remessaTerceirizadaEmpObr.ExecuteSql(sqlStr.ToString, , UAUADODB.CommandTypeEnum.adCmdText)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts one mapping row; returns True on success, otherwise the exception propagates.
    ''' </summary>
    Public Function Gravar(ByVal empresa As Short, ByVal obra As String, ByVal codigoTerceirizada As String) As Boolean
        Dim remessaTerceirizadaEmpObrInfo As New Talledex.UAU.Repositorio.RemessaTerceirizadaEmpObrInfo
        Dim remessaTerceirizadaEmpObr As New Talledex.UAU.Repositorio.RemessaTerceirizadaEmpObr

        Try
            remessaTerceirizadaEmpObrInfo.Empresa_rte = empresa
            remessaTerceirizadaEmpObrInfo.Obra_rte = obra
            remessaTerceirizadaEmpObrInfo.CodigoTerceirizada_rte = codigoTerceirizada
            remessaTerceirizadaEmpObr.Insert(remessaTerceirizadaEmpObrInfo)

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Each mapping row becomes "empresa|obra,", so rows (1, "OB01") and (2, "OB02") give
    ''' "1|OB01,2|OB02," with a trailing comma; no rows gives "".
    ''' </summary>
    Public Function RetornaEmpresasObrasRemessaTerceirizadaEmpObr() As String
        Dim remessaTerceirizadaEmpObr As New Talledex.UAU.Repositorio.RemessaTerceirizadaEmpObr
        Dim empresasObras As New System.Text.StringBuilder
        Try
            remessaTerceirizadaEmpObr.LoadAll()
            While Not remessaTerceirizadaEmpObr.DefaultView.EOF
                empresasObras.AppendFormat("{0}|{1},", remessaTerceirizadaEmpObr.Empresa_rte, remessaTerceirizadaEmpObr.Obra_rte)
                remessaTerceirizadaEmpObr.MoveNext()
            End While
            Return empresasObras.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns False without touching the control table when no mapping rows exist; otherwise it
    ''' creates and fills the table and returns True.
    ''' </summary>
    Public Function IniciarDadosParaGeracaoRemessaPorInstancias(ByVal tabelaComParcelasCalculadas As String) As Boolean
        Dim remessaTerceirizadaEmpObr As New Talledex.UAU.Repositorio.RemessaTerceirizadaEmpObr

        Try
            remessaTerceirizadaEmpObr.LoadAll()
            If Not remessaTerceirizadaEmpObr.DefaultView.EOF Then
                CriarTabelaControleGeracaoRemessa()
                InserirDadosTabelaControleGeracaoRemessa(tabelaComParcelasCalculadas)

                Return True

            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Table and primary key are created in one transaction, so a failure in either statement rolls
    ''' back both.
    ''' </summary>
    Private Sub CriarTabelaControleGeracaoRemessa()
        Dim sqlCriarTabela As New StringBuilder
        Dim sqlCriarPK As New StringBuilder
        Dim clientEntity As New Talledex.UAU.DAL.SqlClientEntity
        Dim transManager As Talledex.UAU.DAL.TransactionMgr
        transManager = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr

        Try
            sqlCriarTabela.AppendFormat("CREATE TABLE {0} ({1})", NOME_TABELA, DECLARACAO_COLUNAS)
            sqlCriarPK.AppendFormat("ALTER TABLE {0} ADD CONSTRAINT PK_ControleGeracaoRemessaTerceirizada PRIMARY KEY CLUSTERED ({1})", NOME_TABELA, CHAVE_PRIMARIA)

            transManager.BeginTransaction()

            clientEntity.ExecuteSql(sqlCriarTabela.ToString, , UAUADODB.CommandTypeEnum.adCmdText)
            clientEntity.ExecuteSql(sqlCriarPK.ToString, , UAUADODB.CommandTypeEnum.adCmdText)

            transManager.CommitTransaction()
        Catch ex As Exception
            transManager.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs in its own transaction, separate from the one that created the table.
    ''' </summary>
    Private Sub InserirDadosTabelaControleGeracaoRemessa(tabelaComParcelasCalculadas As String)
        Dim clientEntity As New Talledex.UAU.DAL.SqlClientEntity
        Dim strSqlBuilder As New StringBuilder
        Dim transManager As TransactionMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr

        Try
            transManager.BeginTransaction()

            With strSqlBuilder
                .Clear()
                .AppendFormat("INSERT INTO {0} ({1})", NOME_TABELA, COLUNAS) : .AppendLine("( ")
                ' GROUP BY collapses all installments of one company/project into a single row,
                ' and the inner join keeps only pairs that have a mapping.
                .AppendLine("	SELECT Empresa_prc, Obra_prc, CodigoTerceirizada_rte, 0 ")
                ' The caller's table name is placed directly into the SQL; that table must expose
                ' Empresa_prc and Obra_prc.
                .AppendFormat("	FROM {0} ", tabelaComParcelasCalculadas) : .AppendLine("	INNER JOIN RemessaTerceirizadaEmpObr ")
                .AppendLine("		ON RemessaTerceirizadaEmpObr.Empresa_rte = Empresa_prc ")
                .AppendLine("		AND RemessaTerceirizadaEmpObr.Obra_rte = Obra_prc ")
                .AppendLine("   GROUP BY Empresa_prc, Obra_prc,CodigoTerceirizada_rte ")
                .AppendLine(")")

            End With

            clientEntity.ExecuteSql(strSqlBuilder.ToString, , UAUADODB.CommandTypeEnum.adCmdText)

            transManager.CommitTransaction()
        Catch ex As Exception
            transManager.RollbackTransaction()
            Throw
        End Try

    End Sub

    Public Sub ExcluirTabelaControleGeracaoRemessa()
        Dim clientEntity As New Talledex.UAU.DAL.SqlClientEntity
        Dim strSqlBuilder As New StringBuilder

        Try
            ' OBJECT_ID with type 'U' makes the DROP run only when the user table exists, so
            ' calling this with no table present does nothing.
            strSqlBuilder.AppendFormat("IF OBJECT_ID('{0}', 'U') IS NOT NULL DROP TABLE {0}; ", NOME_TABELA)
            clientEntity.ExecuteSql(strSqlBuilder.ToString, , UAUADODB.CommandTypeEnum.adCmdText)
        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the first occurrence of each comma-separated entry in its original order, so
    ''' "1|A,2|B,1|A" becomes "1|A,2|B".
    ''' </summary>
    Public Function RemoveEmpresasRepetidas(empresaObra As String) As String
        Dim empresas As New List(Of String)
        Dim empresasSemRepeticao As String

        Try
            For Each empresa In empresaObra.Split(",")
                If Not empresas.Contains(empresa) AndAlso empresa IsNot String.Empty Then
                    empresas.Add(empresa)
                End If
            Next

            empresasSemRepeticao = String.Join(",", empresas.ToArray)

            Return empresasSemRepeticao
        Catch
            Throw
        End Try
    End Function

End Class
End Namespace
