' Part of an abstract entity class over one table of items. The s_ properties wrap typed column
' values as text, and an empty string stands for a database NULL in both directions. Insert and
' update commands are built from a fixed list of 31 ADO parameters appended by CreateParameters,
' and delete commands from the four key parameters. Where, Aggregate and Joins create their helper
' objects on first use and return the same object afterwards. Item moves the cursor to a row, and
' the private validators throw when required fields are Nothing.
#Region "Imports"

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text

#End Region

Partial Public MustInherit Class _ItensPatLoc
    Inherits SqlClientEntity

#Region "Properties"

    ''' <summary>
    ''' Every s_ property follows this pattern. A NULL column reads as String.Empty, and any other
    ''' value is turned into text by the Get…AsString helper that matches the column type. Writing
    ''' does the reverse through the matching Set…AsString helper.
    ''' </summary>
    Public Overridable Property s_UsrAlt_ItensLoc() As String
        Get
            ' The null test runs first, so the conversion helper is only called when the column
            ' holds a value.
            If Me.IsColumnNull("UsrAlt_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_ItensLoc, "UsrAlt_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The VB = operator treats Nothing as equal to String.Empty, so assigning either one
            ' nulls the column. This means an empty string can never be stored as a non-null value
            ' through these properties.
            If String.Empty = Value Then
                Me.SetColumnNull("UsrAlt_ItensLoc")
            Else
                ' The text goes through SetStringAsString before it reaches the typed
                ' UsrAlt_ItensLoc property, which is what the insert and update parameters carry.
                Me.UsrAlt_ItensLoc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_ItensLoc() As String
        Get
            If Me.IsColumnNull("DataAlt_ItensLoc") Then
                Return String.Empty
            Else
                ' Date columns are shown in whatever text form GetDateTimeAsString produces. Text
                ' written back must be in a form that SetDateTimeAsString accepts.
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_ItensLoc, "DataAlt_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataAlt_ItensLoc")
            Else
                ' Only non-empty text reaches the date conversion. Empty text has already taken
                ' the SetColumnNull branch above.
                Me.DataAlt_ItensLoc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrEntr_ItensLoc() As String
        Get
            If Me.IsColumnNull("UsrEntr_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrEntr_ItensLoc, "UsrEntr_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrEntr_ItensLoc")
            Else
                Me.UsrEntr_ItensLoc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrDev_ItensLoc() As String
        Get
            If Me.IsColumnNull("UsrDev_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrDev_ItensLoc, "UsrDev_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrDev_ItensLoc")
            Else
                Me.UsrDev_ItensLoc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataEntr_ItensLoc() As String
        Get
            If Me.IsColumnNull("DataEntr_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataEntr_ItensLoc, "DataEntr_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataEntr_ItensLoc")
            Else
                Me.DataEntr_ItensLoc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataDev_ItensLoc() As String
        Get
            If Me.IsColumnNull("DataDev_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataDev_ItensLoc, "DataDev_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataDev_ItensLoc")
            Else
                Me.DataDev_ItensLoc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_ItensLoc() As String
        Get
            If Me.IsColumnNull("Obs_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Obs_ItensLoc, "Obs_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Obs_ItensLoc")
            Else
                Me.Obs_ItensLoc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_ItensLoc() As String
        Get
            If Me.IsColumnNull("Anexos_ItensLoc") Then
                Return String.Empty
            Else
                ' This column goes through the byte helpers, GetByteAsString and SetByteAsString,
                ' not the string helpers used by the other text columns.
                Return Me.GetByteAsString(Me.GetField(fields.Anexos_ItensLoc, "Anexos_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Anexos_ItensLoc")
            Else
                Me.Anexos_ItensLoc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrReceb_ItensLoc() As String
        Get
            If Me.IsColumnNull("UsrReceb_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrReceb_ItensLoc, "UsrReceb_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrReceb_ItensLoc")
            Else
                Me.UsrReceb_ItensLoc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataReceb_ItensLoc() As String
        Get
            If Me.IsColumnNull("DataReceb_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataReceb_ItensLoc, "DataReceb_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataReceb_ItensLoc")
            Else
                Me.DataReceb_ItensLoc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCadReceb_ItensLoc() As String
        Get
            If Me.IsColumnNull("DataCadReceb_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataCadReceb_ItensLoc, "DataCadReceb_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCadReceb_ItensLoc")
            Else
                Me.DataCadReceb_ItensLoc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObsReceb_ItensLoc() As String
        Get
            If Me.IsColumnNull("ObsReceb_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.ObsReceb_ItensLoc, "ObsReceb_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ObsReceb_ItensLoc")
            Else
                Me.ObsReceb_ItensLoc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObsDev_ItensLoc() As String
        Get
            If Me.IsColumnNull("ObsDev_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.ObsDev_ItensLoc, "ObsDev_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ObsDev_ItensLoc")
            Else
                Me.ObsDev_ItensLoc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodRespEq_ItensLoc() As String
        Get
            If Me.IsColumnNull("CodRespEq_ItensLoc") Then
                Return String.Empty
            Else
                ' This is an integer column. Its text comes from GetIntegerAsString and goes back
                ' through SetIntegerAsString.
                Return Me.GetIntegerAsString(Me.GetField(fields.CodRespEq_ItensLoc, "CodRespEq_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodRespEq_ItensLoc")
            Else
                Me.CodRespEq_ItensLoc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRespEq_ItensLoc() As String
        Get
            If Me.IsColumnNull("DataRespEq_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataRespEq_ItensLoc, "DataRespEq_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataRespEq_ItensLoc")
            Else
                Me.DataRespEq_ItensLoc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodLocArm_ItensLoc() As String
        Get
            If Me.IsColumnNull("CodLocArm_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CodLocArm_ItensLoc, "CodLocArm_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodLocArm_ItensLoc")
            Else
                Me.CodLocArm_ItensLoc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeTempoLoc_ItensLoc() As String
        Get
            If Me.IsColumnNull("QtdeTempoLoc_ItensLoc") Then
                Return String.Empty
            Else
                ' Numeric columns such as this one use the double helpers, so any formatting of
                ' the number is decided by GetDoubleAsString and SetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(fields.QtdeTempoLoc_ItensLoc, "QtdeTempoLoc_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QtdeTempoLoc_ItensLoc")
            Else
                Me.QtdeTempoLoc_ItensLoc = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PrecoLocImprodutivo_Pat() As String
        Get
            If Me.IsColumnNull("PrecoLocImprodutivo_Pat") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PrecoLocImprodutivo_Pat, "PrecoLocImprodutivo_Pat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PrecoLocImprodutivo_Pat")
            Else
                Me.PrecoLocImprodutivo_Pat = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorAcresc_ItensLoc() As String
        Get
            If Me.IsColumnNull("ValorAcresc_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorAcresc_ItensLoc, "ValorAcresc_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorAcresc_ItensLoc")
            Else
                Me.ValorAcresc_ItensLoc = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDesc_ItensLoc() As String
        Get
            If Me.IsColumnNull("ValorDesc_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorDesc_ItensLoc, "ValorDesc_ItensLoc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorDesc_ItensLoc")
            Else
                Me.ValorDesc_ItensLoc = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property has no setter, so the text wrapper cannot change the column. CreateParameters
    ''' still appends its parameter, so inserts and updates send whatever the typed property holds.
    ''' </summary>
    Public Overridable ReadOnly Property s_ValorTotal_ItensLoc() As String
        Get
            If Me.IsColumnNull("ValorTotal_ItensLoc") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorTotal_ItensLoc, "ValorTotal_ItensLoc"))
            End If
        End Get
    End Property

#End Region

#Region "Query Properties"

    ''' <summary>
    ''' The WhereClause is built against this entity on first access and cached in _whereClause.
    ''' Every later access returns that same instance.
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
    ''' This works the same way as Where: one AggregateClause per entity, created lazily and then
    ''' reused.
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

