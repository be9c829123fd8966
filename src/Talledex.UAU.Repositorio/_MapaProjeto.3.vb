' Maps one project-map table for the ADO-based data layer. It provides string accessors for a
' group of columns, query helpers that are built once and then reused, the command builders for
' insert, update and delete, cursor positioning, and typed add, insert, alter and delete entry
' points that take a MapaProjetoInfo. CreateParameters fixes the column set and order for both the
' insert and update commands, while the delete command carries only the key Num_mpprj. AddNew,
' Insert and Alter all run ValidaDados first, so a record missing a required field raises
' ExceptionValoresInvalidos before any row is touched or any command is built.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Data
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


Partial Public MustInherit Class _MapaProjeto
    Inherits SqlClientEntity

#Region " Where Clause "
    ''' <summary>
    ''' Each s_ property is a string view of a typed column. The getter returns an empty string for
    ''' a NULL column and otherwise formats the stored double through GetDoubleAsString. The setter
    ''' reverses this: an empty string marks the column NULL, and any other text is parsed by
    ''' SetDoubleAsString and assigned through the typed property. So assigning "" and reading back
    ''' gives "", not zero.
    ''' </summary>
    Public Overridable Property s_ValAvpTaxaDesc_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.ValAvpTaxaDesc_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(Me.Fields.ValAvpTaxaDesc_mpprj, _MapaProjeto.ColumnNames.ValAvpTaxaDesc_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.ValAvpTaxaDesc_mpprj)
            Else
                Me.ValAvpTaxaDesc_mpprj = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty pattern for a boolean column. The conversion goes through
    ''' GetBooleanAsString and SetBooleanAsString, so the accepted spellings for true and false are
    ''' whatever those helpers handle.
    ''' </summary>
    Public Overridable Property s_ConsiderarConfigReceitaApuracao_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.ConsiderarConfigReceitaApuracao_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(Me.Fields.ConsiderarConfigReceitaApuracao_mpprj, _MapaProjeto.ColumnNames.ConsiderarConfigReceitaApuracao_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.ConsiderarConfigReceitaApuracao_mpprj)
            Else
                Me.ConsiderarConfigReceitaApuracao_mpprj = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed variant of the same pattern. The text is converted with SetByteAsString before it
    ''' reaches the typed TipoReconhecimentoReceita_mpprj property, and an empty string stores NULL
    ''' instead of a value.
    ''' </summary>
    Public Overridable Property s_TipoReconhecimentoReceita_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.TipoReconhecimentoReceita_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.Fields.TipoReconhecimentoReceita_mpprj, _MapaProjeto.ColumnNames.TipoReconhecimentoReceita_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.TipoReconhecimentoReceita_mpprj)
            Else
                Me.TipoReconhecimentoReceita_mpprj = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed string accessor. Empty text sets the column NULL, and a NULL column reads back as
    ''' an empty string.
    ''' </summary>
    Public Overridable Property s_TipoRegraCurtoLongoPrazo_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.TipoRegraCurtoLongoPrazo_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.Fields.TipoRegraCurtoLongoPrazo_mpprj, _MapaProjeto.ColumnNames.TipoRegraCurtoLongoPrazo_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.TipoRegraCurtoLongoPrazo_mpprj)
            Else
                Me.TipoRegraCurtoLongoPrazo_mpprj = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed string accessor for UsaObraFiscalProcessoPgto_mpprj, following the same
    ''' empty-means-NULL rule in both directions.
    ''' </summary>
    Public Overridable Property s_UsaObraFiscalProcessoPgto_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.UsaObraFiscalProcessoPgto_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.Fields.UsaObraFiscalProcessoPgto_mpprj, _MapaProjeto.ColumnNames.UsaObraFiscalProcessoPgto_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.UsaObraFiscalProcessoPgto_mpprj)
            Else
                Me.UsaObraFiscalProcessoPgto_mpprj = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean string accessor. Since an empty string maps to NULL, a caller cannot use "" to mean
    ''' false; it must pass text that SetBooleanAsString accepts.
    ''' </summary>
    Public Overridable Property s_ManterVendaDistratada_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.ManterVendaDistratada_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(Me.Fields.ManterVendaDistratada_mpprj, _MapaProjeto.ColumnNames.ManterVendaDistratada_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.ManterVendaDistratada_mpprj)
            Else
                Me.ManterVendaDistratada_mpprj = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean string accessor for ConsiderarCurvaDeObra_mpprj, with NULL shown and set as an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_ConsiderarCurvaDeObra_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.ConsiderarCurvaDeObra_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(Me.Fields.ConsiderarCurvaDeObra_mpprj, _MapaProjeto.ColumnNames.ConsiderarCurvaDeObra_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.ConsiderarCurvaDeObra_mpprj)
            Else
                Me.ConsiderarCurvaDeObra_mpprj = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean string accessor for AjustarOrcamentoPOC_mpprj, with NULL shown and set as an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_AjustarOrcamentoPOC_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.AjustarOrcamentoPOC_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(Me.Fields.AjustarOrcamentoPOC_mpprj, _MapaProjeto.ColumnNames.AjustarOrcamentoPOC_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.AjustarOrcamentoPOC_mpprj)
            Else
                Me.AjustarOrcamentoPOC_mpprj = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column behind a string accessor. Because empty text is turned into NULL, an empty
    ''' description can never be stored as a real value through this property; it always becomes
    ''' NULL.
    ''' </summary>
    Public Overridable Property s_DescrAjusteOrcamentoPOC_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.DescrAjusteOrcamentoPOC_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.Fields.DescrAjusteOrcamentoPOC_mpprj, _MapaProjeto.ColumnNames.DescrAjusteOrcamentoPOC_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.DescrAjusteOrcamentoPOC_mpprj)
            Else
                Me.DescrAjusteOrcamentoPOC_mpprj = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed string accessor for ValLimiteMajoracao_mpprj, with NULL shown and set as an
    ''' empty string.
    ''' </summary>
    Public Overridable Property s_ValLimiteMajoracao_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.ValLimiteMajoracao_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(Me.Fields.ValLimiteMajoracao_mpprj, _MapaProjeto.ColumnNames.ValLimiteMajoracao_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.ValLimiteMajoracao_mpprj)
            Else
                Me.ValLimiteMajoracao_mpprj = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed string accessor for PorcMajoracao_mpprj, with NULL shown and set as an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_PorcMajoracao_mpprj() As String
        Get
            If Me.IsColumnNull(_MapaProjeto.ColumnNames.PorcMajoracao_mpprj) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(Me.Fields.PorcMajoracao_mpprj, _MapaProjeto.ColumnNames.PorcMajoracao_mpprj))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_MapaProjeto.ColumnNames.PorcMajoracao_mpprj)
            Else
                Me.PorcMajoracao_mpprj = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The clause is created on first read with this entity as owner and cached in _whereClause.
    ''' Every later read returns that same object, so conditions added through separate reads stay
    ''' on one clause.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If (_whereClause Is Nothing) Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Built lazily and cached in _aggregateClause in the same way as Where, so repeated reads
    ''' share one aggregate clause bound to this entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (_aggregateClause Is Nothing) Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Sql Insert/Update/Delete Methods"
    ''' <summary>
    ''' Builds a positional INSERT from the parameter list that CreateParameters fills. Each
    ''' parameter name, with any "@" removed, becomes a bracketed column name, and each one adds a
    ''' "?" marker. Columns and markers come from the same loop, so their order always matches the
    ''' parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As New Command
        Dim campos As New System.Text.StringBuilder
        Dim valores As New System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            campos.Append("[")
            campos.Append(p.Name.Replace("@", ""))
            campos.Append("],")
            valores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. For example,
        ' "[Num_mpprj],[Empresa_mpprj]," becomes "[Num_mpprj],[Empresa_mpprj]", and "?,?," becomes
        ' "?,?". CreateParameters always appends parameters, so neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, (campos.Length - 1)), valores.ToString(0, (valores.Length - 1)))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same full parameter set as the insert. GetSQLUpdate receives that collection to
    ''' produce the statement text, so a column added to CreateParameters reaches both commands.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' The delete command carries only the key parameter. Its text starts with whatever
    ''' UAUADODBUtil.CriaDeclaracaoParametros returns for the command, and then appends a DELETE on
    ''' QuerySource filtered by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sbCampos As New System.Text.StringBuilder
        Dim cmd As New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Num_mpprj is the only column listed by GetPrimaryKeyFields, so it is the single
        ' parameter the key filter needs.
        cmd.Parameters.Append(Parameters.Num_mpprj)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order of the appends here sets both the column list and the "?" binding order of the
    ''' INSERT, and the parameter set handed to GetSQLUpdate. A new column must be appended here to
    ''' be written by either command. The key Num_mpprj comes first.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Num_mpprj)
        cmd.Parameters.Append(Parameters.Empresa_mpprj)
        cmd.Parameters.Append(Parameters.Descr_mpprj)
        cmd.Parameters.Append(Parameters.DataCad_mpprj)
        cmd.Parameters.Append(Parameters.UsrCad_mpprj)
        cmd.Parameters.Append(Parameters.Anexos_mpprj)
        cmd.Parameters.Append(Parameters.CorrigirCustoOrcado_mpprj)
        cmd.Parameters.Append(Parameters.CodIdx_mpprj)
        cmd.Parameters.Append(Parameters.RetroagirIdx_mpprj)
        cmd.Parameters.Append(Parameters.PorcProvManutencao_mpprj)
        cmd.Parameters.Append(Parameters.PorcBaseIRPJ_mpprj)
        cmd.Parameters.Append(Parameters.PorcBaseCSLL_mpprj)
        cmd.Parameters.Append(Parameters.PorcAliqIRPJ_mpprj)
        cmd.Parameters.Append(Parameters.PorcAliqCSLL_mpprj)
        cmd.Parameters.Append(Parameters.PorcAliqPIS_mpprj)
        cmd.Parameters.Append(Parameters.PorcAliqCOFINS_mpprj)
        cmd.Parameters.Append(Parameters.ValLimiteAdicIRPJ_mpprj)
        cmd.Parameters.Append(Parameters.PorcAliqAdicIRPJ_mpprj)
        cmd.Parameters.Append(Parameters.ObraFiscal_mpprj)
        cmd.Parameters.Append(Parameters.CalculoAVPpeloPOC_mpprj)
        cmd.Parameters.Append(Parameters.UsarControleFinanceiro_mpprj)
        cmd.Parameters.Append(Parameters.TerrenoNaDataDeLancamento_mpprj)
        cmd.Parameters.Append(Parameters.TipoProvisaoMntCustoIncorrido_mpprj)
        cmd.Parameters.Append(Parameters.ProcessoNaoProvisionadoPelaDataPgto_mpprj)
        cmd.Parameters.Append(Parameters.DataDeposito_mpprj)
        cmd.Parameters.Append(Parameters.TerrenoNoCalculoManutencao_mpprj)
        cmd.Parameters.Append(Parameters.ConsiderarCapDescAcres_mpprj)
        cmd.Parameters.Append(Parameters.ConsiderarPermutaBaseImposto_mpprj)
        cmd.Parameters.Append(Parameters.UtilizarConfigRETVenda_mpprj)
        cmd.Parameters.Append(Parameters.NumRet_mpprj)
        cmd.Parameters.Append(Parameters.NaoConsiderarUnidadeFracaoIdealZerada_mpprj)
        cmd.Parameters.Append(Parameters.AvpAteHabite_mpprj)
        cmd.Parameters.Append(Parameters.AvpTipoDesc_mpprj)
        cmd.Parameters.Append(Parameters.ValAvpTaxaDesc_mpprj)
        cmd.Parameters.Append(Parameters.ConsiderarConfigReceitaApuracao_mpprj)
        cmd.Parameters.Append(Parameters.TipoReconhecimentoReceita_mpprj)
        cmd.Parameters.Append(Parameters.TipoRegraCurtoLongoPrazo_mpprj)
        cmd.Parameters.Append(Parameters.UsaObraFiscalProcessoPgto_mpprj)
        cmd.Parameters.Append(Parameters.ManterVendaDistratada_mpprj)
        cmd.Parameters.Append(Parameters.ConsiderarCurvaDeObra_mpprj)
        cmd.Parameters.Append(Parameters.AjustarOrcamentoPOC_mpprj)
        cmd.Parameters.Append(Parameters.DescrAjusteOrcamentoPOC_mpprj)
        cmd.Parameters.Append(Parameters.ValLimiteMajoracao_mpprj)
        cmd.Parameters.Append(Parameters.PorcMajoracao_mpprj)
    End Sub

    ''' <summary>
    ''' Declares Num_mpprj as the single key column. This matches the one parameter that
    ''' GetDeleteCommand appends.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_mpprj"}
    End Function
    ''' <summary>
    ''' Vai para o item passado por parametro.
    ''' </summary>
    ''' <param name="Index">Indice que deseja ir (0 = primeiro item)</param>
    Public Sub Item(ByVal Index As Int32)
        ' Any index at or past the end rewinds and then steps once per row after the first, which
        ' leaves the position on the last row. With RowCount = 0 the loop does not run, so the
        ' call only rewinds.
        If (Index >= Me.RowCount) Then
            Dim i As Int32
            Me.Rewind()

            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next i
            Return
        End If

        ' Zero or any negative index rewinds to the first row.
        If (Index <= 0) Then
            Me.Rewind()
            Return
        End If

        ' Otherwise the cursor rewinds and then steps forward Index times. For example, Index 2
        ' with five rows rewinds to row 0, and two MoveNext calls leave it on row 2, the third
        ' row.
        Me.Rewind()

        Dim c As Int32
        For c = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

