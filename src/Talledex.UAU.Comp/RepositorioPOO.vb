Imports Talledex.UAU.Repositorio._PlanoContas
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Helpers

Partial Public Class RepositorioPOO

#Region "Métodos Classe PlanoContas"

    '''<summary>
    ''' Método para validar Contas que existem no lançamento contábil e não existe no Plano de Contas
    ''' </summary>
    Public Function ValidaPlanoContas(ByVal numEmp As Integer, ByVal AnoBase As Integer, ByVal numMsc As Integer) As DataTable

        ' Returns the distinct accounts used in t_mcn for the given company, year and NumMsc that
        ' have no t_plc row with the same year, NumMsc and account. An empty table means every
        ' account exists.
        Dim Sql As String
        Sql = "SELECT distinct Conta_mcn" & vbCrLf
        Sql = Sql & "From t_mcn  " & vbCrLf
        Sql = Sql & "Where not exists (" & vbCrLf
        Sql = Sql & " Select 1" & vbCrLf
        Sql = Sql & "       From t_plc " & vbCrLf
        Sql = Sql & "       Where Ano_plc = t_mcn.Ano_mcn" & vbCrLf
        Sql = Sql & "       and   NumMsc_plc = t_mcn.NumMsc_mcn" & vbCrLf
        Sql = Sql & "       and   Conta_plc = t_mcn.Conta_mcn" & vbCrLf
        Sql = Sql & ")" & vbCrLf
        ' The arguments are Integer, so only digits are concatenated into the SQL.
        Sql = Sql & "And Ano_Mcn = " & AnoBase.ToString() & vbCrLf
        Sql = Sql & "And NumMsc_Mcn =  " & numMsc.ToString() & vbCrLf
        Sql = Sql & "And NumEmp_Mcn =  " & numEmp.ToString() & vbCrLf

        Return Me.ObterDataTable(Sql)

    End Function

    ''' <summary>
    ''' Runs the SQL text and returns its rows as a DataTable.
    ''' </summary>
    Private Function ObterDataTable(ByVal sql As String) As DataTable
        Dim entidadeSql As New SqlClientEntity()
        entidadeSql.LoadFromSql(sql)
        Return entidadeSql.GetDataTable()
    End Function

#End Region

End Class
