' Exposes a data row's columns as text and builds the ADO commands that insert, update and delete
' that row. Each s_ property maps an empty or Nothing string to a database null and otherwise
' converts through a helper into the typed column property. Where, Aggregate and Joins are each
' created on first access and then reused. CreateParameters fixes the parameter order for insert
' and update, delete binds only the ten key columns, and Item moves the cursor by rewinding and
' stepping forward. The validation routines gather every missing required value and throw once,
' listing all of them.
Option Strict On
Imports System
Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _RecebePgtoDivEstorno
    Inherits SqlClientEntity

#Region "String Properties"

    ''' <summary>
    ''' Null and empty text are the same here: a null column reads back as String.Empty, and
    ''' assigning String.Empty stores a null. A caller therefore cannot keep a non-null empty string
    ''' in this column through this property. Otherwise the getter reads the raw value through
    ''' GetField, using both the fields ordinal and the column name, and formats it with
    ''' GetStringAsString.
    ''' </summary>
    Public Overridable Property s_CapCorrecaoAtr_rpde() As String
        Get
            If Me.IsColumnNull("CapCorrecaoAtr_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapCorrecaoAtr_rpde, "CapCorrecaoAtr_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string = operator treats Nothing as equal to String.Empty, so assigning Nothing
            ' also takes this branch and nulls the column instead of raising an error.
            If String.Empty = Value Then
                Me.SetColumnNull("CapCorrecaoAtr_rpde")
            Else
                ' Non-empty text goes through the typed property rather than being written to the
                ' column directly, so any logic in that property's setter still runs.
                Me.CapCorrecaoAtr_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same null and empty rule as s_CapCorrecaoAtr_rpde. Every s_ property below does
    ''' the same and differs only in the column and in the pair of conversion helpers it uses.
    ''' </summary>
    Public Overridable Property s_CapJuros_rpde() As String
        Get
            If Me.IsColumnNull("CapJuros_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapJuros_rpde, "CapJuros_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapJuros_rpde")
            Else
                Me.CapJuros_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapCorrecao_rpde() As String
        Get
            If Me.IsColumnNull("CapCorrecao_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapCorrecao_rpde, "CapCorrecao_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapCorrecao_rpde")
            Else
                Me.CapCorrecao_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapMulta_rpde() As String
        Get
            If Me.IsColumnNull("CapMulta_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapMulta_rpde, "CapMulta_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapMulta_rpde")
            Else
                Me.CapMulta_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapJurosAtr_rpde() As String
        Get
            If Me.IsColumnNull("CapJurosAtr_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapJurosAtr_rpde, "CapJurosAtr_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapJurosAtr_rpde")
            Else
                Me.CapJurosAtr_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapAcrescimo_rpde() As String
        Get
            If Me.IsColumnNull("CapAcrescimo_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapAcrescimo_rpde, "CapAcrescimo_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapAcrescimo_rpde")
            Else
                Me.CapAcrescimo_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapDesconto_rpde() As String
        Get
            If Me.IsColumnNull("CapDesconto_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapDesconto_rpde, "CapDesconto_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapDesconto_rpde")
            Else
                Me.CapDesconto_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapDescontoAntec_rpde() As String
        Get
            If Me.IsColumnNull("CapDescontoAntec_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapDescontoAntec_rpde, "CapDescontoAntec_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapDescontoAntec_rpde")
            Else
                Me.CapDescontoAntec_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapTaxaBol_rpde() As String
        Get
            If Me.IsColumnNull("CapTaxaBol_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapTaxaBol_rpde, "CapTaxaBol_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapTaxaBol_rpde")
            Else
                Me.CapTaxaBol_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapDescontoCusta_rpde() As String
        Get
            If Me.IsColumnNull("CapDescontoCusta_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapDescontoCusta_rpde, "CapDescontoCusta_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapDescontoCusta_rpde")
            Else
                Me.CapDescontoCusta_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapRepasse_rpde() As String
        Get
            If Me.IsColumnNull("CapRepasse_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapRepasse_rpde, "CapRepasse_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapRepasse_rpde")
            Else
                Me.CapRepasse_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the other text columns, an empty history text is stored as null, not as an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_HistLancRec_rpde() As String
        Get
            If Me.IsColumnNull("HistLancRec_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.HistLancRec_rpde, "HistLancRec_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("HistLancRec_rpde")
            Else
                Me.HistLancRec_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a date column, so the value is formatted with GetDateTimeAsString and parsed with
    ''' SetDateTimeAsString. Text that the parse helper rejects fails in that helper, and the typed
    ''' column is not assigned.
    ''' </summary>
    Public Overridable Property s_DataContabil_rpde() As String
        Get
            If Me.IsColumnNull("DataContabil_rpde") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataContabil_rpde, "DataContabil_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataContabil_rpde")
            Else
                ' Only non-empty text gets here, so a blank date is always stored as null and
                ' never parsed.
                Me.DataContabil_rpde = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same date handling as s_DataContabil_rpde. ValidaDadosNotNull treats an unassigned value of
    ''' this column as missing.
    ''' </summary>
    Public Overridable Property s_DataVenci_rpde() As String
        Get
            If Me.IsColumnNull("DataVenci_rpde") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataVenci_rpde, "DataVenci_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataVenci_rpde")
            Else
                Me.DataVenci_rpde = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRec_rpde() As String
        Get
            If Me.IsColumnNull("DataRec_rpde") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataRec_rpde, "DataRec_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataRec_rpde")
            Else
                Me.DataRec_rpde = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Short column: text is converted with GetShortAsString and SetShortAsString, so the typed
    ''' property receives a 16-bit value parsed from the string.
    ''' </summary>
    Public Overridable Property s_TotParcGrupo_rpde() As String
        Get
            If Me.IsColumnNull("TotParcGrupo_rpde") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.TotParcGrupo_rpde, "TotParcGrupo_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TotParcGrupo_rpde")
            Else
                Me.TotParcGrupo_rpde = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A date column, converted the same way as s_DataContabil_rpde. ValidaDadosNotNull requires it
    ''' to be set.
    ''' </summary>
    Public Overridable Property s_DataCad_rpde() As String
        Get
            If Me.IsColumnNull("DataCad_rpde") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_rpde, "DataCad_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_rpde")
            Else
                Me.DataCad_rpde = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain text column. ValidaDadosNotNull reports it when the info object's value is Nothing.
    ''' </summary>
    Public Overridable Property s_UsrCad_rpde() As String
        Get
            If Me.IsColumnNull("UsrCad_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrCad_rpde, "UsrCad_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_rpde")
            Else
                Me.UsrCad_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last text column. Its parameter is also the last one appended by CreateParameters.
    ''' </summary>
    Public Overridable Property s_CapDescontoCondicional_rpde() As String
        Get
            If Me.IsColumnNull("CapDescontoCondicional_rpde") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CapDescontoCondicional_rpde, "CapDescontoCondicional_rpde"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CapDescontoCondicional_rpde")
            Else
                Me.CapDescontoCondicional_rpde = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Built lazily and cached in _whereClause, so every access on this entity returns the same
    ''' WhereClause bound to Me.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Cached in _aggregateClause on first use in the same way as Where, so repeated calls share
    ''' one instance.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The column list and the placeholders both come from the parameters that CreateParameters
    ''' appends, so they always match in count and order. A column added there is picked up here
    ''' without editing this method.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim cmdText As New System.Text.StringBuilder
        Dim cmdValues As New System.Text.StringBuilder
        ' Command text is plain SQL with positional ? placeholders. Values are bound by position,
        ' not by name, so the parameter order decides which value goes into which column.
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        Dim param As Parameter
        For Each param In cmd.Parameters

            cmdText.Append("[")
            ' Parameter names may carry an @ prefix. Removing it gives the bracketed column name,
            ' so @Obra_rpde becomes [Obra_rpde].
            cmdText.Append(param.Name.Replace("@", ""))
            cmdText.Append("],")

            ' One placeholder per parameter, each followed by a comma that is trimmed after the
            ' loop.
            cmdValues.Append("?,")


        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. With three parameters
        ' A, B, C, the lists become [A],[B],[C] and ?,?,? and the text is INSERT INTO [source]
        ' ([A],[B],[C]) VALUES (?,?,?). CreateParameters always appends thirty parameters, so
        ' neither list is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, cmdText.ToString(0, cmdText.Length - 1), cmdValues.ToString(0, cmdValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same full parameter set as insert. The SQL text comes from GetSQLUpdate, which
    ''' receives those parameters in CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the ten key parameters, which are the same ten columns listed by
    ''' GetPrimaryKeyFields in a different order. Non-key columns play no part in a delete.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmdText As New System.Text.StringBuilder
        Dim sqlCmd As Command = New CommandClass
        sqlCmd.CommandType = CommandTypeEnum.adCmdText

        sqlCmd.Parameters.Append(Parameters.Empresa_rpde)
        sqlCmd.Parameters.Append(Parameters.NumReceb_rpde)
        sqlCmd.Parameters.Append(Parameters.TipoRpg_rpde)
        sqlCmd.Parameters.Append(Parameters.NumCont_rpde)
        sqlCmd.Parameters.Append(Parameters.NumParc_rpde)
        sqlCmd.Parameters.Append(Parameters.NumVend_rpde)
        sqlCmd.Parameters.Append(Parameters.Obra_rpde)
        sqlCmd.Parameters.Append(Parameters.ParcType_rpde)
        sqlCmd.Parameters.Append(Parameters.Tipo_rpde)
        sqlCmd.Parameters.Append(Parameters.NumParcGer_rpde)

        ' The text produced from the appended parameters by UAUADODBUtil.CriaDeclaracaoParametros
        ' comes first. The DELETE statement is concatenated after it, so the parameters must be
        ' appended before this call.
        sqlCmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sqlCmd)
        ' The WHERE text comes from GetWherePrimaryKey, and the table name is QuerySource in
        ' brackets.
        sqlCmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return sqlCmd
    End Function

    ''' <summary>
    ''' Appends all thirty parameters in a fixed order: the ten key columns first, then Cap_rpde and
    ''' the remaining value columns. Insert and update both depend on this order, so reordering
    ''' these lines reorders the insert columns and placeholders with it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_rpde)
        cmd.Parameters.Append(Parameters.NumReceb_rpde)
        cmd.Parameters.Append(Parameters.TipoRpg_rpde)
        cmd.Parameters.Append(Parameters.NumCont_rpde)
        cmd.Parameters.Append(Parameters.NumParc_rpde)
        cmd.Parameters.Append(Parameters.NumVend_rpde)
        cmd.Parameters.Append(Parameters.Obra_rpde)
        cmd.Parameters.Append(Parameters.ParcType_rpde)
        cmd.Parameters.Append(Parameters.Tipo_rpde)
        cmd.Parameters.Append(Parameters.NumParcGer_rpde)
        cmd.Parameters.Append(Parameters.Cap_rpde)
        cmd.Parameters.Append(Parameters.CapCorrecaoAtr_rpde)
        cmd.Parameters.Append(Parameters.CapJuros_rpde)
        cmd.Parameters.Append(Parameters.CapCorrecao_rpde)
        cmd.Parameters.Append(Parameters.CapMulta_rpde)
        cmd.Parameters.Append(Parameters.CapJurosAtr_rpde)
        cmd.Parameters.Append(Parameters.CapAcrescimo_rpde)
        cmd.Parameters.Append(Parameters.CapDesconto_rpde)
        cmd.Parameters.Append(Parameters.CapDescontoAntec_rpde)
        cmd.Parameters.Append(Parameters.CapTaxaBol_rpde)
        cmd.Parameters.Append(Parameters.CapDescontoCusta_rpde)
        cmd.Parameters.Append(Parameters.CapRepasse_rpde)
        cmd.Parameters.Append(Parameters.HistLancRec_rpde)
        cmd.Parameters.Append(Parameters.DataContabil_rpde)
        cmd.Parameters.Append(Parameters.DataVenci_rpde)
        cmd.Parameters.Append(Parameters.DataRec_rpde)
        cmd.Parameters.Append(Parameters.TotParcGrupo_rpde)
        cmd.Parameters.Append(Parameters.DataCad_rpde)
        cmd.Parameters.Append(Parameters.UsrCad_rpde)
        cmd.Parameters.Append(Parameters.CapDescontoCondicional_rpde)

    End Sub

    ''' <summary>
    ''' Lists the ten key column names, in a different order from the one CreateParameters and
    ''' GetDeleteCommand use to append the key parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_rpde", "NumCont_rpde", "NumParcGer_rpde", "NumParc_rpde", "NumReceb_rpde", "NumVend_rpde", "Obra_rpde", "ParcType_rpde", "TipoRpg_rpde", "Tipo_rpde"}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding to the first row and stepping forward. The cost grows with
    ''' the index, because every call starts again from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index at or beyond RowCount advances RowCount - 1 times, never more.
        If Index >= RowCount Then
            Rewind()
            Dim i As Integer
            For i = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            ' A valid index takes Index steps from the first row. For Index 2 the loop runs for i
            ' = 0 and 1, two MoveNext calls, which lands on the third row.
            Rewind()
            Dim i As Integer
            For i = 0 To Index - 1
                MoveNext()
            Next

        End If
    End Sub