#End Region

#Region " Join "
    ''' <summary>
    ''' The proxy is created and registered with the query through SetJoins only on first access.
    ''' Later reads return the same registered instance, so joins added through it are seen by that
    ''' query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region " Validação "

    ''' <summary>
    ''' Valida entrada de Dados
    ''' </summary>
    ''' <param name="objMapaProjetoInfo"></param>
    ''' <remarks> Não testado </remarks>
    Private Sub ValidaDados(ByVal objMapaProjetoInfo As MapaProjetoInfo)
        ' Currently only the required-field check runs. Its exception is rethrown so it reaches
        ' the caller of AddNew, Insert or Alter.
        Try
            'Validar dados nulos
            ValidaDadosNotNull(objMapaProjetoInfo)
        Catch e As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Valida a exclusão
    ''' </summary>
    ''' <param name="Num_mpprj"></param>
    ''' <remarks>Rotina necessária para validacao da exclusão</remarks>
    Private Sub ValidaDELETE(ByVal Num_mpprj As Int32)
    End Sub

    ''' <summary>
    ''' Valida permissão de Inclusao/Alteração
    ''' </summary>
    ''' <param name="objMapaProjetoInfo"></param>
    ''' <remarks>Rotina necessária para validacao da inserção, alteração e exclusão </remarks>
    Private Sub ValidaDadosNotNull(ByVal objMapaProjetoInfo As MapaProjetoInfo)
        ' Collects the names of every missing required field into one comma-terminated list and
        ' throws once with the whole list. Descr_mpprj and UsrCad_mpprj count as missing when
        ' Nothing, and DataCad_mpprj when it compares equal to the literal shown. For example,
        ' missing Descr and UsrCad produce "Descr_mpprj,UsrCad_mpprj,".
        Dim strValor As String = ""
        Try
            If objMapaProjetoInfo.Descr_mpprj Is Nothing Then
                strValor = strValor & "Descr_mpprj,"
            End If
            If objMapaProjetoInfo.DataCad_mpprj = "#12:00:00 AM#" Then
                strValor = strValor & "DataCad_mpprj,"
            End If
            If objMapaProjetoInfo.UsrCad_mpprj Is Nothing Then
                strValor = strValor & "UsrCad_mpprj,"
            End If
            ' Throws only when at least one name was collected, so a valid record passes silently.
            If Not (strValor = "") Then
                Throw New ExceptionValoresInvalidos("", strValor)
            End If
        Catch e As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Add o registro ao DataSet, caso a chave exista, carrega os dados da Info para ele
    ''' </summary>
    ''' <param name="objMapaProjetoInfo"></param>
    Public Overloads Sub AddNew(ByVal objMapaProjetoInfo As MapaProjetoInfo)
        ' Loads the info into the current row set as either an existing or a new row. Validation
        ' runs first, so invalid input throws before any row is added or changed. After the row is
        ' chosen, every column is copied from the info, overwriting the values already in a
        ' matched row.
        Try
            'Validar alterão
            ValidaDados(objMapaProjetoInfo)

            ' With no rows loaded, the key lookup is skipped and a new row is added directly.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey positions the view on the row matching the info's key. EOF
                ' afterwards means there is no match, and only then is a new row appended.
                ' Otherwise the matched row is the one that receives the values below.
                Me.FindByPrimaryKey(objMapaProjetoInfo)
                'achou a chave, carrega os valores, senão addnew
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is assigned even when an existing row matched, in which case it is the same
            ' value.
            Me.Num_mpprj = objMapaProjetoInfo.Num_mpprj
            Me.Empresa_mpprj = objMapaProjetoInfo.Empresa_mpprj
            Me.Descr_mpprj = objMapaProjetoInfo.Descr_mpprj
            Me.DataCad_mpprj = objMapaProjetoInfo.DataCad_mpprj
            Me.UsrCad_mpprj = objMapaProjetoInfo.UsrCad_mpprj
            ' Nullable columns are checked on the info with IsColumnNull and copied as NULL
            ' through SetColumnNull instead of reading the typed value. This applies to Anexos,
            ' CodIdx, ObraFiscal, NumRet, AvpAteHabite, AvpTipoDesc, ValAvpTaxaDesc,
            ' ManterVendaDistratada and DescrAjusteOrcamentoPOC. All other columns are assigned
            ' directly.
            If objMapaProjetoInfo.IsColumnNull(objMapaProjetoInfo.ColumnNames().Anexos_mpprj) Then
                Me.SetColumnNull(objMapaProjetoInfo.ColumnNames().Anexos_mpprj)
            Else
                Me.Anexos_mpprj = objMapaProjetoInfo.Anexos_mpprj
            End If
            Me.CorrigirCustoOrcado_mpprj = objMapaProjetoInfo.CorrigirCustoOrcado_mpprj
            If objMapaProjetoInfo.IsColumnNull(objMapaProjetoInfo.ColumnNames().CodIdx_mpprj) Then
                Me.SetColumnNull(objMapaProjetoInfo.ColumnNames().CodIdx_mpprj)
            Else
                Me.CodIdx_mpprj = objMapaProjetoInfo.CodIdx_mpprj
            End If
            Me.RetroagirIdx_mpprj = objMapaProjetoInfo.RetroagirIdx_mpprj
            Me.PorcProvManutencao_mpprj = objMapaProjetoInfo.PorcProvManutencao_mpprj
            Me.PorcBaseIRPJ_mpprj = objMapaProjetoInfo.PorcBaseIRPJ_mpprj
            Me.PorcBaseCSLL_mpprj = objMapaProjetoInfo.PorcBaseCSLL_mpprj
            Me.PorcAliqIRPJ_mpprj = objMapaProjetoInfo.PorcAliqIRPJ_mpprj
            Me.PorcAliqCSLL_mpprj = objMapaProjetoInfo.PorcAliqCSLL_mpprj
            Me.PorcAliqPIS_mpprj = objMapaProjetoInfo.PorcAliqPIS_mpprj
            Me.PorcAliqCOFINS_mpprj = objMapaProjetoInfo.PorcAliqCOFINS_mpprj
            Me.ValLimiteAdicIRPJ_mpprj = objMapaProjetoInfo.ValLimiteAdicIRPJ_mpprj
            Me.PorcAliqAdicIRPJ_mpprj = objMapaProjetoInfo.PorcAliqAdicIRPJ_mpprj
            If objMapaProjetoInfo.IsColumnNull(objMapaProjetoInfo.ColumnNames().ObraFiscal_mpprj) Then
                Me.SetColumnNull(objMapaProjetoInfo.ColumnNames().ObraFiscal_mpprj)
            Else
                Me.ObraFiscal_mpprj = objMapaProjetoInfo.ObraFiscal_mpprj
            End If
            Me.CalculoAVPpeloPOC_mpprj = objMapaProjetoInfo.CalculoAVPpeloPOC_mpprj
            Me.UsarControleFinanceiro_mpprj = objMapaProjetoInfo.UsarControleFinanceiro_mpprj
            Me.TerrenoNaDataDeLancamento_mpprj = objMapaProjetoInfo.TerrenoNaDataDeLancamento_mpprj
            Me.TipoProvisaoMntCustoIncorrido_mpprj = objMapaProjetoInfo.TipoProvisaoMntCustoIncorrido_mpprj
            Me.ProcessoNaoProvisionadoPelaDataPgto_mpprj = objMapaProjetoInfo.ProcessoNaoProvisionadoPelaDataPgto_mpprj
            Me.DataDeposito_mpprj = objMapaProjetoInfo.DataDeposito_mpprj
            Me.TerrenoNoCalculoManutencao_mpprj = objMapaProjetoInfo.TerrenoNoCalculoManutencao_mpprj
            Me.ConsiderarCapDescAcres_mpprj = objMapaProjetoInfo.ConsiderarCapDescAcres_mpprj
            Me.ConsiderarPermutaBaseImposto_mpprj = objMapaProjetoInfo.ConsiderarPermutaBaseImposto_mpprj
            Me.UtilizarConfigRETVenda_mpprj = objMapaProjetoInfo.UtilizarConfigRETVenda_mpprj
            If objMapaProjetoInfo.IsColumnNull(objMapaProjetoInfo.ColumnNames().NumRet_mpprj) Then
                Me.SetColumnNull(objMapaProjetoInfo.ColumnNames().NumRet_mpprj)
            Else
                Me.NumRet_mpprj = objMapaProjetoInfo.NumRet_mpprj
            End If
            Me.NaoConsiderarUnidadeFracaoIdealZerada_mpprj = objMapaProjetoInfo.NaoConsiderarUnidadeFracaoIdealZerada_mpprj
            If objMapaProjetoInfo.IsColumnNull(objMapaProjetoInfo.ColumnNames().AvpAteHabite_mpprj) Then
                Me.SetColumnNull(objMapaProjetoInfo.ColumnNames().AvpAteHabite_mpprj)
            Else
                Me.AvpAteHabite_mpprj = objMapaProjetoInfo.AvpAteHabite_mpprj
            End If
            If objMapaProjetoInfo.IsColumnNull(objMapaProjetoInfo.ColumnNames().AvpTipoDesc_mpprj) Then
                Me.SetColumnNull(objMapaProjetoInfo.ColumnNames().AvpTipoDesc_mpprj)
            Else
                Me.AvpTipoDesc_mpprj = objMapaProjetoInfo.AvpTipoDesc_mpprj
            End If
            If objMapaProjetoInfo.IsColumnNull(objMapaProjetoInfo.ColumnNames().ValAvpTaxaDesc_mpprj) Then
                Me.SetColumnNull(objMapaProjetoInfo.ColumnNames().ValAvpTaxaDesc_mpprj)
            Else
                Me.ValAvpTaxaDesc_mpprj = objMapaProjetoInfo.ValAvpTaxaDesc_mpprj
            End If
            Me.ConsiderarConfigReceitaApuracao_mpprj = objMapaProjetoInfo.ConsiderarConfigReceitaApuracao_mpprj
            Me.TipoReconhecimentoReceita_mpprj = objMapaProjetoInfo.TipoReconhecimentoReceita_mpprj
            Me.TipoRegraCurtoLongoPrazo_mpprj = objMapaProjetoInfo.TipoRegraCurtoLongoPrazo_mpprj
            Me.UsaObraFiscalProcessoPgto_mpprj = objMapaProjetoInfo.UsaObraFiscalProcessoPgto_mpprj
            If objMapaProjetoInfo.IsColumnNull(objMapaProjetoInfo.ColumnNames().ManterVendaDistratada_mpprj) Then
                Me.SetColumnNull(objMapaProjetoInfo.ColumnNames().ManterVendaDistratada_mpprj)
            Else
                Me.ManterVendaDistratada_mpprj = objMapaProjetoInfo.ManterVendaDistratada_mpprj
            End If
            Me.ConsiderarCurvaDeObra_mpprj = objMapaProjetoInfo.ConsiderarCurvaDeObra_mpprj
            Me.AjustarOrcamentoPOC_mpprj = objMapaProjetoInfo.AjustarOrcamentoPOC_mpprj
            If objMapaProjetoInfo.IsColumnNull(objMapaProjetoInfo.ColumnNames().DescrAjusteOrcamentoPOC_mpprj) Then
                Me.SetColumnNull(objMapaProjetoInfo.ColumnNames().DescrAjusteOrcamentoPOC_mpprj)
            Else
                Me.DescrAjusteOrcamentoPOC_mpprj = objMapaProjetoInfo.DescrAjusteOrcamentoPOC_mpprj
            End If
            Me.ValLimiteMajoracao_mpprj = objMapaProjetoInfo.ValLimiteMajoracao_mpprj
            Me.PorcMajoracao_mpprj = objMapaProjetoInfo.PorcMajoracao_mpprj
        Catch e As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Add o registro e já comita o insert no banco de dados
    ''' </summary>
    ''' <param name="objMapaProjetoInfo"></param>
    Public Overloads Sub Insert(ByVal objMapaProjetoInfo As MapaProjetoInfo)
        Try
            'Validar alterão
            ValidaDados(objMapaProjetoInfo)
            ' Validation throws before this base call, so a record missing required fields never
            ' reaches the insert. The info is passed to the base overload that takes the Info
            ' type.
            MyBase.Insert(CType(objMapaProjetoInfo, Info))
        Catch lobjEx As System.Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Atualiza o registro e já comita o insert no banco de dados
    ''' </summary>
    ''' <param name="objMapaProjetoInfo"></param>
    Public Overloads Sub Alter(ByVal objMapaProjetoInfo As MapaProjetoInfo)
        Try
            'Validar alterão
            ValidaDados(objMapaProjetoInfo)
            ' Same order as Insert. The required-field check must pass before the base Alter
            ' receives the info.
            MyBase.Alter(CType(objMapaProjetoInfo, Info))
        Catch e As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deleta o registro e já comita o insert no banco de dados
    ''' </summary>
    ''' <param name="Num_mpprj"></param>
    Public Overloads Sub Delete(ByVal Num_mpprj As Int32)
        Try
            ValidaDELETE(Num_mpprj)
            ' Builds an info object carrying only the key. This call then goes to the Delete
            ' overload that accepts the info object, not back to this Int32 overload, and the
            ' delete command filters by Num_mpprj alone.
            Dim objMapaProjetoInfo As MapaProjetoInfo = New MapaProjetoInfo
            objMapaProjetoInfo.Num_mpprj = Num_mpprj
            Delete(objMapaProjetoInfo)
        Catch e As System.Exception
            Throw
        End Try
    End Sub

#End Region

End Class
