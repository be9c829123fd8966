' Maps the CorEquipamento table onto an entity built on SqlClientEntity. Typed and string-form
' properties read and write the four columns of the current row. LoadAll and LoadByPrimaryKey
' issue SELECT text, and the command builders give the base class parameterised INSERT, UPDATE and
' DELETE commands. The nested Where, Aggregate and Join clause objects register conditions on the
' entity's shared Query object, and each caches the condition it hands out per column until it is
' reset. The CRUD region validates a CorEquipamentoInfo, writes it through the base class and
' keeps the loaded rows in step with the database.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Must be inherited; every statement it builds targets the table name held in QuerySource, which
''' the constructor sets.
''' </summary>
Public MustInherit Class _CorEquipamento : Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the matching ColumnNames constant, so the slots and the constants must stay paired.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New()
        ' QuerySource is read later by LoadAll, LoadByPrimaryKey, the insert and delete command
        ' text and every Where registration, so it has to be set before any of them runs.
        Me.QuerySource = "CorEquipamento"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' Loads every row with no parameters. An empty table yields no rows, and the Boolean
        ' result comes straight from LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_CorEqu As Integer) As Boolean

        Dim parametros As New ListDictionary
        Dim wherePK As String = ""
        ' The key value travels as the @Codigo_CorEqu parameter instead of being concatenated into
        ' the SQL text.
        parametros.Add(Parameters.Codigo_CorEqu, Codigo_CorEqu)
        ' The declaration text built from the parameter list goes in front of the SELECT, so the
        ' batch runs the parameter declarations first and then the query.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
        ' The key condition is fetched here and appended on the next line after the "WHERE "
        ' already written. The final text is the declarations, then SELECT * FROM [CorEquipamento]
        ' WHERE, then the base class's key condition.
        wherePK = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & wherePK, parametros, CommandTypeEnum.adCmdText)

    End Function

