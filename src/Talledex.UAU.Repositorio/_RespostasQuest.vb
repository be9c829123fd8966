' Maps rows of the RespostasQuest table onto an entity built on SqlClientEntity and the UAUADODB
' command, parameter and field types. Typed properties read and write the columns of the current
' row through the base getters and setters. The s_ properties expose the same columns as strings,
' with empty text standing for a null column. The nested WhereClause, AggregateClause and
' JoinClause classes add per-column conditions to the entity's shared Query object and cache the
' first condition for each column until a reset. Load, insert, update and delete build SQL text
' against QuerySource, and five key columns identify one row: IdentQuest_Resp, NumForm_Resp,
' NumPergForm_Resp, NumValResp_Resp and Num_Resp. RespostasQuestInfo objects are validated before
' AddNew, Insert and Alter, and are copied to and from the current row.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports UAUADODB

''' <summary>
''' MustInherit base for the RespostasQuest entity. Every column property and every positioning
''' method works on the rows held by the base class, so the cursor position decides which row a
''' property reads or writes. Change the cursor with Item, LoadByPrimaryKey or the Find calls before
''' reading values.
''' </summary>
Public MustInherit Class _RespostasQuest
    Inherits SqlClientEntity

#Region " Where Clause "

    ''' <summary>
    ''' Returns the same WhereClause on every access, created on first use and bound to this entity.
    ''' Every condition added through it lands in this entity's Query, and its per-column caches
    ''' persist until WhereClauseReset is called.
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
    ''' Stays Nothing until Where is first read. After that it holds the one clause object whose
    ''' cached WhereParameters belong to this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing 

#End Region

#Region " Aggregate Clause "

    ''' <summary>
    ''' Returns one AggregateClause per entity, created lazily like Where. Its cached
    ''' AggregateParameters stay in place until AggregateClauseReset is called.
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
    ''' Nothing until Aggregate is first read, then the only AggregateClause for this entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing 

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Sets QuerySource to the table name. LoadAll, LoadByPrimaryKey, the insert and delete
    ''' commands and every WhereParameter registration read QuerySource, so it must be set before
    ''' any of them run.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "RespostasQuest"
    End Sub 

#End Region

#Region " AddNew() "

    ''' <summary>
    ''' Only forwards to the base AddNew. The overload that takes a RespostasQuestInfo calls
    ''' MyBase.AddNew directly, so any code added here does not run for that overload.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

#End Region

#Region " LoadAll() "

    ''' <summary>
    ''' Loads every row of the table with a plain SELECT and no conditions. Nothing is passed as the
    ''' parameter list because the text contains no placeholders. The Boolean result comes straight
    ''' from the base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql(("SELECT * FROM " + MyBase.QuerySource), parameters, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region " LoadByPrimaryKey() "

    ''' <summary>
    ''' Loads a single record from the table using its Primary Key.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal IdentQuest_Resp As String, ByVal NumForm_Resp As Short, ByVal NumPergForm_Resp As Short, ByVal NumValResp_Resp As Integer, ByVal Num_Resp As Integer) As Boolean

        ' The dictionary maps freshly built Parameter objects to the argument values. The same
        ' dictionary feeds both the SQL prefix and the LoadFromSql call.
        Dim parameters As New ListDictionary
        Dim strWherePrimaryKey As String = ""

        ' Keys are added in the order NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp,
        ' NumValResp_Resp, Num_Resp. GetDeleteCommand appends its parameters in this same order.
        parameters.Add(_RespostasQuest.Parameters.NumPergForm_Resp, NumPergForm_Resp)
        parameters.Add(_RespostasQuest.Parameters.NumForm_Resp, NumForm_Resp)
        parameters.Add(_RespostasQuest.Parameters.IdentQuest_Resp, IdentQuest_Resp)
        parameters.Add(_RespostasQuest.Parameters.NumValResp_Resp, NumValResp_Resp)
        parameters.Add(_RespostasQuest.Parameters.Num_Resp, Num_Resp)
        ' CriaDeclaracaoParametros builds text from the parameter dictionary, and that text is
        ' placed ahead of the SELECT. The query therefore begins with that prefix rather than with
        ' SELECT.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strWherePrimaryKey is still empty here, so this text ends with "WHERE ". The key
        ' condition is attached only by the concatenation in the return statement.
        strSQL += "SELECT * FROM [" & QuerySource & "] WHERE " & strWherePrimaryKey
        ' GetWherePrimaryKey from the base class supplies the condition text that completes the
        ' WHERE started above.
        strWherePrimaryKey = GetWherePrimaryKey()
        ' The full text is the parameter prefix, then SELECT * FROM [RespostasQuest] WHERE, then
        ' the key condition. It runs as adCmdText with the same dictionary, and the result reports
        ' whether the load succeeded.
        Return MyBase.LoadFromSql(strSQL + strWherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region " ColumnNames "

    ''' <summary>
    ''' Creates one RespostasQuestColumnNames on first call and returns it afterwards. COM callers
    ''' cannot reach the ColumnNames constants, which are marked ComVisible(False), so they read the
    ''' same names through these instance properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As RespostasQuestColumnNames
        If (_RespostasQuestColumnNames Is Nothing) Then
            _RespostasQuestColumnNames = New RespostasQuestColumnNames()
        End If

        Return _RespostasQuestColumnNames
    End Function
    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until that function is first called.
    ''' </summary>
    Dim _RespostasQuestColumnNames As RespostasQuestColumnNames = Nothing

#End Region

