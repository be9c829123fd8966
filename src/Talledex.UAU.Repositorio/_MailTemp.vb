' Maps the MailTemp table to an entity built on SqlClientEntity, reading and writing rows through
' ADODB-style commands whose SQL text is assembled here. Callers build a query through the lazily
' created Where, Aggregate and Joins helpers, each of which records conditions on the shared
' MyBase.Query, then load rows with LoadAll or LoadByPrimaryKey. Typed and string (s_) properties
' read and write the current row's three columns. The Insert, Alter and Delete wrappers check a
' MailTempInfo object before handing it to the base class. The insert, update and delete commands
' take their parameters from the Parameters class, and Num_ntmp is treated throughout as the
' identity primary key that SQL Server fills on insert.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

Public MustInherit Class _MailTemp
    Inherits SqlClientEntity

#Region "Where Clause"
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Every read of a property here builds a fresh equality WhereParameter and adds it to the
        ''' entity's query, so reading the same property twice adds two conditions. The caching
        ''' properties on WhereClause are what give callers one condition per column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property To_mtmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.To_mtmp, Parameters.To_mtmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property From_mtmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.From_mtmp, Parameters.From_mtmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ntmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ntmp, Parameters.Num_ntmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region	

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created on first read and then shared by the three caching properties below, so they all
        ''' add to the same entity's query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read adds the To_mtmp condition through TearOff and stores it. Later reads
        ''' return that stored object without adding another condition, until WhereClauseReset
        ''' clears it.
        ''' </summary>
        Public ReadOnly Property To_mtmp() As WhereParameter 
            Get
                If _To_mtmp_W Is Nothing Then
                    _To_mtmp_W = TearOff.To_mtmp
                End If
                Return _To_mtmp_W
            End Get
        End Property

        Public ReadOnly Property From_mtmp() As WhereParameter 
            Get
                If _From_mtmp_W Is Nothing Then
                    _From_mtmp_W = TearOff.From_mtmp
                End If
                Return _From_mtmp_W
            End Get
        End Property

        Public ReadOnly Property Num_ntmp() As WhereParameter 
            Get
                If _Num_ntmp_W Is Nothing Then
                    _Num_ntmp_W = TearOff.Num_ntmp
                End If
                Return _Num_ntmp_W
            End Get
        End Property

        Private _To_mtmp_W As WhereParameter = Nothing
        Private _From_mtmp_W As WhereParameter = Nothing
        Private _Num_ntmp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Flushing alone would leave these caches holding parameters the
        ''' query no longer has, and a later read would return them without adding them again.
        ''' Clearing alone would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _To_mtmp_W = Nothing
        _From_mtmp_W = Nothing
        _Num_ntmp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first use, so every caller shares the same per-column
    ''' caches.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    <ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Same pattern as the where tear-off: each read creates an AggregateParameter and
        ''' registers it through AddAggregateParameter, this time without passing QuerySource.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
        
            Public ReadOnly Property To_mtmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.To_mtmp, Parameters.To_mtmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property From_mtmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.From_mtmp, Parameters.From_mtmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ntmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ntmp, Parameters.Num_ntmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                   _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached like the Where properties, so repeated reads register the aggregate only once
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property To_mtmp() As AggregateParameter 
            Get
                If _To_mtmp_W Is Nothing Then
                    _To_mtmp_W = TearOff.To_mtmp
                End If
                Return _To_mtmp_W
            End Get
        End Property

        Public ReadOnly Property From_mtmp() As AggregateParameter 
            Get
                If _From_mtmp_W Is Nothing Then
                    _From_mtmp_W = TearOff.From_mtmp
                End If
                Return _From_mtmp_W
            End Get
        End Property

        Public ReadOnly Property Num_ntmp() As AggregateParameter 
            Get
                If _Num_ntmp_W Is Nothing Then
                    _Num_ntmp_W = TearOff.Num_ntmp
                End If
                Return _Num_ntmp_W
            End Get
        End Property

        Private _To_mtmp_W As AggregateParameter = Nothing
        Private _From_mtmp_W As AggregateParameter = Nothing
        Private _Num_ntmp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cache and query are cleared together for the same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _To_mtmp_W = Nothing
        _From_mtmp_W = Nothing
        _Num_ntmp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Dynamic Query Propertys"
    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only on the first read, so the query and
    ''' this entity hold one shared proxy. Later reads return it without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region	

    ''' <summary>
    ''' QuerySource is the table name put into every SQL statement built below, and the source the
    ''' where parameters are registered against.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "MailTemp"

    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' The statement has no placeholders, so no parameter list is passed.
        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_ntmp As Integer) As Boolean


        ' The key value travels in parms under the Num_ntmp parameter, and
        ' CriaDeclaracaoParametros turns that list into the text that precedes the SELECT.
        Dim parms As ListDictionary = New ListDictionary()
        Dim Wp_wherepk As String = ""

            parms.Add(_MailTemp.Parameters.Num_ntmp, Num_ntmp)
        
        Dim sqlCmdText As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        sqlCmdText += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & Wp_wherepk

        ' Wp_wherepk was still empty when the SELECT text was built, so the primary key predicate
        ' only reaches the command through the concatenation in the LoadFromSql call below.
        Wp_wherepk = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlCmdText + Wp_wherepk, parms, CommandTypeEnum.adCmdText)

    End Function

    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' These match the parameter names without "@", and are the keys passed to IsColumnNull and
        ''' SetColumnNull in the s_ properties.
        ''' </summary>
        Public Const To_mtmp As String = "To_mtmp" 
        Public Const From_mtmp As String = "From_mtmp" 
        Public Const Num_ntmp As String = "Num_ntmp" 
    End Class

    ''' <summary>
    ''' Returns the same names as ColumnNames, but as instance properties on a ComClass, so COM
    ''' callers can read them through ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class MailTempColumnNames

        Public ReadOnly Property To_mtmp() As String
            Get
                Return "To_mtmp"
            End Get
        End Property

        Public ReadOnly Property From_mtmp() As String
            Get
                Return "From_mtmp"
            End Get
        End Property

        Public ReadOnly Property Num_ntmp() As String
            Get
                Return "Num_ntmp"
            End Get
        End Property

    End Class

    Public Function ColumnNamesCOM() As MailTempColumnNames

        ' Created on first call and reused for the life of the entity.
        if(m_Columns Is Nothing) then
            m_Columns = New MailTempColumnNames()
        End If

        return m_Columns

    End Function

    Private m_Columns As MailTempColumnNames

    ''' <summary>
    ''' Each typed accessor passes the matching MyFields slot, together with the column name, to
    ''' GetField, and the base class then converts the field's value to or from String or Integer.
    ''' </summary>
    Public Overridable Property To_mtmp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.To_mtmp, "To_mtmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.To_mtmp, "To_mtmp"), Value)
        End Set
    End Property

    Public Overridable Property From_mtmp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.From_mtmp, "From_mtmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.From_mtmp, "From_mtmp"), Value)
        End Set
    End Property

    Public Overridable Property Num_ntmp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ntmp, "Num_ntmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ntmp, "Num_ntmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as String.Empty, and writing String.Empty sets the column null. A stored
    ''' empty string and a null therefore both read back as "". Any other value goes through
    ''' SetStringAsString and then the typed setter.
    ''' </summary>
    Public Overridable Property s_To_mtmp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.To_mtmp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.To_mtmp, "To_mtmp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.To_mtmp)
            Else
                Me.To_mtmp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_From_mtmp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.From_mtmp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.From_mtmp, "From_mtmp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.From_mtmp)
            Else
                Me.From_mtmp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For example, "42" passes through SetIntegerAsString into the Num_ntmp setter, while "" makes
    ''' the column null rather than zero.
    ''' </summary>
    Public Overridable Property s_Num_ntmp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_ntmp) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ntmp, "Num_ntmp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_ntmp)
            Else
                Me.Num_ntmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds an INSERT for the non-identity columns, then reads the new identity back into the
    ''' Num_ntmp parameter in the same command.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim sqlCmd As New CommandClass()
        Dim columns As New System.Text.StringBuilder
        Dim values As New System.Text.StringBuilder

        sqlCmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(sqlCmd)

    
        ' With the three parameters from CreateParameters, @Num_ntmp is skipped, which yields
        ' columns "[To_mtmp],[From_mtmp]," and values "?,?,". The trailing commas are trimmed
        ' below with ToString(0, Length - 1).
        For Each objParam As Parameter In sqlCmd.Parameters
            If objParam.Name <> _MailTemp.Parameters.Num_ntmp.Name Then
                columns.Append("[")
                columns.Append(objParam.Name.Replace("@", ""))
                columns.Append("],")
                values.Append("?,")
            End If
        Next

        Dim param As New ParameterClass()


        ' Marking Num_ntmp as output lets the SCOPE_IDENTITY value flow back from the command.
        sqlCmd.Parameters(_MailTemp.Parameters.Num_ntmp.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' The text becomes "INSERT INTO [MailTemp] ([To_mtmp],[From_mtmp]) VALUES (?,?)  SELECT ?
        ' = SCOPE_IDENTITY()". The "?" markers bind by position, so the parameter order To_mtmp,
        ' From_mtmp, Num_ntmp lines up the third marker with Num_ntmp.
        sqlCmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            New Object(){Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?"})
        Return sqlCmd

    End Function


    ''' <summary>
    ''' All three parameters are appended, and the base class builds the UPDATE text from that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim sqlCmd As New CommandClass()
        sqlCmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(sqlCmd)

        sqlCmd.CommandText = MyBase.GetSQLUpdate(sqlCmd.Parameters) 

        Return sqlCmd
    End Function
 
    ''' <summary>
    ''' Only the key parameter is appended. The command text is the parameter declarations, then the
    ''' DELETE, then the predicate from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim where As New System.Text.StringBuilder
        Dim sqlCmd As New CommandClass()
        sqlCmd.CommandType = CommandTypeEnum.adCmdText
    
        sqlCmd.Parameters.Append(_MailTemp.Parameters.Num_ntmp)
        sqlCmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sqlCmd)
        sqlCmd.CommandText += "DELETE FROM " + "[" + Me.QuerySource + "] WHERE " & MyBase.GetWherePrimaryKey()

        Return sqlCmd
    End Function


    ''' <summary>
    ''' The order here decides which positional "?" each value binds to in the insert command.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.To_mtmp)
        cmd.Parameters.Append(Parameters.From_mtmp)
        cmd.Parameters.Append(Parameters.Num_ntmp)
    End Sub


    ''' <summary>
    ''' Num_ntmp is both the only key column and the identity column, which matches its removal from
    ''' the insert column list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_ntmp"}
    End Function


    Protected Overrides Function GetIdentityField() As String
        Return "Num_ntmp"
    End Function


    ''' <summary>
    ''' Positions the cursor by walking forward from the first row, so the cost grows with
    ''' Index. For example, Index 2 means two MoveNext calls and lands on the third row. A
    ''' negative or zero Index lands on the first row. An Index at or past RowCount makes
    ''' RowCount - 1 moves, which leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With zero rows, any Index of 0 or more takes this branch, and the loop 0 To -2 runs no
        ' times.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If (Index <= 0) Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
   
        End If
    End Sub
    

    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again instead of returning a stored instance.
    ''' The names carry "@", which the insert and join code strip off. To_mtmp and From_mtmp are
    ''' VarChar of size 8; Num_ntmp is Int with size 0.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property To_mtmp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@To_mtmp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property From_mtmp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@From_mtmp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Num_ntmp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ntmp", SqlDbType.Int, 0)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Holds one Field slot per column, passed to GetField by the typed accessors.
    ''' </summary>
    Private fields As New MyFields()

    Private Class MyFields
        Public Property [To_mtmp]() As Field
            Get
                Return _To_mtmp
            End Get
            Set(ByVal value As Field)
                _To_mtmp = value
            End Set
        End Property
        Private _To_mtmp As Field
        Public Property [From_mtmp]() As Field
            Get
                Return _From_mtmp
            End Get
            Set(ByVal value As Field)
                _From_mtmp = value
            End Set
        End Property
        Private _From_mtmp As Field
        Public Property [Num_ntmp]() As Field
            Get
                Return _Num_ntmp
            End Get
            Set(ByVal value As Field)
                _Num_ntmp = value
            End Set
        End Property
        Private _Num_ntmp As Field
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. JoinsProxy.Item builds a new wrapper on every
    ''' lookup, so the condition caches below belong to that wrapper only.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Each property looks up JoinConditions by the bare column name before adding, so repeated
        ''' reads return the existing condition rather than a duplicate. New conditions use equality
        ''' and pass "MailTemp" as the last argument.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property To_mtmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("To_mtmp") Then
                        where = _clause.JoinConditions("To_mtmp")
                    Else
                        where = New JoinCondition("To_mtmp", Parameters.To_mtmp, "", WhereParameter.Operand.Equal, False, Nothing, "MailTemp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property From_mtmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("From_mtmp") Then
                        where = _clause.JoinConditions("From_mtmp")
                    Else
                        where = New JoinCondition("From_mtmp", Parameters.From_mtmp, "", WhereParameter.Operand.Equal, False, Nothing, "MailTemp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ntmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_ntmp") Then
                        where = _clause.JoinConditions("Num_ntmp")
                    Else
                        where = New JoinCondition("Num_ntmp", Parameters.Num_ntmp, "", WhereParameter.Operand.Equal, False, Nothing, "MailTemp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
#End Region	

    Public Sub New( ByVal JParameter As JoinParameter ) 
        Me._joinparameter = JParameter
    End Sub
    


    ''' <summary>
    ''' Created once per JoinClause and bound to the same JoinParameter as this wrapper.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffJoinParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffJoinParameter(Me._joinparameter)
            End If

            Return _tearOff
        End Get
    End Property

    Public Sub AddResultColumn( ByVal ColumnName As String )
        Me._joinparameter.AddResultColumnFromJoinedTable( ColumnName )
    End Sub

    Public Sub ClearResultColumn()
        Me._joinparameter.ClearResultColumnFromJoinedTable( )
    End Sub
    ''' <summary>
    ''' Removes every condition on this join, including those cached in this wrapper's
    ''' properties, whose fields are also set back to Nothing.
    ''' </summary>
    protected Sub ClearJoinConditions(    )
      Me._joinparameter.JoinConditions.Clear()
      Me._To_mtmp_J = Nothing
      Me._From_mtmp_J = Nothing
      Me._Num_ntmp_J = Nothing
    End Sub

    Public Function AddJoinCondition (ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) AS JoinCondition
        Dim ColumName As String

        If FromJoinClause Is Nothing
            ColumName = ColumnParameter.Name.Replace("@", "")
        Else
            ColumName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & _
                        "[" & ColumnParameter.Name.Replace("@", "") & "]"
        End If

        Dim whereCondition As JoinCondition
        If Me._joinparameter.JoinConditions.ContainsKey(ColumName) Then
            whereCondition = Me._joinparameter.JoinConditions(ColumName)
        Else
            whereCondition = new JoinCondition(ColumName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition(whereCondition)      
        End If

        Return whereCondition
    End Function

    ''' <summary>
    ''' The cache only lasts as long as this wrapper. A fresh wrapper from JoinsProxy still gets the
    ''' same condition, because the tear-off finds it in JoinConditions.
    ''' </summary>
    Public ReadOnly Property To_mtmp() As JoinCondition 
        Get
            If _To_mtmp_J Is Nothing Then
                _To_mtmp_J = TearOff.To_mtmp
            End If
            Return _To_mtmp_J
        End Get
    End Property

    Public ReadOnly Property From_mtmp() As JoinCondition 
        Get
            If _From_mtmp_J Is Nothing Then
                _From_mtmp_J = TearOff.From_mtmp
            End If
            Return _From_mtmp_J
        End Get
    End Property

    Public ReadOnly Property Num_ntmp() As JoinCondition 
        Get
            If _Num_ntmp_J Is Nothing Then
                _Num_ntmp_J = TearOff.Num_ntmp
            End If
            Return _Num_ntmp_J
        End Get
    End Property

    Private _To_mtmp_J As JoinCondition = Nothing
    Private _From_mtmp_J As JoinCondition = Nothing
    Private _Num_ntmp_J As JoinCondition = Nothing

    Private _joinparameter As JoinParameter 
    Private _tearOff As TearOffJoinParameter
End Class

    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list. Otherwise it returns a new
        ''' JoinClause around the stored JoinParameter on each call.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

#Region "Metodos Especiais"
    Private Sub ValidaDados(ByVal objMailTempInfo As MailTempInfo)
        ' The bare Throw rethrows the same exception with its original stack, so callers see the
        ' failure from ValidaDadosNotNull as is.
        Try
            ValidaDadosNotNull(objMailTempInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_ntmp As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing field before throwing, so one exception names them all. With both
    ''' missing, strCampos is "To_mtmp,From_mtmp," with a trailing comma. Only Nothing counts as
    ''' missing: an empty string passes, and Num_ntmp is not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objMailTempInfo As MailTempInfo)
        Dim strCampos As String = ""

        Try
            If objMailTempInfo.To_mtmp Is Nothing Then
                strCampos += "To_mtmp" & ","
            End If

            If objMailTempInfo.From_mtmp Is Nothing Then
                strCampos += "From_mtmp" & ","
            End If

            If (strCampos <> "") Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Metodos Encapsulados com ADODB"

    ''' <summary>
    ''' When rows are loaded, it first searches for the info's key. A match at the current row is
    ''' overwritten in place, and only a miss (EOF) adds a row. With no rows loaded, it always adds
    ''' a row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMailTempInfo As MailTempInfo)
        Try
            ValidaDados(objMailTempInfo)
            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objMailTempInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Only To_mtmp and From_mtmp are copied, so Num_ntmp keeps whatever the current or new
            ' row holds.
            Me.To_mtmp = objMailTempInfo.To_mtmp
            Me.From_mtmp = objMailTempInfo.From_mtmp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The return value is read from objMailTempInfo after MyBase.Insert, so it is whatever
    ''' Num_ntmp that object holds once the base call returns.
    ''' </summary>
    Public Function Insert(ByVal objMailTempInfo As MailTempInfo) As Integer
        Try
            ValidaDados(objMailTempInfo)
            MyBase.Insert(objMailTempInfo)
            Return objMailTempInfo.Num_ntmp
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(ByVal objMailTempInfo As MailTempInfo)
        Try
            ValidaDados(objMailTempInfo)
            MyBase.Alter(objMailTempInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Num_ntmp As Integer)
        Try
            ValidaDELETE(Num_ntmp)
            ' Only the key is set, since the delete command binds Num_ntmp alone.
            Dim objMailTempInfo As New MailTempInfo()
            objMailTempInfo.Num_ntmp = Num_ntmp
            Delete(objMailTempInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objMailTempInfo As MailTempInfo)
        Dim objMailTemp As New MailTemp

        Try
            ValidaDELETE(objMailTempInfo.Num_ntmp)

            ' After the base delete, the matching row is also removed from the loaded rows, so the
            ' in-memory set agrees with the table.
            MyBase.Delete(objMailTempInfo)

            If (MyBase.RowCount <> 0) Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored after. The caller's current row and filter survive the local removal.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objMailTempLocate As New MailTempInfo()
                objMailTempLocate.Num_ntmp = objMailTempInfo.Num_ntmp
                MyBase.FindByPrimaryKey(objMailTempLocate)
                If (Not Me.DefaultView.EOF) Then
                    ' The row is deleted and its change accepted for the current row only, so the
                    ' loaded set drops it without any other pending changes being touched.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' With no current row, where EOF or BOF is true, it yields an info object with
    ''' default values. Otherwise the current row's values are copied.
    ''' </summary>
    Public Function GetInfoData() As MailTempInfo

        Dim objMailTempInfo As New MailTempInfo

        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

            objMailTempInfo.To_mtmp = To_mtmp
            objMailTempInfo.From_mtmp = From_mtmp
            objMailTempInfo.Num_ntmp = Num_ntmp
        End If

        Return objMailTempInfo
    End Function

#End Region
End Class
