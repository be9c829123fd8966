' Manages the stored "consulta geral" queries and their related records: folders with dotted
' codes, parameters, query structures, folder–structure links, per-user access rows and form
' links, all through the repository classes from Talledex.UAU.DAL. Most lookups fill a data
' object's Where, Joins, Aggregate or Query members and then call Query.Load("AND"). Saving a
' query validates it, substitutes its parameters, test-runs the SQL, and then, inside the thread's
' TransactionMgr transaction, numbers or alters the query and replaces its parameter rows. Running
' a query goes from ExecutarConsulta or ExecutarConsultaDataSet through MontarConsultaDados,
' SubstituirParametroConsulta and ParametrizarItens into ValidarConsultaSQL, with one
' ListDictionary of ADO parameters shared along the way. The only instance state is the
' disposedValue flag, so methods can be called in any order on one instance.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Text.RegularExpressions
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.DAL.JoinParameter

''' <summary>
''' ComClass makes Visual Basic generate COM class and interface definitions, so COM clients can
''' create this class and call its public members; changing a public signature changes that COM
''' contract.
''' </summary>
<ComClass()>
Public Class GerConsultaGeral
    Implements IDisposable

#Region "Métodos de consulta"

    ''' <summary>
    ''' Loads the queries whose folder code starts with strPastaConsulta, each joined to its folder
    ''' row so the folder code and description come back beside the query columns. Because the match
    ''' is a prefix, queries in subfolders of the given folder are returned as well, which is what
    ''' lets ExcluirPastasConsultaGeral refuse to delete a folder whose subfolders still hold
    ''' queries.
    ''' </summary>
    Public Function ConsultarConsultaGeralComPastas(ByVal strPastaConsulta As String, ByVal OrigemConsulta As EnumOrigemVisualizadoreResultadoFiltro, Optional ByVal AtivoInativo As EnumStatusAtivoInativoFiltro = EnumStatusAtivoInativoFiltro.Ambos) As ConsultaGeral
        Dim ObjConsultas As New ConsultaGeral
        Dim ObjPastas As New PastasConsultaGeral

        Try
            ' The inner join pairs each query with its folder on both folder code and folder
            ' origin, so a query whose folder row is missing is dropped from the result.
            ObjConsultas.Joins.Add("PastasConsultaGeral", enumJoinType.InnerJoin)
            ObjConsultas.Joins("PastasConsultaGeral").CodPastaGer_cgr.JoinColumn = "Cod_pcg"
            ObjConsultas.Joins("PastasConsultaGeral").IntExtPastaGer_cgr.JoinColumn = "IntExt_pcg"
            ObjConsultas.Joins("PastasConsultaGeral").AddResultColumn("Cod_pcg")
            ObjConsultas.Joins("PastasConsultaGeral").AddResultColumn("Descr_pcg")

            ObjConsultas.Where.CodPastaGer_cgr.Operator = Operand.StartLike
            ' The "%" is appended by hand; for example "02" matches "02", "02.01" and "02.01.03".
            ObjConsultas.Where.CodPastaGer_cgr.Value = strPastaConsulta & "%"

            ' The enum is converted to Boolean here, so an origin or status with value zero
            ' converts to False and adds no filter at all; only non-zero values restrict the
            ' result.
            If OrigemConsulta Then ObjConsultas.Where.IntExtPastaGer_cgr.Value = OrigemConsulta
            If AtivoInativo Then ObjConsultas.Where.AtInat_cgr.Value = AtivoInativo

            ' Rows come back in ascending query number within the matching folders.
            ObjConsultas.Query.AddOrderBy(ConsultaGeral.ColumnNames.Num_cgr, WhereParameter.Dir.ASC)
            ObjConsultas.Query.Load("AND")

            Return ObjConsultas
        Catch ex As Exception
            ' Throw ex rethrows the same exception but restarts its stack trace at this line; the
            ' bare Throw used in other methods of this class keeps the original trace.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists folders, optionally limited to one origin when OrigemPasta is non-zero, ordered by
    ''' origin descending and then by code. Because codes are two-digit segments joined by dots,
    ''' ascending text order puts each parent before its children, e.g. "01", "01.01", "01.02",
    ''' "02".
    ''' </summary>
    Public Function ConsultarPastasConsultaGeral(ByVal OrigemPasta As EnumOrigemVisualizadoreResultadoFiltro) As PastasConsultaGeral
        Try
            Dim ObjPastas As New PastasConsultaGeral
            If OrigemPasta Then ObjPastas.Where.IntExt_pcg.Value = OrigemPasta
            ObjPastas.Query.AddOrderBy(PastasConsultaGeral.ColumnNames.IntExt_pcg, WhereParameter.Dir.DESC)
            ObjPastas.Query.AddOrderBy(PastasConsultaGeral.ColumnNames.Cod_pcg, WhereParameter.Dir.ASC)
            ObjPastas.Query.Load("AND")

            Return ObjPastas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads folders filtered on Cod_pcg relative to CodigoPasta, with the origin filter applied
    ''' only when OrigemPasta is non-zero.
    ''' </summary>
    Public Function ConsultarPastasConsultaGeralSubPastas(ByVal CodigoPasta As String, ByVal OrigemPasta As EnumOrigemVisualizadoreResultadoFiltro) As PastasConsultaGeral
        Try
            Dim ObjPastas As New PastasConsultaGeral
            If OrigemPasta Then ObjPastas.Where.IntExt_pcg.Value = OrigemPasta
            ObjPastas.Where.Cod_pcg.Operator = Operand.StartLike
            ObjPastas.Where.Cod_pcg.Value = CodigoPasta & "%"
            ObjPastas.Where.Cod_pcg.Operator = Operand.NotEqual
            ObjPastas.Where.Cod_pcg.Value = CodigoPasta
            ObjPastas.Query.Load("AND")

            Return ObjPastas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads one folder by its composite key of code and origin. With no As clause the function
    ''' returns Object, so callers receive the PastasConsultaGeral late-bound.
    ''' </summary>
    Public Function ConsultarPastasConsultaGeralPelaChave(ByVal CodigoPasta As String, ByVal OrigemPasta As EnumOrigemVisualizadoreResultadoFiltro)
        Try
            Dim ObjPastas As New PastasConsultaGeral
            ObjPastas.LoadByPrimaryKey(CodigoPasta, OrigemPasta)
            Return ObjPastas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists the structures that use a given query, each with the description and type of a folder
    ''' that holds it. EstruturaConsulta is joined to EstruturaConsultaGeral, which links structures
    ''' to queries, and to PastaEstrutCons, which links structures to folders; PastasConsulta is
    ''' then joined through PastaEstrutCons's folder number, type and origin.
    ''' </summary>
    Public Function ConsultarEstruturaConsultaPastaPorConsulta(ByVal NumConsulta As Integer, ByVal OrigemConsulta As EnumOrigemVisualizadoreResultado) As EstruturaConsulta

        Dim ObjEstrutura As New EstruturaConsulta
        With ObjEstrutura
            .Query.AddResultColumn("Num_etc")
            .Query.AddResultColumn("Nome_etc")
            .Query.AddResultColumn("Descr_etc")
            .Query.AddResultColumn("Descr_pst")
            .Query.AddResultColumn("Tipo_pst")
            .Joins.Add("EstruturaConsultaGeral")
            .Joins("EstruturaConsultaGeral").Num_etc.JoinColumn = "NumEtc_ecg"
            .Joins("EstruturaConsultaGeral").IntExt_etc.JoinColumn = "IntExtEstrut_ecg"
            .Joins.Add("PastaEstrutCons")
            .Joins("PastaEstrutCons").Num_etc.JoinColumn = "NumEtc_pec"
            .Joins("PastaEstrutCons").IntExt_etc.JoinColumn = "IntExtEstrut_pec"

            .Joins.Add("PastasConsulta")
            ' AddJoinCondition ties PastasConsulta to the PastaEstrutCons join rather than to
            ' EstruturaConsulta, because the folder key columns live only on the link table.
            .Joins("PastasConsulta").AddJoinCondition(.Joins("PastaEstrutCons"), PastaEstrutCons.Parameters.NumPasta_pec, WhereParameter.Operand.Equal).JoinColumn = "Num_pst"
            .Joins("PastasConsulta").AddJoinCondition(.Joins("PastaEstrutCons"), PastaEstrutCons.Parameters.TipoPasta_pec, WhereParameter.Operand.Equal).JoinColumn = "Tipo_pst"
            .Joins("PastasConsulta").AddJoinCondition(.Joins("PastaEstrutCons"), PastaEstrutCons.Parameters.IntExtPasta_pec, WhereParameter.Operand.Equal).JoinColumn = "IntExt_pst"

            ' This temporary object is only used to obtain typed Where parameters for
            ' EstruturaConsultaGeral columns, which are then attached to the main query under that
            ' table's name so the filter applies to the joined table.
            Using consultageral As New EstruturaConsultaGeral
                consultageral.Where.NumCons_ecg.Value = NumConsulta
                consultageral.Where.IntExtCons_ecg.Value = OrigemConsulta

                .Query.AddWhereParemeter("EstruturaConsultaGeral", consultageral.Where.NumCons_ecg)
                .Query.AddWhereParemeter("EstruturaConsultaGeral", consultageral.Where.IntExtCons_ecg)
            End Using

            ' Grouping on all five result columns collapses the duplicate rows the joins produce,
            ' for example when the same structure is linked to the query more than once.
            .Query.AddGroupBy("Num_etc")
            .Query.AddGroupBy("Nome_etc")
            .Query.AddGroupBy("Descr_etc")
            .Query.AddGroupBy("Descr_pst")
            .Query.AddGroupBy("Tipo_pst")

            .Query.Load("AND")
        End With
        Return ObjEstrutura
    End Function

    ''' <summary>
    ''' Returns every structure link row that uses the given query; ExcluirConsultaGeral treats any
    ''' row here as a reason to refuse deletion.
    ''' </summary>
    Public Function ConsultarEstruturaConsultaGeralPorConsulta(ByVal NumConsulta As Integer, ByVal OrigemConsulta As EnumOrigemVisualizadoreResultado) As EstruturaConsultaGeral
        Dim ObjEstrutura As New EstruturaConsultaGeral
        Try
            ObjEstrutura.Where.NumCons_ecg.Value = NumConsulta
            ObjEstrutura.Where.IntExtCons_ecg.Value = OrigemConsulta
            ObjEstrutura.Query.Load("AND")
            Return ObjEstrutura
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads the parameter rows of a query and adds a computed column aliased Valor_pgr holding an
    ''' empty varchar(250), so each returned row carries a blank value slot beside the stored
    ''' parameter data.
    ''' </summary>
    Public Function ConsultarParametroGeralPelaChave(ByVal NumConsulta As Integer, ByVal OrigemParametro As EnumOrigemParametroGeral)

        Try
            Dim ObjParametro As New ParametroGeral
            Dim dcValor As New DataColumn

            dcValor.ColumnName = "Valor"

            ObjParametro.Where.NumCons_pgr.Value = NumConsulta
            ObjParametro.Where.IntExtCons_pgr.Value = OrigemParametro
            ObjParametro.Query.AddResultExpression(" CAST(''  AS varchar(250) ) ", "Valor_pgr")
            ObjParametro.Query.Load("AND")

            Return ObjParametro
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' LoadByPrimaryKey takes the origin first and the number second, the reverse of how
    ''' ExecutarConsultaGeral names its own arguments, so keep this order when calling it.
    ''' </summary>
    Public Function ConsultarConsultaGeralPorChave(ByVal OrigemConsulta As EnumOrigemVisualizadoreResultado, ByVal NumeroConsulta As Integer) As ConsultaGeral
        Try
            Dim ObjConsultasGeral As New ConsultaGeral
            ObjConsultasGeral.LoadByPrimaryKey(OrigemConsulta, NumeroConsulta)
            Return ObjConsultasGeral
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Runs a stored query by number for an HTTP-style caller: it loads the query's parameter list,
    ''' takes the saved SQL text, replaces each "&lt;name&gt;" placeholder with the value supplied
    ''' in requestParameters, executes the result and returns its rows through RetornaListDynamic.
    ''' requestParameters is a flat list of name/value pairs, e.g. {"Obra", "A01", "Empresa", "1"}:
    ''' the value is always the element right after the name. An empty list is returned when the
    ''' query has no SQL text or the execution reports BOF or EOF.
    ''' </summary>
    Public Function ExecutarConsultaGeral(id As Integer, Personalizado As Integer, requestParameters As List(Of String)) As Object
        Try
            Dim Parametros = ConsultarParamConsultaGeral(id, Personalizado)
            Dim SQL As SqlClientEntity = New SqlClientEntity
            Dim ObjConsulta As ConsultaGeral = ConsultarConsultaGeralPorChave(Personalizado, id)

            Dim strClausulaSQL As String
            ' A database NULL in the SQL column and a Nothing string both mean there is nothing to
            ' run, and both return an empty list instead of raising.
            If IsDBNull(ObjConsulta.ClausulaSql_cgr) Then Return New List(Of String)()
            strClausulaSQL = ObjConsulta.ClausulaSql_cgr
            If strClausulaSQL Is Nothing Then Return New List(Of String)()

            For i As Integer = 0 To (Parametros.Count - 1)
                ' Values(3) reads the fourth field of each row, which is Parametro in the SELECT
                ' built by ConsultarParamConsultaGeral (Restrito, Descricao, MultiSelecao,
                ' Parametro); reordering that SELECT changes which field is used as the
                ' placeholder name.
                Dim par = CType(Parametros(i), IDictionary(Of String, Object)).Values(3).ToString

                Dim pos As Integer
                ' FindIndex returns the first element equal to the name; the following element is
                ' then taken as its value. Example: with {"Obra", "A01"} and parameter "Obra", pos
                ' is 0 and the value is "A01".
                pos = requestParameters.FindIndex(Function(w) w = par)

                Dim Replace As String
                ' Every parameter the query defines must be present in the request; one missing
                ' name stops the whole execution with a message naming the placeholder. If the
                ' name is the last element there is no value after it and Item(pos + 1) throws
                ' ArgumentOutOfRangeException.
                If pos > -1 Then
                    Replace = requestParameters.Item(pos + 1)
                    ' A value for which BlockInjection.BloquearInjection returns True aborts the
                    ' call with a generic message that does not say which parameter was refused.
                    If BlockInjection.BloquearInjection(Replace) Then
                        Throw New Exception("Verifique os parâmetros da requisição.")
                    End If
                Else
                    Throw New Exception("O valor de <" & par & "> deve ser inserido")
                End If

                ' The value is inserted as-is, without quotes, so the stored SQL must supply any
                ' quoting itself; String.Replace is case-sensitive and replaces every occurrence
                ' of the placeholder.
                strClausulaSQL = strClausulaSQL.Replace("<" & par & ">", Replace)

            Next

            Return RetornaListDynamic(SQL.ExecuteSql(strClausulaSQL, Nothing, CommandTypeEnum.adCmdText, 0))
        Catch ex As Exception
            ' Errors whose message mentions BOF or EOF are treated as an empty result set and
            ' turned into an empty list; any other error propagates.
            If (ex.Message.Contains("BOF") Or ex.Message.Contains("EOF")) Then
                Return New List(Of String)()
            Else
                Throw ex
            End If
        End Try
    End Function
    ''' <summary>
    ''' Returns the parameter definitions of one query as dynamic rows. The same origin value is
    ''' bound twice, once for the query row and once for the parameter rows, because the join itself
    ''' matches only on the query number.
    ''' </summary>
    Public Function ConsultarParamConsultaGeral(ByVal id As Integer, ByVal personalizado As Integer)
        Try
            Dim SQL As SqlClientEntity = New SqlClientEntity()
            Dim pars = New ListDictionary()
            pars.Add(UAUADODBUtil.CriaADODBAParameter("@Num_cgr", SqlDbType.Int, 1), id)
            pars.Add(UAUADODBUtil.CriaADODBAParameter("@IntExt_cgr", SqlDbType.Int, 1), personalizado)
            pars.Add(UAUADODBUtil.CriaADODBAParameter("@IntExtCons_pgr", SqlDbType.Int, 1), personalizado)

            ' The CASE expressions turn the stored type and data-source codes into text of the
            ' form "code - label"; a code not listed in a CASE yields NULL for that column. Column
            ' order matters to ExecutarConsultaGeral, which reads Parametro by position.
            Dim strSQL = "SELECT ParametroGeral.Restrito_pgr as Restrito, ParametroGeral.Descr_pgr as Descricao, 
                             ParametroGeral.MultiSelecao_pgr as MultiSelecao, 
                             ParametroGeral.Parametro_pgr as Parametro,
                             CASE ParametroGeral.Tipo_pgr
                             WHEN 0 THEN CAST(ParametroGeral.Tipo_pgr as VARCHAR(3)) + ' - Opcional'
                             WHEN 1 THEN CAST(ParametroGeral.Tipo_pgr as VARCHAR(3)) + ' - Texto'
                             WHEN 2 THEN CAST(ParametroGeral.Tipo_pgr as VARCHAR(3)) + ' - Data'
                             WHEN 3 THEN CAST(ParametroGeral.Tipo_pgr as VARCHAR(3)) + ' - Numerico'
                             WHEN 4 THEN CAST(ParametroGeral.Tipo_pgr as VARCHAR(3)) + ' - Escolha'
                             End as Tipo,
                             CASE ParametroGeral.ConsParam_pgr
							 WHEN 0 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Digitação Livre'
							 WHEN 1 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Empresa - Obra'
							 WHEN 2 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Empresa - Número'
							 WHEN 3 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Obra - Código'
							 WHEN 4 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Banco - Número'
							 WHEN 5 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Conta do Banco'
							 WHEN 6 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Banco - Conta do Banco'
							 WHEN 7 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - CAP'
							 WHEN 8 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Data - mm/dd/aaaa'
							 WHEN 9 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Data - mm/aaaa'
							 WHEN 10 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Data - mm'
							 WHEN 11 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Data - aaaa'
							 WHEN 12 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Estado'
							 WHEN 13 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Serviço - Código'
							 WHEN 14 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Insumo - Código'
							 WHEN 15 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Orçamento - Número'
							 WHEN 16 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Orçamento - Descrição'
							 WHEN 17 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Pessoas - Código'
							 WHEN 18 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Pessoas - Nome'
							 WHEN 19 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Produto - Código'
							 WHEN 20 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Produto - Nome'
							 WHEN 21 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Questionário - Nome'
							 WHEN 22 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Perguntas - Descrição'
							 WHEN 23 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Resposta - Descrição'
							 WHEN 24 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Tipo de Relacionamento'
							 WHEN 25 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Usuário - Código'
							 WHEN 26 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Veículo de Divulgação - Código'
							 WHEN 27 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Venda - Número'
							 WHEN 28 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Questionário - Código'
							 WHEN 29 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Perguntas - Código'
							 WHEN 30 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Valores de Respostas - Código'
							 WHEN 31 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Categoria Insumo'
							 WHEN 32 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Tipo de Movimentação'
							 WHEN 33 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Produto - Empresa - Obra'
							 WHEN 34 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Funcionário - NumCapRH'
							 WHEN 35 THEN CAST(ParametroGeral.ConsParam_pgr as VARCHAR(3)) + ' - Empresa - Banco - Conta do Banco'
							 End as OrigemDados
                             From consultageral
                             INNER Join ParametroGeral
                             On consultageral.Num_cgr = ParametroGeral.NumCons_pgr
                             WHERE ConsultaGeral.Num_cgr = @Num_cgr AND ConsultaGeral.IntExt_cgr = @IntExt_cgr AND ParametroGeral.IntExtCons_pgr = @IntExtCons_pgr;"

            Return RetornaListDynamic(SQL.ExecuteSql(strSQL, pars, CommandTypeEnum.adCmdText, 0))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads folders matching number, type and origin.
    ''' </summary>
    Public Function ConsultarPastasConsulta(ByVal numeroPasta As Integer, ByVal tipoPasta As Integer, ByVal origem As EnumOrigemVisualizadoreResultado) As PastasConsulta
        Dim objPastasConsulta As New PastasConsulta

        Try
            objPastasConsulta.Where.Num_pst.Value = numeroPasta
            objPastasConsulta.Where.Tipo_pst.Value = tipoPasta
            objPastasConsulta.Where.IntExt_pst.Value = origem

            objPastasConsulta.Query.Load("AND")
            Return objPastasConsulta
        Catch ex As Exception
            Throw ex
        Finally
            ' Return evaluates its expression before Finally runs, so clearing the local variable
            ' here does not affect the object already handed to the caller.
            If Not objPastasConsulta Is Nothing Then objPastasConsulta = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads the structure rows matching a structure number and origin; the Finally block only
    ''' clears the local reference.
    ''' </summary>
    Public Function ConsultarEstruturaConsulta(ByVal numeroEstrCons As Integer, ByVal intExtEstrut As EnumOrigemVisualizadoreResultadoFiltro) As EstruturaConsulta
        Dim objEstruturaConsulta As New EstruturaConsulta

        Try
            objEstruturaConsulta.Where.Num_etc.Value = numeroEstrCons
            objEstruturaConsulta.Where.IntExt_etc.Value = intExtEstrut

            objEstruturaConsulta.Query.Load("AND")
            Return objEstruturaConsulta
        Catch ex As Exception
            Throw ex
        Finally
            If Not objEstruturaConsulta Is Nothing Then objEstruturaConsulta = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists every structure together with each folder it is linked to, one row per link, ordered
    ''' by structure number. The inner join leaves out structures that are in no folder, and the
    ''' result is handed back as the object's DefaultView recordset rather than the data object.
    ''' </summary>
    Public Function ConsultarTodasEstruturasConsultas() As Recordset

        Dim objEstrutura As New EstruturaConsulta

        Try
            With objEstrutura
                .Query.AddResultColumn("Num_etc")
                .Query.AddResultColumn("NumPasta_pec")
                .Query.AddResultColumn("TipoPasta_pec")
                .Query.AddResultColumn("IntExtEstrut_pec")
                .Query.AddResultColumn("IntExtPasta_pec")

                .Joins.Add("PastaEstrutCons", enumJoinType.InnerJoin)
                .Joins("PastaEstrutCons").Num_etc.JoinColumn = "NumEtc_pec"
                .Joins("PastaEstrutCons").IntExt_etc.JoinColumn = "IntExtEstrut_pec"

                .Query.AddOrderBy("Num_etc", WhereParameter.Dir.ASC)
                .Query.Load("AND")

                Return objEstrutura.DefaultView
            End With
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace intact.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads folder–structure link rows matching folder number, folder type and structure number.
    ''' The folder origin is not taken from the input: it is derived as 1 when the folder number is
    ''' 1 and 0 otherwise, and the structure origin is always the UAU member of the filter enum.
    ''' </summary>
    Public Function ConsultarPastaEstrutCons(ByVal infoPastaEstrutCons As PastaEstrutConsInfo) As PastaEstrutCons

        Dim objPastaEstruturaCons As New PastaEstrutCons

        Try
            With objPastaEstruturaCons
                .Where.NumPasta_pec.Value = infoPastaEstrutCons.NumPasta_pec
                .Where.TipoPasta_pec.Value = infoPastaEstrutCons.TipoPasta_pec
                .Where.NumEtc_pec.Value = infoPastaEstrutCons.NumEtc_pec
                .Where.IntExtPasta_pec.Value = IIf(infoPastaEstrutCons.NumPasta_pec = 1, 1, 0) '-- Pasta de sistema para o UAU
                .Where.IntExtEstrut_pec.Value = EnumOrigemVisualizadoreResultadoFiltro.UAU

                .Query.Load("AND")

                Return objPastaEstruturaCons
            End With
        Catch ex As Exception
            Throw ex
        Finally
            If Not objPastaEstruturaCons Is Nothing Then objPastaEstruturaCons = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads one structure–query link by structure, query and link number, with both origins fixed
    ''' to the UAU filter value. The COALESCE wrappers return 0 instead of NULL for the parent
    ''' columns, mirroring InserirEstruturaConsultaGeral, which stores NULL in them when the parent
    ''' link number is 0.
    ''' </summary>
    Public Function ConsultarEstruturaConsultaGeral(ByVal infoEstrutConsGeral As EstruturaConsultaGeralInfo) As EstruturaConsultaGeral

        Dim objEstrutConsulta As New EstruturaConsultaGeral

        Try
            With objEstrutConsulta
                .Query.AddResultColumn("Num_ecg")
                .Query.AddResultColumn("NumCons_ecg")
                .Query.AddResultColumn("COALESCE(NumConsPai_ecg, 0)", "NumConsPai_ecg")
                .Query.AddResultColumn("COALESCE(NumEcgPai_ecg,0) ", "NumEcgPai_ecg")
                .Query.AddResultColumn("NumEtc_ecg")
                .Query.AddResultColumn("COALESCE(NumEtcPai_ecg,0)", "NumEtcPai_ecg")
                .Query.AddResultColumn("IntExtCons_ecg")
                .Query.AddResultColumn("IntExtConsPai_ecg")
                .Query.AddResultColumn("IntExtEstrut_ecg")
                .Query.AddResultColumn("IntExtEstrutPai_ecg")

                .Where.NumEtc_ecg.Value = infoEstrutConsGeral.NumEtc_ecg
                .Where.NumCons_ecg.Value = infoEstrutConsGeral.NumCons_ecg
                .Where.Num_ecg.Value = infoEstrutConsGeral.Num_ecg
                .Where.IntExtCons_ecg.Value = EnumOrigemVisualizadoreResultadoFiltro.UAU
                .Where.IntExtEstrut_ecg.Value = EnumOrigemVisualizadoreResultadoFiltro.UAU

                .Query.Load("AND")

                Return objEstrutConsulta
            End With

        Catch ex As Exception
            Throw ex
        Finally
            If Not objEstrutConsulta Is Nothing Then objEstrutConsulta = Nothing
        End Try

    End Function

    ''' <summary>
    ''' True when a form link with exactly this structure, folder, form code, folder type and both
    ''' origins already exists; GravarVinculoComTelaPermAcessoEstrutCons uses it to skip duplicates.
    ''' </summary>
    Public Function ConsultarVinculoComFormulario(ByVal infoForms As FormularioEstrutConsInfo) As Boolean

        Dim objFromEstrutCons As New FormularioEstrutCons

        Try
            With objFromEstrutCons
                .Where.NumEtc_fec.Value = infoForms.NumEtc_fec
                .Where.NumPasta_fec.Value = infoForms.NumPasta_fec
                .Where.CodFrm_fec.Value = infoForms.CodFrm_fec
                .Where.TipoPasta_fec.Value = infoForms.TipoPasta_fec
                .Where.IntExtEstrut_fec.Value = infoForms.IntExtEstrut_fec
                .Where.IntExtPasta_fec.Value = infoForms.IntExtPasta_fec

                .Query.Load("AND")

                ' RowCount only tells presence; any number of matching rows gives True.
                If .RowCount = 0 Then
                    Return False
                Else
                    Return True
                End If
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the users allowed to see the structures in the given folder–structure recordset, with
    ''' user names from Usuarios and structure descriptions from EstruturaConsulta, ordered by
    ''' login. The recordset must hold at least one row: with none the list stays empty and
    ''' Substring(0, -1) throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function ConsultarUsuariosPermAcessoEstrutCons(ByVal pastaEstrutCons As PastaEstrutCons) As Recordset

        Dim objPermAcessoEstrutCons As New PermAcessoEstrutCons
        Dim strNumEstrut As String = ""

        Try
            pastaEstrutCons.DefaultView.MoveFirst()

            ' Walks every row to build a comma list of structure numbers for the IN filter, e.g.
            ' rows 5, 7 and 9 give "5,7,9" after the trailing comma is cut off.
            While Not pastaEstrutCons.DefaultView.EOF()
                strNumEstrut &= pastaEstrutCons.NumEtc_pec.ToString & ","

                pastaEstrutCons.DefaultView.MoveNext()
            End While
            strNumEstrut = strNumEstrut.Substring(0, strNumEstrut.Length - 1)
            ' Rewinding leaves the caller's recordset on its first row, and the folder and origin
            ' filters below read that first row.
            pastaEstrutCons.DefaultView.MoveFirst()

            With objPermAcessoEstrutCons
                .Query.AddResultColumn("Usuario_paetc")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("NumEtc_paetc")
                .Query.AddResultColumn("NumPasta_paetc")
                .Query.AddResultColumn("Descr_etc")
                .Query.AddResultColumn("IntExt_etc")

                .Joins.Add("Usuarios", enumJoinType.InnerJoin)
                .Joins("Usuarios").Usuario_paetc.JoinColumn = "Login_usr"

                .Joins.Add("EstruturaConsulta", enumJoinType.InnerJoin)
                .Joins("EstruturaConsulta").NumEtc_paetc.JoinColumn = "Num_etc"
                .Joins("EstruturaConsulta").IntExtEstrut_paetc.JoinColumn = "IntExt_etc"

                ' Only the structure numbers come from all rows; folder number, folder type and
                ' both origins come from the current row, so the rows passed in are expected to
                ' share them.
                .Where.NumPasta_paetc.Value = pastaEstrutCons.NumPasta_pec
                .Where.TipoPasta_paetc.Value = pastaEstrutCons.TipoPasta_pec
                .Where.NumEtc_paetc.Operator = Operand.In
                .Where.NumEtc_paetc.Value = strNumEstrut
                .Where.IntExtEstrut_paetc.Value = pastaEstrutCons.IntExtEstrut_pec
                .Where.IntExtPasta_paetc.Value = pastaEstrutCons.IntExtPasta_pec

                .Query.AddOrderBy("Usuario_paetc", WhereParameter.Dir.ASC)
                .Query.Load("AND")

                Return objPermAcessoEstrutCons.DefaultView
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the forms linked to any structure in the given recordset, with form descriptions from
    ''' FormulariosUau and structure descriptions from EstruturaConsulta, ordered by form code.
    ''' Unlike the permission lookup, only the structure numbers filter the result, so links made
    ''' under any folder are included. At least one row is required for the same Substring reason.
    ''' </summary>
    Public Function ConsultarFormulariosVinculadoEstrutCons(ByVal pastaEstrutCons As PastaEstrutCons) As Recordset

        Dim strEstrutCons As String = ""
        Dim objFormularios As New FormularioEstrutCons


        Try
            pastaEstrutCons.DefaultView.MoveFirst()

            While Not pastaEstrutCons.DefaultView.EOF()
                strEstrutCons &= pastaEstrutCons.NumEtc_pec.ToString & ","

                pastaEstrutCons.DefaultView.MoveNext()
            End While
            strEstrutCons = strEstrutCons.Substring(0, strEstrutCons.Length - 1)
            pastaEstrutCons.DefaultView.MoveFirst()

            With objFormularios
                .Query.AddResultColumn("CodFrm_fec")
                .Query.AddResultColumn("Descr_frm")
                .Query.AddResultColumn("NumEtc_fec")
                .Query.AddResultColumn("NumPasta_fec")
                .Query.AddResultColumn("Descr_etc")

                .Joins.Add("FormulariosUau", enumJoinType.InnerJoin)
                .Joins("FormulariosUau").CodFrm_fec.JoinColumn = "Cod_frm"

                .Joins.Add("EstruturaConsulta", enumJoinType.InnerJoin)
                .Joins("EstruturaConsulta").NumEtc_fec.JoinColumn = "Num_etc"
                .Joins("EstruturaConsulta").IntExtEstrut_fec.JoinColumn = "IntExt_etc"

                .Where.NumEtc_fec.Operator = Operand.In
                .Where.NumEtc_fec.Value = strEstrutCons
                .Query.AddOrderBy("CodFrm_fec", WhereParameter.Dir.ASC)
                .Query.Load("AND")

                Return objFormularios.DefaultView
            End With
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' True when a permission row exists for this exact user, structure, folder, folder type and
    ''' both origins; used to avoid inserting the same permission twice.
    ''' </summary>
    Public Function ConsultarPermAcessoEstrutCons(ByVal infoPermAcessoEstrutCons As PermAcessoEstrutConsInfo) As Boolean

        Dim objPermAcesso As New PermAcessoEstrutCons

        Try
            With objPermAcesso
                .Where.NumEtc_paetc.Value = infoPermAcessoEstrutCons.NumEtc_paetc
                .Where.NumPasta_paetc.Value = infoPermAcessoEstrutCons.NumPasta_paetc
                .Where.Usuario_paetc.Value = infoPermAcessoEstrutCons.Usuario_paetc
                .Where.TipoPasta_paetc.Value = infoPermAcessoEstrutCons.TipoPasta_paetc
                .Where.IntExtPasta_paetc.Value = infoPermAcessoEstrutCons.IntExtPasta_paetc
                .Where.IntExtEstrut_paetc.Value = infoPermAcessoEstrutCons.IntExtEstrut_paetc

                .Query.Load("AND")

                If .RowCount = 0 Then
                    Return False
                Else
                    Return True
                End If
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Overload taking a recordset: lists user permissions for all structures in the set, filtered
    ''' only by structure number, so permissions granted under any folder are returned. At least one
    ''' row is required, since an empty set makes Substring(0, -1) throw.
    ''' </summary>
    Public Function ConsultarPermAcessoEstrutCons(ByVal PastaEstrutCons As PastaEstrutCons) As Recordset
        Dim objPermissaoEstrutCons As New PermAcessoEstrutCons
        Dim strEstrutCons As String = ""
        Dim strNumPasta As String = ""

        PastaEstrutCons.DefaultView.MoveFirst()

        While Not PastaEstrutCons.DefaultView.EOF()
            strEstrutCons = strEstrutCons & PastaEstrutCons.NumEtc_pec.ToString & ","
            strNumPasta = strNumPasta & PastaEstrutCons.NumPasta_pec.ToString & ","
            PastaEstrutCons.DefaultView.MoveNext()
        End While
        strEstrutCons = strEstrutCons.Substring(0, strEstrutCons.Length - 1)
        strNumPasta = strNumPasta.Substring(0, strNumPasta.Length - 1)
        ' The cursor is put back on the first row so the caller can keep using the recordset.
        PastaEstrutCons.DefaultView.MoveFirst()

        Try
            With objPermissaoEstrutCons
                .Query.AddResultColumn("Usuario_paetc")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("NumEtc_paetc")
                .Query.AddResultColumn("NumPasta_paetc")
                .Query.AddResultColumn("Descr_etc")
                .Query.AddResultColumn("IntExt_etc")

                .Joins.Add("Usuarios", enumJoinType.InnerJoin)
                .Joins("Usuarios").Usuario_paetc.JoinColumn = "Login_usr"

                .Joins.Add("EstruturaConsulta", enumJoinType.InnerJoin)
                .Joins("EstruturaConsulta").NumEtc_paetc.JoinColumn = "Num_etc"
                .Joins("EstruturaConsulta").IntExtEstrut_paetc.JoinColumn = "IntExt_etc"

                .Where.NumEtc_paetc.Operator = Operand.In
                .Where.NumEtc_paetc.Value = strEstrutCons
                .Query.AddOrderBy("Usuario_paetc", WhereParameter.Dir.ASC)
                .Query.Load("AND")

                Return objPermissaoEstrutCons.DefaultView
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Métodos de inserção de dados"

    ''' <summary>
    ''' Creates a child folder under CodPastaPai with the next free two-digit code. The highest
    ''' existing child code is read with MAX, its last segment is incremented and zero-padded, and
    ''' the folder is inserted with that code. Example: parent "03" with highest child "03.07" gives
    ''' "03.08"; with no children the first code is "03.01"; a highest child of "03.99" stops with a
    ''' limit error.
    ''' </summary>
    Public Sub InserirPastasConsultaGeral(ByVal CodPastaPai As String, ByVal DadosPastaConsultaGeral As PastasConsultaGeralInfo)
        Try
            Dim ObjPastas As New PastasConsultaGeral

            ObjPastas.Aggregate.Cod_pcg.Function = AggregateParameter.Func.Max
            ObjPastas.Aggregate.Cod_pcg.Alias = "UltimoCodigo"
            ObjPastas.Where.IntExt_pcg.Value = DadosPastaConsultaGeral.IntExt_pcg
            ObjPastas.Where.Cod_pcg.Operator = Operand.StartLike
            ' The two underscores are single-character LIKE wildcards and no "%" is appended, so
            ' only codes exactly two characters past the parent's dot match, which means direct
            ' children and not grandchildren.
            ObjPastas.Where.Cod_pcg.Value = CodPastaPai & ".__"
            ObjPastas.Query.Load("AND")

            Dim strCodigo As String
            ' MAX over no rows yields DBNull, which marks a parent with no children yet.
            If TypeOf ObjPastas.GetColumn("UltimoCodigo") Is DBNull Then
                DadosPastaConsultaGeral.Cod_pcg = CodPastaPai & ".01"
            Else
                strCodigo = CStr(ObjPastas.GetColumn("UltimoCodigo"))
                ' Takes the two characters after the last dot; for "03.07" that is "07".
                strCodigo = strCodigo.Substring(strCodigo.LastIndexOf(".") + 1, 2)
                If Integer.Parse(strCodigo) = 99 Then
                    Throw New ExceptionValidacaoUAU("A quantidade de pastas adicionadas neste nível atingiu seu limite máximo.")
                Else
                    ' The {0:00} format keeps two digits, so 8 becomes "08" and codes stay
                    ' sortable as text.
                    strCodigo = String.Format("{0:00}", Integer.Parse(strCodigo) + 1)
                    DadosPastaConsultaGeral.Cod_pcg = CodPastaPai & "." & strCodigo
                End If
            End If
            ObjPastas = Nothing
            Dim ObjPastasNova As New PastasConsultaGeral
            ObjPastasNova.Insert(DadosPastaConsultaGeral)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the query row as given, without the checks, test execution, numbering or parameter
    ''' handling done by InserirConsultaGeral, so the caller must supply a complete row including
    ''' Num_cgr.
    ''' </summary>
    Public Sub InserirConsultaGeralAtuAuto(ByVal infoConsultaGeral As ConsultaGeralInfo)

        Dim objConsultaGeral As New ConsultaGeral

        Try
            objConsultaGeral.Insert(infoConsultaGeral)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Validates and saves a user query with its parameters. Checks run first: folder origin and
    ''' query origin must not be the system ones, description and SQL must be filled, parameters
    ''' must be valid, the substituted SQL must not contain UPDATE, INSERT or DELETE, and it must
    ''' execute. Then, in one transaction, a new query gets number MAX + 1 within its origin or an
    ''' existing one is altered, all its old parameter rows are deleted and the given ones inserted
    ''' with the query number. NovoCodigoConsulta is set only when a new number was allocated.
    ''' </summary>
    Public Sub InserirConsultaGeral(ByVal InfoConsultaGeral As ConsultaGeralInfo, ByRef vetParametro() As ParametroGeralInfo, Optional ByRef NovoCodigoConsulta As Integer = 0)
        Dim ObjConsultas As New ConsultaGeral
        Dim strSQL As String
        Dim pars As New ListDictionary
        Dim objTrans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            'Não permite inserir consulta na pasta do Sistema
            If InfoConsultaGeral.IntExtPastaGer_cgr = 0 Then Throw New ExceptionValidacaoUAU("Não poderá utilizar a pasta selecionada, pasta de utilização do sistema UAU!")

            'Não permite alterar consulta do UAU
            If SeparaCodigo(CStr(InfoConsultaGeral.IntExt_cgr), "") = 0 Then Throw New ExceptionValidacaoUAU("Não poderá alterar consulta de origem UAU!")

            'Valida campo de descrição da consulta
            If InfoConsultaGeral.Descr_cgr = "" Then Throw New ExceptionValidacaoUAU("Não foi informado a descrição da consulta !")

            'Valida a clausula SQL da consulta
            If InfoConsultaGeral.ClausulaSql_cgr = "" Then Throw New ExceptionValidacaoUAU("Não foi inserido clausula SQL !")

            ' Parameter values are substituted into the SQL before checking it, so the test run
            ' below sees the same text a real execution would; with no parameters the raw clause
            ' is tested with an empty parameter list.
            If Not IsNothing(vetParametro) Then

                If Not ValidarInfoParametro(vetParametro) Then Throw New ExceptionValidacaoUAU("Parametro(s) da consulta inválido(s) !" & vbCrLf & "É necessário informar todos os dados para validar consulta.")

                ' MontarConsultaDados also fills pars with the ADO parameters for choice and
                ' optional values, which ValidarConsultaSQL needs to run the text.
                strSQL = MontarConsultaDados(InfoConsultaGeral.ClausulaSql_cgr, vetParametro, pars)

                'Valida se tem algum comando SQL que não é permitido 
                If Not ValidarParametroSQL(strSQL) Then Throw New ExceptionValidacaoUAU("Há comando(s) SQL na clausula que não é permitido ! " & vbCrLf & vbCrLf & "Ex.: UPDATE ou DELETE ou INSERT")
            Else
                strSQL = InfoConsultaGeral.ClausulaSql_cgr
            End If

            'Valida a consulta SQL
            If IsNothing(ValidarConsultaSQL(strSQL, pars)) Then Throw New ExceptionValidacaoUAU("Para gravação da consulta, é necessário que sejá uma consulta válida !")

            ' Inicia a transação
            objTrans.BeginTransaction()

            ' Num_cgr of 0 marks a new query; any other value is saved through
            ' AlterarConsultaGeral.
            If InfoConsultaGeral.Num_cgr = 0 Then
                '---- Grava consulta
                With ObjConsultas
                    .Aggregate.Num_cgr.Function = AggregateParameter.Func.Max
                    .Aggregate.Num_cgr.Alias = "UltimoCodigo"
                    .Where.IntExt_cgr.Value = InfoConsultaGeral.IntExt_cgr

                    .Query.Load("AND")

                    If TypeOf .GetColumn("UltimoCodigo") Is DBNull Then
                        InfoConsultaGeral.Num_cgr = 1
                    Else
                        ' The new number is the highest one within the same origin plus one, e.g.
                        ' a highest number of 41 gives 42; the first query of an origin gets 1.
                        InfoConsultaGeral.Num_cgr = Integer.Parse(CStr(.GetColumn("UltimoCodigo"))) + 1
                    End If
                End With
                ObjConsultas = Nothing
                ObjConsultas = New ConsultaGeral
                ObjConsultas.Insert(InfoConsultaGeral)

                NovoCodigoConsulta = InfoConsultaGeral.Num_cgr
            Else
                '---- Grava consulta
                AlterarConsultaGeral(InfoConsultaGeral)
            End If

            ' All parameter rows of the query are removed before reinsertion, so the array passed
            ' in fully replaces the previous parameter set rather than being merged with it.
            ExcluirParametroGeral(InfoConsultaGeral.IntExt_cgr, InfoConsultaGeral.Num_cgr)

            '--Seta o número da consulta nos parametros
            If Not IsNothing(vetParametro) Then
                For i As Integer = 0 To vetParametro.Length - 1
                    ' The parameters are stamped with the final query number here because a new
                    ' query only receives it a few lines earlier.
                    vetParametro(i).NumCons_pgr = InfoConsultaGeral.Num_cgr
                Next
            End If

            '---- Grava parametros
            InserirParametroGeral(vetParametro)

            ' Commita a transação
            objTrans.CommitTransaction()

        Catch ex As Exception
            objTrans.RollbackTransaction()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Inserts each parameter row with its name and description passed through
    ''' TrocarCaracteresEspeciais first, using a separate ParametroGeral object per row. Returns
    ''' True once all rows are inserted when the array is not Nothing.
    ''' </summary>
    Public Function InserirParametroGeral(ByVal vetParametro() As ParametroGeralInfo) As Boolean
        Dim ObjParamGeral As ParametroGeralInfo
        Try
            If Not IsNothing(vetParametro) Then
                ObjParamGeral = New ParametroGeralInfo
                For Each ObjParamGeral In vetParametro
                    ObjParamGeral.Parametro_pgr = TrocarCaracteresEspeciais(ObjParamGeral.Parametro_pgr)
                    ObjParamGeral.Descr_pgr = TrocarCaracteresEspeciais(ObjParamGeral.Descr_pgr)

                    Dim objParamGeralInsert As New ParametroGeral
                    objParamGeralInsert.Insert(ObjParamGeral)
                Next

                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserts a folder after passing its description through TrocarCaracteresEspeciais. Failures
    ''' are rethrown as ExceptionUAUcomp with the folder number appended; only the message of the
    ''' original exception is carried over.
    ''' </summary>
    Public Sub InserirPastasConsulta(ByVal infoPastasConsultas As PastasConsultaInfo)

        Dim objPastasConsulta As New PastasConsulta

        Try
            infoPastasConsultas.Descr_pst = TrocarCaracteresEspeciais(infoPastasConsultas.Descr_pst)

            objPastasConsulta.Insert(infoPastasConsultas)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao inserir pasta (Num_pst) - " & infoPastasConsultas.Num_pst.ToString)
        Finally
            If Not objPastasConsulta Is Nothing Then objPastasConsulta = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a structure after passing its name and description through
    ''' TrocarCaracteresEspeciais; errors are rethrown with the structure number appended to the
    ''' original message.
    ''' </summary>
    Public Sub InserirEstruturaConsulta(ByVal infoEstruturaConsulta As EstruturaConsultaInfo)

        Dim objEstruturaConsulta As New EstruturaConsulta

        Try
            infoEstruturaConsulta.Descr_etc = TrocarCaracteresEspeciais(infoEstruturaConsulta.Descr_etc)
            infoEstruturaConsulta.Nome_etc = TrocarCaracteresEspeciais(infoEstruturaConsulta.Nome_etc)

            objEstruturaConsulta.Insert(infoEstruturaConsulta)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao inserir estrutura (Num_etc) - " & infoEstruturaConsulta.Num_etc.ToString)
        Finally
            If Not objEstruturaConsulta Is Nothing Then objEstruturaConsulta = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one folder–structure link; errors are rethrown with the structure and folder numbers
    ''' appended to the original message.
    ''' </summary>
    Public Sub InserirPastaEstrutCons(ByVal infoPastaEstrutCons As PastaEstrutConsInfo)

        Dim objPastaEstrutCons As New PastaEstrutCons

        Try

            objPastaEstrutCons.Insert(infoPastaEstrutCons)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao inserir estrutura (NumEtc_pec) - " & infoPastaEstrutCons.NumEtc_pec.ToString & _
                                       ", pasta (NumPasta_pec) - " & infoPastaEstrutCons.NumPasta_pec.ToString)
        Finally
            If Not objPastaEstrutCons Is Nothing Then objPastaEstrutCons = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a structure–query link. A parent link number of 0 marks a root link, and all five
    ''' parent columns are then stored as NULL; ConsultarEstruturaConsultaGeral reads those NULLs
    ''' back as 0 through COALESCE.
    ''' </summary>
    Public Sub InserirEstruturaConsultaGeral(ByVal infoEstruturaConsultaGeral As EstruturaConsultaGeralInfo)

        Dim objEstrutConsGeral As New EstruturaConsultaGeral

        Try
            If infoEstruturaConsultaGeral.NumEcgPai_ecg.Equals(0) Then
                infoEstruturaConsultaGeral.SetColumnNull(infoEstruturaConsultaGeral.ColumnNames.NumEtcPai_ecg)
                infoEstruturaConsultaGeral.SetColumnNull(infoEstruturaConsultaGeral.ColumnNames.NumConsPai_ecg)
                infoEstruturaConsultaGeral.SetColumnNull(infoEstruturaConsultaGeral.ColumnNames.NumEcgPai_ecg)
                infoEstruturaConsultaGeral.SetColumnNull(infoEstruturaConsultaGeral.ColumnNames.IntExtEstrutPai_ecg)
                infoEstruturaConsultaGeral.SetColumnNull(infoEstruturaConsultaGeral.ColumnNames.IntExtConsPai_ecg)
            End If

            objEstrutConsGeral.Insert(infoEstruturaConsultaGeral)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao inserir estrutura (NumEtc_ecg) - " & infoEstruturaConsultaGeral.NumEtc_ecg.ToString & _
                                       ", consulta (NumCons_ecg) - " & infoEstruturaConsultaGeral.NumCons_ecg.ToString)
        Finally
            If Not objEstrutConsGeral Is Nothing Then objEstrutConsGeral = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Grants every listed user access to, and links every listed form with, every folder–structure
    ''' pair in pastaEstruturaCons, inside one transaction, skipping pairs that already exist. It is
    ''' a cross product: two folder–structure rows, three users and one form lead to up to six
    ''' permission rows and two form links. The new rows copy folder, type, origins, registering
    ''' user and registration data from the folder–structure row.
    ''' </summary>
    Public Sub GravarVinculoComTelaPermAcessoEstrutCons(ByVal pastaEstruturaCons As PastaEstrutCons, ByVal usr As Usuarios, ByVal formularios As FormularioEstrutCons)

        Dim infoPastaEstruturaCons As New PastaEstrutConsInfo
        Dim infoUsr As New UsuariosInfo
        Dim infoFrom As New FormularioEstrutConsInfo
        Dim infoPermAcessoEstrutCons As New PermAcessoEstrutConsInfo
        Dim objPermAcessoEstrutCons As New PermAcessoEstrutCons
        Dim objFormEstrutCons As New FormularioEstrutCons
        Dim objControPerm As New GerControlePermissoes
        Dim objTrans As TransactionMgr = Nothing

        Try
            objTrans = TransactionMgr.ThreadTransactionMgr
            objTrans.BeginTransaction()

            If pastaEstruturaCons.RowCount = 0 Then Exit Sub

            '-- pastas da estrutura
            pastaEstruturaCons.DefaultView.MoveFirst()

            While Not pastaEstruturaCons.DefaultView.EOF()
                ' GetInfoData reads the current row of the recordset, so it must come after
                ' positioning the cursor.
                infoPastaEstruturaCons = pastaEstruturaCons.GetInfoData

                ' usuarios
                If usr.RowCount > 0 Then
                    ' The user recordset is rewound for every folder–structure row because the
                    ' inner loop leaves it at EOF.
                    usr.DefaultView.MoveFirst()
                    While Not usr.DefaultView.EOF()
                        infoUsr = usr.GetInfoData

                        infoPermAcessoEstrutCons.NumEtc_paetc = infoPastaEstruturaCons.NumEtc_pec
                        infoPermAcessoEstrutCons.NumPasta_paetc = infoPastaEstruturaCons.NumPasta_pec
                        infoPermAcessoEstrutCons.TipoPasta_paetc = infoPastaEstruturaCons.TipoPasta_pec
                        infoPermAcessoEstrutCons.IntExtEstrut_paetc = infoPastaEstruturaCons.IntExtEstrut_pec
                        infoPermAcessoEstrutCons.IntExtPasta_paetc = infoPastaEstruturaCons.IntExtPasta_pec
                        infoPermAcessoEstrutCons.UsrCad_paetc = infoPastaEstruturaCons.UsrCad_pec
                        infoPermAcessoEstrutCons.DataCad_paetc = infoPastaEstruturaCons.DataCad_pec
                        infoPermAcessoEstrutCons.Usuario_paetc = infoUsr.Login_usr

                        ' Calls the Boolean overload of ConsultarPermAcessoEstrutCons, which
                        ' checks the full key including the user login.
                        If Not ConsultarPermAcessoEstrutCons(infoPermAcessoEstrutCons) Then
                            objPermAcessoEstrutCons.Insert(infoPermAcessoEstrutCons)
                        End If

                        usr.DefaultView.MoveNext()
                    End While
                End If

                'formularios
                If formularios.RowCount > 0 Then
                    ' The form recordset is rewound for every folder–structure row for the same
                    ' reason as the users.
                    formularios.DefaultView.MoveFirst()
                    While Not formularios.DefaultView.EOF()
                        infoFrom = formularios.GetInfoData

                        infoFrom.NumEtc_fec = infoPastaEstruturaCons.NumEtc_pec
                        infoFrom.NumPasta_fec = infoPastaEstruturaCons.NumPasta_pec
                        infoFrom.TipoPasta_fec = infoPastaEstruturaCons.TipoPasta_pec
                        infoFrom.IntExtEstrut_fec = infoPastaEstruturaCons.IntExtEstrut_pec
                        infoFrom.IntExtPasta_fec = infoPastaEstruturaCons.IntExtPasta_pec
                        infoFrom.UsrCad_fec = infoPastaEstruturaCons.UsrCad_pec
                        infoFrom.DataCad_fec = infoPastaEstruturaCons.DataCad_pec
                        infoFrom.CodFrm_fec = infoFrom.CodFrm_fec

                        ' Existence is checked on the full key including form code, so rerunning
                        ' the method adds only the missing links.
                        If Not ConsultarVinculoComFormulario(infoFrom) Then
                            objFormEstrutCons.Insert(infoFrom)
                        End If

                        formularios.DefaultView.MoveNext()
                    End While
                End If

                pastaEstruturaCons.DefaultView.MoveNext()
            End While

            objTrans.CommitTransaction()
        Catch ex As Exception
            ' Any failure undoes every permission and form link written so far, then rethrows with
            ' the original stack trace.
            objTrans.RollbackTransaction()

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one permission row as given; errors propagate unchanged.
    ''' </summary>
    Public Sub InserirPermAcessoEstrutCons(ByVal infoPermAcessoEstrutCons As PermAcessoEstrutConsInfo)

        Dim objPermissaoEstrutCons As New PermAcessoEstrutCons

        Try
            objPermissaoEstrutCons.Insert(infoPermAcessoEstrutCons)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos de exclusão de dados"

    ''' <summary>
    ''' Deletes a query and its parameters. If any structure uses the query, a validation exception
    ''' is thrown before the transaction starts. Otherwise parameters are deleted first and then the
    ''' query row, in one transaction; on any failure there the transaction is rolled back and False
    ''' is returned instead of an exception.
    ''' </summary>
    Public Function ExcluirConsultaGeral(ByVal NumConsulta As Integer, ByVal OrigemConsulta As EnumOrigemVisualizadoreResultado) As Boolean

        If (ConsultarEstruturaConsultaGeralPorConsulta(NumConsulta, OrigemConsulta).RowCount > 0) Then
            Throw New ExceptionValidacaoUAU("Não é possível excluir a consulta. Existem estruturas criadas que usam essa consulta!")
        End If

        Dim objTrans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            Dim ObjParametro As New ParametroGeral
            Dim ObjConsulta As New ConsultaGeral
            ' Inicia a transação
            objTrans.BeginTransaction()

            ObjParametro.Where.NumCons_pgr.Value = NumConsulta
            ObjParametro.Where.IntExtCons_pgr.Value = OrigemConsulta
            ObjParametro.Query.DeleteFromQuery("AND")

            ObjConsulta.Delete(OrigemConsulta, NumConsulta)

            ' Commita a transação
            objTrans.CommitTransaction()
            Return True
        Catch ex As Exception
            objTrans.RollbackTransaction()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes a folder only when it holds no queries, counting queries in its subfolders through
    ''' the prefix match of ConsultarConsultaGeralComPastas, and when it has no subfolders of the
    ''' same origin; either case raises a validation exception.
    ''' </summary>
    Public Function ExcluirPastasConsultaGeral(ByVal CodigoDaPasta As String, ByVal origemPasta As EnumOrigemVisualizadoreResultado) As Boolean
        Try
            Dim ObjPasta As New PastasConsultaGeral

            If (ConsultarConsultaGeralComPastas(CodigoDaPasta, origemPasta).RowCount > 0) Then
                Throw New ExceptionValidacaoUAU("Não é possível excluir a pasta. Existem consultas cadastradas nesta pasta.!")
            End If

            ' The two conditions on Cod_pcg together select codes that start with the folder's
            ' code but are not the folder itself, e.g. for "02" they match "02.01" but not "02".
            ObjPasta.Where.Cod_pcg.Operator = Operand.NotEqual
            ObjPasta.Where.Cod_pcg.Value = CodigoDaPasta

            ' TearOff gives a second Where parameter for the same column, so the LIKE condition is
            ' added alongside the not-equal one instead of replacing it.
            With ObjPasta.Where.TearOff.Cod_pcg
                .Operator = Operand.StartLike
                .Value = CodigoDaPasta & "%"
            End With

            ObjPasta.Where.IntExt_pcg.Value = origemPasta

            ObjPasta.Query.Load("AND")

            If (ObjPasta.RowCount > 0) Then
                Throw New ExceptionValidacaoUAU("Não é possível excluir a pasta. Essa pasta possui sub pastas!")
            End If

            ObjPasta.Delete(CodigoDaPasta, origemPasta)

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes every parameter row of a query with the given origin and number and returns the
    ''' result of DeleteFromQuery; InserirConsultaGeral calls it before reinserting parameters.
    ''' </summary>
    Public Function ExcluirParametroGeral(ByVal IntExtConsulta As EnumOrigemParametroGeral, ByVal NumConsulta As Integer) As Boolean
        Try
            Dim ObjParametro As New ParametroGeral
            ObjParametro.Where.IntExtCons_pgr.Value = IntExtConsulta
            ObjParametro.Where.NumCons_pgr.Value = NumConsulta

            Return ObjParametro.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Removes a folder–structure link and everything that hangs off it: first the users' access
    ''' rows for that folder and structure, then its form links, then the link row itself, so no
    ''' permission or form row is left pointing at a link that no longer exists.
    ''' </summary>
    Public Sub ExcluirPastaEstrutCons(ByVal infoPastaEstrutCons As PastaEstrutConsInfo)


        Dim infoPermEstrutCons As New PermAcessoEstrutConsInfo
        Dim infoFormEstrutCons As New FormularioEstrutConsInfo
        Dim str As New StringBuilder
        Dim objPastaEstrutCons As New PastaEstrutCons


        Try
            '-- Excluir pastas de acesso a estrutura 
            infoPermEstrutCons.NumPasta_paetc = infoPastaEstrutCons.NumPasta_pec
            infoPermEstrutCons.TipoPasta_paetc = infoPastaEstrutCons.TipoPasta_pec
            infoPermEstrutCons.NumEtc_paetc = infoPastaEstrutCons.NumEtc_pec
            infoPermEstrutCons.IntExtEstrut_paetc = infoPastaEstrutCons.IntExtEstrut_pec
            infoPermEstrutCons.IntExtPasta_paetc = infoPastaEstrutCons.IntExtPasta_pec

            ' Every filter field is non-zero here only if the link row has non-zero values;
            ' ExcluirPermAcessoEstrutCons drops any field left at zero or Nothing from the filter.
            ExcluirPermAcessoEstrutCons(infoPermEstrutCons)

            '-- Excluir vinculos com formularios  
            infoFormEstrutCons.NumPasta_fec = infoPastaEstrutCons.NumPasta_pec
            infoFormEstrutCons.TipoPasta_fec = infoPastaEstrutCons.TipoPasta_pec
            infoFormEstrutCons.NumEtc_fec = infoPastaEstrutCons.NumEtc_pec
            infoFormEstrutCons.IntExtEstrut_fec = infoPastaEstrutCons.IntExtEstrut_pec
            infoFormEstrutCons.IntExtPasta_fec = infoPastaEstrutCons.IntExtPasta_pec

            ' CodFrm_fec is left unset, and a Nothing string compares equal to "" in Visual Basic,
            ' so ExcluirFormularioEstrutCons omits the form code filter and removes all forms
            ' linked to this folder and structure.
            ExcluirFormularioEstrutCons(infoFormEstrutCons)

            '-- Excluir pasta
            With str
                ' The key values are concatenated into the SQL text directly; they are integers on
                ' the info object, so they appear as plain numbers.
                .AppendLine("DELETE FROM PastaEstrutCons")
                .AppendLine(" WHERE NumPasta_pec = " & infoPastaEstrutCons.NumPasta_pec)
                .AppendLine(" AND TipoPasta_pec = " & infoPastaEstrutCons.TipoPasta_pec)
                .AppendLine(" AND NumEtc_pec = " & infoPastaEstrutCons.NumEtc_pec)
                .AppendLine(" AND IntExtEstrut_pec = " & infoPastaEstrutCons.IntExtEstrut_pec)
                .AppendLine(" AND IntExtPasta_pec = " & infoPastaEstrutCons.IntExtPasta_pec)
            End With

            objPastaEstrutCons.ExecuteSql(str.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            ' The SQL text is added to the message for diagnosis; if the failure happened in one
            ' of the earlier deletes the builder is still empty.
            Throw New ExceptionUAUcomp(ex.Message & " : " & str.ToString)
        Finally
            If Not infoPermEstrutCons Is Nothing Then infoPermEstrutCons = Nothing
            If Not infoFormEstrutCons Is Nothing Then infoFormEstrutCons = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes form links matching folder, type, structure and both origins, plus the form code
    ''' only when one is given; with no form code every form linked to that folder and structure is
    ''' removed.
    ''' </summary>
    Public Sub ExcluirFormularioEstrutCons(ByVal infoFormularioEstrutCons As FormularioEstrutConsInfo)


        Dim objFormularioEstrutCons As New FormularioEstrutCons
        Dim str As New StringBuilder

        Try
            With str
                .AppendLine("DELETE FROM FormularioEstrutCons")
                .AppendLine(" WHERE NumPasta_fec = " & infoFormularioEstrutCons.NumPasta_fec)
                .AppendLine(" AND TipoPasta_fec = " & infoFormularioEstrutCons.TipoPasta_fec)
                .AppendLine(" AND NumEtc_fec = " & infoFormularioEstrutCons.NumEtc_fec)
                .AppendLine(" AND IntExtEstrut_fec = " & infoFormularioEstrutCons.IntExtEstrut_fec)
                .AppendLine(" AND IntExtPasta_fec = " & infoFormularioEstrutCons.IntExtPasta_fec)
                If infoFormularioEstrutCons.CodFrm_fec <> "" Then
                    ' Single quotes in the form code are doubled so the code stays a single SQL
                    ' string literal, e.g. O'X becomes 'O''X'.
                    .AppendLine(" AND CodFrm_fec = '" & infoFormularioEstrutCons.CodFrm_fec.Replace("'", "''") & "'")
                End If
            End With

            objFormularioEstrutCons.ExecuteSql(str.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : " & str.ToString)
        Finally
            If Not objFormularioEstrutCons Is Nothing Then objFormularioEstrutCons = Nothing
            If Not str Is Nothing Then str = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every query link of a structure, limited to rows whose structure origin and query
    ''' origin are both 0.
    ''' </summary>
    Public Sub ExcluirEstruturaConsultaGeral(ByVal numeroEstrutura As Integer)
        Dim str As New StringBuilder
        Dim objEstruturaCons As New EstruturaConsultaGeral

        Try
            With str

                .AppendLine("DELETE FROM EstruturaConsultaGeral")
                .AppendLine(" WHERE IntExtEstrut_ecg = 0 ")
                .AppendLine(" AND IntExtCons_ecg = 0 ")
                .AppendLine(" AND NumEtc_ecg = " & numeroEstrutura)
            End With

            objEstruturaCons.ExecuteSql(str.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : " & str.ToString)
        Finally
            If Not objEstruturaCons Is Nothing Then objEstruturaCons = Nothing
            If Not str Is Nothing Then str = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a structure row by number, limited to origin 0.
    ''' </summary>
    Public Sub ExcluirEstruturaConsulta(ByVal numeroEstrutura As Integer)
        Dim str As New StringBuilder
        Dim objEstruturaCons As New EstruturaConsulta

        Try
            With str

                .AppendLine("DELETE FROM EstruturaConsulta")
                .AppendLine(" WHERE IntExt_etc = 0 ")
                .AppendLine(" AND Num_etc = " & numeroEstrutura)
            End With

            objEstruturaCons.ExecuteSql(str.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : " & str.ToString)
        Finally
            If Not objEstruturaCons Is Nothing Then objEstruturaCons = Nothing
            If Not str Is Nothing Then str = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the links of one form to one structure in one folder, without filtering on folder
    ''' type or origins, so matching rows of any type or origin are removed.
    ''' </summary>
    Public Sub ExcluirFormularioEstrutCons(ByVal codForm As String, ByVal numPasta As Integer, ByVal numEstrut As Integer)

        Try
            Using ObjFormularioEstrutCons As New FormularioEstrutCons
                With ObjFormularioEstrutCons
                    .Where.CodFrm_fec.Value = codForm
                    .Where.NumEtc_fec.Value = numEstrut
                    .Where.NumPasta_fec.Value = numPasta
                    .Query.DeleteFromQuery("AND")
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes permission rows using only the fields that are set: a field equal to Nothing, which
    ''' for numbers means 0 and for the login means Nothing or "", adds no condition. Example: an
    ''' info with only NumEtc_paetc = 7 removes the access rows of structure 7 for every user and
    ''' folder.
    ''' </summary>
    Public Sub ExcluirPermAcessoEstrutCons(ByVal infoPermAcessoEstrutCons As PermAcessoEstrutConsInfo)

        Try
            Using objPermAcessoEstrutCons As New PermAcessoEstrutCons
                With objPermAcessoEstrutCons
                    If infoPermAcessoEstrutCons.Usuario_paetc <> Nothing Then .Where.Usuario_paetc.Value = infoPermAcessoEstrutCons.Usuario_paetc
                    If infoPermAcessoEstrutCons.NumPasta_paetc <> Nothing Then .Where.NumPasta_paetc.Value = infoPermAcessoEstrutCons.NumPasta_paetc
                    If infoPermAcessoEstrutCons.TipoPasta_paetc <> Nothing Then .Where.TipoPasta_paetc.Value = infoPermAcessoEstrutCons.TipoPasta_paetc
                    If infoPermAcessoEstrutCons.NumEtc_paetc <> Nothing Then .Where.NumEtc_paetc.Value = infoPermAcessoEstrutCons.NumEtc_paetc
                    If infoPermAcessoEstrutCons.IntExtEstrut_paetc <> Nothing Then .Where.IntExtEstrut_paetc.Value = infoPermAcessoEstrutCons.IntExtEstrut_paetc
                    If infoPermAcessoEstrutCons.IntExtPasta_paetc <> Nothing Then .Where.IntExtPasta_paetc.Value = infoPermAcessoEstrutCons.IntExtPasta_paetc

                    .Query.DeleteFromQuery("AND")
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos de alteração de dados"

    ''' <summary>
    ''' Saves the changes of an existing query through the data object's Alter; InserirConsultaGeral
    ''' uses it for queries whose number is not 0.
    ''' </summary>
    Public Function AlterarConsultaGeral(ByVal info As ConsultaGeralInfo) As Boolean

        Try
            Dim objConsultaGeral As New ConsultaGeral

            objConsultaGeral.Alter(info)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Saves the changes of an existing folder through Alter and returns True when no error occurs.
    ''' </summary>
    Public Function AlterarPastasConsultaGeral(ByVal info As PastasConsultaGeralInfo) As Boolean

        Try
            Dim objPastaConsultaGeral As New PastasConsultaGeral

            objPastaConsultaGeral.Alter(info)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Updates a folder's description and parent through a parameterized UPDATE, only for folders
    ''' with origin 0. A NULL parent number clears both parent number and parent origin; otherwise
    ''' the parent origin is derived as 1 when the parent number is 1 and 0 otherwise, the same rule
    ''' used in ConsultarPastaEstrutCons. The parent type is set or cleared independently.
    ''' </summary>
    Public Sub AlterarPastasConsulta(ByVal infoPastasConsulta As PastasConsultaInfo)

        Dim str As New StringBuilder
        Dim objPastasConsulta As New PastasConsulta
        Dim pars As New ListDictionary

        Try
            pars.Add(PastasConsulta.Parameters.Descr_pst, infoPastasConsulta.Descr_pst)

            If infoPastasConsulta.IsColumnNull("NumPastaPai_pst") Then
                pars.Add(PastasConsulta.Parameters.NumPastaPai_pst, DBNull.Value)
                pars.Add(PastasConsulta.Parameters.IntExtPastaPai_pst, DBNull.Value)
            Else
                pars.Add(PastasConsulta.Parameters.NumPastaPai_pst, infoPastasConsulta.NumPastaPai_pst)
                pars.Add(PastasConsulta.Parameters.IntExtPastaPai_pst, IIf(infoPastasConsulta.NumPastaPai_pst = 1, 1, 0))
            End If

            If infoPastasConsulta.IsColumnNull("TipoPastaPai_pst") Then
                pars.Add(PastasConsulta.Parameters.TipoPastaPai_pst, DBNull.Value)
            Else
                pars.Add(PastasConsulta.Parameters.TipoPastaPai_pst, infoPastasConsulta.TipoPastaPai_pst)
            End If

            pars.Add(PastasConsulta.Parameters.Num_pst, infoPastasConsulta.Num_pst)
            pars.Add(PastasConsulta.Parameters.Tipo_pst, infoPastasConsulta.Tipo_pst)
            ' The origin is fixed at 0, so folders of other origins are never touched by this
            ' update.
            pars.Add(PastasConsulta.Parameters.IntExt_pst, 0)

            With str
                .AppendLine("UPDATE PastasConsulta SET Descr_pst = " & PastasConsulta.Parameters.Descr_pst.Name & ", ")
                .AppendLine("NumPastaPai_pst = " & PastasConsulta.Parameters.NumPastaPai_pst.Name & ",")
                .AppendLine("TipoPastaPai_pst = " & PastasConsulta.Parameters.TipoPastaPai_pst.Name & ",")
                .AppendLine("IntExtPastaPai_pst = " & PastasConsulta.Parameters.IntExtPastaPai_pst.Name)
                .AppendLine(" WHERE Num_pst = " & PastasConsulta.Parameters.Num_pst.Name)
                .AppendLine(" AND Tipo_pst = " & PastasConsulta.Parameters.Tipo_pst.Name)
                .AppendLine(" AND IntExt_pst = " & PastasConsulta.Parameters.IntExt_pst.Name)
            End With

            objPastasConsulta.ExecuteSql(str.ToString, pars, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : " & str.ToString)
        Finally
            If Not str Is Nothing Then str = Nothing
            If Not objPastasConsulta Is Nothing Then objPastasConsulta = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Updates a structure's name and description, both passed through TrocarCaracteresEspeciais
    ''' and placed inside single quotes in the SQL text, only for structures with origin 0.
    ''' </summary>
    Public Sub AlterarEstruturaConsulta(ByVal infoEstruturaConsulta As EstruturaConsultaInfo)

        Dim str As New StringBuilder
        Dim objEstruturaConsulta As New EstruturaConsulta

        Try
            With str
                .AppendLine("UPDATE EstruturaConsulta SET Nome_etc = '" & TrocarCaracteresEspeciais(infoEstruturaConsulta.Nome_etc) & "', ")
                .AppendLine("Descr_etc = '" & TrocarCaracteresEspeciais(infoEstruturaConsulta.Descr_etc) & "'")
                .AppendLine(" WHERE Num_etc = " & infoEstruturaConsulta.Num_etc)
                .AppendLine(" AND IntExt_etc = 0")
            End With

            objEstruturaConsulta.ExecuteSql(str.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : " & str.ToString)
        Finally
            If Not str Is Nothing Then str = Nothing
            If Not objEstruturaConsulta Is Nothing Then objEstruturaConsulta = Nothing
        End Try
    End Sub
#End Region

#Region "Métodos de validação"

    ''' <summary>
    ''' Checks each parameter in turn and throws a validation exception naming the first one with no
    ''' description, a negative type or a value rejected by ValidarValorParametro. Failures
    ''' therefore surface as exceptions from here; True is returned when every parameter passes,
    ''' including an empty array.
    ''' </summary>
    Public Function ValidarInfoParametro(ByVal vetParametro() As IParametroGeralInfo) As Boolean
        Dim objParam As IParametroGeralInfo

        Try
            For Each objParam In vetParametro
                If objParam.Descr_Ipgr = "" Then
                    Throw New ExceptionValidacaoUAU("O Parâmetro: '" & objParam.Parametro_Ipgr & "' não possui descrição !")
                ElseIf objParam.Tipo_Ipgr < 0 Then
                    Throw New ExceptionValidacaoUAU("O Parâmetro: '" & objParam.Parametro_Ipgr & "' não possui tipo definido !")
                ElseIf Not ValidarValorParametro(CType(objParam.Tipo_Ipgr, EnumTipoParametro), objParam.Valor_Ipgr) Then
                    Throw New ExceptionValidacaoUAU("Valor do parâmetro informado inválido !")
                End If
            Next
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rejects text containing UPDATE, INSERT or DELETE followed by a space, compared in upper case
    ''' so any letter case matches. Only that exact sequence counts: "SELECT Status FROM T WHERE
    ''' Status = 'UPDATED'" passes, while a column or comment containing "update " is rejected.
    ''' </summary>
    Public Function ValidarParametroSQL(ByVal strSQL As String) As Boolean
        If InStr(UCase(strSQL), "UPDATE ") > 0 Then
            Return False
        ElseIf InStr(UCase(strSQL), "INSERT ") > 0 Then
            Return False
        ElseIf InStr(UCase(strSQL), "DELETE ") > 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Checks one parameter value against its type after the keyword check. Text must come out of
    ''' TrocarCaracteresEspeciais unchanged; a date must be the literal 'DATA', quotes included, or
    ''' parse as a date; a number must be non-empty and numeric; choice and optional values pass as
    ''' they are; any other type is rejected.
    ''' </summary>
    Public Function ValidarValorParametro(ByVal etpTipoParam As EnumTipoParametro, ByVal strValor As String) As Boolean

        If Not ValidarParametroSQL(strValor) Then Return False

        Select Case etpTipoParam
            Case EnumTipoParametro.enumTipoParamTexto
                If TrocarCaracteresEspeciais(strValor) <> strValor Then
                    Return False
                End If
            Case EnumTipoParametro.enumTipoParamData
                ' 'DATA' with its quotes is the marker SubstituirParametroConsulta replaces with
                ' the current date.
                If strValor <> "'DATA'" Then
                    If Not IsDate(strValor) Then
                        Return False
                    End If
                End If
            Case EnumTipoParametro.enumTipoParamNumerico
                If Not IsNumeric(strValor) Or strValor = "" Then
                    Return False
                End If
            Case EnumTipoParametro.enumTipoParamEscolha

            Case EnumTipoParametro.enumTipoParamOpcional
            Case Else
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Executes the SQL with the given ADO parameters and returns the recordset; it serves both as
    ''' the test run when saving a query and as the real execution. Any error is turned into a
    ''' validation exception whose text includes Err.Description.
    ''' </summary>
    Public Function ValidarConsultaSQL(ByVal strSQL As String, Optional ByVal pars As ListDictionary = Nothing) As Recordset
        Dim objSQL As SqlClientEntity

        Try
            objSQL = New SqlClientEntity
            Return objSQL.LoadSqlRecordset(strSQL, pars, CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw New ExceptionValidacaoUAU("Cláusula SQL não pode ser executada, possui informação inválida." & vbCrLf & vbCrLf & "Descrição: " & Err.Description)
        End Try
    End Function

#End Region

#Region "Métodos de alteração de dados pra execução"
    ''' <summary>
    ''' Runs ad hoc SQL: it rejects blank text, substitutes the parameters when an array is given,
    ''' refuses text containing UPDATE, INSERT or DELETE, and executes through ValidarConsultaSQL.
    ''' The keyword check runs after substitution, so words brought in by text values are caught
    ''' too, while values sent as ADO parameters are not in the text being checked.
    ''' </summary>
    Public Function ExecutarConsulta(ByVal strSql As String, ByRef vetParametro() As IParametroGeralInfo) As Recordset
        Dim pars As New ListDictionary

        Try
            If Trim(strSql) = "" Then Throw New ExceptionValidacaoUAU("Clausula SQL não informada !")

            If Not IsNothing(vetParametro) Then
                strSql = MontarConsultaDados(Trim(strSql), vetParametro, pars)
            End If

            'Valida se tem algum comando SQL que não é permitido 
            If Not ValidarParametroSQL(strSql) Then Throw New Exception("Há comando(s) SQL na clausula que não é permitido ! " & vbCrLf & vbCrLf & "Ex.: UPDATE ou DELETE ou INSERT")

            Return ValidarConsultaSQL(strSql, pars)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same steps as ExecutarConsulta, with the resulting recordset copied into a DataSet whose
    ''' table is named "consultaGeral".
    ''' </summary>
    Public Function ExecutarConsultaDataSet(ByVal strSql As String, ByRef vetParametro() As IParametroGeralInfo) As DataSet
        Try
            Dim rsDados As New Recordset
            Dim pars As New ListDictionary
            If Trim(strSql) = "" Then Throw New ExceptionValidacaoUAU("Clausula SQL não informada !")

            If Not IsNothing(vetParametro) Then strSql = MontarConsultaDados(Trim(strSql), vetParametro, pars)

            'Valida se tem algum comando SQL que não é permitido 
            If Not ValidarParametroSQL(strSql) Then Throw New Exception("Há comando(s) SQL na clausula que não é permitido ! " & vbCrLf & vbCrLf & "Ex.: UPDATE ou DELETE ou INSERT")
            'Busca a queryString da consulta e executa

            rsDados = ValidarConsultaSQL(strSql, pars)
            Return RetornaDataSet(rsDados, "consultaGeral")

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Creates a new DataSet and fills a table named strNomeTabela from the recordset through
    ''' UAUADODBUtil.PreencherComRecordset.
    ''' </summary>
    Private Function RetornaDataSet(ByVal rsDados As Recordset, ByVal strNomeTabela As String) As DataSet

        Try
            Dim DtSet As New DataSet
            'Preenche dataset 
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(DtSet, rsDados, strNomeTabela)

            Return DtSet
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Replaces each parameter's "&lt;name&gt;" placeholder in turn after validating its value, so
    ''' each substitution works on the text left by the previous one. pars collects the ADO
    ''' parameters created for choice and optional values and must be the same list later passed to
    ''' the execution.
    ''' </summary>
    Private Function MontarConsultaDados(ByVal strSQL As String, ByRef vetParametro() As IParametroGeralInfo, ByVal pars As ListDictionary) As String
        Dim pastaParam As IParametroGeralInfo

        For Each pastaParam In vetParametro
            If Not ValidarValorParametro(pastaParam.Tipo_Ipgr, pastaParam.Valor_Ipgr) Then
                Throw New ExceptionValidacaoUAU("Valor do paramêtro " & pastaParam.Parametro_Ipgr & " é inválido!")
            End If
            strSQL = SubstituirParametroConsulta(strSQL, RetornaParametrizado(pastaParam.Parametro_Ipgr), pastaParam.Tipo_Ipgr, pastaParam.Valor_Ipgr, pars)
        Next

        Return strSQL
    End Function

    ''' <summary>
    ''' Builds the placeholder form used in stored SQL, e.g. "Obra" becomes "&lt;Obra&gt;".
    ''' </summary>
    Private Function RetornaParametrizado(ByVal Campo As String) As String
        Return "<" & Campo & ">"
    End Function


    ''' <summary>
    ''' Turns one parameter value into SQL text according to its type. Dates become a quoted
    ''' MM/dd/yyyy literal, the 'DATA' marker becomes today's date in that format, and an unparsable
    ''' date becomes an empty string literal. Text is wrapped in single quotes as given. Numbers go
    ''' through CDbl and Str, and choice or optional values go to ParametrizarItens.
    ''' </summary>
    Public Function SubstituirParametroConsulta(ByVal strSQL As String, ByVal strParametro As String, ByVal etpTipo As EnumTipoParametro, ByVal strValor As String, ByVal pars As ListDictionary) As String
        Dim strRetorno As String
        Dim strAno As String
        Dim dt As Date
        Dim strQuote As String

        strQuote = "'"

        Select Case etpTipo
            Case EnumTipoParametro.enumTipoParamData
                If IsDate(strValor) Then
                    dt = CDate(strValor)

                    strRetorno = Replace(strSQL, strParametro, strQuote & Format(dt, "MM/dd/yyyy") & strQuote)
                ElseIf strValor = "'DATA'" Then
                    ' O parâmetro é interpretado como sendo a data atual do sistema.
                    strRetorno = Replace(strSQL, strParametro, strQuote & Format(Now, "MM/dd/yyyy") & strQuote)
                Else
                    strRetorno = Replace(strSQL, strParametro, strQuote & strQuote)
                End If
            Case EnumTipoParametro.enumTipoParamTexto
                strRetorno = Replace(strSQL, strParametro, "'" & strValor & "'")

            Case EnumTipoParametro.enumTipoParamNumerico
                ' An empty value or two single quotes counts as 0, so an empty numeric parameter
                ' never leaves a gap in the SQL.
                strValor = IIf(strValor = "" OrElse strValor = "''", 0, strValor)
                ' Str always uses a period as decimal separator and puts a leading space before
                ' non-negative numbers, so "5" becomes " 5" and "-2.5" becomes "-2.5".
                strRetorno = Replace(strSQL, strParametro, Str(CDbl(strValor)))

            Case Else
                ' Os itens da escolha ('1','2|3' ou 1,2) vão como parâmetros; só os números ficam no texto
                strRetorno = Replace(strSQL, strParametro, ParametrizarItens(strValor, pars))
        End Select

        Return strRetorno
    End Function

    Private Function ParametrizarItens(ByVal strValor As String, ByVal pars As ListDictionary) As String
        Dim itens As New List(Of String)
        Dim strItem As String

        If Trim(strValor) = "" Then Return strValor
        ' Each match is either a single-quoted item in which '' stands for one quote, or an
        ' unquoted run with no commas or quotes whose ends are not spaces, so "a b , c" yields "a
        ' b" and "c".
        For Each item As Match In Regex.Matches(strValor, "'([^']|'')*'|[^,'\s]([^,']*[^,'\s])?")
            strItem = item.Value
            ' Digits, periods, pipes and an optional leading minus count as numeric, so 1|2 and
            ' -3.5 stay literal.
            If Regex.IsMatch(strItem, "^-?[0-9.|]+$") Then
                itens.Add(strItem)
            Else
                ' Mid strips the outer quotes and the doubled quotes inside are turned back into
                ' single ones, e.g. 'O''X' becomes O'X.
                If strItem.StartsWith("'") Then strItem = Mid(strItem, 2, Len(strItem) - 2).Replace("''", "'")
                ' The name is taken from pars.Count before the Add below, so both lines produce
                ' the same number, and because pars is shared across all parameters of a query the
                ' names stay unique within it.
                itens.Add("@ParamCG" & pars.Count)
                pars.Add(UAUADODBUtil.CriaADODBAParameter("@ParamCG" & pars.Count, SqlDbType.NVarChar, Math.Max(Len(strItem), 1)), strItem)
            End If
        Next

        Return String.Join(",", itens)
    End Function
#End Region

#Region "Destruição da classe"

    ''' <summary>
    ''' Set to True by the first Dispose call and left True afterwards.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Me.disposedValue = False Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Código adicionado por Visual Basic para implementar corretamente o padrão Descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não alterar este código. Coloque o código de limpeza em Dispose (ByVal disposing As Boolean).
        Dispose(True)
        ' SuppressFinalize keeps the runtime from calling a finalizer on this instance after
        ' Dispose.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
