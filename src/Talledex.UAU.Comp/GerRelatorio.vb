' Maintains the report setup stored per structure in four tables, RelatorioConfig,
' RelatorioParametroUsuario, RelatorioParametro and RelatorioTexto, through the repository classes
' of the same names. The insert methods pass an info object to the repository's Insert, and the
' text update builds a parameterized UPDATE. The delete helpers build DELETE statements keyed by
' structure number and origin. The Pesquisar methods find the structure numbers of UAU-origin rows
' that have no matching folder entry in PastaEstrutCons, then send each one to the matching
' private delete. The private helpers rethrow errors as they are, and the public methods wrap them
' in ExceptionUAUcomp built from the message text.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports System.Text

''' <summary>
''' Classe para gerenciar os relatórios 
''' </summary>
''' <remarks>
''' </remarks>
<ComClass()>
Public Class GerRelatorio

#Region "Métodos de Exclusão"
	
#Region "Pessoas"
    ''' <summary>
    ''' Método que apaga todas as configurações de relatório de uma estrutura
    ''' </summary>
    ''' <param name="numeroEstrutura">Número de identificação da estrutura</param>    
    ''' <remarks>
    ''' Exclui de RelatorioConfig, RelatorioParametroUsuario, RelatorioParametro e RelatorioTexto
    ''' </remarks>
    Public Sub ExcluirRelatorio(numeroEstrutura As Integer)
        ' The deletes run one after another as separate ExecuteSql calls, config first and texts
        ' last. If one throws, the later ones are skipped, and this method does not undo the steps
        ' before it.
        Try
            ExcluirRelatorioConfig(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)
            ExcluirRelatorioParametroUsuario(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)
            ExcluirRelatorioParametro(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)
            ExcluirRelatorioTexto(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)
        Catch ex As Exception
            ' The new exception is built from the message text only, so the caller sees the
            ' failing step's message but not its original exception type or stack.
            Throw New ExceptionUAUcomp(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Método que apaga todas as configurações de relatório de uma estrutura personalizada
    ''' </summary>
    ''' <param name="numeroEstrutura">Número de identificação da estrutura</param>     
    ''' <remarks>
    ''' Exclui de RelatorioConfig, RelatorioParametro e RelatorioTexto
    ''' </remarks>
    Private Sub ExcluirRelatorioPersonalizado(numeroEstrutura As Integer)
        ' Unlike the UAU path, no RelatorioParametroUsuario rows are removed here. The three
        ' deletes use the Personalizada origin, so UAU rows with the same structure number are
        ' left untouched.
        Try
            ExcluirRelatorioConfig(numeroEstrutura, EnumOrigemVisualizadoreResultado.Personalizada)
            ExcluirRelatorioParametro(numeroEstrutura, EnumOrigemVisualizadoreResultado.Personalizada)
            ExcluirRelatorioTexto(numeroEstrutura, EnumOrigemVisualizadoreResultado.Personalizada)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Método que apaga os relatórios de acordo com o tipo da estrutura
    ''' </summary>
    ''' <param name="numeroEstrutura">Número de identificação da estrutura</param>
    ''' <param name="intExtEstrut">IntExtEstrut_relp (0 - UAU / 1 - Personalizado)</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub ExcluirRelatorioPorTipo(ByVal numeroEstrutura As Integer, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)
        Try
            ' Dispatches on origin. Any value other than UAU or Personalizada matches no Case, and
            ' the method returns without deleting anything.
            Select Case intExtEstrut

                Case EnumOrigemVisualizadoreResultado.UAU
                    ExcluirRelatorio(numeroEstrutura)

                Case EnumOrigemVisualizadoreResultado.Personalizada
                    ExcluirRelatorioPersonalizado(numeroEstrutura)

            End Select
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try
    End Sub
#End Region

#End Region

#Region "Métodos de Inserção"
    ''' <summary>
    ''' Insere a configuração de um relatório
    ''' </summary>
    ''' <param name="infoRelatorioConfig"></param>
    ''' <remarks></remarks>
    Public Sub InserirRelatorioConfig(ByVal infoRelatorioConfig As RelatorioConfigInfo)

        Dim rptRelatorioConfig As New RelatorioConfig
        Try
            ' The repository performs the insert from the info object, and this method only adds
            ' key context to errors.
            rptRelatorioConfig.Insert(infoRelatorioConfig)

        Catch ex As Exception
            ' The message names the key values so the failing row can be found. For example, a
            ' failed insert for structure 12 and query 3 ends with ": Erro ao inserir estrutura
            ' (NumEtc_relc) - 12, consulta (NumCons_relc) - 3".
            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao inserir estrutura (NumEtc_relc) - " & infoRelatorioConfig.NumEtc_relc.ToString & ", consulta (NumCons_relc) - " & infoRelatorioConfig.NumCons_relc.ToString)
        Finally
            If Not rptRelatorioConfig Is Nothing Then
                rptRelatorioConfig = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Insere os parametros de um relatório
    ''' </summary>
    ''' <param name="infoRelatorioParametro"></param>
    ''' <remarks></remarks>
    Public Sub InserirRelatorioParametro(ByVal infoRelatorioParametro As RelatorioParametroInfo)

        Dim rptRelatorioParametro As New RelatorioParametro
        Try
            rptRelatorioParametro.Insert(infoRelatorioParametro)

        Catch ex As Exception
            ' Same pattern as the config insert, reporting NumEtc_relp and NumCons_relp of the
            ' parameter row.
            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao inserir estrutura (NumEtc_relp) - " & infoRelatorioParametro.NumEtc_relp.ToString & ", consulta (NumCons_relp) - " & infoRelatorioParametro.NumCons_relp.ToString)
        Finally
            If Not rptRelatorioParametro Is Nothing Then
                rptRelatorioParametro = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Insere os textos fixos utilizados em um relatório
    ''' </summary>
    ''' <param name="infoRelatorioTexto"></param>
    ''' <remarks></remarks>
    Public Sub InserirRelatorioTexto(ByVal infoRelatorioTexto As RelatorioTextoInfo)

        Dim rptRelatorioTexto As New RelatorioTexto
        Try
            rptRelatorioTexto.Insert(infoRelatorioTexto)

        Catch ex As Exception
            ' Reports NumEtc_reltxt and NumCons_reltxt so the failing text row can be identified.
            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao inserir estrutura (NumEtc_reltxt) - " & infoRelatorioTexto.NumEtc_reltxt.ToString & ", consulta (NumCons_reltxt) - " & infoRelatorioTexto.NumCons_reltxt.ToString)
        Finally
            If Not rptRelatorioTexto Is Nothing Then
                rptRelatorioTexto = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Updates the designer content and description of one existing report text. The row is picked
    ''' by six key columns read from the same info object, so those values must match a stored row
    ''' or nothing changes.
    ''' </summary>
    Public Sub AlterarRelatorioTexto(ByVal infoRelatorioTexto As RelatorioTextoInfo)

        Dim sqlRelatorioTexto As New StringBuilder
        Dim rptRelatorioTexto As New RelatorioTexto
        ' ListDictionary keeps entries in insertion order. Each ADODB parameter object is a key
        ' paired with the value to bind, and ExecuteSql receives the whole map.
        Dim LdCommand As New System.Collections.Specialized.ListDictionary
        Dim parameter As UAUADODB.Parameter = Nothing

        Try

            ' Size 1073741823 is 2^30 - 1, the largest character count an NText value can hold, so
            ' designer content of any storable length fits.
            parameter = UAUADODBUtil.CriaADODBAParameter("@Designer_reltxt", SqlDbType.NText, 1073741823)
            LdCommand.Add(parameter, infoRelatorioTexto.Designer_reltxt)

            parameter = UAUADODBUtil.CriaADODBAParameter("@Descricao_reltxt", SqlDbType.VarChar, 250)
            LdCommand.Add(parameter, infoRelatorioTexto.Descricao_reltxt)

            ' The integer parameters are created with size 0 because their length comes from the
            ' type itself.
            parameter = UAUADODBUtil.CriaADODBAParameter("@Num_reltxt", SqlDbType.Int, 0)
            LdCommand.Add(parameter, infoRelatorioTexto.Num_reltxt)

            parameter = UAUADODBUtil.CriaADODBAParameter("@NumEtc_reltxt", SqlDbType.Int, 0)
            LdCommand.Add(parameter, infoRelatorioTexto.NumEtc_reltxt)

            parameter = UAUADODBUtil.CriaADODBAParameter("@NumCons_reltxt", SqlDbType.Int, 0)
            LdCommand.Add(parameter, infoRelatorioTexto.NumCons_reltxt)

            parameter = UAUADODBUtil.CriaADODBAParameter("@NumEcg_reltxt", SqlDbType.Int, 0)
            LdCommand.Add(parameter, infoRelatorioTexto.NumEcg_reltxt)

            ' Both origin flags are bound as TinyInt, so their values must fit in 0 to 255.
            parameter = UAUADODBUtil.CriaADODBAParameter("@IntExtCons_reltxt", SqlDbType.TinyInt, 0)
            LdCommand.Add(parameter, infoRelatorioTexto.IntExtCons_reltxt)

            parameter = UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_reltxt", SqlDbType.TinyInt, 0)
            LdCommand.Add(parameter, infoRelatorioTexto.IntExtEstrut_reltxt)

            ' QuerySource comes from the RelatorioTexto repository, so the UPDATE targets whatever
            ' object that class names.
            sqlRelatorioTexto.AppendLine("UPDATE " & rptRelatorioTexto.QuerySource)
            sqlRelatorioTexto.AppendLine(" SET Designer_reltxt  = @P1 , ")
            sqlRelatorioTexto.AppendLine("Descricao_reltxt = @Descricao_reltxt")
            ' Together, the six conditions single out one text row: text number, structure, query,
            ' NumEcg and both origin flags.
            sqlRelatorioTexto.AppendLine(" WHERE Num_reltxt = @Num_reltxt")
            sqlRelatorioTexto.AppendLine(" AND NumEtc_reltxt = @NumEtc_reltxt")
            sqlRelatorioTexto.AppendLine(" AND NumCons_reltxt = @NumCons_reltxt")
            sqlRelatorioTexto.AppendLine(" AND NumEcg_reltxt = @NumEcg_reltxt")
            sqlRelatorioTexto.AppendLine(" AND IntExtCons_reltxt = @IntExtCons_reltxt")
            sqlRelatorioTexto.AppendLine(" AND IntExtEstrut_reltxt = @IntExtEstrut_reltxt")
            rptRelatorioTexto.ExecuteSql(sqlRelatorioTexto.ToString(), LdCommand, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            ' Mirrors the insert message but says "alterar", with the same structure and query
            ' numbers.
            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao alterar estrutura (NumEtc_reltxt) - " & infoRelatorioTexto.NumEtc_reltxt.ToString & ", consulta (NumCons_reltxt) - " & infoRelatorioTexto.NumCons_reltxt.ToString)
        Finally
            If Not rptRelatorioTexto Is Nothing Then
                rptRelatorioTexto = Nothing
            End If
            If Not sqlRelatorioTexto Is Nothing Then
                sqlRelatorioTexto = Nothing
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Pesquisa relatórios parametros usuários sem estrutura e efetua a exclusão
    ''' </summary>
    ''' <param name="dtRelatorioParametro"></param>
    ''' <remarks></remarks>
    Public Sub PesquisarRelatorioParametroUsuario(ByVal dtRelatorioParametro As DataTable)

        Dim sql As String = String.Empty
        Dim reader As New Recordset
        Dim rptRelatorioParametroUsuario As New RelatorioParametroUsuario

        Try
            ' Selects each structure number with flag 0 in RelatorioParametroUsuario that has no
            ' PastaEstrutCons entry with TipoPasta_pec = 2 and origin 0. DISTINCT makes each
            ' structure get a single delete. If the subquery returns any NULL NumEtc_pec, NOT IN
            ' matches no row and nothing is deleted.
            sql = "SELECT DISTINCT NumEtcRelp_rpu" & _
                  " FROM RelatorioParametroUsuario" & _
                  " WHERE NumEtcRelp_rpu" & _
                  " NOT IN" & _
                  " (SELECT NumEtc_pec" & _
                  " FROM PastaEstrutCons" & _
                  " WHERE TipoPasta_pec = 2" & _
                  " AND IntExtEstrut_pec = 0)" & _
                  " AND IntExtEstrutRelp_rpu = 0"

            reader = rptRelatorioParametroUsuario.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdText)
            While Not reader.EOF
                ' The delete uses the UAU origin while the query hard-codes 0, so both must stand
                ' for the same flag for the found rows to be the ones removed. Each call removes
                ' every row of that structure.
                ExcluirRelatorioParametroUsuario(CInt(reader.Fields("NumEtcRelp_rpu").Value), EnumOrigemVisualizadoreResultado.UAU)
                reader.MoveNext()
            End While

        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Pesquisa relatórios parametros sem estrutura e efetua a exclusão
    ''' </summary>
    ''' <param name="dtRelatorioParametro"></param>
    ''' <remarks></remarks>
    Public Sub PesquisarRelatorioParametro(ByVal dtRelatorioParametro As DataTable)

        Dim sql As String = String.Empty
        Dim reader As New Recordset
        Dim rptRelatorioParametro As New RelatorioParametro

        Try
            ' Same orphan search as the user-parameter version, on the NumEtc_relp and
            ' IntExtEstrut_relp columns of RelatorioParametro.
            sql = "SELECT DISTINCT NumEtc_relp" & _
                  " FROM RelatorioParametro" & _
                  " WHERE NumEtc_relp" & _
                  " NOT IN" & _
                  " (SELECT NumEtc_pec" & _
                  " FROM PastaEstrutCons" & _
                  " WHERE TipoPasta_pec = 2" & _
                  " AND IntExtEstrut_pec = 0)" & _
                  " AND IntExtEstrut_relp = 0"

            reader = rptRelatorioParametro.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdText)
            While Not reader.EOF
                ' Each distinct structure is deleted by its own statement while the recordset is
                ' still being read. An error stops the loop, so the remaining structures stay
                ' until a later run.
                ExcluirRelatorioParametro(CInt(reader.Fields("NumEtc_relp").Value), EnumOrigemVisualizadoreResultado.UAU)
                reader.MoveNext()
            End While

        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Efetua a exclusão dos paramentros sem estrutura (NumEtcRelp_rpu)
    ''' </summary>
    ''' <param name="numeroEstrutura"></param>
    ''' <param name="intExtEstrut"></param>
    ''' <remarks></remarks>
    Private Sub ExcluirRelatorioParametroUsuario(ByVal numeroEstrutura As Integer, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

        Dim sqlRelatorioParamentroUsuario As New StringBuilder
        Dim rptRelatorioParametroUsuario As New RelatorioParametroUsuario

        Try
            sqlRelatorioParamentroUsuario.AppendLine("DELETE FROM RelatorioParametroUsuario ")
            ' The origin enum's GetHashCode result is concatenated as the numeric flag, and
            ' numeroEstrutura is appended as text. For structure 15 the last condition reads "AND
            ' NumEtcRelp_rpu =  15".
            sqlRelatorioParamentroUsuario.AppendLine(" WHERE IntExtEstrutRelp_rpu = " & intExtEstrut.GetHashCode())
            sqlRelatorioParamentroUsuario.AppendLine(" AND NumEtcRelp_rpu =  " & numeroEstrutura)
            rptRelatorioParametroUsuario.ExecuteSql(sqlRelatorioParamentroUsuario.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            ' Rethrows with the original stack and leaves wrapping to the public caller.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Efetua a exclusão dos paramentros sem estrutura (NumEtc_relp)
    ''' </summary>
    ''' <param name="numeroEstrutura"></param>
    ''' <param name="intExtEstrut"></param>
    ''' <remarks></remarks>
    Private Sub ExcluirRelatorioParametro(ByVal numeroEstrutura As Integer, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

        Dim sqlRelatorioParamentro As New StringBuilder
        Dim rptRelatorioParametro As New RelatorioParametro

        Try
            sqlRelatorioParamentro.AppendLine("DELETE FROM RelatorioParametro ")
            ' Removes every RelatorioParametro row of the structure with that origin. The method
            ' does not check how many rows were affected, so zero matches passes silently.
            sqlRelatorioParamentro.AppendLine(" WHERE IntExtEstrut_relp = " & intExtEstrut.GetHashCode())
            sqlRelatorioParamentro.AppendLine(" AND NumEtc_relp =  " & numeroEstrutura)
            rptRelatorioParametro.ExecuteSql(sqlRelatorioParamentro.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Pesquisa RelatorioConfig sem estrutura e efetua a exclusão
    ''' </summary>
    ''' <param name="dtRelatorioConfig"></param>
    ''' <remarks></remarks>
    Public Sub PesquisarRelatorioConfig(ByVal dtRelatorioConfig As DataTable)

        Dim sql As String = String.Empty
        Dim reader As New Recordset
        Dim rptRelatorioConfig As New RelatorioConfig

        Try
            ' Finds UAU-origin configuration structures that are missing from the type-2 folders
            ' in PastaEstrutCons, using the same criteria as the parameter searches.
            sql = "SELECT DISTINCT NumEtc_relc" & _
                  " FROM RelatorioConfig" & _
                  " WHERE NumEtc_relc" & _
                  " NOT IN" & _
                  " (SELECT NumEtc_pec" & _
                  " FROM PastaEstrutCons" & _
                  " WHERE TipoPasta_pec = 2" & _
                  " AND IntExtEstrut_pec = 0)" & _
                  " AND IntExtEstrut_relc = 0"

            reader = rptRelatorioConfig.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdText)
            While Not reader.EOF
                ' Removes all configuration rows of the orphan structure with the UAU origin.
                ExcluirRelatorioConfig(CInt(reader.Fields("NumEtc_relc").Value), EnumOrigemVisualizadoreResultado.UAU)
                reader.MoveNext()
            End While

        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Efetua a exclusão da configurações do relatórios sem estrutura (NumEtc_relc)
    ''' </summary>
    ''' <param name="numeroEstrutura"></param>
    ''' <param name="intExtEstrut"></param>
    ''' <remarks></remarks>
    Private Sub ExcluirRelatorioConfig(ByVal numeroEstrutura As Integer, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

        Dim sqlRelatorioConfig As New StringBuilder
        Dim rptRelatorioConfig As New RelatorioConfig

        Try
            sqlRelatorioConfig.AppendLine("DELETE FROM RelatorioConfig ")
            ' Same statement shape as the parameter deletes, against the IntExtEstrut_relc and
            ' NumEtc_relc columns of RelatorioConfig.
            sqlRelatorioConfig.AppendLine(" WHERE IntExtEstrut_relc = " & intExtEstrut.GetHashCode())
            sqlRelatorioConfig.AppendLine(" AND NumEtc_relc =  " & numeroEstrutura)
            rptRelatorioConfig.ExecuteSql(sqlRelatorioConfig.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Pesquisa RelatorioTexto sem estrutura e efetua a exclusão
    ''' </summary>
    ''' <param name="dtRelatorioTexto"></param>
    ''' <remarks></remarks>
    Public Sub PesquisarRelatorioTexto(ByVal dtRelatorioTexto As DataTable)

        Dim sql As String = String.Empty
        Dim reader As New Recordset
        Dim rptRelatorioTexto As New RelatorioTexto

        Try
            ' Text rows are matched by NumEtc_reltxt alone, so every text of an orphan structure
            ' qualifies, whatever its query or text number.
            sql = "SELECT DISTINCT NumEtc_reltxt" & _
                  " FROM RelatorioTexto" & _
                  " WHERE NumEtc_reltxt" & _
                  " NOT IN" & _
                  " (SELECT NumEtc_pec" & _
                  " FROM PastaEstrutCons" & _
                  " WHERE TipoPasta_pec = 2" & _
                  " AND IntExtEstrut_pec = 0)" & _
                  " AND IntExtEstrut_reltxt = 0"

            reader = rptRelatorioTexto.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdText)
            While Not reader.EOF
                ExcluirRelatorioTexto(CInt(reader.Fields("NumEtc_reltxt").Value), EnumOrigemVisualizadoreResultado.UAU)
                reader.MoveNext()
            End While

        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Efetua a exclusão dos textos do relatórios sem estrutura (NumEtc_reltxt)
    ''' </summary>
    ''' <param name="numeroEstrutura"></param>
    ''' <param name="intExtEstrut"></param>
    ''' <remarks></remarks>
    Private Sub ExcluirRelatorioTexto(ByVal numeroEstrutura As Integer, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

        Dim sqlRelatorioTexto As New StringBuilder
        Dim rptRelatorioTexto As New RelatorioTexto

        Try
            sqlRelatorioTexto.AppendLine("DELETE FROM RelatorioTexto ")
            ' Removes all texts of the structure for the origin across every query, NumEcg and
            ' text number, unlike AlterarRelatorioTexto, which targets one row.
            sqlRelatorioTexto.AppendLine(" WHERE IntExtEstrut_reltxt = " & intExtEstrut.GetHashCode())
            sqlRelatorioTexto.AppendLine(" AND NumEtc_reltxt =  " & numeroEstrutura)
            rptRelatorioTexto.ExecuteSql(sqlRelatorioTexto.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            ' The bare rethrow keeps the original exception for ExcluirRelatorio,
            ' ExcluirRelatorioPersonalizado or PesquisarRelatorioTexto to wrap.
            Throw
        End Try

    End Sub
#End Region
End Class
