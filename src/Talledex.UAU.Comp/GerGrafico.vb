' Removes and adds chart settings (GraficoConfig) and chart parameters (GraficoParametro) tied to
' a structure number, and exposes this to COM. Deletions always run as a pair: the config rows go
' first and the parameter rows second, both filtered by structure number and by origin (UAU or
' Personalizada). The two Pesquisar methods find structure numbers that have no matching folder
' entry in PastaEstrutCons, then delete their rows one structure at a time through the same
' private delete helpers. The public methods wrap any failure in ExceptionUAUcomp, which carries
' only the original message.
Imports Talledex.UAU.Repositorio

<ComClass()> _
Public Class GerGrafico

#Region "Exluir"

    ''' <summary>
    ''' Deletes both row sets for a UAU-origin structure; if the config delete fails, the parameter
    ''' delete is not attempted.
    ''' </summary>
    Sub ExcluirGrafico(ByVal numeroEstrutura As Integer)
        Try
            Me.ExcluirGraficoConfig(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)
            Me.ExcluirGraficoParametro(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try
    End Sub

    Private Sub ExcluirGraficoPersonalizado(ByVal numeroEstrutura As Integer)
        Try
            Me.ExcluirGraficoConfig(numeroEstrutura, EnumOrigemVisualizadoreResultado.Personalizada)
            Me.ExcluirGraficoParametro(numeroEstrutura, EnumOrigemVisualizadoreResultado.Personalizada)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on origin; any value other than UAU or Personalizada matches no Case, so nothing
    ''' is deleted and no error is raised.
    ''' </summary>
    Sub ExcluirGraficoPorTipo(ByVal numeroEstrutura As Integer, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)
        Try
            Select Case intExtEstrut
                Case EnumOrigemVisualizadoreResultado.UAU
                    Me.ExcluirGrafico(numeroEstrutura)
                Case EnumOrigemVisualizadoreResultado.Personalizada
                    Me.ExcluirGraficoPersonalizado(numeroEstrutura)
            End Select
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try
    End Sub

#End Region

#Region "Método Insert"

    ''' <summary>
    ''' Inserts one config row; on failure the message is extended with the structure and query
    ''' numbers from the info object so the failing row can be identified.
    ''' </summary>
    Sub InserirGraficoConfig(ByVal infoGraficoConfig As GraficoConfigInfo)

        Dim bobjGraficoConfig As New GraficoConfig

        Try

            bobjGraficoConfig.Insert(infoGraficoConfig)

        Catch ex As Exception

            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao inserir estrutura (NumEtc_gfc) - " & infoGraficoConfig.NumEtc_gfc.ToString & ", consulta (NumCons_gfc) - " & infoGraficoConfig.NumCons_gfc.ToString)

        Finally

            ' Only clears the local reference; nothing is closed or released here.
            If Not bobjGraficoConfig Is Nothing Then
                bobjGraficoConfig = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as the config insert, but it reports NumEtc_gfp and NumCons_gfp on failure.
    ''' </summary>
    Sub InserirGraficoParametro(ByVal infoGraficoParametro As GraficoParametroInfo)

        Dim bobjGraficoParametro As New GraficoParametro

        Try

            bobjGraficoParametro.Insert(infoGraficoParametro)

        Catch ex As Exception

            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao inserir estrutura (NumEtc_gfp) - " & infoGraficoParametro.NumEtc_gfp.ToString & ", consulta (NumCons_gfp) - " & infoGraficoParametro.NumCons_gfp.ToString)

        Finally

            If Not bobjGraficoParametro Is Nothing Then
                bobjGraficoParametro = Nothing
            End If

        End Try

    End Sub

#End Region

#Region "Métodos Pesquisar"

    Sub PesquisarGraficoConfig(ByVal dtGraficoConfig As DataTable)

        Dim strSql As String = String.Empty
        Dim bRstGraficoConfig As New UAUADODB.Recordset
        Dim bobjGraficoConfig As New GraficoConfig

        Try

            ' Selects each structure number that has rows with IntExtEstrut_gfc = 0 but no
            ' PastaEstrutCons entry with TipoPasta_pec = 1 and IntExtEstrut_pec = 0; DISTINCT
            ' turns a structure with many rows into a single delete call.
            strSql = "SELECT DISTINCT NumEtc_gfc FROM GraficoConfig WHERE NumEtc_gfc NOT IN (SELECT NumEtc_pec FROM PastaEstrutCons WHERE TipoPasta_pec = 1 AND IntExtEstrut_pec = 0) AND IntExtEstrut_gfc = 0"
            bRstGraficoConfig = bobjGraficoConfig.LoadSqlRecordset(strSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            While Not bRstGraficoConfig.EOF
                ' Each call removes all config rows of that structure for UAU origin; an error
                ' stops the loop, so later structures keep their rows.
                ExcluirGraficoConfig(bRstGraficoConfig.Fields("NumEtc_gfc").Value, EnumOrigemVisualizadoreResultado.UAU)
                bRstGraficoConfig.MoveNext()
            End While

        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try

    End Sub

    Private Sub ExcluirGraficoConfig(ByVal numeroEstrutura As Integer, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

        Dim bstrSQL As New Text.StringBuilder
        Dim bobjGraficoConfig As New GraficoConfig

        Try

            bstrSQL.AppendLine("DELETE FROM GraficoConfig ")
            ' GetHashCode of an Int32-backed enum yields its numeric value, which is concatenated
            ' into the SQL text.
            bstrSQL.AppendLine(" WHERE IntExtEstrut_gfc = " & intExtEstrut.GetHashCode)
            bstrSQL.AppendLine(" AND NumEtc_gfc =  " & numeroEstrutura)

            bobjGraficoConfig.ExecuteSql(bstrSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            ' Rethrows unchanged so the public caller can do the wrapping.
            Throw
        End Try

    End Sub

    Sub PesquisarGraficoParametro(ByVal dtGraficoParametro As DataTable)

        Dim strSql As String = String.Empty
        Dim bRstGraficoParametro As New UAUADODB.Recordset
        Dim bobjGraficoParametro As New GraficoParametro

        Try

            ' Mirrors the config cleanup query, using the _gfp columns of GraficoParametro.
            strSql = "SELECT DISTINCT NumEtc_gfp FROM GraficoParametro WHERE NumEtc_gfp NOT IN (SELECT NumEtc_pec FROM PastaEstrutCons WHERE TipoPasta_pec = 1 AND IntExtEstrut_pec = 0) AND IntExtEstrut_gfp = 0"
            bRstGraficoParametro = bobjGraficoParametro.LoadSqlRecordset(strSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            While Not bRstGraficoParametro.EOF
                ExcluirGraficoParametro(bRstGraficoParametro.Fields("NumEtc_gfp").Value, EnumOrigemVisualizadoreResultado.UAU)
                bRstGraficoParametro.MoveNext()
            End While

        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try

    End Sub


    Private Sub ExcluirGraficoParametro(ByVal numeroEstrutura As Integer, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

        Dim bstrSQL As New Text.StringBuilder
        Dim bobjGraficoParametro As New GraficoParametro

        Try

            bstrSQL.AppendLine("DELETE FROM GraficoParametro ")
            ' Both conditions are required, so only rows matching that structure and that origin
            ' are deleted.
            bstrSQL.AppendLine(" WHERE IntExtEstrut_gfp = " & intExtEstrut.GetHashCode)
            bstrSQL.AppendLine(" AND NumEtc_gfp =  " & numeroEstrutura)

            bobjGraficoParametro.ExecuteSql(bstrSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region


End Class
