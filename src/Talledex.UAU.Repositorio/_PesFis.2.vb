' Maps the columns of a PesFis row to string-typed properties, where an empty string stands for
' database NULL, and builds the ADO commands that insert, update and delete that row. Each s_
' getter checks IsColumnNull before reading the typed field through GetField, and each setter
' either nulls the column or converts the text and assigns the typed property. Insert and update
' share CreateParameters, so one ordered parameter list drives the column names, the placeholders
' and the values bound to them. Delete binds only Cod_pf, the single key column that
' GetPrimaryKeyFields reports. Where, Aggregate and Joins are created on first access and cached
' for the entity's lifetime.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Data Model class for the table "PesFis".
''' </summary>
Partial Public MustInherit Class _PesFis

    Inherits SqlClientEntity

#Region "Model Properties"

    ''' <summary>
    ''' String view of the Dtmae_pf date column. A NULL column reads as an empty string, and any
    ''' other value is formatted by GetDateTimeAsString. Writing parses the text with
    ''' SetDateTimeAsString and stores it through the typed Dtmae_pf property.
    ''' </summary>
    Public Overridable Property s_Dtmae_pf As String
        Get
            If IsColumnNull("Dtmae_pf") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.Dtmae_pf, "Dtmae_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" nulls the column rather than storing a value.
            If Value = String.Empty Then
                SetColumnNull("Dtmae_pf")
            Else
                Me.Dtmae_pf = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns an empty string cannot be stored as a value: assigning "" writes NULL, and
    ''' NULL reads back as "", so the two are indistinguishable through this property.
    ''' </summary>
    Public Overridable Property s_Naturalid_pf As String
        Get
            If IsColumnNull("Naturalid_pf") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Naturalid_pf, "Naturalid_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("Naturalid_pf")
            Else
                Me.Naturalid_pf = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodNacao_pf As String
        Get
            If IsColumnNull("CodNacao_pf") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodNacao_pf, "CodNacao_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("CodNacao_pf")
            Else
                Me.CodNacao_pf = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodGrau_pf As String
        Get
            If IsColumnNull("CodGrau_pf") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodGrau_pf, "CodGrau_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("CodGrau_pf")
            Else
                Me.CodGrau_pf = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodRaca_pf As String
        Get
            If IsColumnNull("CodRaca_pf") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodRaca_pf, "CodRaca_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("CodRaca_pf")
            Else
                Me.CodRaca_pf = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodSMil_pf As String
        Get
            If IsColumnNull("CodSMil_pf") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodSMil_pf, "CodSMil_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("CodSMil_pf")
            Else
                Me.CodSMil_pf = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UfNasc_pf As String
        Get
            If IsColumnNull("UfNasc_pf") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UfNasc_pf, "UfNasc_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("UfNasc_pf")
            Else
                Me.UfNasc_pf = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CidadeNat_pf As String
        Get
            If IsColumnNull("CidadeNat_pf") Then
                Return String.Empty
            Else
                ' CidadeNat_pf is an integer column exposed as text. Reading formats the number
                ' with GetIntegerAsString, and writing parses the text back through
                ' SetIntegerAsString.
                Return GetIntegerAsString(GetField(fields.CidadeNat_pf, "CidadeNat_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("CidadeNat_pf")
            Else
                Me.CidadeNat_pf = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FatorRH_pf As String
        Get
            If IsColumnNull("FatorRH_pf") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.FatorRH_pf, "FatorRH_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("FatorRH_pf")
            Else
                Me.FatorRH_pf = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RegCasamento_pf As String
        Get
            If IsColumnNull("RegCasamento_pf") Then
                Return String.Empty
            Else
                ' RegCasamento_pf holds a byte value, so the text round-trips through
                ' GetByteAsString and SetByteAsString rather than the string helpers.
                Return GetByteAsString(GetField(fields.RegCasamento_pf, "RegCasamento_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("RegCasamento_pf")
            Else
                Me.RegCasamento_pf = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Cdi_pf As String
        Get
            If IsColumnNull("Cdi_pf") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Cdi_pf, "Cdi_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("Cdi_pf")
            Else
                Me.Cdi_pf = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPro_pf As String
        Get
            If IsColumnNull("NumPro_pf") Then
                Return String.Empty
            Else
                ' Same integer mapping as CidadeNat_pf, applied to NumPro_pf.
                Return GetIntegerAsString(GetField(fields.NumPro_pf, "NumPro_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("NumPro_pf")
            Else
                Me.NumPro_pf = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UniaoEstavel_pf As String
        Get
            If IsColumnNull("UniaoEstavel_pf") Then
                Return String.Empty
            Else
                ' UniaoEstavel_pf is a boolean column. Its text form comes from
                ' GetBooleanAsString, and SetBooleanAsString parses text assigned to it.
                Return GetBooleanAsString(GetField(fields.UniaoEstavel_pf, "UniaoEstavel_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("UniaoEstavel_pf")
            Else
                Me.UniaoEstavel_pf = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DetalhaNacao_pf As String
        Get
            If IsColumnNull("DetalhaNacao_pf") Then
                Return String.Empty
            Else
                ' DetalhaNacao_pf, like RegCasamento_pf and IndicativoFiscal_pf, goes through the
                ' byte conversion helpers.
                Return GetByteAsString(GetField(fields.DetalhaNacao_pf, "DetalhaNacao_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("DetalhaNacao_pf")
            Else
                Me.DetalhaNacao_pf = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodNacaoOrigem_pf As String
        Get
            If IsColumnNull("CodNacaoOrigem_pf") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodNacaoOrigem_pf, "CodNacaoOrigem_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("CodNacaoOrigem_pf")
            Else
                Me.CodNacaoOrigem_pf = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodMunicNasc_pf As String
        Get
            If IsColumnNull("CodMunicNasc_pf") Then
                Return String.Empty
            Else
                ' CodMunicNasc_pf uses the integer helpers, like CidadeNat_pf and NumPro_pf.
                Return GetIntegerAsString(GetField(fields.CodMunicNasc_pf, "CodMunicNasc_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("CodMunicNasc_pf")
            Else
                Me.CodMunicNasc_pf = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IndicativoFiscal_pf As String
        Get
            If IsColumnNull("IndicativoFiscal_pf") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.IndicativoFiscal_pf, "IndicativoFiscal_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("IndicativoFiscal_pf")
            Else
                Me.IndicativoFiscal_pf = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FormaTributacao_pf As String
        Get
            If IsColumnNull("FormaTributacao_pf") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.FormaTributacao_pf, "FormaTributacao_pf"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("FormaTributacao_pf")
            Else
                Me.FormaTributacao_pf = SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Lazily creates the WhereClause bound to this entity and then returns that same instance on
    ''' every call, so all callers of Where on one entity share one clause object.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy, cached pattern as Where, for the aggregate clause.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New Command
        Dim sbFields As StringBuilder = New StringBuilder
        Dim sbParams As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Filling the parameters first is what makes the loop below possible, since the column
        ' list is read back from the parameter names.
        CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Replace removes every "@" in the name, not just a leading one, before the name is
            ' wrapped in brackets as a column name.
            sbFields.Append("[" & p.Name.Replace("@", "") & "],")
            sbParams.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
        ' appended parameter, otherwise the length becomes -1 and the call throws.
        ' CreateParameters always appends 33 parameters, giving 33 columns and 33 placeholders.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, _
            sbFields.ToString(0, sbFields.Length - 1), _
            sbParams.ToString(0, sbParams.Length - 1) _
        )

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same full parameter set as the insert and passes it to GetSQLUpdate, which builds
    ''' the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Binds only the key parameter. It must be appended before CriaDeclaracaoParametros runs,
    ''' because that call builds the leading declaration text from the parameters already on the
    ''' command. The DELETE statement is then appended after that text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sbParams As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Cod_pf)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The row filter comes from GetWherePrimaryKey, so the command deletes only the rows that
        ' match this entity's key value.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Defines the single parameter order used by both insert and update. It starts with the key
    ''' Cod_pf and ends with FormaTributacao_pf. Reordering, adding or removing a line here changes
    ''' the insert column list and the positional binding together, so each entry must have a
    ''' matching Parameters member.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Cod_pf)
        cmd.Parameters.Append(Parameters.Lotacao_pf)
        cmd.Parameters.Append(Parameters.Cargo_pf)
        cmd.Parameters.Append(Parameters.Dtadm_pf)
        cmd.Parameters.Append(Parameters.Corresp_pf)
        cmd.Parameters.Append(Parameters.Estciv_pf)
        cmd.Parameters.Append(Parameters.Doc_pf)
        cmd.Parameters.Append(Parameters.Tdoc_pf)
        cmd.Parameters.Append(Parameters.Dtdoc_pf)
        cmd.Parameters.Append(Parameters.Sexo_pf)
        cmd.Parameters.Append(Parameters.Nacion_pf)
        cmd.Parameters.Append(Parameters.Numdep_pf)
        cmd.Parameters.Append(Parameters.Pai_pf)
        cmd.Parameters.Append(Parameters.Dtpai_pf)
        cmd.Parameters.Append(Parameters.Mae_pf)
        cmd.Parameters.Append(Parameters.Dtmae_pf)
        cmd.Parameters.Append(Parameters.Naturalid_pf)
        cmd.Parameters.Append(Parameters.CodNacao_pf)
        cmd.Parameters.Append(Parameters.CodGrau_pf)
        cmd.Parameters.Append(Parameters.CodRaca_pf)
        cmd.Parameters.Append(Parameters.CodSMil_pf)
        cmd.Parameters.Append(Parameters.UfNasc_pf)
        cmd.Parameters.Append(Parameters.CidadeNat_pf)
        cmd.Parameters.Append(Parameters.FatorRH_pf)
        cmd.Parameters.Append(Parameters.RegCasamento_pf)
        cmd.Parameters.Append(Parameters.Cdi_pf)
        cmd.Parameters.Append(Parameters.NumPro_pf)
        cmd.Parameters.Append(Parameters.UniaoEstavel_pf)
        cmd.Parameters.Append(Parameters.DetalhaNacao_pf)
        cmd.Parameters.Append(Parameters.CodNacaoOrigem_pf)
        cmd.Parameters.Append(Parameters.CodMunicNasc_pf)
        cmd.Parameters.Append(Parameters.IndicativoFiscal_pf)
        cmd.Parameters.Append(Parameters.FormaTributacao_pf)

    End Sub

    ''' <summary>
    ''' The key is the single column Cod_pf. This matches the one parameter that GetDeleteCommand
    ''' binds.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Cod_pf"}

    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. An
    ''' Index of 0 or below lands on the first row. An Index of RowCount or more steps
    ''' RowCount - 1 times, which ends on the last row. For example, with 5 rows, Index 2 takes
    ''' two MoveNext calls and lands on the third row, while Index 9 takes four calls.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With an empty result (RowCount 0), any Index of 0 or more takes this branch. The loop
        ' bound is then -2, so the loop body never runs and only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Index - 1 as the upper bound makes exactly Index MoveNext calls after rewinding.
                ' For example, Index 1 gives one call and lands on the second row.
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' The proxy is created and registered with Query through SetJoins only once. Later calls
    ''' return the same proxy, so joins added through it all reach the one query it was registered
    ''' with.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "Validações"

    ''' <summary>
    ''' Runs the not-null checks on the info object. The Catch only rethrows, so exceptions pass to
    ''' the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPesFisInfo As PesFisInfo)

        Try
            ValidaDadosNotNull(objPesFisInfo)
        Catch
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal cod_pf As Integer)

    End Sub

    ''' <summary>
    ''' Collects the names of missing required fields into a comma-terminated list and throws once
    ''' if any are missing. For example, a missing Naturalid_pf produces "Naturalid_pf," as the
    ''' second argument of ExceptionValoresInvalidos, with an empty first argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPesFisInfo As PesFisInfo)

        Dim strCampoInvalido As String = ""

        Try
            ' The test is Is Nothing, so an empty string in Naturalid_pf passes this check even
            ' though the s_ setter would store it as NULL.
            If objPesFisInfo.Naturalid_pf Is Nothing Then strCampoInvalido = strCampoInvalido & "Naturalid_pf,"
            If strCampoInvalido = "" Then
            Else
                Throw New ExceptionValoresInvalidos("", strCampoInvalido)
            End If

        Catch
            Throw
        End Try

    End Sub

#End Region

End Class
