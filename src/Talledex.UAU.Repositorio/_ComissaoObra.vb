' Maps the ComissaoObra table onto a SqlClientEntity: typed and string properties read and write
' the five columns of the current row, and LoadAll or LoadByPrimaryKey fill the entity with SQL
' built from QuerySource. The nested builders WhereClause, AggregateClause and JoinClause each
' hang off a lazily created per-entity instance and add WhereParameter, AggregateParameter or
' JoinCondition objects to the entity's Query. The protected command builders give the base class
' INSERT, UPDATE and DELETE commands whose parameters come from the Parameters class, keyed on
' Empresa_cob, NumCom_cob and Obra_cob. Item repositions the cursor by index with Rewind and
' MoveNext.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ComissaoObra
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource names the table used by every load, command and query parameter built in this
    ''' class, so it is set in the constructor before any of them can be built.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ComissaoObra"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table; no parameters are passed.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)
    End Function

    ''' <summary>
    ''' Loads the row whose composite key matches the three arguments, passing them as parameters
    ''' rather than as literals in the text, and returns what LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_cob As Int16, ByVal NumCom_cob As Int32, ByVal Obra_cob As String) As Boolean
        Dim parametros As New ListDictionary()
        Dim wherePrimaryKey As String = ""

        parametros.Add(_ComissaoObra.Parameters.Empresa_cob, Empresa_cob)
        parametros.Add(_ComissaoObra.Parameters.NumCom_cob, NumCom_cob)
        parametros.Add(_ComissaoObra.Parameters.Obra_cob, Obra_cob)
        ' The SQL text opens with the declarations of the three parameters built by
        ' CriaDeclaracaoParametros.
        Dim sSql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' wherePrimaryKey is still empty here, so this text ends at "WHERE " and the key condition
        ' from GetWherePrimaryKey is appended in the LoadFromSql call below.
        sSql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sSql + wherePrimaryKey, parametros)

    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of keeping one instance, with
    ''' sizes 5 and 8 for the varchar columns and 0 for the fixed-size types. The command builders
    ''' and the where, aggregate and join conditions all take their parameters from here.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_cob() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cob", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_cob() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cob", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumCom_cob() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCom_cob", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_cob() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cob", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cob() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cob", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' The wrapper is created on the first call to ColumnNamesCOM and then reused for the life of
    ''' the entity.
    ''' </summary>
    Dim COM As ComissaoObraColumnNames
    Public Function ColumnNamesCOM() As ComissaoObraColumnNames
        If (COM Is Nothing) Then COM = New ComissaoObraColumnNames()
        Return COM
    End Function

    ''' <summary>
    ''' ComClass exposes this wrapper to COM while ColumnNames below is hidden with
    ''' ComVisible(False), so COM callers read the column names through these instance properties.
    ''' </summary>
    <ComClass()>
    Public Class ComissaoObraColumnNames
        Public ReadOnly Property Empresa_cob() As String
            Get
                Return ColumnNames.Empresa_cob
            End Get
        End Property
        Public ReadOnly Property Obra_cob() As String
            Get
                Return ColumnNames.Obra_cob
            End Get
        End Property
        Public ReadOnly Property NumCom_cob() As String
            Get
                Return ColumnNames.NumCom_cob
            End Get
        End Property
        Public ReadOnly Property DataCad_cob() As String
            Get
                Return ColumnNames.DataCad_cob
            End Get
        End Property
        Public ReadOnly Property UsrCad_cob() As String
            Get
                Return ColumnNames.UsrCad_cob
            End Get
        End Property
    End Class
#End Region
#Region "ComissaoObraColumnNames"
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant equals its column name and its parameter name without "@".
        ''' GetInsertCommand and AddJoinCondition rely on this when they strip "@" from parameter
        ''' names.
        ''' </summary>
        Public Const Empresa_cob As String = "Empresa_cob"
        Public Const Obra_cob As String = "Obra_cob"
        Public Const NumCom_cob As String = "NumCom_cob"
        Public Const DataCad_cob As String = "DataCad_cob"
        Public Const UsrCad_cob As String = "UsrCad_cob"
    End Class
#End Region
#Region "MyFields"
    ''' <summary>
    ''' One slot per column, handed to GetField together with the column name; the single fields
    ''' instance belongs to this entity.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_cob As UAUADODB.Field
        Public Property Obra_cob As UAUADODB.Field
        Public Property NumCom_cob As UAUADODB.Field
        Public Property DataCad_cob As UAUADODB.Field
        Public Property UsrCad_cob As UAUADODB.Field
    End Class
