''' <summary>
''' Base entity for the TabIRRFDesconto table, keyed by DataInicioVig_IRDesc.
''' </summary>
Public MustInherit Class _TabIRRFDesconto
    Inherits SqlClientEntity

    ''' <summary>
    ''' One field slot per column. Each column property passes its slot to GetField together with
    ''' the matching ColumnNames constant.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on first read of Where and then reused, so every caller of this entity shares one
    ''' WhereClause and its cached conditions.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' QuerySource names the table for LoadAll, LoadByPrimaryKey and the generated INSERT, UPDATE
    ''' and DELETE text.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "TabIRRFDesconto"
    End Sub

    ''' <summary>
    ''' Adds an empty row and copies nothing into it. The overload that takes a TabIRRFDescontoInfo
    ''' adds the row and fills every column.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Gives one condition property per column. Each one caches its WhereParameter the first time
    ''' it is read, so later reads return and change that same condition instead of adding a second
    ''' one to the query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Every read of one of these properties builds a new Equal condition for its column,
        ''' registers it with the entity's query under QuerySource, and returns it. Reading the same
        ''' property twice leaves two conditions in the query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property DataInicioVig_IRDesc() As WhereParameter
                Get
                    ' The condition pairs the column name with a fresh parameter from Parameters,
                    ' whose name is that column name with "@" in front.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioVig_IRDesc, Parameters.DataInicioVig_IRDesc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDedDependente_IRDesc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDedDependente_IRDesc, Parameters.ValorDedDependente_IRDesc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PercDescSimplificado_IRDesc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PercDescSimplificado_IRDesc, Parameters.PercDescSimplificado_IRDesc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_IRDesc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_IRDesc, Parameters.UsrAlt_IRDesc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_IRDesc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_IRDesc, Parameters.DataAlt_IRDesc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Reads the tear-off only while the cache field is Nothing. After the first read, the
        ''' query already holds the condition, and later reads just return it.
        ''' </summary>
        Public ReadOnly Property DataInicioVig_IRDesc() As WhereParameter
            Get
                If _DataInicioVig_IRDesc_W Is Nothing Then
                    _DataInicioVig_IRDesc_W = TearOff.DataInicioVig_IRDesc
                End If
                Return _DataInicioVig_IRDesc_W
            End Get
        End Property

        Public ReadOnly Property ValorDedDependente_IRDesc() As WhereParameter
            Get
                If _ValorDedDependente_IRDesc_W Is Nothing Then
                    _ValorDedDependente_IRDesc_W = TearOff.ValorDedDependente_IRDesc
                End If
                Return _ValorDedDependente_IRDesc_W
            End Get
        End Property

        Public ReadOnly Property PercDescSimplificado_IRDesc() As WhereParameter
            Get
                If _PercDescSimplificado_IRDesc_W Is Nothing Then
                    _PercDescSimplificado_IRDesc_W = TearOff.PercDescSimplificado_IRDesc
                End If
                Return _PercDescSimplificado_IRDesc_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_IRDesc() As WhereParameter
            Get
                If _UsrAlt_IRDesc_W Is Nothing Then
                    _UsrAlt_IRDesc_W = TearOff.UsrAlt_IRDesc
                End If
                Return _UsrAlt_IRDesc_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_IRDesc() As WhereParameter
            Get
                If _DataAlt_IRDesc_W Is Nothing Then
                    _DataAlt_IRDesc_W = TearOff.DataAlt_IRDesc
                End If
                Return _DataAlt_IRDesc_W
            End Get
        End Property

        ''' <summary>
        ''' Each field is Nothing until its property is first read, and it becomes Nothing again
        ''' after WhereClauseReset.
        ''' </summary>
        Private _DataInicioVig_IRDesc_W As WhereParameter = Nothing
        Private _ValorDedDependente_IRDesc_W As WhereParameter = Nothing
        Private _PercDescSimplificado_IRDesc_W As WhereParameter = Nothing
        Private _UsrAlt_IRDesc_W As WhereParameter = Nothing
        Private _DataAlt_IRDesc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the five cached conditions and flushes the query's where parameters in one step.
        ''' If only the cache were cleared, the old conditions would stay in the query, and the next
        ''' reads would add new conditions next to them.
        ''' </summary>
        Public Sub WhereClauseReset()
            _DataInicioVig_IRDesc_W = Nothing
            _ValorDedDependente_IRDesc_W = Nothing
            _PercDescSimplificado_IRDesc_W = Nothing
            _UsrAlt_IRDesc_W = Nothing
            _DataAlt_IRDesc_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the tear-off once per WhereClause and hands it a reference back to this clause,
        ''' so its conditions reach the same entity's query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Loads every row of the table. Only the SQL text is passed, because the statement has no
    ''' parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' The key value goes into a parameter list. CriaDeclaracaoParametros turns that list into
    ''' declaration text placed ahead of the SELECT, so the clause from GetWherePrimaryKey can refer
    ''' to the parameter by name. LoadFromSql receives the same list to supply the value.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal DataInicioVig_IRDesc As DateTime) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        ' VB names are case-insensitive, so the local variable parameters hides the nested
        ' Parameters class here. The class must therefore be reached through
        ' _TabIRRFDesconto.Parameters.
        parameters.Add(_TabIRRFDesconto.Parameters.DataInicioVig_IRDesc, DataInicioVig_IRDesc)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As TabIRRFDescontoColumnNames = Nothing
    ''' <summary>
    ''' ColumnNames holds only constants and is hidden from COM. This method returns one lazily
    ''' created instance whose properties give COM clients the same names.
    ''' </summary>
    Public Function ColumnNamesCOM() As TabIRRFDescontoColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New TabIRRFDescontoColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' The typed properties read and write the current row of the loaded recordset, finding the
    ''' field through its slot in fields and its column name.
    ''' </summary>
    Public Overridable Property DataInicioVig_IRDesc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataInicioVig_IRDesc, ColumnNames.DataInicioVig_IRDesc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataInicioVig_IRDesc, ColumnNames.DataInicioVig_IRDesc), Value)
        End Set
    End Property

    Public Overridable Property ValorDedDependente_IRDesc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorDedDependente_IRDesc, ColumnNames.ValorDedDependente_IRDesc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorDedDependente_IRDesc, ColumnNames.ValorDedDependente_IRDesc), Value)
        End Set
    End Property

    Public Overridable Property PercDescSimplificado_IRDesc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._PercDescSimplificado_IRDesc, ColumnNames.PercDescSimplificado_IRDesc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._PercDescSimplificado_IRDesc, ColumnNames.PercDescSimplificado_IRDesc), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_IRDesc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrAlt_IRDesc, ColumnNames.UsrAlt_IRDesc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrAlt_IRDesc, ColumnNames.UsrAlt_IRDesc), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_IRDesc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataAlt_IRDesc, ColumnNames.DataAlt_IRDesc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataAlt_IRDesc, ColumnNames.DataAlt_IRDesc), Value)
        End Set
    End Property

    ''' <summary>
    ''' The text properties map an empty string to a database null in both directions. Other text is
    ''' converted by the matching SetXAsString call and then stored through the typed property.
    ''' </summary>
    Public Overridable Property s_DataInicioVig_IRDesc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataInicioVig_IRDesc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataInicioVig_IRDesc, ColumnNames.DataInicioVig_IRDesc))
            End If
        End Get
        Set(ByVal Value As String)
            ' For example, assigning "" stores null. Reading the property back then returns
            ' String.Empty rather than calling the converter.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataInicioVig_IRDesc)
            Else
                Me.DataInicioVig_IRDesc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDedDependente_IRDesc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorDedDependente_IRDesc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorDedDependente_IRDesc, ColumnNames.ValorDedDependente_IRDesc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorDedDependente_IRDesc)
            Else
                Me.ValorDedDependente_IRDesc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercDescSimplificado_IRDesc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PercDescSimplificado_IRDesc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._PercDescSimplificado_IRDesc, ColumnNames.PercDescSimplificado_IRDesc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PercDescSimplificado_IRDesc)
            Else
                Me.PercDescSimplificado_IRDesc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same rule holds for this text column: an empty string is never stored as text. Assigning
    ''' "" makes the column null, and a null column reads back as "".
    ''' </summary>
    Public Overridable Property s_UsrAlt_IRDesc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_IRDesc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrAlt_IRDesc, ColumnNames.UsrAlt_IRDesc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_IRDesc)
            Else
                Me.UsrAlt_IRDesc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_IRDesc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_IRDesc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataAlt_IRDesc, ColumnNames.DataAlt_IRDesc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_IRDesc)
            Else
                Me.DataAlt_IRDesc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Built lazily with this entity as its owner, so its conditions go into this entity's query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each read of a property here builds a new parameter object. Every name is "@" followed by
    ''' the column name, and GetInsertCommand strips the "@" to get the column name back. A
    ''' parameter name that differs from its column would therefore produce a wrong INSERT column
    ''' list.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property DataInicioVig_IRDesc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicioVig_IRDesc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDedDependente_IRDesc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDedDependente_IRDesc", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PercDescSimplificado_IRDesc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercDescSimplificado_IRDesc", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_IRDesc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_IRDesc", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_IRDesc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_IRDesc", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible instance wrapper. Each property returns the matching ColumnNames constant.
    ''' </summary>
    <ComClass()> _
    Public Class TabIRRFDescontoColumnNames

        Public ReadOnly Property DataInicioVig_IRDesc As String
            Get
                Return ColumnNames.DataInicioVig_IRDesc
            End Get
        End Property

        Public ReadOnly Property ValorDedDependente_IRDesc As String
            Get
                Return ColumnNames.ValorDedDependente_IRDesc
            End Get
        End Property

        Public ReadOnly Property PercDescSimplificado_IRDesc As String
            Get
                Return ColumnNames.PercDescSimplificado_IRDesc
            End Get
        End Property

        Public ReadOnly Property UsrAlt_IRDesc As String
            Get
                Return ColumnNames.UsrAlt_IRDesc
            End Get
        End Property

        Public ReadOnly Property DataAlt_IRDesc As String
            Get
                Return ColumnNames.DataAlt_IRDesc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the column names used as keys for the fields, the where conditions, the
    ''' null checks and the primary key.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const DataInicioVig_IRDesc As String = "DataInicioVig_IRDesc"
        Public Const ValorDedDependente_IRDesc As String = "ValorDedDependente_IRDesc"
        Public Const PercDescSimplificado_IRDesc As String = "PercDescSimplificado_IRDesc"
        Public Const UsrAlt_IRDesc As String = "UsrAlt_IRDesc"
        Public Const DataAlt_IRDesc As String = "DataAlt_IRDesc"
    End Class

    ''' <summary>
    ''' The slots start as Nothing. GetField receives each slot together with its column name
    ''' whenever a column property is read or written.
    ''' </summary>
    Private Class MyFields
        Public _DataInicioVig_IRDesc As UAUADODB.Field
        Public _ValorDedDependente_IRDesc As UAUADODB.Field
        Public _PercDescSimplificado_IRDesc As UAUADODB.Field
        Public _UsrAlt_IRDesc As UAUADODB.Field
        Public _DataAlt_IRDesc As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds the column list and the placeholder list from the parameters that CreateParameters
    ''' appends, then drops the trailing comma of each with ToString(0, Length - 1). The lists are
    ''' never empty, because five parameters are always appended. The result is INSERT INTO
    ''' [TabIRRFDesconto]
    ''' ([DataInicioVig_IRDesc],[ValorDedDependente_IRDesc],[PercDescSimplificado_IRDesc],[UsrAlt_IRDesc],[DataAlt_IRDesc])
    ''' VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same five parameters in the same order as the insert. GetSQLUpdate builds the
    ''' UPDATE text from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended. Its declaration is written ahead of the DELETE so the
    ''' clause from GetWherePrimaryKey can refer to it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.DataInicioVig_IRDesc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The ? placeholders are positional, so this order sets both the INSERT column order and the
    ''' order in which values bind. Reordering these lines keeps the columns and the values matched,
    ''' because both lists are built from this one collection.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.DataInicioVig_IRDesc)
        cmd.Parameters.Append(Parameters.ValorDedDependente_IRDesc)
        cmd.Parameters.Append(Parameters.PercDescSimplificado_IRDesc)
        cmd.Parameters.Append(Parameters.UsrAlt_IRDesc)
        cmd.Parameters.Append(Parameters.DataAlt_IRDesc)
    End Sub

    ''' <summary>
    ''' The key has one column. The literal must stay equal to ColumnNames.DataInicioVig_IRDesc,
    ''' since it names the column used for the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"DataInicioVig_IRDesc"}
    End Function

    ''' <summary>
    ''' Always appends a new row without searching for an existing row with the same key. Calling it
    ''' twice with one key therefore leaves two local rows with that key.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTabIRRFDescontoInfo As TabIRRFDescontoInfo)
        MyBase.AddNew()
        ' Each column is checked on the source object first. A null there is written as null
        ' instead of being read through the typed property and stored as a value.
        If objTabIRRFDescontoInfo.IsColumnNull(ColumnNames.DataInicioVig_IRDesc) Then
            Me.SetColumnNull(ColumnNames.DataInicioVig_IRDesc)
        Else
            Me.DataInicioVig_IRDesc = objTabIRRFDescontoInfo.DataInicioVig_IRDesc
        End If
        If objTabIRRFDescontoInfo.IsColumnNull(ColumnNames.ValorDedDependente_IRDesc) Then
            Me.SetColumnNull(ColumnNames.ValorDedDependente_IRDesc)
        Else
            Me.ValorDedDependente_IRDesc = objTabIRRFDescontoInfo.ValorDedDependente_IRDesc
        End If
        If objTabIRRFDescontoInfo.IsColumnNull(ColumnNames.PercDescSimplificado_IRDesc) Then
            Me.SetColumnNull(ColumnNames.PercDescSimplificado_IRDesc)
        Else
            Me.PercDescSimplificado_IRDesc = objTabIRRFDescontoInfo.PercDescSimplificado_IRDesc
        End If
        If objTabIRRFDescontoInfo.IsColumnNull(ColumnNames.UsrAlt_IRDesc) Then
            Me.SetColumnNull(ColumnNames.UsrAlt_IRDesc)
        Else
            Me.UsrAlt_IRDesc = objTabIRRFDescontoInfo.UsrAlt_IRDesc
        End If
        If objTabIRRFDescontoInfo.IsColumnNull(ColumnNames.DataAlt_IRDesc) Then
            Me.SetColumnNull(ColumnNames.DataAlt_IRDesc)
        Else
            Me.DataAlt_IRDesc = objTabIRRFDescontoInfo.DataAlt_IRDesc
        End If
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the base; nothing is checked in this method.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objTabIRRFDescontoInfo As TabIRRFDescontoInfo)
        MyBase.Insert(objTabIRRFDescontoInfo)
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the base for the update, with no local checks.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objTabIRRFDescontoInfo As TabIRRFDescontoInfo)
        MyBase.Alter(objTabIRRFDescontoInfo)
    End Sub

    ''' <summary>
    ''' Deletes through the base only. The loaded local rows are not searched or changed here.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objTabIRRFDescontoInfo As TabIRRFDescontoInfo)
        MyBase.Delete(objTabIRRFDescontoInfo)
    End Sub

    ''' <summary>
    ''' Fields are copied only when rows are loaded and the cursor is not at EOF. Any other time,
    ''' the returned object keeps its defaults.
    ''' </summary>
    Public Function GetInfoData() As TabIRRFDescontoInfo
        Dim objTabIRRFDescontoInfo As TabIRRFDescontoInfo = New TabIRRFDescontoInfo
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' A null column is skipped, so the matching property of the info object is never
            ' assigned. For example, a row whose UsrAlt_IRDesc is null returns an info object
            ' whose UsrAlt_IRDesc still holds its initial value.
            If Not Me.IsColumnNull(ColumnNames.DataInicioVig_IRDesc) Then objTabIRRFDescontoInfo.DataInicioVig_IRDesc = Me.DataInicioVig_IRDesc
            If Not Me.IsColumnNull(ColumnNames.ValorDedDependente_IRDesc) Then objTabIRRFDescontoInfo.ValorDedDependente_IRDesc = Me.ValorDedDependente_IRDesc
            If Not Me.IsColumnNull(ColumnNames.PercDescSimplificado_IRDesc) Then objTabIRRFDescontoInfo.PercDescSimplificado_IRDesc = Me.PercDescSimplificado_IRDesc
            If Not Me.IsColumnNull(ColumnNames.UsrAlt_IRDesc) Then objTabIRRFDescontoInfo.UsrAlt_IRDesc = Me.UsrAlt_IRDesc
            If Not Me.IsColumnNull(ColumnNames.DataAlt_IRDesc) Then objTabIRRFDescontoInfo.DataAlt_IRDesc = Me.DataAlt_IRDesc
        End If
        Return objTabIRRFDescontoInfo
    End Function

End Class
