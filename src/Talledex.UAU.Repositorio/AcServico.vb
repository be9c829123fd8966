' Sums Qtde_acs in AcServico for one combination of all seven key values and loads the result into
' the inherited row set under the alias TotalAc. RetornarTotalAcServico builds the SQL as text and
' hands it to loadDefaultView, which passes it unchanged to the inherited LoadFromSql.
Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcServico
    Inherits _AcServico


#Region "Métodos de Acesso a Dados"

    Public Sub RetornarTotalAcServico(ByVal Empresa_acs As Short, ByVal Obra_acs As String, ByVal Prod_acs As Integer,
                                      ByVal Contrato_acs As Integer, ByVal Serv_acs As String, ByVal Item_acs As String,
                                      ByVal Mes_acs As String)

        Try

            ' Each single quote in a text argument is doubled so the value stays inside its quoted
            ' literal, while the numbers go in unquoted. Mes_acs must parse with CDate under the
            ' current culture, or InvalidCastException is thrown before any SQL runs. It is then
            ' written month first. When no row matches, SUM without GROUP BY still returns one
            ' row, with TotalAc NULL.
            Dim sql As String = String.Format(" SELECT SUM(Qtde_acs) as TotalAc
                     FROM AcServico WHERE 
                     Empresa_acs =  {0}
                     And Obra_acs =  '{1}'
                     AND Contrato_acs =   {2}
                     AND Prod_acs =   {3}
                     And Serv_acs =   '{4}'
                     And Item_acs =   '{5}' 
                     And Mes_acs =  '{6}' ", Empresa_acs, Replace(Obra_acs, "'", "''"),
                                       Contrato_acs, Prod_acs, Replace(Serv_acs, "'", "''"), Replace(Item_acs, "'", "''"), CDate(Mes_acs).ToString("MM/dd/yyyy"))

            loadDefaultView(sql.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub loadDefaultView(ByVal sql As String)

        Try

            LoadFromSql(sql)

        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

End Class