#Region " Properties "

    ''' <summary>
    ''' Each typed property passes its MyFields slot and its column name to the base GetField, then
    ''' converts with the Get or Set method for its type, here GetShort and SetShort. The value
    ''' always belongs to the row the cursor is on when the property is read or written.
    ''' </summary>
    Public Overridable Property NumPergForm_Resp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumPergForm_Resp, ColumnNames.NumPergForm_Resp))
        End Get

        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumPergForm_Resp, ColumnNames.NumPergForm_Resp), Value)
        End Set
    End Property

    Public Overridable Property NumForm_Resp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumForm_Resp, ColumnNames.NumForm_Resp))
        End Get

        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumForm_Resp, ColumnNames.NumForm_Resp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Observ_Resp is the column that GetInfoData and AddNew check with IsColumnNull before
    ''' copying. The typed getter is read there only when the column is not null.
    ''' </summary>
    Public Overridable Property Observ_Resp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observ_Resp, ColumnNames.Observ_Resp))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Observ_Resp, ColumnNames.Observ_Resp), Value)
        End Set
    End Property

    Public Overridable Property IdentQuest_Resp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.IdentQuest_Resp, ColumnNames.IdentQuest_Resp))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.IdentQuest_Resp, ColumnNames.IdentQuest_Resp), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumValResp_Resp is one of the five key columns. Writing it on a loaded row changes the key
    ''' that FindByPrimaryKey and GetWherePrimaryKey work with.
    ''' </summary>
    Public Overridable Property NumValResp_Resp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumValResp_Resp, ColumnNames.NumValResp_Resp))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumValResp_Resp, ColumnNames.NumValResp_Resp), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_Resp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Resp, ColumnNames.UsrCad_Resp))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_Resp, ColumnNames.UsrCad_Resp), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_Resp must differ from the default DateTime for ValidaDadosNotNull to accept a
    ''' RespostasQuestInfo. The property itself writes whatever value it is given.
    ''' </summary>
    Public Overridable Property DataCad_Resp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Resp, ColumnNames.DataCad_Resp))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Resp, ColumnNames.DataCad_Resp), Value)
        End Set
    End Property

    Public Overridable Property Num_Resp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Resp, ColumnNames.Num_Resp))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_Resp, ColumnNames.Num_Resp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Peso_Resp is converted with GetDouble and SetDouble. Its parameter is built with
    ''' DataTypeEnum.adDouble rather than a SqlDbType value.
    ''' </summary>
    Public Overridable Property Peso_Resp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Peso_Resp, ColumnNames.Peso_Resp))
        End Get

        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Peso_Resp, ColumnNames.Peso_Resp), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of NumPergForm_Resp. A null column reads as String.Empty instead of being passed
    ''' to GetShortAsString. Any other text is converted by SetShortAsString and stored through the
    ''' typed property, so both forms share one field.
    ''' </summary>
    Public Overridable Property s_NumPergForm_Resp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPergForm_Resp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPergForm_Resp, ColumnNames.NumPergForm_Resp))
            End If
        End Get

        Set(ByVal Value As String)
            ' In Visual Basic, String.Empty = Nothing evaluates to True. Assigning Nothing
            ' therefore also writes a null column, the same as assigning "".
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPergForm_Resp)
            Else
                Me.NumPergForm_Resp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for NumForm_Resp. For example, s_NumForm_Resp = "" sets the column to null, and
    ''' reading it afterwards returns "", not a zero.
    ''' </summary>
    Public Overridable Property s_NumForm_Resp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumForm_Resp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumForm_Resp, ColumnNames.NumForm_Resp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumForm_Resp)
            Else
                Me.NumForm_Resp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this string column, empty text can never be stored as an empty value, because the setter
    ''' turns "" into a null column. Text such as " " is not equal to String.Empty and is stored
    ''' through Observ_Resp.
    ''' </summary>
    Public Overridable Property s_Observ_Resp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Observ_Resp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observ_Resp, ColumnNames.Observ_Resp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Observ_Resp)
            Else
                Me.Observ_Resp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for the key column IdentQuest_Resp. Assigning "" makes the column null, and
    ''' ValidaDadosNotNull reports a null IdentQuest_Resp when it appears on a RespostasQuestInfo.
    ''' </summary>
    Public Overridable Property s_IdentQuest_Resp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IdentQuest_Resp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.IdentQuest_Resp, ColumnNames.IdentQuest_Resp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.IdentQuest_Resp)
            Else
                Me.IdentQuest_Resp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer string view. Non-empty text goes through SetIntegerAsString and then the typed
    ''' NumValResp_Resp setter.
    ''' </summary>
    Public Overridable Property s_NumValResp_Resp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumValResp_Resp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumValResp_Resp, ColumnNames.NumValResp_Resp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumValResp_Resp)
            Else
                Me.NumValResp_Resp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_Resp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_Resp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Resp, ColumnNames.UsrCad_Resp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_Resp)
            Else
                Me.UsrCad_Resp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date string view. A null column reads as "", and any other text is turned into a DateTime by
    ''' SetDateTimeAsString before the typed setter stores it.
    ''' </summary>
    Public Overridable Property s_DataCad_Resp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_Resp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Resp, ColumnNames.DataCad_Resp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_Resp)
            Else
                Me.DataCad_Resp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_Resp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_Resp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Resp, ColumnNames.Num_Resp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_Resp)
            Else
                Me.Num_Resp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double string view of Peso_Resp. Empty text nulls the column, and any other text goes
    ''' through SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_Peso_Resp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Peso_Resp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Peso_Resp, ColumnNames.Peso_Resp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Peso_Resp)
            Else
                Me.Peso_Resp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region " Parameters "

    ''' <summary>
    ''' Factory for command parameters. Every property builds a new Parameter on each read, so each
    ''' command or dictionary that uses Parameters.X gets its own object. The name after the "@" is
    ''' the column name, which is what GetInsertCommand and JoinClause.AddJoinCondition strip out.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property NumPergForm_Resp() As UAUADODB.Parameter
            Get
                ' A size of 0 is passed for the fixed-width SmallInt, Int and DateTime parameters.
                ' Only the text types pass a length.
                Return UAUADODBUtil.CriaADODBAParameter("@NumPergForm_Resp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumForm_Resp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumForm_Resp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Observ_Resp() As UAUADODB.Parameter
            Get
                ' 1073741823 is the largest length an ntext value can have, so this parameter
                ' accepts any stored Observ_Resp text.
                Return UAUADODBUtil.CriaADODBAParameter("@Observ_Resp", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property IdentQuest_Resp() As UAUADODB.Parameter
            Get
                ' VarChar length 100 for IdentQuest_Resp, which is the text part of the
                ' five-column key.
                Return UAUADODBUtil.CriaADODBAParameter("@IdentQuest_Resp", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property NumValResp_Resp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumValResp_Resp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Resp() As UAUADODB.Parameter
            Get
                ' VarChar length 8 for UsrCad_Resp.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Resp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Resp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Resp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_Resp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Resp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Peso_Resp() As UAUADODB.Parameter
            Get
                ' Unlike the other parameters, this one calls CriaADODBAParameter with an ADO
                ' DataTypeEnum value and two extra numbers, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@Peso_Resp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class
#End Region
    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Each property returns the matching constant, so COM
    ''' clients and .NET code see the same column names.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class RespostasQuestColumnNames
        Public ReadOnly Property NumPergForm_Resp() As String
            Get
                Return ColumnNames.NumPergForm_Resp
            End Get
        End Property
        Public ReadOnly Property NumForm_Resp() As String
            Get
                Return ColumnNames.NumForm_Resp
            End Get
        End Property
        Public ReadOnly Property Observ_Resp() As String
            Get
                Return ColumnNames.Observ_Resp
            End Get
        End Property
        Public ReadOnly Property IdentQuest_Resp() As String
            Get
                Return ColumnNames.IdentQuest_Resp
            End Get
        End Property
        Public ReadOnly Property NumValResp_Resp() As String
            Get
                Return ColumnNames.NumValResp_Resp
            End Get
        End Property
        Public ReadOnly Property UsrCad_Resp() As String
            Get
                Return ColumnNames.UsrCad_Resp
            End Get
        End Property
        Public ReadOnly Property DataCad_Resp() As String
            Get
                Return ColumnNames.DataCad_Resp
            End Get
        End Property
        Public ReadOnly Property Num_Resp() As String
            Get
                Return ColumnNames.Num_Resp
            End Get
        End Property
        Public ReadOnly Property Peso_Resp() As String
            Get
                Return ColumnNames.Peso_Resp
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The constants equal the database column names. They serve as keys for GetField,
    ''' IsColumnNull, SetColumnNull, the JoinConditions dictionary and the key list in
    ''' GetPrimaryKeyFields, so renaming a column means changing it here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumPergForm_Resp As String = "NumPergForm_Resp"
        Public Const NumForm_Resp As String = "NumForm_Resp"
        Public Const Observ_Resp As String = "Observ_Resp"
        Public Const IdentQuest_Resp As String = "IdentQuest_Resp"
        Public Const NumValResp_Resp As String = "NumValResp_Resp"
        Public Const UsrCad_Resp As String = "UsrCad_Resp"
        Public Const DataCad_Resp As String = "DataCad_Resp"
        Public Const Num_Resp As String = "Num_Resp"
        Public Const Peso_Resp As String = "Peso_Resp"
    End Class

#Region " Where Clause "

    ''' <summary>
    ''' Builds equality conditions on the entity's Query, one property per column. All state is held
    ''' in the per-column caches and the single tear-off object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region " TearOff's "

        ''' <summary>
        ''' Every read of a property on this class creates a new Equal WhereParameter and registers
        ''' it with the entity's Query under QuerySource. Reading TearOff.Num_Resp twice therefore
        ''' adds two separate conditions on Num_Resp, whereas reading WhereClause.Num_Resp returns
        ''' its first one.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPergForm_Resp() As WhereParameter
                Get
                    ' The condition pairs the column name with a fresh Parameter from Parameters
                    ' and the Equal operand. Callers change the operand or value on the returned
                    ' object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPergForm_Resp, Parameters.NumPergForm_Resp, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' a condition to the next query even if no value is set.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumForm_Resp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumForm_Resp, Parameters.NumForm_Resp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observ_Resp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observ_Resp, Parameters.Observ_Resp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdentQuest_Resp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdentQuest_Resp, Parameters.IdentQuest_Resp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumValResp_Resp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumValResp_Resp, Parameters.NumValResp_Resp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Resp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Resp, Parameters.UsrCad_Resp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Resp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Resp, Parameters.DataCad_Resp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Resp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Resp, Parameters.Num_Resp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Peso_Resp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Peso_Resp, Parameters.Peso_Resp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause, used only to reach its _entity and that entity's Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached accessor. The first read goes through TearOff, which creates and registers a
        ''' condition, and later reads return that same object without registering again. Only
        ''' WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property NumPergForm_Resp() As WhereParameter 
            Get
                If _NumPergForm_Resp_W Is Nothing Then
                    _NumPergForm_Resp_W = TearOff.NumPergForm_Resp
                End If
                Return _NumPergForm_Resp_W
            End Get
        End Property

        Public ReadOnly Property NumForm_Resp() As WhereParameter 
            Get
                If _NumForm_Resp_W Is Nothing Then
                    _NumForm_Resp_W = TearOff.NumForm_Resp
                End If
                Return _NumForm_Resp_W
            End Get
        End Property

        Public ReadOnly Property Observ_Resp() As WhereParameter 
            Get
                If _Observ_Resp_W Is Nothing Then
                    _Observ_Resp_W = TearOff.Observ_Resp
                End If
                Return _Observ_Resp_W
            End Get
        End Property

        Public ReadOnly Property IdentQuest_Resp() As WhereParameter 
            Get
                If _IdentQuest_Resp_W Is Nothing Then
                    _IdentQuest_Resp_W = TearOff.IdentQuest_Resp
                End If
                Return _IdentQuest_Resp_W
            End Get
        End Property

        Public ReadOnly Property NumValResp_Resp() As WhereParameter 
            Get
                If _NumValResp_Resp_W Is Nothing Then
                    _NumValResp_Resp_W = TearOff.NumValResp_Resp
                End If
                Return _NumValResp_Resp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Resp() As WhereParameter 
            Get
                If _UsrCad_Resp_W Is Nothing Then
                    _UsrCad_Resp_W = TearOff.UsrCad_Resp
                End If
                Return _UsrCad_Resp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Resp() As WhereParameter 
            Get
                If _DataCad_Resp_W Is Nothing Then
                    _DataCad_Resp_W = TearOff.DataCad_Resp
                End If
                Return _DataCad_Resp_W
            End Get
        End Property

        Public ReadOnly Property Num_Resp() As WhereParameter 
            Get
                If _Num_Resp_W Is Nothing Then
                    _Num_Resp_W = TearOff.Num_Resp
                End If
                Return _Num_Resp_W
            End Get
        End Property

        Public ReadOnly Property Peso_Resp() As WhereParameter 
            Get
                If _Peso_Resp_W Is Nothing Then
                    _Peso_Resp_W = TearOff.Peso_Resp
                End If
                Return _Peso_Resp_W
            End Get
        End Property


        ''' <summary>
        ''' One cached WhereParameter per column, each Nothing until its property is first read.
        ''' </summary>
        Private _NumPergForm_Resp_W As WhereParameter = Nothing
        Private _NumForm_Resp_W As WhereParameter = Nothing
        Private _Observ_Resp_W As WhereParameter = Nothing
        Private _IdentQuest_Resp_W As WhereParameter = Nothing
        Private _NumValResp_Resp_W As WhereParameter = Nothing
        Private _UsrCad_Resp_W As WhereParameter = Nothing
        Private _DataCad_Resp_W As WhereParameter = Nothing
        Private _Num_Resp_W As WhereParameter = Nothing
        Private _Peso_Resp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the caches would leave the old conditions in the
        ''' Query. Flushing only would leave cached objects that are no longer registered, and the
        ''' properties would keep returning them, so values set on them would not reach the next
        ''' query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumPergForm_Resp_W = Nothing
        _NumForm_Resp_W = Nothing
        _Observ_Resp_W = Nothing
        _IdentQuest_Resp_W = Nothing
        _NumValResp_Resp_W = Nothing
        _UsrCad_Resp_W = Nothing
        _DataCad_Resp_W = Nothing
        _Num_Resp_W = Nothing
        _Peso_Resp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity whose Query receives the conditions. It is set once by the constructor, which
        ''' Where calls with Me.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created on the first TearOff read and reused afterwards. Every registration made through
        ''' this clause goes through this one object.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff As TearOffWhereParameter 
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

#End Region	

#Region " Aggregate Clause "
    ''' <summary>
    ''' Aggregate counterpart of WhereClause. It has the same lazy per-column cache, but it
    ''' registers AggregateParameters through AddAggregateParameter without passing QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region " AggregateParameter TearOff's "
        ''' <summary>
        ''' As with the where tear-off, each property read creates and registers a new
        ''' AggregateParameter for the column. Two reads give two aggregates on that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
        
            Public ReadOnly Property NumPergForm_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPergForm_Resp, Parameters.NumPergForm_Resp)
                    ' The aggregate is added to the Query as soon as the getter runs, before the
                    ' caller sets anything on the returned object.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumForm_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumForm_Resp, Parameters.NumForm_Resp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observ_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observ_Resp, Parameters.Observ_Resp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdentQuest_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdentQuest_Resp, Parameters.IdentQuest_Resp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumValResp_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumValResp_Resp, Parameters.NumValResp_Resp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Resp, Parameters.UsrCad_Resp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Resp, Parameters.DataCad_Resp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Resp, Parameters.Num_Resp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Peso_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Peso_Resp, Parameters.Peso_Resp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Returns the first aggregate created for the column and keeps returning it until
        ''' AggregateClauseReset. Use TearOff directly for a second aggregate on the same column.
        ''' </summary>
        Public ReadOnly Property NumPergForm_Resp() As AggregateParameter 
            Get
                If _NumPergForm_Resp_W Is Nothing Then
                    _NumPergForm_Resp_W = TearOff.NumPergForm_Resp
                End If
                Return _NumPergForm_Resp_W
            End Get
        End Property

        Public ReadOnly Property NumForm_Resp() As AggregateParameter 
            Get
                If _NumForm_Resp_W Is Nothing Then
                    _NumForm_Resp_W = TearOff.NumForm_Resp
                End If
                Return _NumForm_Resp_W
            End Get
        End Property

        Public ReadOnly Property Observ_Resp() As AggregateParameter 
            Get
                If _Observ_Resp_W Is Nothing Then
                    _Observ_Resp_W = TearOff.Observ_Resp
                End If
                Return _Observ_Resp_W
            End Get
        End Property

        Public ReadOnly Property IdentQuest_Resp() As AggregateParameter 
            Get
                If _IdentQuest_Resp_W Is Nothing Then
                    _IdentQuest_Resp_W = TearOff.IdentQuest_Resp
                End If
                Return _IdentQuest_Resp_W
            End Get
        End Property

        Public ReadOnly Property NumValResp_Resp() As AggregateParameter 
            Get
                If _NumValResp_Resp_W Is Nothing Then
                    _NumValResp_Resp_W = TearOff.NumValResp_Resp
                End If
                Return _NumValResp_Resp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Resp() As AggregateParameter 
            Get
                If _UsrCad_Resp_W Is Nothing Then
                    _UsrCad_Resp_W = TearOff.UsrCad_Resp
                End If
                Return _UsrCad_Resp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Resp() As AggregateParameter 
            Get
                If _DataCad_Resp_W Is Nothing Then
                    _DataCad_Resp_W = TearOff.DataCad_Resp
                End If
                Return _DataCad_Resp_W
            End Get
        End Property

        Public ReadOnly Property Num_Resp() As AggregateParameter 
            Get
                If _Num_Resp_W Is Nothing Then
                    _Num_Resp_W = TearOff.Num_Resp
                End If
                Return _Num_Resp_W
            End Get
        End Property

        Public ReadOnly Property Peso_Resp() As AggregateParameter 
            Get
                If _Peso_Resp_W Is Nothing Then
                    _Peso_Resp_W = TearOff.Peso_Resp
                End If
                Return _Peso_Resp_W
            End Get
        End Property


        Private _NumPergForm_Resp_W As AggregateParameter = Nothing
        Private _NumForm_Resp_W As AggregateParameter = Nothing
        Private _Observ_Resp_W As AggregateParameter = Nothing
        Private _IdentQuest_Resp_W As AggregateParameter = Nothing
        Private _NumValResp_Resp_W As AggregateParameter = Nothing
        Private _UsrCad_Resp_W As AggregateParameter = Nothing
        Private _DataCad_Resp_W As AggregateParameter = Nothing
        Private _Num_Resp_W As AggregateParameter = Nothing
        Private _Peso_Resp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears every cached aggregate and flushes the Query's aggregate list, so the next reads
        ''' build and register fresh parameters. The reasoning is the same as for WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumPergForm_Resp_W = Nothing
        _NumForm_Resp_W = Nothing
        _Observ_Resp_W = Nothing
        _IdentQuest_Resp_W = Nothing
        _NumValResp_Resp_W = Nothing
        _UsrCad_Resp_W = Nothing
        _DataCad_Resp_W = Nothing
        _Num_Resp_W = Nothing
        _Peso_Resp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Entity whose Query collects the aggregates. Aggregate passes Me to the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter 
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

#End Region

#Region " Join Clause "
    ''' <summary>
    ''' Per-alias wrapper over a JoinParameter. The join conditions themselves live in the
    ''' JoinParameter's JoinConditions dictionary, keyed by column name, while the _J fields only
    ''' cache the conditions this wrapper has handed out.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
#Region " JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties first look the column up in
        ''' JoinConditions and return the existing condition. Repeated reads therefore never add a
        ''' second condition for the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
        
            Public ReadOnly Property NumPergForm_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPergForm_Resp) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumPergForm_Resp)
                    Else
                        ' A new condition uses the column name, a fresh parameter, the Equal
                        ' operand and "RespostasQuest" as its final argument, and is added to the
                        ' JoinParameter under the column-name key.
                        where = New JoinCondition(ColumnNames.NumPergForm_Resp, Parameters.NumPergForm_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "RespostasQuest")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumForm_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumForm_Resp) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumForm_Resp)
                    Else
                        where = New JoinCondition(ColumnNames.NumForm_Resp, Parameters.NumForm_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "RespostasQuest")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Observ_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Observ_Resp) Then
                        where = Me._clause.JoinConditions(ColumnNames.Observ_Resp)
                    Else
                        where = New JoinCondition(ColumnNames.Observ_Resp, Parameters.Observ_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "RespostasQuest")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IdentQuest_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdentQuest_Resp) Then
                        where = Me._clause.JoinConditions(ColumnNames.IdentQuest_Resp)
                    Else
                        where = New JoinCondition(ColumnNames.IdentQuest_Resp, Parameters.IdentQuest_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "RespostasQuest")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumValResp_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumValResp_Resp) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumValResp_Resp)
                    Else
                        where = New JoinCondition(ColumnNames.NumValResp_Resp, Parameters.NumValResp_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "RespostasQuest")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Resp) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_Resp)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_Resp, Parameters.UsrCad_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "RespostasQuest")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Resp) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_Resp)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_Resp, Parameters.DataCad_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "RespostasQuest")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_Resp) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_Resp)
                    Else
                        where = New JoinCondition(ColumnNames.Num_Resp, Parameters.Num_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "RespostasQuest")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Peso_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Peso_Resp) Then
                        where = Me._clause.JoinConditions(ColumnNames.Peso_Resp)
                    Else
                        where = New JoinCondition(ColumnNames.Peso_Resp, Parameters.Peso_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "RespostasQuest")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter shared with the owning JoinClause, not the JoinClause itself.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Cached per wrapper. Because JoinsProxy.Item builds a new JoinClause on each call, this
        ''' cache starts empty each time, but the tear-off then finds the condition already stored
        ''' in JoinConditions.
        ''' </summary>
        Public ReadOnly Property NumPergForm_Resp() As JoinCondition 
            Get
                If Me._NumPergForm_Resp_J Is Nothing Then
                    Me._NumPergForm_Resp_J = TearOff.NumPergForm_Resp
                End If
                Return Me._NumPergForm_Resp_J
            End Get
        End Property

        Public ReadOnly Property NumForm_Resp() As JoinCondition 
            Get
                If Me._NumForm_Resp_J Is Nothing Then
                    Me._NumForm_Resp_J = TearOff.NumForm_Resp
                End If
                Return Me._NumForm_Resp_J
            End Get
        End Property

        Public ReadOnly Property Observ_Resp() As JoinCondition 
            Get
                If Me._Observ_Resp_J Is Nothing Then
                    Me._Observ_Resp_J = TearOff.Observ_Resp
                End If
                Return Me._Observ_Resp_J
            End Get
        End Property

        Public ReadOnly Property IdentQuest_Resp() As JoinCondition 
            Get
                If Me._IdentQuest_Resp_J Is Nothing Then
                    Me._IdentQuest_Resp_J = TearOff.IdentQuest_Resp
                End If
                Return Me._IdentQuest_Resp_J
            End Get
        End Property

        Public ReadOnly Property NumValResp_Resp() As JoinCondition 
            Get
                If Me._NumValResp_Resp_J Is Nothing Then
                    Me._NumValResp_Resp_J = TearOff.NumValResp_Resp
                End If
                Return Me._NumValResp_Resp_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_Resp() As JoinCondition 
            Get
                If Me._UsrCad_Resp_J Is Nothing Then
                    Me._UsrCad_Resp_J = TearOff.UsrCad_Resp
                End If
                Return Me._UsrCad_Resp_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Resp() As JoinCondition 
            Get
                If Me._DataCad_Resp_J Is Nothing Then
                    Me._DataCad_Resp_J = TearOff.DataCad_Resp
                End If
                Return Me._DataCad_Resp_J
            End Get
        End Property

        Public ReadOnly Property Num_Resp() As JoinCondition 
            Get
                If Me._Num_Resp_J Is Nothing Then
                    Me._Num_Resp_J = TearOff.Num_Resp
                End If
                Return Me._Num_Resp_J
            End Get
        End Property

        Public ReadOnly Property Peso_Resp() As JoinCondition 
            Get
                If Me._Peso_Resp_J Is Nothing Then
                    Me._Peso_Resp_J = TearOff.Peso_Resp
                End If
                Return Me._Peso_Resp_J
            End Get
        End Property

        ''' <summary>
        ''' One cached JoinCondition per column for this wrapper instance only. ClearJoinConditions
        ''' resets them.
        ''' </summary>
        Private _NumPergForm_Resp_J As JoinCondition = Nothing
        Private _NumForm_Resp_J As JoinCondition = Nothing
        Private _Observ_Resp_J As JoinCondition = Nothing
        Private _IdentQuest_Resp_J As JoinCondition = Nothing
        Private _NumValResp_Resp_J As JoinCondition = Nothing
        Private _UsrCad_Resp_J As JoinCondition = Nothing
        Private _DataCad_Resp_J As JoinCondition = Nothing
        Private _Num_Resp_J As JoinCondition = Nothing
        Private _Peso_Resp_J As JoinCondition = Nothing


        ''' <summary>
        ''' The joined-table parameter this wrapper acts on. Every method in JoinClause reads or
        ''' changes it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
        

        ''' <summary>
        ''' The tear-off is built from _joinparameter rather than from this wrapper. Its lookups and
        ''' additions therefore go straight to the shared JoinConditions dictionary.
        ''' </summary>
        Private _tearoff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearoff Is Nothing Then
                    _tearoff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearoff
            End Get
        End Property