#Region "Properties"

    Public Overridable Property Codigo_CorEqu() As Integer
        Get
            ' The accessors act on whatever row is current, so positioning with Item or
            ' FindByPrimaryKey decides which row's value is read or written.
            Return MyBase.GetInteger(MyBase.GetField(fields.Codigo_CorEqu, ColumnNames.Codigo_CorEqu))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Codigo_CorEqu, ColumnNames.Codigo_CorEqu), Value)
        End Set
    End Property

    Public Overridable Property DescCor_CorEqu() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescCor_CorEqu, ColumnNames.DescCor_CorEqu))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DescCor_CorEqu, ColumnNames.DescCor_CorEqu), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_CorEqu() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_CorEqu, ColumnNames.DataAlt_CorEqu))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_CorEqu, ColumnNames.DataAlt_CorEqu), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_CorEqu() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_CorEqu, ColumnNames.UsrAlt_CorEqu))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_CorEqu, ColumnNames.UsrAlt_CorEqu), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' A null column reads as an empty string. Assigning an empty string sets the column null
    ''' instead of parsing it, and any other text is converted by the base helper and stored through
    ''' the typed property. For example, "12" stores 12, while "" leaves Codigo_CorEqu null.
    ''' </summary>
    Public Overridable Property s_Codigo_CorEqu() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Codigo_CorEqu) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Codigo_CorEqu, ColumnNames.Codigo_CorEqu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Codigo_CorEqu)
            Else
                ' This goes through the typed setter rather than writing the field directly, so
                ' both property forms share one write path.
                Me.Codigo_CorEqu = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same empty-to-null rule, so an empty description cannot be stored through this
    ''' property, only a null one.
    ''' </summary>
    Public Overridable Property s_DescCor_CorEqu() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DescCor_CorEqu) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescCor_CorEqu, ColumnNames.DescCor_CorEqu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DescCor_CorEqu)
            Else
                Me.DescCor_CorEqu = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted by SetDateTimeAsString before the typed DataAlt_CorEqu setter
    ''' receives it.
    ''' </summary>
    Public Overridable Property s_DataAlt_CorEqu() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_CorEqu) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_CorEqu, ColumnNames.DataAlt_CorEqu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_CorEqu)
            Else
                Me.DataAlt_CorEqu = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping as the other string-form properties.
    ''' </summary>
    Public Overridable Property s_UsrAlt_CorEqu() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_CorEqu) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_CorEqu, ColumnNames.UsrAlt_CorEqu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_CorEqu)
            Else
                Me.UsrAlt_CorEqu = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality WHERE conditions on the entity's Query. The plain properties hand out one
    ''' cached WhereParameter per column, while TearOff creates and registers a new one on every
    ''' read.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused afterwards; it holds only a back-reference to this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
    
            ''' <summary>
            ''' Each read builds a new equality parameter for the column and registers it under
            ''' QuerySource. Reading this twice therefore adds two conditions, which is how the same
            ''' column can be filtered more than once.
            ''' </summary>
            Public ReadOnly Property Codigo_CorEqu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_CorEqu, Parameters.Codigo_CorEqu, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescCor_CorEqu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCor_CorEqu, Parameters.DescCor_CorEqu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_CorEqu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_CorEqu, Parameters.DataAlt_CorEqu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CorEqu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_CorEqu, Parameters.UsrAlt_CorEqu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
        
        ''' <summary>
        ''' The first read registers a condition through TearOff, and later reads return that same
        ''' object. Repeated reads of Where.Codigo_CorEqu therefore never add duplicate conditions.
        ''' </summary>
        Public ReadOnly Property Codigo_CorEqu() As WhereParameter 
            Get
                If _Codigo_CorEqu_W Is Nothing Then
                    _Codigo_CorEqu_W = TearOff.Codigo_CorEqu
                End If
                Return _Codigo_CorEqu_W
            End Get
        End Property

        Public ReadOnly Property DescCor_CorEqu() As WhereParameter 
            Get
                If _DescCor_CorEqu_W Is Nothing Then
                    _DescCor_CorEqu_W = TearOff.DescCor_CorEqu
                End If
                Return _DescCor_CorEqu_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_CorEqu() As WhereParameter 
            Get
                If _DataAlt_CorEqu_W Is Nothing Then
                    _DataAlt_CorEqu_W = TearOff.DataAlt_CorEqu
                End If
                Return _DataAlt_CorEqu_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CorEqu() As WhereParameter 
            Get
                If _UsrAlt_CorEqu_W Is Nothing Then
                    _UsrAlt_CorEqu_W = TearOff.UsrAlt_CorEqu
                End If
                Return _UsrAlt_CorEqu_W
            End Get
        End Property

        Private _Codigo_CorEqu_W As WhereParameter = Nothing
        Private _DescCor_CorEqu_W As WhereParameter = Nothing
        Private _DataAlt_CorEqu_W As WhereParameter = Nothing
        Private _UsrAlt_CorEqu_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the local caches and the query's where list together. After a reset, the next
        ''' read of any column property builds and registers a new condition instead of returning
        ''' one created before the reset.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Codigo_CorEqu_W = Nothing
        _DescCor_CorEqu_W = Nothing
        _DataAlt_CorEqu_W = Nothing
        _UsrAlt_CorEqu_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created once per entity and reused, so cached conditions persist across reads until
    ''' WhereClauseReset runs.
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

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. TearOff adds a new AggregateParameter on each
    ''' read, the plain properties cache one per column, and AggregateClauseReset clears both the
    ''' caches and the query's aggregate list.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
        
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

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Codigo_CorEqu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_CorEqu, Parameters.Codigo_CorEqu)
                    ' Unlike where parameters, these are registered without the QuerySource name
                    ' and carry no operand.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescCor_CorEqu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescCor_CorEqu, Parameters.DescCor_CorEqu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_CorEqu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_CorEqu, Parameters.DataAlt_CorEqu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CorEqu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_CorEqu, Parameters.UsrAlt_CorEqu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
        
        ''' <summary>
        ''' The first read registers through TearOff and later reads return the cached parameter, so
        ''' no duplicate aggregate is added.
        ''' </summary>
        Public ReadOnly Property Codigo_CorEqu() As AggregateParameter 
            Get
                If _Codigo_CorEqu_W Is Nothing Then
                    _Codigo_CorEqu_W = TearOff.Codigo_CorEqu
                End If
                Return _Codigo_CorEqu_W
            End Get
        End Property

        Public ReadOnly Property DescCor_CorEqu() As AggregateParameter 
            Get
                If _DescCor_CorEqu_W Is Nothing Then
                    _DescCor_CorEqu_W = TearOff.DescCor_CorEqu
                End If
                Return _DescCor_CorEqu_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_CorEqu() As AggregateParameter 
            Get
                If _DataAlt_CorEqu_W Is Nothing Then
                    _DataAlt_CorEqu_W = TearOff.DataAlt_CorEqu
                End If
                Return _DataAlt_CorEqu_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CorEqu() As AggregateParameter 
            Get
                If _UsrAlt_CorEqu_W Is Nothing Then
                    _UsrAlt_CorEqu_W = TearOff.UsrAlt_CorEqu
                End If
                Return _UsrAlt_CorEqu_W
            End Get
        End Property

        Private _Codigo_CorEqu_W As AggregateParameter = Nothing
        Private _DescCor_CorEqu_W As AggregateParameter = Nothing
        Private _DataAlt_CorEqu_W As AggregateParameter = Nothing
        Private _UsrAlt_CorEqu_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

        _Codigo_CorEqu_W = Nothing
        _DescCor_CorEqu_W = Nothing
        _DataAlt_CorEqu_W = Nothing
        _UsrAlt_CorEqu_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first read and kept for the entity's lifetime, like Where.
    ''' </summary>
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

    ''' <summary>
    ''' Builds positional INSERT text from the parameters that CreateParameters appended, so the
    ''' column order in the text always matches the parameter order. With the four parameters the
    ''' text is INSERT INTO [CorEquipamento]
    ''' ([Codigo_CorEqu],[DescCor_CorEqu],[DataAlt_CorEqu],[UsrAlt_CorEqu]) VALUES (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
        Dim SbField As New StringBuilder
        Dim SbParameter As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters

            SbField.Append("[")
            ' Column names are derived from the parameter names with the @ removed, so each
            ' parameter's name must equal its column name after that prefix.
            SbField.Append(p.Name.Replace("@", ""))
            SbField.Append("],")
            SbParameter.Append("?,")

        Next
        
          
        ' ToString(0, Length - 1) drops the trailing comma of each list. It needs at least one
        ' parameter: an empty builder would ask for a length of -1 and throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, SbField.ToString(0, SbField.Length - 1), SbParameter.ToString(0, SbParameter.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all four parameters, including the key, and lets GetSQLUpdate build the statement
    ''' text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 

        Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The text is its declaration followed by DELETE FROM
    ''' [CorEquipamento] WHERE and the base class's key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command 

        Dim sb As New StringBuilder
        Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Codigo_CorEqu)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey
        Return cmd

    End Function

    ''' <summary>
    ''' This order fixes the order of the ? placeholders in the insert text and of the parameters
    ''' given to GetSQLUpdate. A new column has to be added here as well as to Parameters,
    ''' ColumnNames and MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 

        cmd.Parameters.Append(Parameters.Codigo_CorEqu)
        cmd.Parameters.Append(Parameters.DescCor_CorEqu)
        cmd.Parameters.Append(Parameters.DataAlt_CorEqu)
        cmd.Parameters.Append(Parameters.UsrAlt_CorEqu)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Codigo_CorEqu"}

    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward Index times. For example, with
    ''' RowCount 3, Item(2) makes two MoveNext calls and lands on the third row. Item(5) makes two
    ''' calls and leaves the cursor on the last row. Any Index of zero or less stays on the first
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Runs RowCount - 1 times; with RowCount 0 or 1 it does not run, and the cursor stays
            ' where Rewind put it.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

    #Region "Parameters"
    ''' <summary>
    ''' Every read of a property calls CriaADODBAParameter again instead of returning a stored
    ''' object. The size argument is 40 for the description, 8 for the user, and 0 for the int and
    ''' date columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        
        Public Shared ReadOnly Property Codigo_CorEqu As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_CorEqu", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DescCor_CorEqu As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescCor_CorEqu", SqlDbType.VarChar, 40)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataAlt_CorEqu As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_CorEqu", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrAlt_CorEqu As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CorEqu", SqlDbType.VarChar, 8)
            End Get
        End Property
        
    End Class
    #End Region	

    #Region "Column Names"
    ''' <summary>
    ''' These constants are the keys passed to GetField, IsColumnNull, SetColumnNull and the
    ''' JoinConditions dictionary, so renaming one changes every lookup.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        
        Public Const Codigo_CorEqu As String = "Codigo_CorEqu"
        Public Const DescCor_CorEqu As String = "DescCor_CorEqu"
        Public Const DataAlt_CorEqu As String = "DataAlt_CorEqu"
        Public Const UsrAlt_CorEqu As String = "UsrAlt_CorEqu"

    End Class
    #End Region	

    #Region "Fields"
    ''' <summary>
    ''' Plain holder for the Field references that GetField receives; it performs no lookup of its
    ''' own.
    ''' </summary>
    Private Class MyFields

        Private _Codigo_CorEqu As UAUADODB.Field
        Private _DescCor_CorEqu As UAUADODB.Field
        Private _DataAlt_CorEqu As UAUADODB.Field
        Private _UsrAlt_CorEqu As UAUADODB.Field

        Public Property Codigo_CorEqu() As UAUADODB.Field
            Get
                Return _Codigo_CorEqu
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Codigo_CorEqu = Value
            End Set
        End Property

        Public Property DescCor_CorEqu() As UAUADODB.Field
            Get
                Return _DescCor_CorEqu
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DescCor_CorEqu = Value
            End Set
        End Property

        Public Property DataAlt_CorEqu() As UAUADODB.Field
            Get
                Return _DataAlt_CorEqu
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_CorEqu = Value
            End Set
        End Property

        Public Property UsrAlt_CorEqu() As UAUADODB.Field
            Get
                Return _UsrAlt_CorEqu
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAlt_CorEqu = Value
            End Set
        End Property

    End Class
    #End Region

    #Region "Helper Property"

    #Region "ColumnNames com"
    ''' <summary>
    ''' COM-visible mirror of ColumnNames, exposing the same constants as read-only properties,
    ''' since ColumnNames itself is marked ComVisible(False).
    ''' </summary>
    <ComClass()>
    Public Class CorEquipamentoColumnNames

        Public ReadOnly Property Codigo_CorEqu() As String 
            Get
                Return ColumnNames.Codigo_CorEqu
            End Get
        End Property
        Public ReadOnly Property DescCor_CorEqu() As String 
            Get
                Return ColumnNames.DescCor_CorEqu
            End Get
        End Property
        Public ReadOnly Property DataAlt_CorEqu() As String 
            Get
                Return ColumnNames.DataAlt_CorEqu
            End Get
        End Property
        Public ReadOnly Property UsrAlt_CorEqu() As String 
            Get
                Return ColumnNames.UsrAlt_CorEqu
            End Get
        End Property
    End class

    Dim mx As CorEquipamentoColumnNames
    Public Function ColumnNamesCOM() As CorEquipamentoColumnNames

        ' Created on the first call and then reused for the entity's lifetime.
        If mx Is Nothing Then mx = New CorEquipamentoColumnNames
        Return mx

    End Function
    #End Region	

    ''' <summary>
    ''' Wraps one JoinParameter. The conditions live in that JoinParameter's JoinConditions
    ''' dictionary, keyed by column, and this class only caches references to them.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is bound to the JoinParameter, not to this JoinClause, so it
                    ' reads and adds conditions directly in the shared dictionary.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                    Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Codigo_CorEqu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looks up the column key first and creates and adds a condition only when
                    ' none exists. Unlike the where tear-off, repeated reads never duplicate a
                    ' join condition.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_CorEqu) Then
                        Where = _clause.JoinConditions(ColumnNames.Codigo_CorEqu)
                    Else
                        ' A new condition compares with Equal and names CorEquipamento as its
                        ' table.
                        where = New JoinCondition(ColumnNames.Codigo_CorEqu, Parameters.Codigo_CorEqu, "", WhereParameter.Operand.Equal, False, Nothing, "CorEquipamento")
                        _clause.AddJoinCondition(where)
                    End If

                Return where
                End Get
            End Property

            Public ReadOnly Property DescCor_CorEqu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescCor_CorEqu) Then
                        Where = _clause.JoinConditions(ColumnNames.DescCor_CorEqu)
                    Else
                        where = New JoinCondition(ColumnNames.DescCor_CorEqu, Parameters.DescCor_CorEqu, "", WhereParameter.Operand.Equal, False, Nothing, "CorEquipamento")
                        _clause.AddJoinCondition(where)
                    End If

                Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_CorEqu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_CorEqu) Then
                        Where = _clause.JoinConditions(ColumnNames.DataAlt_CorEqu)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_CorEqu, Parameters.DataAlt_CorEqu, "", WhereParameter.Operand.Equal, False, Nothing, "CorEquipamento")
                        _clause.AddJoinCondition(where)
                    End If

                Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CorEqu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_CorEqu) Then
                        Where = _clause.JoinConditions(ColumnNames.UsrAlt_CorEqu)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_CorEqu, Parameters.UsrAlt_CorEqu, "", WhereParameter.Operand.Equal, False, Nothing, "CorEquipamento")
                        _clause.AddJoinCondition(where)
                    End If

                Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
    
        'Codigo_CorEqu
        Public ReadOnly Property Codigo_CorEqu() as JoinCondition
            Get
                ' The cache belongs to this JoinClause instance. Because JoinsProxy returns a new
                ' JoinClause on every lookup, the cache starts empty each time, but TearOff still
                ' finds any existing condition in JoinConditions.
                If _Codigo_CorEqu_J Is Nothing Then
                    _Codigo_CorEqu_J = TearOff.Codigo_CorEqu
                End If
                Return _Codigo_CorEqu_J
            End Get
        End Property

        'DescCor_CorEqu
        Public ReadOnly Property DescCor_CorEqu() as JoinCondition
            Get
                If _DescCor_CorEqu_J Is Nothing Then
                    _DescCor_CorEqu_J = TearOff.DescCor_CorEqu
                End If
                Return _DescCor_CorEqu_J
            End Get
        End Property

        'DataAlt_CorEqu
        Public ReadOnly Property DataAlt_CorEqu() as JoinCondition
            Get
                If _DataAlt_CorEqu_J Is Nothing Then
                    _DataAlt_CorEqu_J = TearOff.DataAlt_CorEqu
                End If
                Return _DataAlt_CorEqu_J
            End Get
        End Property

        'UsrAlt_CorEqu
        Public ReadOnly Property UsrAlt_CorEqu() as JoinCondition
            Get
                If _UsrAlt_CorEqu_J Is Nothing Then
                    _UsrAlt_CorEqu_J = TearOff.UsrAlt_CorEqu
                End If
                Return _UsrAlt_CorEqu_J
            End Get
        End Property

        Private _Codigo_CorEqu_J As JoinCondition = Nothing
        Private _DescCor_CorEqu_J As JoinCondition = Nothing
        Private _DataAlt_CorEqu_J As JoinCondition = Nothing
        Private _UsrAlt_CorEqu_J As JoinCondition = Nothing

        Public Sub ClearResultColumn()
            ' Only the joined table's result columns are cleared; the join conditions are left as
            ' they are.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the four caches together, so a later read cannot return a
        ''' condition that was removed from JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_CorEqu_J = Nothing
            _DescCor_CorEqu_J = Nothing
            _DataAlt_CorEqu_J = Nothing
            _UsrAlt_CorEqu_J = Nothing
        End Sub

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column of the joined table to the result set through the wrapped
            ' JoinParameter.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim FromColumn As String

            If FromJoinClause Is Nothing Then
                FromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                FromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim jcW As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(FromColumn) Then
                jcW = Me._joinparameter.JoinConditions.Item(FromColumn)
            Else
                ' A new condition gets Nothing as its table argument, unlike the tear-off
                ' conditions, which name CorEquipamento.
                jcW = New JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jcW)
            End If

            Return jcW

        End Function
    End Class

    <ComVisible(False)>
    Public Class JoinsProxy : Inherits ListJoinsParameter
        ''' <summary>
        ''' Each lookup returns a new JoinClause around the stored JoinParameter, or Nothing for an
        ''' unknown alias, so callers must check for Nothing before chaining.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause 
          Get
            If Contains(JoinedAlias) Then
              Return New JoinClause(Mybase.Item(JoinedAlias))
            Else
              Return Nothing
            End If
          End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' The proxy is created and passed to Query.SetJoins only once, so every later read
                ' returns the same list that was handed to the query.
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region	

