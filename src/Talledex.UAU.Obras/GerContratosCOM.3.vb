' Snapshots the contract items held in the temporary table #itenscontmnt into #itenscontmntOrig,
' and later checks the edited items against that snapshot. CriarTempsParaValidacoesFinsFiscais
' must run while #itenscontmnt still holds the original items, before any edits.
' ValidarAlteracoesFinsFiscaisCSF comes after the edits. It reads both tables through
' ConsultarValoresTempFinsFiscais, groups the values per fiscal service code (CSF) with
' CarregarDicionarioFinsFiscais, and takes the grand totals from ObterValorTotalFinsFiscais. It
' then builds a single failure message from three checks. VerificarContratoComVinculoPl separately
' reports whether a company and contract pair has any ContratoPL rows.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.Fiscal
Imports System.Data.OleDb
Imports System.Math
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Repositorio.Services
Imports System.Text
Imports Talledex.UAU.Obras.Enums
Imports Talledex.UAU.Obras.Models
Imports Newtonsoft.Json
Imports UAUADODB
Imports UAUADODB.OperatorEnum
Imports UAUADODB.CommandTypeEnum
Imports UAUADODB.DataTypeEnum
Imports UAUADODB.FieldAttributeEnum

Partial Public Class GerContratosCOM

#Region "Constantes"