#End Region
#Region "Properties"
    Private fields As New _ComissaoObra.MyFields

    ''' <summary>
    ''' Typed accessors read and write the current row through the base helpers for the column's
    ''' type; Int16 and Int32 match the SmallInt and Int parameters.
    ''' </summary>
    Public Overridable Property Empresa_cob As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cob, ColumnNames.Empresa_cob))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cob, ColumnNames.Empresa_cob), Value)
        End Set
    End Property

    Public Overridable Property Obra_cob As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_cob, ColumnNames.Obra_cob))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_cob, ColumnNames.Obra_cob), Value)
        End Set
    End Property

    Public Overridable Property NumCom_cob As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCom_cob, ColumnNames.NumCom_cob))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumCom_cob, ColumnNames.NumCom_cob), Value)
        End Set
    End Property

    Public Overridable Property DataCad_cob As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cob, ColumnNames.DataCad_cob))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cob, ColumnNames.DataCad_cob), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cob As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cob, ColumnNames.UsrCad_cob))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_cob, ColumnNames.UsrCad_cob), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String forms map an empty string to a database null both ways: a null column reads as
    ''' String.Empty, and assigning String.Empty sets the column null. Because VB's = treats Nothing
    ''' as an empty string, assigning Nothing also sets null. Other text, such as "12", is converted
    ''' by SetShortAsString and stored through the typed Empresa_cob setter.
    ''' </summary>
    Public Overridable Property s_Empresa_cob As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cob, ColumnNames.Empresa_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_cob)
            Else
                Me.Empresa_cob = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping; non-empty text passes through SetStringAsString before the typed setter.
    ''' </summary>
    Public Overridable Property s_Obra_cob As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cob, ColumnNames.Obra_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_cob)
            Else
                Me.Obra_cob = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCom_cob As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCom_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCom_cob, ColumnNames.NumCom_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCom_cob)
            Else
                Me.NumCom_cob = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping; date text is converted by SetDateTimeAsString before reaching the typed
    ''' setter.
    ''' </summary>
    Public Overridable Property s_DataCad_cob As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cob, ColumnNames.DataCad_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_cob)
            Else
                Me.DataCad_cob = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_cob As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cob, ColumnNames.UsrCad_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_cob)
            Else
                Me.UsrCad_cob = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Each property adds an equality condition on its column to the entity's Query. The cached
    ''' properties below make repeated reads return one WhereParameter instead of adding another.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and reused.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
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
            ''' Every read builds a new WhereParameter with Operand.Equal and registers it on Query
            ''' under QuerySource, so reading TearOff.Empresa_cob twice adds two conditions.
            ''' </summary>
            Public ReadOnly Property Empresa_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cob, Parameters.Empresa_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cob, Parameters.Obra_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCom_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCom_cob, Parameters.NumCom_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cob, Parameters.DataCad_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cob, Parameters.UsrCad_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff and adds one condition; later reads return the same
        ''' object without adding more, so Where.Empresa_cob read twice leaves one condition.
        ''' </summary>
        Public ReadOnly Property Empresa_cob() As WhereParameter
            Get
                If _Empresa_cob_W Is Nothing Then
                    _Empresa_cob_W = TearOff.Empresa_cob
                End If
                Return _Empresa_cob_W
            End Get
        End Property

        Public ReadOnly Property Obra_cob() As WhereParameter
            Get
                If _Obra_cob_W Is Nothing Then
                    _Obra_cob_W = TearOff.Obra_cob
                End If
                Return _Obra_cob_W
            End Get
        End Property

        Public ReadOnly Property NumCom_cob() As WhereParameter
            Get
                If _NumCom_cob_W Is Nothing Then
                    _NumCom_cob_W = TearOff.NumCom_cob
                End If
                Return _NumCom_cob_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cob() As WhereParameter
            Get
                If _DataCad_cob_W Is Nothing Then
                    _DataCad_cob_W = TearOff.DataCad_cob
                End If
                Return _DataCad_cob_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cob() As WhereParameter
            Get
                If _UsrCad_cob_W Is Nothing Then
                    _UsrCad_cob_W = TearOff.UsrCad_cob
                End If
                Return _UsrCad_cob_W
            End Get
        End Property

        Private _Empresa_cob_W As WhereParameter = Nothing
        Private _Obra_cob_W As WhereParameter = Nothing
        Private _NumCom_cob_W As WhereParameter = Nothing
        Private _DataCad_cob_W As WhereParameter = Nothing
        Private _UsrCad_cob_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave old conditions in
        ''' Query. Flushing only Query would leave the caches holding parameters no longer
        ''' registered, so later reads would add nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_cob_W = Nothing
            _Obra_cob_W = Nothing
            _NumCom_cob_W = Nothing
            _DataCad_cob_W = Nothing
            _UsrCad_cob_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first read.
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
    ''' Mirrors WhereClause for aggregates: each TearOff read adds a new AggregateParameter to
    ''' Query, while the cached properties add at most one per column. AggregateClauseReset clears
    ''' those caches and flushes Query's aggregate parameters together.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cob() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cob, Parameters.Empresa_cob)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cob() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cob, Parameters.Obra_cob)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCom_cob() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCom_cob, Parameters.NumCom_cob)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cob() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cob, Parameters.DataCad_cob)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cob() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cob, Parameters.UsrCad_cob)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property Empresa_cob() As AggregateParameter
            Get
                If _Empresa_cob_W Is Nothing Then
                    _Empresa_cob_W = TearOff.Empresa_cob
                End If
                Return _Empresa_cob_W
            End Get
        End Property

        Public ReadOnly Property Obra_cob() As AggregateParameter
            Get
                If _Obra_cob_W Is Nothing Then
                    _Obra_cob_W = TearOff.Obra_cob
                End If
                Return _Obra_cob_W
            End Get
        End Property

        Public ReadOnly Property NumCom_cob() As AggregateParameter
            Get
                If _NumCom_cob_W Is Nothing Then
                    _NumCom_cob_W = TearOff.NumCom_cob
                End If
                Return _NumCom_cob_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cob() As AggregateParameter
            Get
                If _DataCad_cob_W Is Nothing Then
                    _DataCad_cob_W = TearOff.DataCad_cob
                End If
                Return _DataCad_cob_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cob() As AggregateParameter
            Get
                If _UsrCad_cob_W Is Nothing Then
                    _UsrCad_cob_W = TearOff.UsrCad_cob
                End If
                Return _UsrCad_cob_W
            End Get
        End Property

        Private _Empresa_cob_W As AggregateParameter = Nothing
        Private _Obra_cob_W As AggregateParameter = Nothing
        Private _NumCom_cob_W As AggregateParameter = Nothing
        Private _DataCad_cob_W As AggregateParameter = Nothing
        Private _UsrCad_cob_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

            _Empresa_cob_W = Nothing
            _Obra_cob_W = Nothing
            _NumCom_cob_W = Nothing
            _DataCad_cob_W = Nothing
            _UsrCad_cob_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first read.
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
    ''' The column list and the "?" placeholders come from the same loop over the parameters
    ''' CreateParameters appended, so their order and count agree, as positional markers require.
    ''' With the five parameters the text is INSERT INTO [ComissaoObra]
    ''' ([Empresa_cob],[Obra_cob],[NumCom_cob],[DataCad_cob],[UsrCad_cob]) VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmdIns As UAUADODB.Command = New UAUADODB.Command
        Dim IstrSQL As StringBuilder = New StringBuilder()
        Dim IstrSQLValues As StringBuilder = New StringBuilder()
        cmdIns.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmdIns)
        For Each p As UAUADODB.Parameter In cmdIns.Parameters
            IstrSQL.Append("[" + p.Name.Replace("@", "") + "],")
            IstrSQLValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
        ' parameter, which CreateParameters supplies.
        cmdIns.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, IstrSQL.ToString(0, IstrSQL.Length - 1), IstrSQLValues.ToString(0, IstrSQLValues.Length - 1))
        Return cmdIns
    End Function

    ''' <summary>
    ''' Uses the same five parameters as the insert; the statement text comes from GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmdUpd As UAUADODB.Command = New UAUADODB.Command
        cmdUpd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmdUpd)
        cmdUpd.CommandText = Me.GetSQLUpdate(cmdUpd.Parameters)
        Return cmdUpd
    End Function

    ''' <summary>
    ''' Only the key parameters are appended, in the order GetPrimaryKeyFields lists them. The text
    ''' starts with their declarations from CriaDeclaracaoParametros and ends with the base class's
    ''' key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim IstrSQL As StringBuilder = New StringBuilder()
        Dim cmdDel As UAUADODB.Command = New UAUADODB.Command
        cmdDel.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmdDel.Parameters.Append(Parameters.Empresa_cob)
        cmdDel.Parameters.Append(Parameters.NumCom_cob)
        cmdDel.Parameters.Append(Parameters.Obra_cob)
        cmdDel.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDel)
        cmdDel.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmdDel
    End Function

    ''' <summary>
    ''' Fixes the parameter order for insert and update as Empresa_cob, Obra_cob, NumCom_cob,
    ''' DataCad_cob, UsrCad_cob, which differs from the key order used for delete.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_cob)
        cmd.Parameters.Append(Parameters.Obra_cob)
        cmd.Parameters.Append(Parameters.NumCom_cob)
        cmd.Parameters.Append(Parameters.DataCad_cob)
        cmd.Parameters.Append(Parameters.UsrCad_cob)

    End Sub
    ''' <summary>
    ''' Composite key of three columns; a new array is returned on each call.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim arrayPrimaryKeys As String() = New String() {"Empresa_cob", "NumCom_cob", "Obra_cob"}
        Return arrayPrimaryKeys
    End Function

#Region "Procedimentos Implementados pelo VB antes do Systeam.Data"
    ''' <summary>
    ''' Index is zero-based from the first row, and values outside the range are clamped: Index
    ''' &lt;= 0 goes to the first row and Index &gt;= RowCount to the last. Every call starts with
    ''' Rewind and steps with MoveNext, so the cost grows with the target position.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If (Index >= Me.RowCount) Then

            ' Vai para o último registro que existe no recordset
            Me.Rewind()
            ' The loop runs RowCount - 1 times. For example, RowCount 3 and Index 5 give two
            ' MoveNext calls, landing on the third row. With RowCount 0 or 1 it does not run.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next


        ElseIf (Index <= 0) Then
            ' Reposiciona no primeiro indice
            Me.Rewind()
        Else
            ' Reposiciona no indice de acordo com o número passado
            Me.Rewind()
            ' The index is counted in steps from the first row: Index 2 means two MoveNext calls.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

#End Region

#Region "Joins do UAU40"
    ''' <summary>
    ''' The proxy is created and passed to Query.SetJoins only on the first read; later reads return
    ''' the same proxy without registering it again.
    ''' </summary>
    Public Overloads ReadOnly Property Joins() As _ComissaoObra.JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New _ComissaoObra.JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As _ComissaoObra.JoinsProxy = Nothing

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Each read wraps the stored JoinParameter in a new JoinClause, or returns Nothing for an
        ''' unknown alias, which callers must check for. Because the wrapper is new each time, its
        ''' cached condition fields start empty. The TearOff lookups still find conditions already
        ''' held in JoinConditions.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per wrapper, over the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition on this join, including those held in the cached fields of
        ''' this wrapper, which are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_cob_J = Nothing
            Me._Obra_cob_J = Nothing
            Me._NumCom_cob_J = Nothing
            Me._DataCad_cob_J = Nothing
            Me._UsrCad_cob_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim fromcolumn As String
            If FromJoinClause Is Nothing Then
                ' With no source join the key matches the one the TearOff properties look up, so
                ' AddJoinCondition(Nothing, Parameters.Obra_cob) and the Obra_cob property find
                ' the same stored condition.
                fromcolumn = ColumnParameter.Name.Replace("@", "")
            Else
                fromcolumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(fromcolumn) Then
                jc = Me._joinparameter.JoinConditions(fromcolumn)
            Else
                jc = New JoinCondition(fromcolumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' Cached per wrapper after the first read through TearOff.
        ''' </summary>
        Public ReadOnly Property Empresa_cob() As JoinCondition
            Get
                If _Empresa_cob_J Is Nothing Then
                    _Empresa_cob_J = TearOff.Empresa_cob
                End If

                Return _Empresa_cob_J
            End Get
        End Property

        Public ReadOnly Property Obra_cob() As JoinCondition
            Get
                If _Obra_cob_J Is Nothing Then
                    _Obra_cob_J = TearOff.Obra_cob
                End If

                Return _Obra_cob_J
            End Get
        End Property

        Public ReadOnly Property NumCom_cob() As JoinCondition
            Get
                If _NumCom_cob_J Is Nothing Then
                    _NumCom_cob_J = TearOff.NumCom_cob
                End If

                Return _NumCom_cob_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cob() As JoinCondition
            Get
                If _DataCad_cob_J Is Nothing Then
                    _DataCad_cob_J = TearOff.DataCad_cob
                End If

                Return _DataCad_cob_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cob() As JoinCondition
            Get
                If _UsrCad_cob_J Is Nothing Then
                    _UsrCad_cob_J = TearOff.UsrCad_cob
                End If

                Return _UsrCad_cob_J
            End Get
        End Property

        Private _Empresa_cob_J As JoinCondition = Nothing
        Private _Obra_cob_J As JoinCondition = Nothing
        Private _NumCom_cob_J As JoinCondition = Nothing
        Private _DataCad_cob_J As JoinCondition = Nothing
        Private _UsrCad_cob_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property returns the condition already stored under its column name. Otherwise it
        ''' creates an equality condition for that column, tagged with "ComissaoObra", and adds it
        ''' to the JoinParameter.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cob As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cob) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_cob)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Empresa_cob, Parameters.Empresa_cob, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoObra")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Obra_cob As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_cob) Then
                        Return _clause.JoinConditions(ColumnNames.Obra_cob)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Obra_cob, Parameters.Obra_cob, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoObra")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCom_cob As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCom_cob) Then
                        Return _clause.JoinConditions(ColumnNames.NumCom_cob)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumCom_cob, Parameters.NumCom_cob, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoObra")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_cob As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cob) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_cob)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.DataCad_cob, Parameters.DataCad_cob, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoObra")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_cob As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cob) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_cob)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.UsrCad_cob, Parameters.UsrCad_cob, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoObra")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose JoinConditions every property reads and adds to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

    End Class

#End Region

End Class