#Region "JoinClauseReset"
        ''' <summary>
        ''' Delegates to the JoinParameter to add a result column from the joined table.
        ''' ClearResultColumn removes those columns again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The conditions stored in the join parameter are cleared. The _J fields of this
        ''' wrapper are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumPergForm_Resp_J = Nothing
            _NumForm_Resp_J = Nothing
            _Observ_Resp_J = Nothing
            _IdentQuest_Resp_J = Nothing
            _NumValResp_Resp_J = Nothing
            _UsrCad_Resp_J = Nothing
            _DataCad_Resp_J = Nothing
            _Num_Resp_J = Nothing
            _Peso_Resp_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the computed column name, creating it on first use.
        ''' Because the key is computed the same way as the tear-off keys, AddJoinCondition(Nothing,
        ''' Parameters.Num_Resp) and TearOff.Num_Resp share one condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                    ByVal ColumnParameter As UAUADODB.Parameter, _
                                    Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim join As JoinCondition
            Dim ColumnName As String

            ' With no other clause given, the column name is the parameter name without "@". For
            ' example, "@Num_Resp" becomes "Num_Resp", which is the same key the tear-off uses.
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With another clause given, the name is qualified by that clause's alias. For an
                ' alias Q and the parameter "@Num_Resp" the key becomes "[Q].[Num_Resp]", which is
                ' distinct from the bare "Num_Resp" key.
                ColumnName = String.Concat("[" + FromJoinClause._joinparameter.JoinedAlias, _
                                            "].[" + ColumnParameter.Name.Replace("@", ""), "]")
            End If

            ' When a condition already exists under that key, it is returned unchanged and the
            ' Operand argument is ignored. To change the operand, change it on the returned
            ' condition.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                join = _joinparameter.JoinConditions(ColumnName)
            Else
                ' A new condition gets the given operand and Nothing as its last argument.
                join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function
     
