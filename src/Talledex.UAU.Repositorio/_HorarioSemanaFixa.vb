' Maps rows of the HorarioSemanaFixa table onto a recordset-style entity. Typed and string-form
' properties read and write the current row's fields. The insert, update and delete commands are
' built from one shared parameter list, in which Num_HorSF is the identity read back through
' SCOPE_IDENTITY and Dia_HorSF with NumHorTr_HorSF forms the composite key. The Where, Aggregate
' and Joins helpers lazily build conditions and register them on the base entity's Query, with
' per-column caches so repeated reads reuse one condition. The methods that take a
' HorarioSemanaFixaInfo validate the required fields, call the base persistence methods and keep
' the locally loaded rows in step, and GetInfoData copies the current row back out. Navigation is
' cursor based, so Item, FindByPrimaryKey and the delete path all move the shared current row.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Every SQL string built here takes its table name from QuerySource, which the constructor sets
''' once, so all statements target the same table.
''' </summary>
Public MustInherit Class _HorarioSemanaFixa
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is used by LoadAll, LoadByPrimaryKey, the insert and delete commands and the
        ' where-parameter registration, so changing it here retargets all of them at once.
        Me.QuerySource = "HorarioSemanaFixa"
    End Sub

    ''' <summary>
    ''' The parameterless form only adds a blank row through the base. The overload that takes an
    ''' info also validates it and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing

        ' The parameter list is passed as Nothing because this statement has no placeholders to
        ' bind.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' The key values are put into a ListDictionary keyed by the ADO parameter objects.
    ''' CriaDeclaracaoParametros turns that list into text placed before the SELECT, and
    ''' GetWherePrimaryKey supplies the condition text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Dia_HorSF As Byte, ByVal NumHorTr_HorSF As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary
        Dim wheres As String = ""

        ' NumHorTr_HorSF is added before Dia_HorSF, which is the same order GetDeleteCommand
        ' appends them in.
        parameters.Add(_HorarioSemanaFixa.Parameters.NumHorTr_HorSF, NumHorTr_HorSF)
        parameters.Add(_HorarioSemanaFixa.Parameters.Dia_HorSF, Dia_HorSF)

        Dim sqlstr As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wheres is still empty at this point, so this line only builds the statement up to WHERE.
        ' The condition is appended on the return line, after GetWherePrimaryKey has filled
        ' wheres.
        sqlstr += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + wheres

        wheres = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlstr + wheres, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Creates the COM-visible column-name object on the first call and returns that same instance
    ''' afterwards. ColumnNames itself holds only constants and is hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As _HorarioSemanaFixa.HorarioSemanaFixaColumnNames
        If wc Is Nothing Then
            wc = New _HorarioSemanaFixa.HorarioSemanaFixaColumnNames()
        End If
        Return wc
    End Function

    ''' <summary>
    ''' Each typed property reads or writes the current row's field through GetField, which receives
    ''' both the MyFields slot and the column name. Num_HorSF is the identity column, so
    ''' GetInsertCommand never sends it as an input value.
    ''' </summary>
    Public Overridable Property Num_HorSF As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_HorSF, ColumnNames.Num_HorSF))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_HorSF, ColumnNames.Num_HorSF), Value)
        End Set
    End Property

    Public Overridable Property NumHorTr_HorSF As Integer
        Get
            ' This column is one half of the composite key and is listed second in
            ' GetPrimaryKeyFields.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumHorTr_HorSF, ColumnNames.NumHorTr_HorSF))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumHorTr_HorSF, ColumnNames.NumHorTr_HorSF), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt type declared for this column in Parameters, so values run from 0
    ''' to 255. It is the first field of the composite key.
    ''' </summary>
    Public Overridable Property Dia_HorSF As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Dia_HorSF, ColumnNames.Dia_HorSF))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Dia_HorSF, ColumnNames.Dia_HorSF), Value)
        End Set
    End Property

    Public Overridable Property TipoDia_HorSF As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.TipoDia_HorSF, ColumnNames.TipoDia_HorSF))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.TipoDia_HorSF, ColumnNames.TipoDia_HorSF), Value)
        End Set
    End Property

    Public Overridable Property NumJorTr_HorSF As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumJorTr_HorSF, ColumnNames.NumJorTr_HorSF))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumJorTr_HorSF, ColumnNames.NumJorTr_HorSF), Value)
        End Set
    End Property

    ''' <summary>
    ''' Its parameter in Parameters is a VarChar of size 8. ValidaDadosNotNull rejects an info whose
    ''' value here is Nothing.
    ''' </summary>
    Public Overridable Property UsrAlt_HorSF As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_HorSF, ColumnNames.UsrAlt_HorSF))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_HorSF, ColumnNames.UsrAlt_HorSF), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull also checks this value before AddNew, Insert or Alter proceed.
    ''' </summary>
    Public Overridable Property DataAlt_HorSF As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_HorSF, ColumnNames.DataAlt_HorSF))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_HorSF, ColumnNames.DataAlt_HorSF), Value)
        End Set
    End Property


    ''' <summary>
    ''' The string-form properties map database null to String.Empty and back. Reading a null column
    ''' gives an empty string. Assigning an empty string, or Nothing, sets the column to null,
    ''' because VB string equality treats Nothing as equal to an empty string.
    ''' </summary>
    Public Overridable Property s_Num_HorSF As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_HorSF) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_HorSF, ColumnNames.Num_HorSF))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_HorSF)
            Else
                ' Any other text is converted by SetIntegerAsString and then stored through the
                ' typed Num_HorSF setter, so both routes write the same field.
                Num_HorSF = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumHorTr_HorSF As String
        Get
            If Me.IsColumnNull(ColumnNames.NumHorTr_HorSF) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHorTr_HorSF, ColumnNames.NumHorTr_HorSF))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumHorTr_HorSF)
            Else
                NumHorTr_HorSF = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For example, assigning "" to s_Dia_HorSF nulls Dia_HorSF, while assigning "5" goes through
    ''' SetByteAsString and then the Byte setter.
    ''' </summary>
    Public Overridable Property s_Dia_HorSF As String
        Get
            If Me.IsColumnNull(ColumnNames.Dia_HorSF) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Dia_HorSF, ColumnNames.Dia_HorSF))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Dia_HorSF)
            Else
                Dia_HorSF = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoDia_HorSF As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoDia_HorSF) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TipoDia_HorSF, ColumnNames.TipoDia_HorSF))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoDia_HorSF)
            Else
                TipoDia_HorSF = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumJorTr_HorSF As String
        Get
            If Me.IsColumnNull(ColumnNames.NumJorTr_HorSF) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJorTr_HorSF, ColumnNames.NumJorTr_HorSF))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumJorTr_HorSF)
            Else
                NumJorTr_HorSF = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because an empty string is treated as null here, this property cannot store an empty string
    ''' in UsrAlt_HorSF. Reading a null back also gives an empty string, so the two cases look the
    ''' same through this property.
    ''' </summary>
    Public Overridable Property s_UsrAlt_HorSF As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_HorSF) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_HorSF, ColumnNames.UsrAlt_HorSF))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_HorSF)
            Else
                UsrAlt_HorSF = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted by SetDateTimeAsString, so the accepted date formats are decided
    ''' there, not in this property.
    ''' </summary>
    Public Overridable Property s_DataAlt_HorSF As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_HorSF) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_HorSF, ColumnNames.DataAlt_HorSF))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_HorSF)
            Else
                DataAlt_HorSF = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created once per entity and kept. WhereClauseReset clears its cached conditions and the
    ''' query's where list without discarding this object.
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
    ''' Created once per entity and kept. AggregateClauseReset clears its caches and the query's
    ''' aggregate list while the object itself stays.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds an INSERT with positional ? markers, followed by a trailing SELECT ? =
    ''' SCOPE_IDENTITY() that returns the new identity through the Num_HorSF output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strCols As Text.StringBuilder = New Text.StringBuilder
        Dim strParam As Text.StringBuilder = New Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters appends Num_HorSF last. Because ? markers bind by position, that places
        ' it on the final ?, the one inside the SELECT.
        Me.CreateParameters(cmd)

        Dim param As UAUADODB.Parameter
        For Each param In cmd.Parameters
            ' Num_HorSF is skipped because the database generates it. Each of the other six
            ' parameters adds one bracketed column name and one ? marker.
            If param.Name <> Parameters.Num_HorSF.Name Then
                strCols.Append("[")
                ' The parameter names are created with a leading @ in Parameters, so stripping it
                ' gives the column name; for example, @Dia_HorSF becomes [Dia_HorSF].
                strCols.Append(param.Name.Replace("@", ""))
                strCols.Append("],")
                strParam.Append("?,")
            End If
        Next

        Dim p As UAUADODB.Parameter = New UAUADODB.ParameterClass()

        ' Marked as output so that the value selected from SCOPE_IDENTITY comes back on this
        ' parameter after the command runs.
        cmd.Parameters.Item(Parameters.Num_HorSF.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. With the six columns
        ' the text becomes INSERT INTO [HorarioSemanaFixa]
        ' ([NumHorTr_HorSF],[Dia_HorSF],[TipoDia_HorSF],[NumJorTr_HorSF],[UsrAlt_HorSF],[DataAlt_HorSF])
        ' VALUES (?,?,?,?,?,?) followed by SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strCols.ToString(0, strCols.Length - 1), strParam.ToString(0, strParam.Length - 1), "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters, in the same order, as the insert. The statement text comes
    ''' from the base GetSQLUpdate, which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, NumHorTr_HorSF then Dia_HorSF. The text from
    ''' CriaDeclaracaoParametros comes first, and the DELETE with the GetWherePrimaryKey condition
    ''' follows it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strWhere As Text.StringBuilder
        strWhere = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_HorarioSemanaFixa.Parameters.NumHorTr_HorSF)
        cmd.Parameters.Append(_HorarioSemanaFixa.Parameters.Dia_HorSF)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order here sets the positional binding for both insert and update. Num_HorSF must stay
    ''' last so that the insert's identity SELECT receives it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_HorarioSemanaFixa.Parameters.NumHorTr_HorSF)
        cmd.Parameters.Append(_HorarioSemanaFixa.Parameters.Dia_HorSF)
        cmd.Parameters.Append(_HorarioSemanaFixa.Parameters.TipoDia_HorSF)
        cmd.Parameters.Append(_HorarioSemanaFixa.Parameters.NumJorTr_HorSF)
        cmd.Parameters.Append(_HorarioSemanaFixa.Parameters.UsrAlt_HorSF)
        cmd.Parameters.Append(_HorarioSemanaFixa.Parameters.DataAlt_HorSF)
        cmd.Parameters.Append(_HorarioSemanaFixa.Parameters.Num_HorSF)

    End Sub

    ''' <summary>
    ''' pks(1) declares an upper bound of 1, which gives two slots. The composite key is Dia_HorSF
    ''' plus NumHorTr_HorSF, in that order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pks(1) As String
        pks(0) = "Dia_HorSF"
        pks(1) = "NumHorTr_HorSF"

        Return pks
    End Function

    ''' <summary>
    ''' Names the column that the insert leaves out of its column list and reads back from
    ''' SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_HorSF"
    End Function

    ''' <summary>
    ''' This walks from the first row on every call, so the cost grows with Index. An Index of 0 or
    ''' below selects the first row. Index 3 rewinds and moves three times, landing on the fourth
    ''' row. An Index of RowCount or more moves RowCount - 1 times and leaves the cursor on the
    ''' last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, an Index of 0 takes this branch: Rewind runs, and the loop from 0 to -2
        ' does nothing.
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                Dim i As Integer
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

#Region "Join Functionality"


    ''' <summary>
    ''' Wraps one JoinParameter and exposes one JoinCondition per column. The conditions live in the
    ''' JoinParameter's JoinConditions dictionary, and the private _J fields only cache what TearOff
    ''' returned.
    ''' </summary>
    <ComVisible(false)>
    Public class JoinClause
        Private _Num_HorSF_J As JoinCondition = Nothing
        Private _NumHorTr_HorSF_J As JoinCondition = Nothing
        Private _Dia_HorSF_J As JoinCondition = Nothing
        Private _TipoDia_HorSF_J As JoinCondition = Nothing
        Private _NumJorTr_HorSF_J As JoinCondition = Nothing
        Private _UsrAlt_HorSF_J As JoinCondition = Nothing
        Private _DataAlt_HorSF_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter


        Public Sub New(ByVal JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub 


        ''' <summary>
        ''' Created on first use and reused for the lifetime of this JoinClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter


        ''' <summary>
        ''' Each property looks up its column name in JoinConditions and creates and registers a new
        ''' equality condition only when none exists, so repeated reads never add duplicates.
        ''' </summary>
        <ComVisible(false)>
        Public class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_HorSF() As JoinCondition
                Get
                    Dim JC As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_HorSF) Then
                        JC = _clause.JoinConditions(ColumnNames.Num_HorSF)
                    Else
                        ' The lookup key is the bare column name, which is the same string
                        ' AddJoinCondition builds when FromJoinClause is Nothing.
                        JC = New JoinCondition(ColumnNames.Num_HorSF, Parameters.Num_HorSF, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioSemanaFixa")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
                End Get
            End Property

            Public ReadOnly Property NumHorTr_HorSF() As JoinCondition
                Get
                    Dim JC As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumHorTr_HorSF) Then
                        JC = _clause.JoinConditions(ColumnNames.NumHorTr_HorSF)
                    Else
                        JC = New JoinCondition(ColumnNames.NumHorTr_HorSF, Parameters.NumHorTr_HorSF, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioSemanaFixa")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
                End Get
            End Property

            Public ReadOnly Property Dia_HorSF() As JoinCondition
                Get
                    Dim JC As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Dia_HorSF) Then
                        JC = _clause.JoinConditions(ColumnNames.Dia_HorSF)
                    Else
                        JC = New JoinCondition(ColumnNames.Dia_HorSF, Parameters.Dia_HorSF, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioSemanaFixa")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
                End Get
            End Property

            Public ReadOnly Property TipoDia_HorSF() As JoinCondition
                Get
                    Dim JC As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoDia_HorSF) Then
                        JC = _clause.JoinConditions(ColumnNames.TipoDia_HorSF)
                    Else
                        JC = New JoinCondition(ColumnNames.TipoDia_HorSF, Parameters.TipoDia_HorSF, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioSemanaFixa")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
                End Get
            End Property

            Public ReadOnly Property NumJorTr_HorSF() As JoinCondition
                Get
                    Dim JC As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumJorTr_HorSF) Then
                        JC = _clause.JoinConditions(ColumnNames.NumJorTr_HorSF)
                    Else
                        JC = New JoinCondition(ColumnNames.NumJorTr_HorSF, Parameters.NumJorTr_HorSF, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioSemanaFixa")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HorSF() As JoinCondition
                Get
                    Dim JC As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_HorSF) Then
                        JC = _clause.JoinConditions(ColumnNames.UsrAlt_HorSF)
                    Else
                        JC = New JoinCondition(ColumnNames.UsrAlt_HorSF, Parameters.UsrAlt_HorSF, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioSemanaFixa")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
                End Get
            End Property

            Public ReadOnly Property DataAlt_HorSF() As JoinCondition
                Get
                    Dim JC As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_HorSF) Then
                        JC = _clause.JoinConditions(ColumnNames.DataAlt_HorSF)
                    Else
                        JC = New JoinCondition(ColumnNames.DataAlt_HorSF, Parameters.DataAlt_HorSF, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioSemanaFixa")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
                End Get
            End Property

            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' Delegates to the JoinParameter, which adds the named column from the joined table to the
        ''' result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Delegates to the JoinParameter to clear the result columns taken from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and every cached _J field together. Clearing only the dictionary
        ''' would leave the column properties returning conditions that are no longer registered.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_HorSF_J = Nothing
            _NumHorTr_HorSF_J = Nothing
            _Dia_HorSF_J = Nothing
            _TipoDia_HorSF_J = Nothing
            _NumJorTr_HorSF_J = Nothing
            _UsrAlt_HorSF_J = Nothing
            _DataAlt_HorSF_J = Nothing
        End Sub

        ''' <summary>
        ''' The dictionary key is the bare column name when FromJoinClause is Nothing, and otherwise
        ''' [alias].[column] using the other clause's JoinedAlias; for example, alias T2 with
        ''' Parameters.Dia_HorSF gives [T2].[Dia_HorSF].
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim strUniqueJoinCondition As String
            If (FromJoinClause Is Nothing) Then
                strUniqueJoinCondition = ColumnParameter.Name.Replace("@", "")
            Else
                strUniqueJoinCondition = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim JC As JoinCondition

            ' An existing key returns the earlier condition unchanged, so a later call with a
            ' different Operand does not alter it.
            If _joinparameter.JoinConditions.ContainsKey(strUniqueJoinCondition) Then
                JC = _joinparameter.JoinConditions(strUniqueJoinCondition)
            Else
                JC = New JoinCondition(strUniqueJoinCondition, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JC)
            End If
            Return JC
        End Function

        ''' <summary>
        ''' Caches the TearOff result. Because TearOff already deduplicates by key, this cache only
        ''' saves the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Num_HorSF() As JoinCondition
            Get
                If (_Num_HorSF_J Is Nothing) Then
                    _Num_HorSF_J = TearOff.Num_HorSF
                End If
                Return _Num_HorSF_J
            End Get
        End Property

        Public ReadOnly Property NumHorTr_HorSF() As JoinCondition
            Get
                If (_NumHorTr_HorSF_J Is Nothing) Then
                    _NumHorTr_HorSF_J = TearOff.NumHorTr_HorSF
                End If
                Return _NumHorTr_HorSF_J
            End Get
        End Property

        Public ReadOnly Property Dia_HorSF() As JoinCondition
            Get
                If (_Dia_HorSF_J Is Nothing) Then
                    _Dia_HorSF_J = TearOff.Dia_HorSF
                End If
                Return _Dia_HorSF_J
            End Get
        End Property

        Public ReadOnly Property TipoDia_HorSF() As JoinCondition
            Get
                If (_TipoDia_HorSF_J Is Nothing) Then
                    _TipoDia_HorSF_J = TearOff.TipoDia_HorSF
                End If
                Return _TipoDia_HorSF_J
            End Get
        End Property

        Public ReadOnly Property NumJorTr_HorSF() As JoinCondition
            Get
                If (_NumJorTr_HorSF_J Is Nothing) Then
                    _NumJorTr_HorSF_J = TearOff.NumJorTr_HorSF
                End If
                Return _NumJorTr_HorSF_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HorSF() As JoinCondition
            Get
                If (_UsrAlt_HorSF_J Is Nothing) Then
                    _UsrAlt_HorSF_J = TearOff.UsrAlt_HorSF
                End If
                Return _UsrAlt_HorSF_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_HorSF() As JoinCondition
            Get
                If (_DataAlt_HorSF_J Is Nothing) Then
                    _DataAlt_HorSF_J = TearOff.DataAlt_HorSF
                End If
                Return _DataAlt_HorSF_J
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Exposes the stored join parameters as JoinClause wrappers for this entity, looked up by
    ''' joined alias.
    ''' </summary>
    <ComVisible(false)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias gives Nothing. A known one is wrapped in a new JoinClause on
                ' every read, so the _J caches start empty each time, while the conditions in the
                ' shared dictionary persist.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created once and registered with Query.SetJoins at that moment. Later reads return the same
    ''' proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

#End Region 'Join Functionality

    ''' <summary>
    ''' Runs the checks used by AddNew, Insert and Alter. Exceptions pass through unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHorarioSemanaFixaInfo As HorarioSemanaFixaInfo)
        Try
            ValidaDadosNotNull(objHorarioSemanaFixaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Dia_HorSF As Byte, ByVal NumHorTr_HorSF As Integer)
    End Sub

    ''' <summary>
    ''' Collects the name of each missing required field into one comma-terminated list, so a single
    ''' exception reports all of them. An info missing both fields yields
    ''' UsrAlt_HorSF,DataAlt_HorSF, with a trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHorarioSemanaFixaInfo As HorarioSemanaFixaInfo)
        Dim Mensagem As String = ""
        Try
            ' Only Nothing counts as missing here; an empty string passes.
            If objHorarioSemanaFixaInfo.UsrAlt_HorSF Is Nothing Then
                Mensagem += "UsrAlt_HorSF,"
            End If
            If objHorarioSemanaFixaInfo.DataAlt_HorSF = "#12:00:00 AM#" Then
                Mensagem += "DataAlt_HorSF,"
            End If

            ' The list is passed as the second argument of ExceptionValoresInvalidos, with an
            ' empty string as the first.
            If Mensagem <> "" Then
                Throw (New ExceptionValoresInvalidos("", Mensagem))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as an upsert on the loaded rows. When rows are present, FindByPrimaryKey moves the
    ''' cursor to the matching key, and a new row is added only if the view is at EOF afterwards;
    ''' otherwise the found row is overwritten in place.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHorarioSemanaFixaInfo As HorarioSemanaFixaInfo)

        Try
            ' Verifica se os dados obrigatórios foram preenchidos.
            ValidaDados(objHorarioSemanaFixaInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objHorarioSemanaFixaInfo)
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                ' With nothing loaded there is nothing to match, so a new row is always added.
                MyBase.AddNew()
            End If
            ' Num_HorSF is not copied, which leaves the identity to the database. The key columns
            ' are set before the other columns.
            Me.NumHorTr_HorSF = objHorarioSemanaFixaInfo.NumHorTr_HorSF
            Me.Dia_HorSF = objHorarioSemanaFixaInfo.Dia_HorSF
            ' A null in the info is carried over as a null column rather than as the typed default
            ' value.
            If objHorarioSemanaFixaInfo.IsColumnNull(objHorarioSemanaFixaInfo.ColumnNames().TipoDia_HorSF) Then
                Me.SetColumnNull(objHorarioSemanaFixaInfo.ColumnNames().TipoDia_HorSF)
            Else
                Me.TipoDia_HorSF = objHorarioSemanaFixaInfo.TipoDia_HorSF
            End If
            If objHorarioSemanaFixaInfo.IsColumnNull(objHorarioSemanaFixaInfo.ColumnNames().NumJorTr_HorSF) Then
                Me.SetColumnNull(objHorarioSemanaFixaInfo.ColumnNames().NumJorTr_HorSF)
            Else
                Me.NumJorTr_HorSF = objHorarioSemanaFixaInfo.NumJorTr_HorSF
            End If
            Me.UsrAlt_HorSF = objHorarioSemanaFixaInfo.UsrAlt_HorSF
            Me.DataAlt_HorSF = objHorarioSemanaFixaInfo.DataAlt_HorSF

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so an ExceptionValoresInvalidos stops the call
    ''' before any database work. The return value is the info's Num_HorSF as it stands after the
    ''' base Insert returns.
    ''' </summary>
    Public Function Insert(ByVal objHorarioSemanaFixaInfo As HorarioSemanaFixaInfo) As Integer

        Try
            ' Verifica se os dados obrigatórios foram preenchidos.
            ValidaDados(objHorarioSemanaFixaInfo)
            MyBase.Insert(objHorarioSemanaFixaInfo)
            Return objHorarioSemanaFixaInfo.Num_HorSF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same required-field validation as Insert, then hands the info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objHorarioSemanaFixaInfo As HorarioSemanaFixaInfo)
        Try
            ' Verifica se os dados obrigatórios foram preenchidos.
            ValidaDados(objHorarioSemanaFixaInfo)
            MyBase.Alter(objHorarioSemanaFixaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the two key values and passes it to the other overload, so both
    ''' overloads share one path.
    ''' </summary>
    Public Sub Delete(ByVal Dia_HorSF As Byte, ByVal NumHorTr_HorSF As Integer)
        Try
            ValidaDELETE(Dia_HorSF, NumHorTr_HorSF)
            Dim objHorarioSemanaFixaInfo As New HorarioSemanaFixaInfo()
            objHorarioSemanaFixaInfo.NumHorTr_HorSF = NumHorTr_HorSF
            objHorarioSemanaFixaInfo.Dia_HorSF = Dia_HorSF
            Me.Delete(objHorarioSemanaFixaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first, then removes the row with the same key from the locally
    ''' loaded rows so the in-memory set matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objHorarioSemanaFixaInfo As HorarioSemanaFixaInfo)
        Dim objHorarioSemanaFixa As New HorarioSemanaFixa()
        Try
            ValidaDELETE(objHorarioSemanaFixaInfo.Dia_HorSF, objHorarioSemanaFixaInfo.NumHorTr_HorSF)
            MyBase.Delete(objHorarioSemanaFixaInfo)
            If Me.RowCount <> 0 Then
                ' The cursor and filter are saved first because FindByPrimaryKey moves the cursor;
                ' RestaurarPosicaoFiltro puts them back after the local removal.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info carrying only the two key values is used for the search.
                Dim objHorarioSemanaFixaTela As New HorarioSemanaFixaInfo()
                objHorarioSemanaFixaTela.NumHorTr_HorSF = objHorarioSemanaFixaInfo.NumHorTr_HorSF
                objHorarioSemanaFixaTela.Dia_HorSF = objHorarioSemanaFixaInfo.Dia_HorSF

                Me.FindByPrimaryKey(objHorarioSemanaFixaTela)
                If Not Me.DefaultView.EOF Then
                    ' Removes the current row from the view and then applies AcceptChanges to that
                    ' row only, since the table row has already been deleted by the base call.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' EOF or BOF means there is no current row, and the returned info then holds only defaults.
    ''' For a null TipoDia_HorSF or NumJorTr_HorSF, the info property is left at its default.
    ''' </summary>
    Public Function GetInfoData() As HorarioSemanaFixaInfo
        Dim objHorarioSemanaFixaInfo As New HorarioSemanaFixaInfo()
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' Num_HorSF is copied here even though AddNew leaves it out, so the info carries the
            ' identity read from the row.
            objHorarioSemanaFixaInfo.Num_HorSF = Me.Num_HorSF
            objHorarioSemanaFixaInfo.NumHorTr_HorSF = Me.NumHorTr_HorSF
            objHorarioSemanaFixaInfo.Dia_HorSF = Me.Dia_HorSF
            If Not Me.IsColumnNull(ColumnNames.TipoDia_HorSF) Then
                objHorarioSemanaFixaInfo.TipoDia_HorSF = Me.TipoDia_HorSF
            End If
            If Not Me.IsColumnNull(ColumnNames.NumJorTr_HorSF) Then
                objHorarioSemanaFixaInfo.NumJorTr_HorSF = Me.NumJorTr_HorSF
            End If
            objHorarioSemanaFixaInfo.UsrAlt_HorSF = Me.UsrAlt_HorSF
            objHorarioSemanaFixaInfo.DataAlt_HorSF = Me.DataAlt_HorSF
        End If
        Return objHorarioSemanaFixaInfo
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Each column property caches the first WhereParameter obtained from TearOff. Reading a
    ''' TearOff property directly adds a new condition on every read.
    ''' </summary>
    <ComVisible(false)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused for this WhereClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read creates and registers an equality condition, and later reads return that
        ''' same object, so repeated reads do not add a second condition.
        ''' </summary>
        Public ReadOnly Property Num_HorSF() As WhereParameter
            Get
                If _Num_HorSF_W Is Nothing Then
                    _Num_HorSF_W = TearOff.Num_HorSF
                End If
                Return _Num_HorSF_W
            End Get
        End Property

        Public ReadOnly Property NumHorTr_HorSF() As WhereParameter
            Get
                If _NumHorTr_HorSF_W Is Nothing Then
                    _NumHorTr_HorSF_W = TearOff.NumHorTr_HorSF
                End If
                Return _NumHorTr_HorSF_W
            End Get
        End Property

        Public ReadOnly Property Dia_HorSF() As WhereParameter
            Get
                If _Dia_HorSF_W Is Nothing Then
                    _Dia_HorSF_W = TearOff.Dia_HorSF
                End If
                Return _Dia_HorSF_W
            End Get
        End Property

        Public ReadOnly Property TipoDia_HorSF() As WhereParameter
            Get
                If _TipoDia_HorSF_W Is Nothing Then
                    _TipoDia_HorSF_W = TearOff.TipoDia_HorSF
                End If
                Return _TipoDia_HorSF_W
            End Get
        End Property

        Public ReadOnly Property NumJorTr_HorSF() As WhereParameter
            Get
                If _NumJorTr_HorSF_W Is Nothing Then
                    _NumJorTr_HorSF_W = TearOff.NumJorTr_HorSF
                End If
                Return _NumJorTr_HorSF_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HorSF() As WhereParameter
            Get
                If _UsrAlt_HorSF_W Is Nothing Then
                    _UsrAlt_HorSF_W = TearOff.UsrAlt_HorSF
                End If
                Return _UsrAlt_HorSF_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_HorSF() As WhereParameter
            Get
                If _DataAlt_HorSF_W Is Nothing Then
                    _DataAlt_HorSF_W = TearOff.DataAlt_HorSF
                End If
                Return _DataAlt_HorSF_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the caches and flushes the query's where list together. Flushing alone would
        ''' leave the properties returning parameters no longer in the query, and clearing alone
        ''' would leave the old conditions active.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_HorSF_W = Nothing
            _NumHorTr_HorSF_W = Nothing
            _Dia_HorSF_W = Nothing
            _TipoDia_HorSF_W = Nothing
            _NumJorTr_HorSF_W = Nothing
            _UsrAlt_HorSF_W = Nothing
            _DataAlt_HorSF_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Num_HorSF_W As WhereParameter = Nothing
        Private _NumHorTr_HorSF_W As WhereParameter = Nothing
        Private _Dia_HorSF_W As WhereParameter = Nothing
        Private _TipoDia_HorSF_W As WhereParameter = Nothing
        Private _NumJorTr_HorSF_W As WhereParameter = Nothing
        Private _UsrAlt_HorSF_W As WhereParameter = Nothing
        Private _DataAlt_HorSF_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property builds a new equality WhereParameter and registers it under the entity's
        ''' QuerySource. Nothing is cached at this level.
        ''' </summary>
        <ComVisible(false)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_HorSF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_HorSF, Parameters.Num_HorSF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumHorTr_HorSF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumHorTr_HorSF, Parameters.NumHorTr_HorSF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dia_HorSF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Dia_HorSF, Parameters.Dia_HorSF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDia_HorSF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDia_HorSF, Parameters.TipoDia_HorSF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumJorTr_HorSF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJorTr_HorSF, Parameters.NumJorTr_HorSF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HorSF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_HorSF, Parameters.UsrAlt_HorSF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HorSF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_HorSF, Parameters.DataAlt_HorSF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause: the column properties cache the first AggregateParameter, while the
    ''' TearOff properties add a new one on each read.
    ''' </summary>
    <ComVisible(false)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused for this AggregateClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_HorSF() As AggregateParameter
            Get
                If _Num_HorSF_W Is Nothing Then
                    _Num_HorSF_W = TearOff.Num_HorSF
                End If
                Return _Num_HorSF_W
            End Get
        End Property

        Public ReadOnly Property NumHorTr_HorSF() As AggregateParameter
            Get
                If _NumHorTr_HorSF_W Is Nothing Then
                    _NumHorTr_HorSF_W = TearOff.NumHorTr_HorSF
                End If
                Return _NumHorTr_HorSF_W
            End Get
        End Property

        Public ReadOnly Property Dia_HorSF() As AggregateParameter
            Get
                If _Dia_HorSF_W Is Nothing Then
                    _Dia_HorSF_W = TearOff.Dia_HorSF
                End If
                Return _Dia_HorSF_W
            End Get
        End Property

        Public ReadOnly Property TipoDia_HorSF() As AggregateParameter
            Get
                If _TipoDia_HorSF_W Is Nothing Then
                    _TipoDia_HorSF_W = TearOff.TipoDia_HorSF
                End If
                Return _TipoDia_HorSF_W
            End Get
        End Property

        Public ReadOnly Property NumJorTr_HorSF() As AggregateParameter
            Get
                If _NumJorTr_HorSF_W Is Nothing Then
                    _NumJorTr_HorSF_W = TearOff.NumJorTr_HorSF
                End If
                Return _NumJorTr_HorSF_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HorSF() As AggregateParameter
            Get
                If _UsrAlt_HorSF_W Is Nothing Then
                    _UsrAlt_HorSF_W = TearOff.UsrAlt_HorSF
                End If
                Return _UsrAlt_HorSF_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_HorSF() As AggregateParameter
            Get
                If _DataAlt_HorSF_W Is Nothing Then
                    _DataAlt_HorSF_W = TearOff.DataAlt_HorSF
                End If
                Return _DataAlt_HorSF_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the caches and calls FlushAggregateParameters, so the cached properties and the
        ''' query's aggregate list start empty together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_HorSF_W = Nothing
            _NumHorTr_HorSF_W = Nothing
            _Dia_HorSF_W = Nothing
            _TipoDia_HorSF_W = Nothing
            _NumJorTr_HorSF_W = Nothing
            _UsrAlt_HorSF_W = Nothing
            _DataAlt_HorSF_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_HorSF_W As AggregateParameter = Nothing
        Private _NumHorTr_HorSF_W As AggregateParameter = Nothing
        Private _Dia_HorSF_W As AggregateParameter = Nothing
        Private _TipoDia_HorSF_W As AggregateParameter = Nothing
        Private _NumJorTr_HorSF_W As AggregateParameter = Nothing
        Private _UsrAlt_HorSF_W As AggregateParameter = Nothing
        Private _DataAlt_HorSF_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Registration uses AddAggregateParameter without a QuerySource argument, unlike the where
        ''' path.
        ''' </summary>
        <ComVisible(false)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause

            End Sub


            Public ReadOnly Property Num_HorSF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_HorSF, Parameters.Num_HorSF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumHorTr_HorSF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHorTr_HorSF, Parameters.NumHorTr_HorSF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dia_HorSF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dia_HorSF, Parameters.Dia_HorSF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDia_HorSF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDia_HorSF, Parameters.TipoDia_HorSF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumJorTr_HorSF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJorTr_HorSF, Parameters.NumJorTr_HorSF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HorSF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_HorSF, Parameters.UsrAlt_HorSF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HorSF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_HorSF, Parameters.DataAlt_HorSF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    End Class
#End Region

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of returning a stored object.
    ''' The @-prefixed names given here are what GetInsertCommand strips to obtain the column names.
    ''' </summary>
    <ComVisible(false)>
    Public Class Parameters
        
        Public Shared ReadOnly Property Num_HorSF As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_HorSF", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumHorTr_HorSF As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumHorTr_HorSF", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Dia_HorSF As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte type of the Dia_HorSF property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Dia_HorSF", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDia_HorSF As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoDia_HorSF", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumJorTr_HorSF As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumJorTr_HorSF", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_HorSF As UAUADODB.Parameter
            Get
                ' A size of 8 is passed for this VarChar; the numeric and date parameters pass 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_HorSF", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_HorSF As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_HorSF", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Instance-property copy of ColumnNames for COM clients, since ColumnNames exposes only
    ''' constants and is hidden from COM. ColumnNamesCOM hands out one shared instance of this
    ''' class.
    ''' </summary>
    <ComClass()>
    public class HorarioSemanaFixaColumnNames
        Public ReadOnly Property Num_HorSF As String
            Get
                Return "Num_HorSF"
            End Get
        End Property

        Public ReadOnly Property NumHorTr_HorSF As String
            Get
                Return "NumHorTr_HorSF"
            End Get
        End Property

        Public ReadOnly Property Dia_HorSF As String
            Get
                Return "Dia_HorSF"
            End Get
        End Property

        Public ReadOnly Property TipoDia_HorSF As String
            Get
                Return "TipoDia_HorSF"
            End Get
        End Property

        Public ReadOnly Property NumJorTr_HorSF As String
            Get
                Return "NumJorTr_HorSF"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HorSF As String
            Get
                Return "UsrAlt_HorSF"
            End Get
        End Property

        Public ReadOnly Property DataAlt_HorSF As String
            Get
                Return "DataAlt_HorSF"
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' These constants are the column keys used by GetField, IsColumnNull, SetColumnNull, the where
    ''' and aggregate parameters and the join-condition lookups.
    ''' </summary>
    <ComVisible(false)>
    Public Class ColumnNames
        Public Const Num_HorSF As String = "Num_HorSF"
        Public Const NumHorTr_HorSF As String = "NumHorTr_HorSF"
        Public Const Dia_HorSF As String = "Dia_HorSF"
        Public Const TipoDia_HorSF As String = "TipoDia_HorSF"
        Public Const NumJorTr_HorSF As String = "NumJorTr_HorSF"
        Public Const UsrAlt_HorSF As String = "UsrAlt_HorSF"
        Public Const DataAlt_HorSF As String = "DataAlt_HorSF"

    End Class
    
    ''' <summary>
    ''' Holds one Field slot per column, which every typed property passes to GetField together with
    ''' the column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_HorSF As UAUADODB.Field 
        Public Property NumHorTr_HorSF As UAUADODB.Field 
        Public Property Dia_HorSF As UAUADODB.Field 
        Public Property TipoDia_HorSF As UAUADODB.Field 
        Public Property NumJorTr_HorSF As UAUADODB.Field 
        Public Property UsrAlt_HorSF As UAUADODB.Field 
        Public Property DataAlt_HorSF As UAUADODB.Field 

    End Class
    ''' <summary>
    ''' One MyFields instance per entity, shared by all the typed properties.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Filled lazily by ColumnNamesCOM and then reused.
    ''' </summary>
    Private wc As _HorarioSemanaFixa.HorarioSemanaFixaColumnNames
End Class