#Region "Join's Implementation"

    ''' <summary>
    ''' On first access a JoinsProxy is created and registered with Query through SetJoins, so
    ''' registration happens once per entity. The DirectCast throws if the proxy is not a
    ''' DynamicQuery.ListJoinsParameter.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Query.SetJoins(DirectCast(_joins, DynamicQuery.ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Currently runs only the required-field check. The catch rethrows with Throw, so the caller
    ''' receives the original exception and stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRecebePgtoDivEstornoInfo As RecebePgtoDivEstornoInfo)

        Try

            ValidaDadosNotNull(objRecebePgtoDivEstornoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_rpde As Int16, ByVal NumCont_rpde As Int16, ByVal NumParcGer_rpde As Int32, ByVal NumParc_rpde As Int32, ByVal NumReceb_rpde As Int32, ByVal NumVend_rpde As Int32, ByVal Obra_rpde As String, ByVal ParcType_rpde As String, ByVal TipoRpg_rpde As String, ByVal Tipo_rpde As String)
    End Sub

    ''' <summary>
    ''' Appends the name and a comma for each failing field, so one exception reports every problem.
    ''' For example, a Nothing Obra_rpde and an unset DataRec_rpde give the list
    ''' Obra_rpde,DataRec_rpde,. Fields left unchecked include the integer key columns,
    ''' HistLancRec_rpde, DataContabil_rpde, TotParcGrupo_rpde and CapDescontoCondicional_rpde.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRecebePgtoDivEstornoInfo As RecebePgtoDivEstornoInfo)

        Dim erros As String = ""
        Try

            ' Text fields count as missing only when they are Nothing. An empty string passes this
            ' check.
            If objRecebePgtoDivEstornoInfo.TipoRpg_rpde Is Nothing Then
                erros &= "TipoRpg_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.Obra_rpde Is Nothing Then
                erros &= "Obra_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.ParcType_rpde Is Nothing Then
                erros &= "ParcType_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.Tipo_rpde Is Nothing Then
                erros &= "Tipo_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.Cap_rpde Is Nothing Then
                erros &= "Cap_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapCorrecaoAtr_rpde Is Nothing Then
                erros &= "CapCorrecaoAtr_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapJuros_rpde Is Nothing Then
                erros &= "CapJuros_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapCorrecao_rpde Is Nothing Then
                erros &= "CapCorrecao_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapMulta_rpde Is Nothing Then
                erros &= "CapMulta_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapJurosAtr_rpde Is Nothing Then
                erros &= "CapJurosAtr_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapAcrescimo_rpde Is Nothing Then
                erros &= "CapAcrescimo_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapDesconto_rpde Is Nothing Then
                erros &= "CapDesconto_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapDescontoAntec_rpde Is Nothing Then
                erros &= "CapDescontoAntec_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapTaxaBol_rpde Is Nothing Then
                erros &= "CapTaxaBol_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapDescontoCusta_rpde Is Nothing Then
                erros &= "CapDescontoCusta_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.CapRepasse_rpde Is Nothing Then
                erros &= "CapRepasse_rpde,"
            End If

            ' A VB date literal that holds only midnight is the default Date value, so this
            ' catches a date that was never assigned. A real date at midnight on any later day
            ' still passes.
            If objRecebePgtoDivEstornoInfo.DataVenci_rpde = #12:00:00 AM# Then
                erros &= "DataVenci_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.DataRec_rpde = #12:00:00 AM# Then
                erros &= "DataRec_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.DataCad_rpde = #12:00:00 AM# Then
                erros &= "DataCad_rpde,"
            End If

            If objRecebePgtoDivEstornoInfo.UsrCad_rpde Is Nothing Then
                erros &= "UsrCad_rpde,"
            End If

            ' Raises the error only after every field has been checked. The message argument is
            ' empty, and the comma-terminated list of field names is passed as the second
            ' argument.
            If erros <> "" Then
                Throw New ExceptionValoresInvalidos("", erros)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