#End Region
    End Class

#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' Join list registered with the Query. Item returns Nothing for an unknown alias, so chaining
    ''' a property onto Joins("x") for an alias not added raises a NullReferenceException.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is created on every lookup. Conditions persist in the
                    ' stored JoinParameter, but each wrapper's _J cache does not carry over to the
                    ' next lookup.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get

        End Property
    End Class

#End Region

    ''' <summary>
    ''' On first access this creates the proxy and passes it to Query.SetJoins, so joins added to
    ''' the returned list are the ones the query uses. Later accesses return the same list without
    ''' calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If IsNothing(Me._joins) Then
                Me._joins = New JoinsProxy()

                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

#Region "Fields Struct"

    ''' <summary>
    ''' One UAUADODB.Field slot per column. Each property getter and setter passes its slot,
    ''' together with the column name, to the base GetField.
    ''' </summary>
    Private Class MyFields
        Public Property NumPergForm_Resp() As UAUADODB.Field
            Get
                Return Me._NumPergForm_Resp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._NumPergForm_Resp = Value
            End Set
        End Property
        Private _NumPergForm_Resp As UAUADODB.Field

        Public Property NumForm_Resp() As UAUADODB.Field
            Get
                Return Me._NumForm_Resp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._NumForm_Resp = Value
            End Set
        End Property
        Private _NumForm_Resp As UAUADODB.Field

        Public Property Observ_Resp() As UAUADODB.Field
            Get
                Return Me._Observ_Resp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Observ_Resp = Value
            End Set
        End Property
        Private _Observ_Resp As UAUADODB.Field

        Public Property IdentQuest_Resp() As UAUADODB.Field
            Get
                Return Me._IdentQuest_Resp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._IdentQuest_Resp = Value
            End Set
        End Property
        Private _IdentQuest_Resp As UAUADODB.Field

        Public Property NumValResp_Resp() As UAUADODB.Field
            Get
                Return Me._NumValResp_Resp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._NumValResp_Resp = Value
            End Set
        End Property
        Private _NumValResp_Resp As UAUADODB.Field

        Public Property UsrCad_Resp() As UAUADODB.Field
            Get
                Return Me._UsrCad_Resp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._UsrCad_Resp = Value
            End Set
        End Property
        Private _UsrCad_Resp As UAUADODB.Field

        Public Property DataCad_Resp() As UAUADODB.Field
            Get
                Return Me._DataCad_Resp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._DataCad_Resp = Value
            End Set
        End Property
        Private _DataCad_Resp As UAUADODB.Field

        Public Property Num_Resp() As UAUADODB.Field
            Get
                Return Me._Num_Resp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Num_Resp = Value
            End Set
        End Property
        Private _Num_Resp As UAUADODB.Field

        Public Property Peso_Resp() As UAUADODB.Field
            Get
                Return Me._Peso_Resp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Peso_Resp = Value
            End Set
        End Property
        Private _Peso_Resp As UAUADODB.Field


    End Class

    ''' <summary>
    ''' Private to each entity instance, so two RespostasQuest objects never share field slots.
    ''' </summary>
    Private fields As New MyFields()

