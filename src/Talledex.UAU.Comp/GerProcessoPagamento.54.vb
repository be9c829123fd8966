Imports UAUADODB
Imports System.DirectoryServices.AccountManagement
Imports System.Net.Mail
Imports Talledex.UAU.DAL

Partial Public Class GerProcessoPagamento


#Region "Funções públicas"

    ''' <summary>
    ''' Função que retorna uma valor indicando se o processo de pagamento possui
    ''' apenas pagamento vencedor e é do tipo de folha passado
    ''' </summary>
    ''' <param name="lngEmpresa">Código da empresa</param>
    ''' <param name="strObra">Comando da obra</param>
    ''' <param name="lngProcesso">Número do processo</param> 
    ''' <param name="bytTipoTeste">
    ''' 0 = Só vencedor do tipo
    ''' 1 = Possui vencedor e se possuir perdedor que seja do tipo
    ''' </param>
    ''' <returns>True se existir apenas registro do tipo de folha passado como vencedor</returns>
    ''' <remarks>Só valida se existir pelo menos um vencedor do tipo de folha passado</remarks>
    Public Function ValidarStatusProcTipoFolha(lngEmpresa As Long, strObra As String, lngProcesso As Long,
                                               bytTipoTeste As Byte) As Boolean
        Dim cnn As New Connection
        Dim rst As New Recordset
        Dim objSQL As New SqlClientEntity
        Dim strSQL As String

        Try
            ' Any exception is caught without handling, so a failed query leaves the result False.
            ValidarStatusProcTipoFolha = False

            ' Single quotes in the site code are doubled so it stays inside the SQL literal.
            strSQL = "SELECT DISTINCT NumCapRH_Pgto, Status_Pgto " &
                     vbCrLf & "FROM PgtoFuncBanco  " &
                     vbCrLf & "WHERE Empresa_pgto = " & lngEmpresa &
                     vbCrLf & "AND Obra_pgto = '" & Replace(strObra, "'", "''") & "'" &
                     vbCrLf & "AND NumProc_pgto = " & lngProcesso
            ' For test type 0 only status-4 rows are read, so an empty result then means no
            ' winner.
            If bytTipoTeste = 0 Then strSQL &= " AND Status_Pgto = 4"

            rst = objSQL.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)
            With rst
                If Not .EOF Then
                    ' Find starts at the first row; EOF afterwards means no status-4 row among the
                    ' results.
                    .Find("Status_Pgto = 4")
                    ValidarStatusProcTipoFolha = Not .EOF
                Else
                    ' With no rows, only test type 1 returns True.
                    ValidarStatusProcTipoFolha = bytTipoTeste = 1
                End If
            End With
        Catch ex As Exception

        Finally
            If rst IsNot Nothing Then
                If rst.State <> 0 Then rst.Close()
            End If

            If cnn IsNot Nothing Then
                If cnn.State = 1 Then cnn.Close()
            End If
        End Try
    End Function

#End Region

End Class