#Region "IPersistence Implementation"

    ''' <summary>
    ''' The INSERT lists every column that CreateParameters appended, each with a positional ?
    ''' placeholder. The placeholders are bound by position, so the column order must match the
    ''' parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim fields_ As New StringBuilder
        Dim values_ As New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' Both builders get one entry per parameter, in the same order. For example, parameters @A
        ' and @B give "[A],[B]," and "?,?,".
        For Each p As Parameter In cmd.Parameters
            fields_.Append("[")
            ' Replace removes every @ in the name, not only a leading one. The column name is then
            ' wrapped in brackets.
            fields_.Append(p.Name.Replace("@", ""))
            fields_.Append("],")

            values_.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma, so "[A],[B]," becomes "[A],[B]".
        ' CreateParameters always appends 31 parameters, so neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields_.ToString(0, fields_.Length - 1), values_.ToString(0, values_.Length - 1))
        Return cmd
    End Function


    ''' <summary>
    ''' This uses the same parameter list as the insert. The statement text is built by GetSQLUpdate
    ''' from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function


    ''' <summary>
    ''' Only the four key parameters are bound, because the DELETE needs nothing but the primary key
    ''' to find the row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim where_ As New StringBuilder
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The four appends must come before CriaDeclaracaoParametros, which is passed this command
        ' to build the leading part of the text.
        cmd.Parameters.Append(Parameters.EmpLoc_ItensLoc)
        cmd.Parameters.Append(Parameters.ObraLoc_ItensLoc)
        cmd.Parameters.Append(Parameters.CodLoc_ItensLoc)
        cmd.Parameters.Append(Parameters.NumPat_ItensLoc)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The DELETE statement is appended after the declaration text, and its condition comes
        ' from GetWherePrimaryKey.
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

        Return cmd
    End Function


    ''' <summary>
    ''' The append order decides both the column order and the placeholder order in
    ''' GetInsertCommand. The first four entries are the same key parameters that GetDeleteCommand
    ''' appends.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.EmpLoc_ItensLoc)
        cmd.Parameters.Append(Parameters.ObraLoc_ItensLoc)
        cmd.Parameters.Append(Parameters.CodLoc_ItensLoc)
        cmd.Parameters.Append(Parameters.NumPat_ItensLoc)
        cmd.Parameters.Append(Parameters.CodIns_ItensLoc)
        cmd.Parameters.Append(Parameters.NumSolic_ItensLoc)
        cmd.Parameters.Append(Parameters.PrecoLoc_ItensLoc)
        cmd.Parameters.Append(Parameters.DataIni_ItensLoc)
        cmd.Parameters.Append(Parameters.DataFim_ItensLoc)
        cmd.Parameters.Append(Parameters.Status_ItensLoc)
        cmd.Parameters.Append(Parameters.UsrAlt_ItensLoc)
        cmd.Parameters.Append(Parameters.DataAlt_ItensLoc)
        cmd.Parameters.Append(Parameters.UsrEntr_ItensLoc)
        cmd.Parameters.Append(Parameters.UsrDev_ItensLoc)
        cmd.Parameters.Append(Parameters.DataEntr_ItensLoc)
        cmd.Parameters.Append(Parameters.DataDev_ItensLoc)
        cmd.Parameters.Append(Parameters.Obs_ItensLoc)
        cmd.Parameters.Append(Parameters.Anexos_ItensLoc)
        cmd.Parameters.Append(Parameters.UsrReceb_ItensLoc)
        cmd.Parameters.Append(Parameters.DataReceb_ItensLoc)
        cmd.Parameters.Append(Parameters.DataCadReceb_ItensLoc)
        cmd.Parameters.Append(Parameters.ObsReceb_ItensLoc)
        cmd.Parameters.Append(Parameters.ObsDev_ItensLoc)
        cmd.Parameters.Append(Parameters.CodRespEq_ItensLoc)
        cmd.Parameters.Append(Parameters.DataRespEq_ItensLoc)
        cmd.Parameters.Append(Parameters.CodLocArm_ItensLoc)
        cmd.Parameters.Append(Parameters.QtdeTempoLoc_ItensLoc)
        cmd.Parameters.Append(Parameters.PrecoLocImprodutivo_Pat)
        cmd.Parameters.Append(Parameters.ValorAcresc_ItensLoc)
        cmd.Parameters.Append(Parameters.ValorDesc_ItensLoc)
        cmd.Parameters.Append(Parameters.ValorTotal_ItensLoc)
    End Sub

    ''' <summary>
    ''' These are the same four columns as the delete command's key parameters, listed in
    ''' alphabetical order rather than in parameter order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New [String]() {"CodLoc_ItensLoc", "EmpLoc_ItensLoc", "NumPat_ItensLoc", "ObraLoc_ItensLoc"}
    End Function

#End Region

    ''' <summary>
    ''' Positions the cursor by stepping forward from the first row, so the cost grows with
    ''' Index. An Index of zero or below goes to the first row. An Index at or past RowCount is
    ''' not rejected; the cursor is advanced once per row after the first instead.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' When RowCount is 0, this branch runs for any Index of 0 or more. The loop bound becomes
        ' -2, so only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount = 5, this calls MoveNext four times from the first row, as far
            ' as the largest valid Index of 4.
            For i As Integer = 0 To CInt(Me.RowCount - 2)
                Me.MoveNext()
            Next
        Else
            ' Zero and negative indexes both go to the first row without any MoveNext call.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' For example, Index = 2 runs MoveNext twice (i = 0 and 1) after Rewind, which
                ' leaves the cursor on the third row.
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The NotNull check is the only validation performed. The bare Throw passes its exception on
    ''' unchanged, stack trace included.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensPatLocInfo As ItensPatLocInfo)
        Try
            ValidaDadosNotNull(objItensPatLocInfo)
        Catch
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal CodLoc_ItensLoc As Int32, ByVal EmpLoc_ItensLoc As Int16, ByVal NumPat_ItensLoc As Int32, ByVal ObraLoc_ItensLoc As String)
    End Sub

    ''' <summary>
    ''' Names of missing fields are gathered first, so a single exception reports every failure
    ''' rather than only the first one.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensPatLocInfo As ItensPatLocInfo)
        Dim NotaInvalidos As String = ""
        Try
            ' Only ObraLoc_ItensLoc and CodIns_ItensLoc are checked. If objItensPatLocInfo itself
            ' is Nothing, this access raises a NullReferenceException, which the Catch rethrows.
            If objItensPatLocInfo.ObraLoc_ItensLoc Is Nothing Then
                NotaInvalidos &= "ObraLoc_ItensLoc,"
            End If
            If objItensPatLocInfo.CodIns_ItensLoc Is Nothing Then
                NotaInvalidos &= "CodIns_ItensLoc,"
            End If

            ' Each name keeps its trailing comma, so with both fields missing the list is
            ' "ObraLoc_ItensLoc,CodIns_ItensLoc,".
            If NotaInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", NotaInvalidos)
            End If
        Catch
            Throw
        End Try
    End Sub

#Region "Query Logic"

#End Region

#Region "Relationship Properties"

    ''' <summary>
    ''' The proxy is created once per entity. It is registered with the query only at creation, so
    ''' the query and callers share the same JoinsProxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                ' SetJoins runs only inside the Nothing check, so later calls to Joins never
                ' register a second proxy.
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

End Class