#Region "CRUD"

    ''' <summary>
    ''' Shared validation entry point for AddNew, Insert and Alter. It runs the not-null check and
    ''' rethrows its exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCorEquipamentoInfo As CorEquipamentoInfo)
        Try
            ValidaDadosNotNull(objCorEquipamentoInfo)
        Catch ex As Exception
            Throw
        End try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_CorEqu As Integer)
         


    End Sub

    ''' <summary>
    ''' Collects the names of required columns left as Nothing into a comma-terminated list and
    ''' throws once. With the description missing, the list is "DescCor_CorEqu,". Codigo_CorEqu is
    ''' an Integer and cannot be Nothing, so it is not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCorEquipamentoInfo As CorEquipamentoInfo)

        Dim ColunasErro As String = ""

        Try
            If objCorEquipamentoInfo.DescCor_CorEqu Is Nothing Then
                ColunasErro += "DescCor_CorEqu,"
            End If

            ' The first argument to ExceptionValoresInvalidos is always empty here; the column
            ' list travels in the second.
            If ColunasErro <> "" Then Throw New ExceptionValoresInvalidos("", ColunasErro)

        Catch ex As Exception
            Throw
        End try

    End Sub

    ''' <summary>
    ''' Upserts into the loaded rows. When rows exist, it searches for the key and overwrites the
    ''' found row, adding a row only when the search ends at EOF; with no rows loaded, it always
    ''' adds. For example, with keys 1 and 2 loaded, info key 2 overwrites row 2, while info key 3
    ''' adds a row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCorEquipamentoInfo As CorEquipamentoInfo)

        Try

            ValidaDados(objCorEquipamentoInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCorEquipamentoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
    
            ' Key and description are copied unconditionally; validation above has already
            ' rejected a Nothing description.
            Me.Codigo_CorEqu = objCorEquipamentoInfo.Codigo_CorEqu
            Me.DescCor_CorEqu = objCorEquipamentoInfo.DescCor_CorEqu

            ' A null in the info becomes a null column here, instead of copying the info member's
            ' unassigned value.
            If objCorEquipamentoInfo.IsColumnNull(objCorEquipamentoInfo.ColumnNames.DataAlt_CorEqu) Then
                MyBase.SetColumnNull(objCorEquipamentoInfo.ColumnNames.DataAlt_CorEqu)
            Else
                Me.DataAlt_CorEqu = objCorEquipamentoInfo.DataAlt_CorEqu
            End If

            If objCorEquipamentoInfo.IsColumnNull(objCorEquipamentoInfo.ColumnNames.UsrAlt_CorEqu) Then
                MyBase.SetColumnNull(objCorEquipamentoInfo.ColumnNames.UsrAlt_CorEqu)
            Else
                Me.UsrAlt_CorEqu = objCorEquipamentoInfo.UsrAlt_CorEqu
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an info with a Nothing description stops here
    ''' with ExceptionValoresInvalidos before MyBase.Insert is called.
    ''' </summary>
    Public Sub Insert(ByVal objCorEquipamentoInfo As CorEquipamentoInfo)

        Try
            ValidaDados(objCorEquipamentoInfo)
            MyBase.Insert(objCorEquipamentoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same validation as Insert before handing the info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objCorEquipamentoInfo As CorEquipamentoInfo)

        Try
            ValidaDados(objCorEquipamentoInfo)
            MyBase.Alter(objCorEquipamentoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info carrying only the key and delegates to the other overload, so both Delete
    ''' forms follow the same path.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_CorEqu As Integer)
        Try
        ValidaDELETE(Codigo_CorEqu)
        Dim objCorEquipamentoInfo As New CorEquipamentoInfo()
            objCorEquipamentoInfo.Codigo_CorEqu = Codigo_CorEqu
            Delete(objCorEquipamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database through the base class. Then, if rows are loaded, it also removes
    ''' the matching local row, saving and restoring the caller's position and filter around the
    ''' search.
    ''' </summary>
    Public Sub Delete(ByVal objCorEquipamentoInfo As CorEquipamentoInfo)

        Dim ObjCorEquipamento As New CorEquipamento
        Try
        ValidaDELETE(objCorEquipamentoInfo.Codigo_CorEqu)
        MyBase.Delete(objCorEquipamentoInfo)

            ' With no rows loaded there is nothing local to remove, so only the database delete
            ' happens.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
        
                ' A new info holding only the key is used for the search, so FindByPrimaryKey sees
                ' nothing but Codigo_CorEqu.
                Dim objPKInfo As New CorEquipamentoInfo
                objPKInfo.Codigo_CorEqu = objCorEquipamentoInfo.Codigo_CorEqu
                MyBase.FindByPrimaryKey(objPKInfo)
                If Not Me.DefaultView.EOF Then
                    ' The row is deleted and its change accepted at once, because the database
                    ' delete was already issued above.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If	
                ' Restores the position and filter saved before the search, whether or not a row
                ' was found.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object, the reverse of AddNew(info).
    ''' </summary>
    Public Function GetInfoData() As CorEquipamentoInfo

        Dim objCorEquipamentoInfo As New CorEquipamentoInfo
        ' Values are copied unless EOF or BOF is true, where there is no current row. In that
        ' case a blank info object is returned. A null DataAlt or UsrAlt column leaves the
        ' matching info member unassigned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objCorEquipamentoInfo.Codigo_CorEqu = Me.Codigo_CorEqu
            objCorEquipamentoInfo.DescCor_CorEqu = Me.DescCor_CorEqu
            If Not MyBase.IsColumnNull("DataAlt_CorEqu") Then
                objCorEquipamentoInfo.DataAlt_CorEqu = Me.DataAlt_CorEqu
            End If
            If Not MyBase.IsColumnNull("UsrAlt_CorEqu") Then
                objCorEquipamentoInfo.UsrAlt_CorEqu = Me.UsrAlt_CorEqu
            End If
        End If

        Return objCorEquipamentoInfo

    End Function

#End Region

End Class
