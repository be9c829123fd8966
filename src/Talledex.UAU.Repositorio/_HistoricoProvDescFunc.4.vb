' Gives string access to the entity's nullable columns and builds the ADO commands that insert,
' update and delete its rows. Each s_ property reads through GetField and a typed-to-string
' helper. It writes through the matching typed property after a string-to-type helper, and an
' empty string means a database null in both directions. All three commands use parameters
' appended by CreateParameters, with Num_PDFunc as the identity and only primary key. The insert
' returns the new key through an output parameter. Where, Aggregate and Joins are created on first
' access and reused after that, and Item positions the cursor by rewinding and stepping forward.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistoricoProvDescFunc
    Inherits SqlClientEntity

#Region "String Properties"

    ''' <summary>
    ''' Reading a null column gives an empty string, and writing an empty string stores a null. A
    ''' non-empty value goes through the typed CodIncIRRF_PDFunc property. So this property can
    ''' never store an empty string in the column: setting "" and reading back gives "" because the
    ''' column is now null.
    ''' </summary>
    Public Overridable Property s_CodIncIRRF_PDFunc() As String
        Get
            ' The null check comes first so that the conversion helper is only ever handed a field
            ' that holds a value.
            If Me.IsColumnNull("CodIncIRRF_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodIncIRRF_PDFunc, "CodIncIRRF_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column instead of reaching the converter.
            If String.Empty = Value Then
                Me.SetColumnNull("CodIncIRRF_PDFunc")
            Else
                Me.CodIncIRRF_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodIncFGTS_PDFunc() As String
        Get
            If Me.IsColumnNull("CodIncFGTS_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodIncFGTS_PDFunc, "CodIncFGTS_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodIncFGTS_PDFunc")
            Else
                Me.CodIncFGTS_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is read and written as a byte, so the string passed in must be something
    ''' SetByteAsString can turn into a byte.
    ''' </summary>
    Public Overridable Property s_ExtensaoDecisao_PDFunc() As String
        Get
            If Me.IsColumnNull("ExtensaoDecisao_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.ExtensaoDecisao_PDFunc, "ExtensaoDecisao_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ExtensaoDecisao_PDFunc")
            Else
                Me.ExtensaoDecisao_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date columns go through the DateTime helpers, so the text this property returns and the text
    ''' it accepts follow whatever format those helpers use.
    ''' </summary>
    Public Overridable Property s_InicioValidade_PDFunc() As String
        Get
            If Me.IsColumnNull("InicioValidade_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.InicioValidade_PDFunc, "InicioValidade_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("InicioValidade_PDFunc")
            Else
                Me.InicioValidade_PDFunc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TerminoValidade_PDFunc() As String
        Get
            If Me.IsColumnNull("TerminoValidade_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.TerminoValidade_PDFunc, "TerminoValidade_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TerminoValidade_PDFunc")
            Else
                Me.TerminoValidade_PDFunc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same byte-based null mapping as the other byte columns. An empty string clears the column,
    ''' and any other text is converted before it is stored.
    ''' </summary>
    Public Overridable Property s_DiasTrabDescFolha_PDFunc() As String
        Get
            If Me.IsColumnNull("DiasTrabDescFolha_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.DiasTrabDescFolha_PDFunc, "DiasTrabDescFolha_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DiasTrabDescFolha_PDFunc")
            Else
                Me.DiasTrabDescFolha_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasTrabDescAdiant_PDFunc() As String
        Get
            If Me.IsColumnNull("DiasTrabDescAdiant_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.DiasTrabDescAdiant_PDFunc, "DiasTrabDescAdiant_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DiasTrabDescAdiant_PDFunc")
            Else
                Me.DiasTrabDescAdiant_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasTrabDescRescisao_PDFunc() As String
        Get
            If Me.IsColumnNull("DiasTrabDescRescisao_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.DiasTrabDescRescisao_PDFunc, "DiasTrabDescRescisao_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DiasTrabDescRescisao_PDFunc")
            Else
                Me.DiasTrabDescRescisao_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain string column: the text goes through the string helpers without a type change, but an
    ''' empty value still becomes a null.
    ''' </summary>
    Public Overridable Property s_CapEstorno_PDFunc() As String
        Get
            If Me.IsColumnNull("CapEstorno_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CapEstorno_PDFunc, "CapEstorno_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapEstorno_PDFunc")
            Else
                Me.CapEstorno_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_PDFunc() As String
        Get
            If Me.IsColumnNull("Observacao_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Observacao_PDFunc, "Observacao_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Observacao_PDFunc")
            Else
                Me.Observacao_PDFunc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the other date columns, an empty string clears this one instead of storing a date.
    ''' </summary>
    Public Overridable Property s_DataInicio_PDFunc() As String
        Get
            If Me.IsColumnNull("DataInicio_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataInicio_PDFunc, "DataInicio_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataInicio_PDFunc")
            Else
                Me.DataInicio_PDFunc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataTermino_PDFunc() As String
        Get
            If Me.IsColumnNull("DataTermino_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataTermino_PDFunc, "DataTermino_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataTermino_PDFunc")
            Else
                Me.DataTermino_PDFunc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Acao_PDFunc() As String
        Get
            If Me.IsColumnNull("Acao_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Acao_PDFunc, "Acao_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Acao_PDFunc")
            Else
                Me.Acao_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is treated as Long, so any non-empty text must convert through SetLongAsString.
    ''' </summary>
    Public Overridable Property s_CodEvento_PDFunc() As String
        Get
            If Me.IsColumnNull("CodEvento_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetLongAsString(Me.GetField(Me.fields.CodEvento_PDFunc, "CodEvento_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodEvento_PDFunc")
            Else
                Me.CodEvento_PDFunc = Me.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Alocacao_PDFunc() As String
        Get
            If Me.IsColumnNull("Alocacao_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Alocacao_PDFunc, "Alocacao_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Alocacao_PDFunc")
            Else
                Me.Alocacao_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AlocacaoDiasTrabDesc_PDFunc() As String
        Get
            If Me.IsColumnNull("AlocacaoDiasTrabDesc_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.AlocacaoDiasTrabDesc_PDFunc, "AlocacaoDiasTrabDesc_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("AlocacaoDiasTrabDesc_PDFunc")
            Else
                Me.AlocacaoDiasTrabDesc_PDFunc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is treated as Boolean, so the string form returned depends on GetBooleanAsString,
    ''' and non-empty input must convert through SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_TipoHistorico_PDFunc() As String
        Get
            If Me.IsColumnNull("TipoHistorico_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.TipoHistorico_PDFunc, "TipoHistorico_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoHistorico_PDFunc")
            Else
                Me.TipoHistorico_PDFunc = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is treated as Integer. An empty string still means null and not zero.
    ''' </summary>
    Public Overridable Property s_IncImp_PDFunc() As String
        Get
            If Me.IsColumnNull("IncImp_PDFunc") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.IncImp_PDFunc, "IncImp_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("IncImp_PDFunc")
            Else
                Me.IncImp_PDFunc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "ICallBack Members"

    ''' <summary>
    ''' The clause is created with this entity as its owner the first time it is read. Later reads
    ''' return the same instance, so anything set on it through one access is seen through the next.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If (Me._whereClause Is Nothing) Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Built once and then reused, the same way Where is, with this entity passed to the clause.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (Me._aggregateClause Is Nothing) Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a parameterised INSERT over every appended parameter except Num_PDFunc, then selects
    ''' SCOPE_IDENTITY() into that parameter so the key the database generated comes back to the
    ''' caller.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlFields As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim sqlValues As System.Text.StringBuilder = New System.Text.StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' All parameters, including Num_PDFunc, are appended here. The loop below only controls
        ' which of them appear in the column list.
        Me.CreateParameters(cmd)
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            ' Num_PDFunc is the identity column, so it is left out of the column list and the
            ' VALUES list and is filled by the database instead.
            If (parameter.Name <> Parameters.Num_PDFunc.Name) Then
                sqlFields.Append("[")
                ' Strips the @ from the parameter name to get the column name. For example, a
                ' parameter named @CodEmp_PDFunc would give the column [CodEmp_PDFunc].
                sqlFields.Append(parameter.Name.Replace("@", ""))
                sqlFields.Append("],")
                ' Each ? is bound by position, in the order of the command's parameter collection.
                ' The VALUES placeholders therefore line up with the columns only because both
                ' lists come from the same loop.
                sqlValues.Append("?,")
            End If
        Next
        Dim p As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Marked as output so the value selected from SCOPE_IDENTITY() flows back through this
        ' parameter after execution.
        cmd.Parameters(Parameters.Num_PDFunc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from each list, so "[A],[B]," becomes
        ' "[A],[B]" and "?,?," becomes "?,?". The final ? after SELECT binds to the last parameter
        ' in the collection, which is Num_PDFunc.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sqlFields.ToString(0, (sqlFields.Length - 1)), sqlValues.ToString(0, (sqlValues.Length - 1)), "?"})
        Return cmd
    End Function

    ''' <summary>
    ''' The update text comes from the base class and is built from the same full parameter set as
    ''' the insert. The key used in its WHERE clause depends on that base code.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' GetSQLUpdate receives the parameter collection after CreateParameters has filled it, so
        ' the parameters must be appended before this call.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Delete needs only the key, so Num_PDFunc is the only parameter appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim struct As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_PDFunc)
        ' The declaration text is generated from the parameters already on the command, so the key
        ' must be appended before this call. The DELETE statement is then added after the
        ' declarations.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The WHERE text comes from the base class, which is given the key column by
        ' GetPrimaryKeyFields.
        cmd.CommandText += ("DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey())
        Return cmd
    End Function

    ' Private Methods 
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' The order of these appends sets both the insert column order and the positional binding
        ' of the ? placeholders, so inserting or moving a parameter changes which value binds
        ' where.
        cmd.Parameters.Append(Parameters.CodProvDesc_PDFunc)
        cmd.Parameters.Append(Parameters.NumCapRH_PDFunc)
        cmd.Parameters.Append(Parameters.CodEmp_PDFunc)
        cmd.Parameters.Append(Parameters.Descricao_PDFunc)
        cmd.Parameters.Append(Parameters.Tipo_PDFunc)
        cmd.Parameters.Append(Parameters.TipoCalculo_PDFunc)
        cmd.Parameters.Append(Parameters.QtdeValor_PDFunc)
        cmd.Parameters.Append(Parameters.Porcentual_PDFunc)
        cmd.Parameters.Append(Parameters.BaseCalculo_PDFunc)
        cmd.Parameters.Append(Parameters.HoraExtraDSR_PDFunc)
        cmd.Parameters.Append(Parameters.PorcDSR_PDFunc)
        cmd.Parameters.Append(Parameters.RAIS_PDFunc)
        cmd.Parameters.Append(Parameters.CategDirf_PDFunc)
        cmd.Parameters.Append(Parameters.Rescisao_PDFunc)
        cmd.Parameters.Append(Parameters.Irrf_PDFunc)
        cmd.Parameters.Append(Parameters.Inss_PDFunc)
        cmd.Parameters.Append(Parameters.Fgts_PDFunc)
        cmd.Parameters.Append(Parameters.DecTerceiro_PDFunc)
        cmd.Parameters.Append(Parameters.Ferias_PDFunc)
        cmd.Parameters.Append(Parameters.PensaoAl_PDFunc)
        cmd.Parameters.Append(Parameters.ContSindical_PDFunc)
        cmd.Parameters.Append(Parameters.BaseAdtoQuinz_PDFunc)
        cmd.Parameters.Append(Parameters.AtInat_PDFunc)
        cmd.Parameters.Append(Parameters.VerbaIrrf_PDFunc)
        cmd.Parameters.Append(Parameters.VerbaDec_PDFunc)
        cmd.Parameters.Append(Parameters.VerbaInss_PDFunc)
        cmd.Parameters.Append(Parameters.Fixo_PDFunc)
        cmd.Parameters.Append(Parameters.ValorLimite_PDFunc)
        cmd.Parameters.Append(Parameters.ValorExterno_PDFunc)
        cmd.Parameters.Append(Parameters.Instituto_PDFunc)
        cmd.Parameters.Append(Parameters.UsrCad_PDFunc)
        cmd.Parameters.Append(Parameters.DataCad_PDFunc)
        cmd.Parameters.Append(Parameters.CodEntidade_PDFunc)
        cmd.Parameters.Append(Parameters.Cap_PDFunc)
        cmd.Parameters.Append(Parameters.UsrAlt_PDFunc)
        cmd.Parameters.Append(Parameters.DataAlt_PDFunc)
        cmd.Parameters.Append(Parameters.Retencao_PDFunc)
        cmd.Parameters.Append(Parameters.CodTv_PDFunc)
        cmd.Parameters.Append(Parameters.CodPesFav_PDFunc)
        cmd.Parameters.Append(Parameters.ChequeNominal_PDFunc)
        cmd.Parameters.Append(Parameters.DiasTrab_PDFunc)
        cmd.Parameters.Append(Parameters.CodEventoRes_PDFunc)
        cmd.Parameters.Append(Parameters.CodEventoPonto_PDFunc)
        cmd.Parameters.Append(Parameters.Anexos_PDFunc)
        cmd.Parameters.Append(Parameters.Salario_PDFunc)
        cmd.Parameters.Append(Parameters.Natureza_PDFunc)
        cmd.Parameters.Append(Parameters.NumProcINSS_PDFunc)
        cmd.Parameters.Append(Parameters.NumProcIRRF_PDFunc)
        cmd.Parameters.Append(Parameters.NumProcFGTS_PDFunc)
        cmd.Parameters.Append(Parameters.VerbaIrrfPlr_PDFunc)
        cmd.Parameters.Append(Parameters.DiasHoras_PDFunc)
        cmd.Parameters.Append(Parameters.CodIncINSS_PDFunc)
        cmd.Parameters.Append(Parameters.CodIncIRRF_PDFunc)
        cmd.Parameters.Append(Parameters.CodIncFGTS_PDFunc)
        cmd.Parameters.Append(Parameters.ExtensaoDecisao_PDFunc)
        cmd.Parameters.Append(Parameters.InicioValidade_PDFunc)
        cmd.Parameters.Append(Parameters.TerminoValidade_PDFunc)
        cmd.Parameters.Append(Parameters.DiasTrabDescFolha_PDFunc)
        cmd.Parameters.Append(Parameters.DiasTrabDescAdiant_PDFunc)
        cmd.Parameters.Append(Parameters.DiasTrabDescRescisao_PDFunc)
        cmd.Parameters.Append(Parameters.CapEstorno_PDFunc)
        cmd.Parameters.Append(Parameters.Observacao_PDFunc)
        cmd.Parameters.Append(Parameters.DataInicio_PDFunc)
        cmd.Parameters.Append(Parameters.DataTermino_PDFunc)
        cmd.Parameters.Append(Parameters.Acao_PDFunc)
        cmd.Parameters.Append(Parameters.CodEvento_PDFunc)
        cmd.Parameters.Append(Parameters.Alocacao_PDFunc)
        cmd.Parameters.Append(Parameters.AlocacaoDiasTrabDesc_PDFunc)
        cmd.Parameters.Append(Parameters.TipoHistorico_PDFunc)
        cmd.Parameters.Append(Parameters.IncImp_PDFunc)
        ' Must stay last: the insert's trailing ? in SELECT ... = SCOPE_IDENTITY() binds by
        ' position to the final parameter. If anything were appended after it, the identity would
        ' be written into that parameter instead.
        cmd.Parameters.Append(Parameters.Num_PDFunc)
    End Sub

    ''' <summary>
    ''' The single key column, Num_PDFunc, is also the identity column, which is why the insert can
    ''' leave it out and the delete can filter on it alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_PDFunc"}
    End Function

    ''' <summary>
    ''' Reports the same column as the primary key. The insert command handles that column
    ''' separately from the others.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_PDFunc"
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and then calling MoveNext Index
    ''' times. Out-of-range values are clamped to the first or last row instead of raising an error.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past the row count makes RowCount - 1 moves from the first row and
        ' ends on the last row instead of failing. For example, with 5 rows, Index 7 makes 4
        ' moves.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()

            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            ' Zero and any negative index both leave the cursor on the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()

            ' For Index 3 the loop runs for i = 0, 1 and 2, which makes three moves and lands on
            ' the fourth row.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' On first access the proxy is created and handed to the query through SetJoins. Because that
    ''' happens only once, the query and every caller keep working with the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' Registering the proxy only when it is created means joins added through later
                ' accesses reach a proxy the query already holds.
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    ' Métodos para validar dados	

    Private Sub ValidaDados(ByVal objHistoricoProvDescFuncInfo As HistoricoProvDescFuncInfo)
        ' Validation is handed to ValidaDadosNotNull. The bare Throw passes any failure to the
        ' caller with its original stack trace.
        Try
            Me.ValidaDadosNotNull(objHistoricoProvDescFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_PDFunc As Long)

    End Sub
#End Region

End Class