#End Region

    ''' <summary>
    ''' Builds the baseline that ValidarAlteracoesFinsFiscaisCSF compares against, copying every row
    ''' and the same fifteen columns from #itenscontmnt.
    ''' </summary>
    Public Sub CriarTempsParaValidacoesFinsFiscais()

        Dim sql As StringBuilder = New StringBuilder()
        Dim db As New SqlClientEntity

        Try
            ' Dropping first lets the method be called again: each call replaces the previous
            ' snapshot instead of failing on CREATE TABLE because the table already exists.
            db.ExecuteSql("IF OBJECT_ID(N'TEMPDB..#itenscontmntOrig',N'U') IS NOT NULL DROP TABLE #itenscontmntOrig")

            ' Column types and collations follow the source table, so the INSERT ... SELECT below
            ' copies values without conversion; totalreal_tmp and totalvinc_tmp default to 0 and
            ' are not nullable.
            sql.AppendLine("CREATE TABLE #itenscontmntOrig
                           (item_tmp smallint NOT NULL , 
                           serv_tmp varchar(10) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, 
                           descr_tmp varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , 
                           unid_tmp varchar(5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , 
                           categ_tmp varchar (30) COLLATE SQL_Latin1_General_CP1_CI_AI NULL , 
                           cap_tmp varchar (30) COLLATE SQL_Latin1_General_CP1_CI_AI NULL , 
                           sequencia_tmp varchar(20) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , 
                           tipo_tmp char(1) COLLATE database_default NOT NULL , 
                           origem_tmp char(1) COLLATE database_default NOT NULL , 
                           qtde_tmp numeric(18, 6) NOT NULL , 
                           preco_tmp numeric(18, 6) NULL , 
                           numcsf_tmp int NULL,  
                           codigonbs_tmp varchar(9) NULL,  
                           totalreal_tmp numeric(18, 6) DEFAULT 0 NOT NULL, 
                           totalvinc_tmp numeric(18, 6) DEFAULT 0 NOT NULL)")
            db.ExecuteSql(sql.ToString)
            sql.Clear()
            ' No filter here, so rows of every origin are copied; the restriction to origin 'I' is
            ' applied only when the tables are read back.
            sql.AppendLine("INSERT INTO #itenscontmntOrig
                        ( 
                             item_tmp,
                             serv_tmp,
                             descr_tmp,
                             unid_tmp,
                             categ_tmp,
                             cap_tmp,
                             sequencia_tmp,
                             tipo_tmp,
                             origem_tmp,
                             qtde_tmp,
                             preco_tmp,
                             numcsf_tmp,
                             codigonbs_tmp,
                             totalreal_tmp,
                             totalvinc_tmp
                        )
                        SELECT
                             item_tmp,
                             serv_tmp,
                             descr_tmp,
                             unid_tmp,
                             categ_tmp,
                             cap_tmp,
                             sequencia_tmp,
                             tipo_tmp,
                             origem_tmp,
                             qtde_tmp,
                             preco_tmp,
                             numcsf_tmp,
                             codigonbs_tmp,
                             totalreal_tmp,
                             totalvinc_tmp
                        FROM #itenscontmnt")
            db.ExecuteSql(sql.ToString)

        Catch ex As Exception
            ' On any failure the snapshot is dropped before rethrowing, so a half-built table is
            ' not left behind to be compared later.
            db.ExecuteSql("IF OBJECT_ID(N'TEMPDB..#itenscontmntOrig',N'U') IS NOT NULL DROP TABLE #itenscontmntOrig")
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Returns Sucesso = True only when none of the three checks produced text; otherwise Sucesso =
    ''' False and Mensagem holds the combined explanation.
    ''' </summary>
    Public Function ValidarAlteracoesFinsFiscaisCSF() As ResultadoExecucao

        Dim itensOriginal As Dictionary(Of String, Decimal) = New Dictionary(Of String, Decimal)
        Dim itensDepois As Dictionary(Of String, Decimal) = New Dictionary(Of String, Decimal)
        Dim res As ResultadoExecucao = New ResultadoExecucao
        Dim rs As Recordset = New Recordset
        Dim rs1 As Recordset = New Recordset
        Dim itensSemOriginal As StringBuilder = New StringBuilder()
        Dim txtValoresDiferentesOriginal As StringBuilder = New StringBuilder()
        Dim msgFinal As StringBuilder = New StringBuilder()
        Dim msg As StringBuilder = New StringBuilder()
        Dim msgItensEncontrados As New List(Of String)
        Dim valorTotalOriginal As Decimal = 0D
        Dim valorTotalAtual As Decimal = 0D

        Try

            ' Both tables go through the same query, so the dictionaries and totals for the
            ' original and the current items are directly comparable.
            rs = ConsultarValoresTempFinsFiscais("#itenscontmntOrig")
            itensOriginal = CarregarDicionarioFinsFiscais(rs)
            valorTotalOriginal = ObterValorTotalFinsFiscais(rs)

            rs1 = ConsultarValoresTempFinsFiscais("#itenscontmnt")
            itensDepois = CarregarDicionarioFinsFiscais(rs1)
            valorTotalAtual = ObterValorTotalFinsFiscais(rs1)

            ' EOF and BOF both true means the recordset has no rows, so an empty current table
            ' adds nothing to this check.
            If rs1 IsNot Nothing AndAlso Not (rs1.EOF And rs1.BOF) Then

                rs1.MoveFirst()
                While Not rs1.EOF
                    Dim codigoCsrf As String = ""
                    Dim codigoServConv As String = ""
                    Dim nomeServConv As String = ""
                    Dim msgLinha As String = ""

                    If Not IsDBNull(rs1.Fields("CodigoCsrf_csf").Value) Then
                        codigoCsrf = rs1.Fields("CodigoCsrf_csf").Value.ToString.Trim()
                    End If

                    If Not IsDBNull(rs1.Fields("serv_tmp").Value) Then
                        codigoServConv = rs1.Fields("serv_tmp").Value.ToString.Trim()
                    End If

                    If Not IsDBNull(rs1.Fields("descr_tmp").Value) Then
                        nomeServConv = rs1.Fields("descr_tmp").Value.ToString.Trim()
                    End If

                    ' Rows whose CSF lookup found nothing have an empty code and are skipped; a
                    ' line already reported is not repeated when several items share the same
                    ' composition and CSF.
                    If codigoCsrf <> "" Then
                        If Not itensOriginal.ContainsKey(codigoCsrf) Then
                            msgLinha = " - Composição:  " & codigoServConv & " - " & nomeServConv & " | CSF: " & codigoCsrf
                            If Not msgItensEncontrados.Contains(msgLinha) Then
                                msgItensEncontrados.Add(msgLinha)
                                itensSemOriginal.AppendLine(msgLinha)
                            End If
                        End If
                    End If
                    rs1.MoveNext()
                End While
            End If

            ' Keys are sorted so the message lists codes in a stable order. Only CSFs from the
            ' original are walked here; codes that exist only in the current items were reported
            ' by the previous loop. A code that vanished counts as 0: original 1500.00 and none
            ' now gives a difference of -1500.00.
            For Each codigoCsrf In itensOriginal.Keys.OrderBy(Function(x) x)
                Dim valorOrig As Decimal = itensOriginal(codigoCsrf)
                Dim valorAtual As Decimal = 0D
                If itensDepois.ContainsKey(codigoCsrf) Then
                    valorAtual = itensDepois(codigoCsrf)
                End If

                ' Comparing after rounding to two decimals keeps differences below a cent, left
                ' over from the six-decimal columns, from being reported.
                If Round(valorOrig, 2) <> Round(valorAtual, 2) Then
                    txtValoresDiferentesOriginal.AppendLine("Código Serviço Fiscal: " & codigoCsrf)
                    txtValoresDiferentesOriginal.AppendLine(" - Valor total anterior das composições: " & Round(valorOrig, 2).ToString("N2"))
                    txtValoresDiferentesOriginal.AppendLine(" - Valor total atual das composições: " & Round(valorAtual, 2).ToString("N2"))
                    txtValoresDiferentesOriginal.AppendLine(" - Diferença: " & (Round(valorAtual - valorOrig, 2)).ToString("N2"))
                    txtValoresDiferentesOriginal.AppendLine()
                End If
            Next

            If itensSemOriginal.Length > 0 Then
                msgFinal.AppendLine("Durante o processo de adequações fiscais, não é permitido incluir novas composições com Código de Serviço Fiscal (CSF) diferente dos já existentes no contrato.")
                msgFinal.AppendLine("Foram encontradas as seguintes composições com CSF inexistente no contrato original:")
                msgFinal.AppendLine(itensSemOriginal.ToString.Trim())
                msgFinal.AppendLine()
            End If

            If txtValoresDiferentesOriginal.Length > 0 Then
                msgFinal.AppendLine("Foram encontradas divergências nos valores totais das composições por Código de Serviço Fiscal após as adequações fiscais em um contrato já aprovado.")
                msgFinal.AppendLine()
                msgFinal.AppendLine(txtValoresDiferentesOriginal.ToString.Trim)
                msgFinal.AppendLine()
                msgFinal.AppendLine("Ajuste os valores das composições desse Código de Serviço Fiscal para que o valor total permaneça igual ao do contrato original ou altere o contrato para o status de Aditivo, caso a alteração dos valores seja necessária.")
            End If


            ' The grand total check runs only when both CSF checks passed. It can still fail
            ' because items without a CSF are in the totals but not in the dictionaries. Example:
            ' CSF sums match at 1000.00, but an uncoded item moved from 200.00 to 250.00, so the
            ' totals are 1200.00 and 1250.00 and the difference is 50.00.
            If itensSemOriginal.Length = 0 AndAlso txtValoresDiferentesOriginal.Length = 0 AndAlso Round(valorTotalOriginal, 2) <> Round(valorTotalAtual, 2) Then
                'Não há nenhuma composição com código de serviço fiscal que não esteja presente no contrato original e os valores do CSF estão batendo. 
                'Porém, o valor total do contrato difere do valor total do contrato aprovado, portanto será emitida a mensagem abaixo.
                msg.AppendLine("O valor total original do contrato foi alterado após as adequações fiscais.")
                msg.AppendLine(" - Valor total anterior: " & Round(valorTotalOriginal, 2).ToString("N2"))
                msg.AppendLine(" - Valor total atual: " & Round(valorTotalAtual, 2).ToString("N2"))
                msg.AppendLine(" - Diferença: " & (Round(valorTotalAtual - valorTotalOriginal, 2)).ToString("N2"))
                msg.AppendLine()
                msg.AppendLine("Ajuste os valores das composições para que o valor total do contrato permaneça igual ao do contrato original ou altere o contrato para o status de Aditivo, caso a alteração do valor total seja necessária.")
                msgFinal.AppendLine(msg.ToString.Trim)
            End If

            ' The result depends only on whether any message text was produced.
            If msgFinal.Length > 0 Then
                res.Sucesso = False
                res.Mensagem = msgFinal.ToString.Trim()
            Else
                res.Sucesso = True
            End If

            Return res

        Catch ex As Exception
            Throw


        End Try

    End Function

    ''' <summary>
    ''' ValorTotal is a window sum, so every row carries the same grand total and the first row is
    ''' enough; an empty or missing recordset gives 0. The cursor is left on the first row.
    ''' </summary>
    Private Function ObterValorTotalFinsFiscais(ByVal rs As UAUADODB.Recordset) As Decimal

        If rs Is Nothing Then Return 0D
        If rs.EOF And rs.BOF Then Return 0D

        rs.MoveFirst()
        If IsDBNull(rs.Fields("ValorTotal").Value) Then Return 0D

        Return Convert.ToDecimal(rs.Fields("ValorTotal").Value)

    End Function

    ''' <summary>
    ''' The table name is placed in FROM with the alias #itenscontmnt, so the same column references
    ''' work for both the original and the snapshot table.
    ''' </summary>
    Private Function ConsultarValoresTempFinsFiscais(tabTempItens As String) As UAUADODB.Recordset

        Dim sSQL As String = ""
        Dim db As New SqlClientEntity
        Dim rs As UAUADODB.Recordset

        Try

            ' The LEFT JOIN keeps items that have no matching CodigoServicoFiscal row, with
            ' CodigoCsrf_csf returned as NULL. SUM ... OVER () is evaluated after the WHERE, so
            ' ValorTotal covers only rows of origin 'I'.
            sSQL = String.Format("SELECT
	                    #itenscontmnt.*
                       ,CodigoServicoFiscal.CodigoCsrf_csf
                       ,Descr_csf
                       ,SUM(#itenscontmnt.Totalreal_tmp) OVER () AS ValorTotal
                    FROM {0} #itenscontmnt
                    LEFT JOIN CodigoServicoFiscal
	                    ON Num_csf = numcsf_tmp
                   WHERE Origem_tmp = 'I' ", tabTempItens)
            rs = db.LoadSqlRecordset(sSQL)
            Return rs

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Sums Totalreal_tmp per trimmed CSF code. A NULL value adds 0, and rows without a code are
    ''' left out. Example: two rows with code "A" worth 100 and 50 give A = 150. An empty or missing
    ''' recordset gives an empty dictionary.
    ''' </summary>
    Private Function CarregarDicionarioFinsFiscais(rs As UAUADODB.Recordset) As Dictionary(Of String, Decimal)

        Dim dic As Dictionary(Of String, Decimal) = New Dictionary(Of String, Decimal)
        If rs Is Nothing Then Return dic
        If rs.EOF And rs.BOF Then Return dic

        rs.MoveFirst()
        While Not rs.EOF
            Dim codigoCsrf As String = ""
            Dim valorItem As Decimal = 0D

            If Not IsDBNull(rs.Fields("CodigoCsrf_csf").Value) Then
                codigoCsrf = rs.Fields("CodigoCsrf_csf").Value.ToString.Trim()
            End If

            If Not IsDBNull(rs.Fields("Totalreal_tmp").Value) Then
                valorItem = Convert.ToDecimal(rs.Fields("Totalreal_tmp").Value)
            End If

            If codigoCsrf <> "" Then
                If dic.ContainsKey(codigoCsrf) Then
                    dic(codigoCsrf) += valorItem
                Else
                    dic.Add(codigoCsrf, valorItem)
                End If
            End If

            rs.MoveNext()
        End While

        Return dic

    End Function

    ''' <summary>
    ''' Returns True when at least one ContratoPL row matches the company and contract, and False
    ''' when none does.
    ''' </summary>
    Public Function VerificarContratoComVinculoPl(ByVal empresa As Int16, ByVal contrato As Int32) As Boolean

        Dim sSQL As String = ""
        Dim db As New SqlClientEntity
        Dim rs As Recordset = New RecordsetClass

        Try

            sSQL = " SELECT COUNT(*) as QtdeVincPl
                     FROM ContratoPL 
                  WHERE Empresa_ContPl = " & empresa & "
                    AND CodCont_ContPl = " & contrato

            rs = db.LoadSqlRecordset(sSQL)
            ' COUNT(*) without GROUP BY always returns exactly one row, so the field can be read
            ' without checking for an empty recordset.
            If Dbl(rs.Fields("QtdeVincPl").Value) = 0 Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw

        End Try

    End Function

End Class