#End Region

    ''' <summary>
    ''' Builds INSERT INTO [RespostasQuest] (columns) VALUES (placeholders) from the nine parameters
    ''' added by CreateParameters. The placeholders are positional "?" marks, so the column list and
    ''' the parameter values stay in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        'Create command object
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim ParamNames, Names As Text.StringBuilder
        ParamNames = New Text.StringBuilder()
        Names = New Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' For each parameter, "[name]," goes into Names and "?," into ParamNames. For example, the
        ' first parameter adds "[NumPergForm_Resp]," and "?,".
        For Each param As UAUADODB.Parameter In cmd.Parameters
            Names.Append("[")
            Names.Append(param.Name.Replace("@", ""))
            Names.Append("],")

            ParamNames.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. With nine parameters this yields nine
        ' bracketed names and "?,?,?,?,?,?,?,?,?". The call relies on at least one parameter
        ' having been appended, because an empty builder would ask for a negative length.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                          Me.QuerySource, Names.ToString(0, Names.Length - 1), _
                                          ParamNames.ToString(0, ParamNames.Length - 1))
        Return cmd

    End Function
	
    ''' <summary>
    ''' Uses all nine parameters, including the key columns. The UPDATE text is produced by the base
    ''' GetSQLUpdate from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        'Create command object
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
    
    ''' <summary>
    ''' Appends only the five key parameters, in the order NumPergForm_Resp, NumForm_Resp,
    ''' IdentQuest_Resp, NumValResp_Resp, Num_Resp. It then prefixes the text from
    ''' CriaDeclaracaoParametros(cmd) and finishes with DELETE ... WHERE and the base key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strparam As New System.Text.StringBuilder()

        'Create command object
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumPergForm_Resp)
        cmd.Parameters.Append(Parameters.NumForm_Resp)
        cmd.Parameters.Append(Parameters.IdentQuest_Resp)
        cmd.Parameters.Append(Parameters.NumValResp_Resp)
        cmd.Parameters.Append(Parameters.Num_Resp)
        ' CommandText starts as the generated parameter text, and the DELETE statement is appended
        ' after it, matching how LoadByPrimaryKey builds its SELECT.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' This order fixes the INSERT column order and the parameter collection handed to
    ''' GetSQLUpdate. A new column must be added here as well as in Parameters, ColumnNames,
    ''' MyFields and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumPergForm_Resp)
        cmd.Parameters.Append(Parameters.NumForm_Resp)
        cmd.Parameters.Append(Parameters.Observ_Resp)
        cmd.Parameters.Append(Parameters.IdentQuest_Resp)
        cmd.Parameters.Append(Parameters.NumValResp_Resp)
        cmd.Parameters.Append(Parameters.UsrCad_Resp)
        cmd.Parameters.Append(Parameters.DataCad_Resp)
        cmd.Parameters.Append(Parameters.Num_Resp)
        cmd.Parameters.Append(Parameters.Peso_Resp)
    End Sub

    ''' <summary>
    ''' Dim PKeys(4) creates five elements, indexed 0 to 4. The order is IdentQuest_Resp,
    ''' NumForm_Resp, NumPergForm_Resp, NumValResp_Resp, Num_Resp.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim PKeys(4) As String

        PKeys(0) = ColumnNames.IdentQuest_Resp
        PKeys(1) = ColumnNames.NumForm_Resp
        PKeys(2) = ColumnNames.NumPergForm_Resp
        PKeys(3) = ColumnNames.NumValResp_Resp
        PKeys(4) = ColumnNames.Num_Resp

        Return PKeys
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so each call costs Index moves from
    ''' the first row. An Index of RowCount or more moves to the last row. For example, with 3 rows
    ''' Item(7) makes two moves and ends on the last row. Zero or a negative Index stays on the
    ''' first row. Item(2) makes two moves and lands on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' This call makes RowCount - 1 moves from the first row, which leaves the cursor on the
        ' last row.
        If (Index >= MyBase.RowCount) Then
            ' With no rows loaded, RowCount is 0 and any Index of 0 or more takes this branch. The
            ' loop runs from 0 to -2, so it makes no moves and only Rewind happens.
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

        ElseIf (Index <= 0) Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next

        End If
    End Sub

#Region "Validações"

    ''' <summary>
    ''' The only check run before AddNew, Insert and Alter is ValidaDadosNotNull. The bare Throw
    ''' rethrows the same exception with its stack intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRespostasQuestInfo As RespostasQuestInfo)
        Try
            ValidaDadosNotNull(objRespostasQuestInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal IdentQuest_Resp As String, ByVal NumForm_Resp As Short, ByVal NumPergForm_Resp As Short, ByVal NumValResp_Resp As Integer, ByVal Num_Resp As Integer)
        '//Código para validações com valores do registro a ser deletado
    End Sub

    ''' <summary>
    ''' Collects the names of every missing required field before throwing, so one exception reports
    ''' them all. For example, a null IdentQuest_Resp and an unset DataCad_Resp produce
    ''' "IdentQuest_Resp,DataCad_Resp," with the trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRespostasQuestInfo As RespostasQuestInfo)
        Dim ExceptionMessage As String = ""

        Try
            If objRespostasQuestInfo.IdentQuest_Resp Is Nothing _
            Then ExceptionMessage += "IdentQuest_Resp,"

            If objRespostasQuestInfo.UsrCad_Resp Is Nothing _
            Then ExceptionMessage += "UsrCad_Resp,"

            ' #12:00:00 AM# is a date literal with no date part, equal to the default DateTime of
            ' 1/1/0001 at midnight. A RespostasQuestInfo whose DataCad_Resp was never assigned is
            ' therefore reported as missing.
            If objRespostasQuestInfo.DataCad_Resp = #12:00:00 AM# _
           Then ExceptionMessage += "DataCad_Resp,"
            ' The exception is raised only when at least one name was collected. It receives an
            ' empty first argument and the comma-separated list of names.
            If ExceptionMessage <> "" _
           Then Throw New ExceptionValoresInvalidos("", ExceptionMessage)
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Inserção"

    ''' <summary>
    ''' Insere um novo objeto no BD e o atribui a corrente. 
    ''' </summary>
    ''' <param name="objRespostasQuestInfo">Objeto a ser inserido.</param>
    Public Overloads Sub AddNew(ByVal objRespostasQuestInfo As RespostasQuestInfo)
        Try
            ValidaDados(objRespostasQuestInfo)
            ' RowCount is an Integer used as a Boolean, so any nonzero count is True. With rows
            ' loaded, the key is searched first, and the values overwrite a matching row instead
            ' of adding a duplicate.
            If Me.RowCount Then
                ' FindByPrimaryKey positions the cursor on a loaded row with the object's key. EOF
                ' afterwards means no match, and only then is a new row added.
                MyBase.FindByPrimaryKey(objRespostasQuestInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All columns are copied onto the current row, which is either the new row or the
            ' matched one. For example, an object whose key is already loaded replaces that row's
            ' Observ_Resp, UsrCad_Resp, DataCad_Resp and Peso_Resp.
            Me.NumPergForm_Resp = objRespostasQuestInfo.NumPergForm_Resp
            Me.NumForm_Resp = objRespostasQuestInfo.NumForm_Resp
            ' A null Observ_Resp on the source object is written as a null column rather than read
            ' through its typed getter. The other columns are copied without a null check.
            If objRespostasQuestInfo.IsColumnNull(objRespostasQuestInfo.ColumnNames().Observ_Resp) Then
                MyBase.SetColumnNull(objRespostasQuestInfo.ColumnNames().Observ_Resp)
            Else
                Me.Observ_Resp = objRespostasQuestInfo.Observ_Resp
            End If
            Me.IdentQuest_Resp = objRespostasQuestInfo.IdentQuest_Resp
            Me.NumValResp_Resp = objRespostasQuestInfo.NumValResp_Resp
            Me.UsrCad_Resp = objRespostasQuestInfo.UsrCad_Resp
            Me.DataCad_Resp = objRespostasQuestInfo.DataCad_Resp
            Me.Num_Resp = objRespostasQuestInfo.Num_Resp
            Me.Peso_Resp = objRespostasQuestInfo.Peso_Resp

        Catch e As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the object to the base Insert. Unlike AddNew, nothing here looks for
    ''' an existing row or moves the cursor.
    ''' </summary>
    Public Sub Insert(ByVal objRespostasQuestInfo As RespostasQuestInfo)
        Try
            ValidaDados(objRespostasQuestInfo)
            MyBase.Insert(objRespostasQuestInfo)
        Catch e As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Alteração"

    ''' <summary>
    ''' Validates, then passes the object to the base Alter. The same required-field rule applies as
    ''' for inserts.
    ''' </summary>
    Public Sub Alter(ByVal objRespostasQuestInfo As RespostasQuestInfo)
        Try
            ValidaDados(objRespostasQuestInfo)
            MyBase.Alter(objRespostasQuestInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' Builds a RespostasQuestInfo holding only the five key values, leaving every other field at
    ''' its default, and deletes through the object overload. That overload is the one that also
    ''' removes the row from the loaded set.
    ''' </summary>
    Public Sub Delete(ByVal IdentQuest_Resp As String, ByVal NumForm_Resp As Short, ByVal NumPergForm_Resp As Short, ByVal NumValResp_Resp As Integer, ByVal Num_Resp As Integer)
        Try
            ValidaDELETE(IdentQuest_Resp, NumForm_Resp, NumPergForm_Resp, NumValResp_Resp, Num_Resp)
            Dim objRespostasQuestInfo As New RespostasQuestInfo
            objRespostasQuestInfo.NumPergForm_Resp = NumPergForm_Resp
            objRespostasQuestInfo.NumForm_Resp = NumForm_Resp
            objRespostasQuestInfo.IdentQuest_Resp = IdentQuest_Resp
            objRespostasQuestInfo.NumValResp_Resp = NumValResp_Resp
            objRespostasQuestInfo.Num_Resp = Num_Resp

            Me.Delete(objRespostasQuestInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Passes the object to the base Delete. Then, if rows are loaded, it removes the matching row
    ''' from them while keeping the caller's cursor and filter.
    ''' </summary>
    Public Sub Delete(ByVal objRespostasQuestInfo As RespostasQuestInfo)
        Dim oldobjRespostasQuestInfo As New RespostasQuest()
        Try
            ValidaDELETE(objRespostasQuestInfo.IdentQuest_Resp, objRespostasQuestInfo.NumForm_Resp, _
                    objRespostasQuestInfo.NumPergForm_Resp, objRespostasQuestInfo.NumValResp_Resp, _
                    objRespostasQuestInfo.Num_Resp)
            MyBase.Delete(objRespostasQuestInfo)

            If Me.RowCount Then
                ' Saves the current position and filter first, because FindByPrimaryKey and the
                ' view Delete move the cursor. RestaurarPosicaoFiltro puts them back at the end.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate object carrying only the five key values is used for the search.
                ' Non-key fields of the caller's object play no part in finding the row.
                Dim objFindRespostasQuestInfo As RespostasQuestInfo = New RespostasQuestInfo
                objFindRespostasQuestInfo.NumPergForm_Resp = objRespostasQuestInfo.NumPergForm_Resp
                objFindRespostasQuestInfo.NumForm_Resp = objRespostasQuestInfo.NumForm_Resp
                objFindRespostasQuestInfo.IdentQuest_Resp = objRespostasQuestInfo.IdentQuest_Resp
                objFindRespostasQuestInfo.NumValResp_Resp = objRespostasQuestInfo.NumValResp_Resp
                objFindRespostasQuestInfo.Num_Resp = objRespostasQuestInfo.Num_Resp
                MyBase.FindByPrimaryKey(objFindRespostasQuestInfo)
                ' Only when a loaded row matches is it deleted from the view and AcceptChanges
                ' called for that current row. If no row matches, the loaded set is left as it
                ' was.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)

                End If
                ' Runs whether or not a row was found, so the saved position and filter are always
                ' restored after a search.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

    Public Function GetInfoData() As RespostasQuestInfo
        Dim objRespostasQuestInfo As New RespostasQuestInfo()

        ' Values are copied only when neither BOF nor EOF is true, that is, when there is a
        ' current row. Otherwise the object comes back with default values.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            objRespostasQuestInfo.NumPergForm_Resp = NumPergForm_Resp
            objRespostasQuestInfo.NumForm_Resp = NumForm_Resp
            ' A null Observ_Resp leaves the object's property at its default instead of reading
            ' the typed getter.
            If Not MyBase.IsColumnNull(ColumnNames.Observ_Resp) Then
                objRespostasQuestInfo.Observ_Resp = Observ_Resp
            End If
            objRespostasQuestInfo.IdentQuest_Resp = IdentQuest_Resp
            objRespostasQuestInfo.NumValResp_Resp = NumValResp_Resp
            objRespostasQuestInfo.UsrCad_Resp = UsrCad_Resp
            objRespostasQuestInfo.DataCad_Resp = DataCad_Resp
            objRespostasQuestInfo.Num_Resp = Num_Resp
            objRespostasQuestInfo.Peso_Resp = Peso_Resp
        End If

        ' When the cursor is at BOF or EOF, the returned object is new and carries only default
        ' values. Callers cannot tell it apart from a row whose columns hold those defaults.
        Return objRespostasQuestInfo
    End Function


End Class
