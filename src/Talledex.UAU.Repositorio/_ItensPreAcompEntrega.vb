' Maps rows of the ItensPreAcompEntrega table onto a SqlClientEntity. Each of its five columns has
' a typed accessor and a string accessor, and an info object carries a row in and out. Loading
' goes through LoadAll or LoadByPrimaryKey, which pass SQL text and parameters to the base
' LoadFromSql. Insert, Alter and Delete validate the info object and hand it to the base, which
' gets its SQL from the overridden GetInsertCommand, GetUpdateCommand and GetDeleteCommand. The
' nested Parameters and ColumnNames classes supply the names shared by the command builders and
' the Where, Aggregate and Join helpers. Those helpers are built lazily per entity and register
' conditions on the base Query, where the conditions stay until a reset method flushes them.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' Being MustInherit, it is used only through a derived class. Every SQL text it builds targets
''' QuerySource and treats Num_ipae as the single primary key and identity column.
''' </summary>
Public MustInherit Class _ItensPreAcompEntrega
    Inherits SqlClientEntity

    Public Sub New()
        ' Set first, so every later SELECT, INSERT, DELETE and Where registration names this
        ' table.
        Me.QuerySource = "ItensPreAcompEntrega"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row with no filter. parametros is Nothing because the text has no placeholders,
    ''' and the Boolean result comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Builds parameter declarations plus SELECT text, then appends the primary-key condition from
    ''' GetWherePrimaryKey. The key value travels in parametros under the Num_ipae parameter, not as
    ''' literal text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(
        ByVal Num_ipae As Integer) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        ' The single entry pairs the Num_ipae parameter definition with the value to match, so the
        ' condition text carries no literal value.
        parametros.Add(_ItensPreAcompEntrega.Parameters.Num_ipae, Num_ipae)

        Dim strsql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strWhere is still empty here, so this text ends at WHERE. The key condition is joined on
        ' in the LoadFromSql call below.
        strsql = strsql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere

        strWhere = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strsql & strWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#Region "Sistema Columm Names"

    ''' <summary>
    ''' Starts Nothing and is built on the first ColumnNamesCOM call, so every later call hands back
    ''' the same object.
    ''' </summary>
    Private zk As ItensPreAcompEntregaColumnNames
    Public Function ColumnNamesCOM() As ItensPreAcompEntregaColumnNames
        If zk Is Nothing Then
            zk = New ItensPreAcompEntregaColumnNames
        End If

        Return zk
    End Function


    ''' <summary>
    ''' The typed accessors read and write the current row. Each passes its MyFields slot and the
    ''' column name to GetField, and the base typed Get/Set helpers do the conversion. Num_ipae is
    ''' the identity column, and inserts send it only as an output.
    ''' </summary>
    Public Overridable Property Num_ipae() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_ipae, "Num_ipae"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_ipae, "Num_ipae"), Value)
        End Set
    End Property

    Public Overridable Property NumPae_ipae() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPae_ipae, "NumPae_ipae"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPae_ipae, "NumPae_ipae"), Value)
        End Set
    End Property

    Public Overridable Property CodItemProc_ipae() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodItemProc_ipae, "CodItemProc_ipae"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodItemProc_ipae, "CodItemProc_ipae"), Value)
        End Set
    End Property

    Public Overridable Property QtdeProc_ipae() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeProc_ipae, "QtdeProc_ipae"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.QtdeProc_ipae, "QtdeProc_ipae"), Value)
        End Set
    End Property

    Public Overridable Property ValUnitProc_ipae() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValUnitProc_ipae, "ValUnitProc_ipae"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValUnitProc_ipae, "ValUnitProc_ipae"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_ipae that round-trips NULL. A NULL column reads as an empty string, and
    ''' writing an empty string sets the column to NULL rather than storing a number. A non-empty
    ''' value is converted by SetIntegerAsString and stored through the typed Num_ipae setter.
    ''' </summary>
    Public Overridable Property s_Num_ipae() As String
        Get
            If Me.IsColumnNull("Num_ipae") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ipae, "Num_ipae"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_ipae")
            Else
                Me.Num_ipae = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL handling as s_Num_ipae: an empty string in stores NULL, and a stored NULL reads
    ''' back as an empty string.
    ''' </summary>
    Public Overridable Property s_NumPae_ipae() As String
        Get
            If Me.IsColumnNull("NumPae_ipae") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPae_ipae, "NumPae_ipae"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumPae_ipae")
            Else
                Me.NumPae_ipae = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this string column an empty string and NULL are the same thing. Assigning "" stores
    ''' NULL, so an empty code can never be kept as a value through this property.
    ''' </summary>
    Public Overridable Property s_CodItemProc_ipae() As String
        Get
            If Me.IsColumnNull("CodItemProc_ipae") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodItemProc_ipae, "CodItemProc_ipae"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodItemProc_ipae")
            Else
                Me.CodItemProc_ipae = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text stores NULL. Otherwise SetDoubleAsString converts the text before the typed
    ''' setter stores it, and a non-NULL value reads back through GetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_QtdeProc_ipae() As String
        Get
            If Me.IsColumnNull("QtdeProc_ipae") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeProc_ipae, "QtdeProc_ipae"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QtdeProc_ipae")
            Else
                Me.QtdeProc_ipae = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-string-to-NULL rule and double conversion as s_QtdeProc_ipae.
    ''' </summary>
    Public Overridable Property s_ValUnitProc_ipae() As String
        Get
            If Me.IsColumnNull("ValUnitProc_ipae") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValUnitProc_ipae, "ValUnitProc_ipae"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValUnitProc_ipae")
            Else
                Me.ValUnitProc_ipae = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Sistema Parameters"

    ''' <summary>
    ''' Parameter definitions shared by the load, insert, update and delete commands and by the
    ''' query helpers. Each property read calls CriaADODBAParameter again instead of caching a
    ''' result. CodItemProc_ipae is declared VarChar with size 10, and both double columns pass 18
    ''' and 6 as the last two arguments.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_ipae() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ipae", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPae_ipae() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPae_ipae", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodItemProc_ipae() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodItemProc_ipae", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeProc_ipae() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeProc_ipae", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValUnitProc_ipae() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValUnitProc_ipae", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class
#End Region

#Region "Sistema ColumnNames"

    ''' <summary>
    ''' Column-name constants. The query helpers use them as the column of WHERE and aggregate
    ''' parameters and as the key into a join's JoinConditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames

        Public Const Num_ipae As String = "Num_ipae"
        Public Const NumPae_ipae As String = "NumPae_ipae"
        Public Const CodItemProc_ipae As String = "CodItemProc_ipae"
        Public Const QtdeProc_ipae As String = "QtdeProc_ipae"
        Public Const ValUnitProc_ipae As String = "ValUnitProc_ipae"

    End Class

    ''' <summary>
    ''' Marked ComClass so its instance properties are published to COM. Each property forwards to
    ''' the matching ColumnNames constant, so a name changed there flows through here.
    ''' </summary>
    <ComClass()> _
    Public Class ItensPreAcompEntregaColumnNames

        Public ReadOnly Property Num_ipae() As String
            Get
                Return _ItensPreAcompEntrega.ColumnNames.Num_ipae
            End Get
        End Property

        Public ReadOnly Property NumPae_ipae() As String
            Get
                Return _ItensPreAcompEntrega.ColumnNames.NumPae_ipae
            End Get
        End Property

        Public ReadOnly Property CodItemProc_ipae() As String
            Get
                Return _ItensPreAcompEntrega.ColumnNames.CodItemProc_ipae
            End Get
        End Property

        Public ReadOnly Property QtdeProc_ipae() As String
            Get
                Return _ItensPreAcompEntrega.ColumnNames.QtdeProc_ipae
            End Get
        End Property

        Public ReadOnly Property ValUnitProc_ipae() As String
            Get
                Return _ItensPreAcompEntrega.ColumnNames.ValUnitProc_ipae
            End Get
        End Property


    End Class

#End Region

#Region "Sistema Getter Setter"
    ''' <summary>
    ''' One Field slot per column, each starting Nothing. The typed accessors hand a slot to
    ''' GetField together with its column name.
    ''' </summary>
    Private fields As New MyFields()

    Private Class MyFields
        Public Property Num_ipae As UAUADODB.Field
        Public Property NumPae_ipae As UAUADODB.Field
        Public Property CodItemProc_ipae As UAUADODB.Field
        Public Property QtdeProc_ipae As UAUADODB.Field
        Public Property ValUnitProc_ipae As UAUADODB.Field

    End Class
#End Region

#Region "Sistema Query Building"

    ''' <summary>
    ''' Created on first read and kept for the entity's lifetime, so every Where condition added
    ''' through it lands on this entity's Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If (_whereClause Is Nothing) Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy, once-per-entity creation as Where, feeding this entity's Query aggregate list.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (_aggregateClause Is Nothing) Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Offers two ways to add an equality condition. A TearOff property adds a new WhereParameter
    ''' to Query on every read, so reading TearOff.Num_ipae twice registers two conditions. The
    ''' same-named property on WhereClause keeps the first one and returns it again, so repeated
    ''' reads share one condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once and holding only a back reference to this clause, which it follows to reach
        ''' the entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Builds an Equal condition from the column name and parameter definition and
            ''' registers it under QuerySource before returning it. The caller then sets its value
            ''' on an object Query already holds.
            ''' </summary>
            Public ReadOnly Property Num_ipae() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ipae, Parameters.Num_ipae, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPae_ipae() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPae_ipae, Parameters.NumPae_ipae, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodItemProc_ipae() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodItemProc_ipae, Parameters.CodItemProc_ipae, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeProc_ipae() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeProc_ipae, Parameters.QtdeProc_ipae, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValUnitProc_ipae() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValUnitProc_ipae, Parameters.ValUnitProc_ipae, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the tear-off result. After WhereClauseReset clears the field, the next read
        ''' registers a fresh condition.
        ''' </summary>
        Public ReadOnly Property Num_ipae() As WhereParameter
            Get
                If _Num_ipae_W Is Nothing Then
                    _Num_ipae_W = TearOff.Num_ipae
                End If
                Return _Num_ipae_W
            End Get
        End Property

        Public ReadOnly Property NumPae_ipae() As WhereParameter
            Get
                If _NumPae_ipae_W Is Nothing Then
                    _NumPae_ipae_W = TearOff.NumPae_ipae
                End If
                Return _NumPae_ipae_W
            End Get
        End Property

        Public ReadOnly Property CodItemProc_ipae() As WhereParameter
            Get
                If _CodItemProc_ipae_W Is Nothing Then
                    _CodItemProc_ipae_W = TearOff.CodItemProc_ipae
                End If
                Return _CodItemProc_ipae_W
            End Get
        End Property

        Public ReadOnly Property QtdeProc_ipae() As WhereParameter
            Get
                If _QtdeProc_ipae_W Is Nothing Then
                    _QtdeProc_ipae_W = TearOff.QtdeProc_ipae
                End If
                Return _QtdeProc_ipae_W
            End Get
        End Property

        Public ReadOnly Property ValUnitProc_ipae() As WhereParameter
            Get
                If _ValUnitProc_ipae_W Is Nothing Then
                    _ValUnitProc_ipae_W = TearOff.ValUnitProc_ipae
                End If
                Return _ValUnitProc_ipae_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. Clearing the fields alone would leave old conditions in Query.
        ''' Flushing alone would leave these properties handing back parameters Query no longer
        ''' holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_ipae_W = Nothing
            _NumPae_ipae_W = Nothing
            _CodItemProc_ipae_W = Nothing
            _QtdeProc_ipae_W = Nothing
            _ValUnitProc_ipae_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The owning entity from the constructor. The tear-off reaches Query and QuerySource
        ''' through it.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        Private _Num_ipae_W As WhereParameter = Nothing
        Private _NumPae_ipae_W As WhereParameter = Nothing
        Private _CodItemProc_ipae_W As WhereParameter = Nothing
        Private _QtdeProc_ipae_W As WhereParameter = Nothing
        Private _ValUnitProc_ipae_W As WhereParameter = Nothing
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. Tear-off reads add a new AggregateParameter to
    ''' Query each time, while the named properties cache the first one until AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ipae() As AggregateParameter
                Get
                    ' Unlike the Where version, no operand or QuerySource is given; the parameter
                    ' goes straight into Query's aggregate list.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ipae, Parameters.Num_ipae)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPae_ipae() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPae_ipae, Parameters.NumPae_ipae)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodItemProc_ipae() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodItemProc_ipae, Parameters.CodItemProc_ipae)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeProc_ipae() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeProc_ipae, Parameters.QtdeProc_ipae)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValUnitProc_ipae() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValUnitProc_ipae, Parameters.ValUnitProc_ipae)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached like the Where properties, so repeated reads return one registered aggregate
        ''' parameter until the reset.
        ''' </summary>
        Public ReadOnly Property Num_ipae() As AggregateParameter
            Get
                If _Num_ipae_W Is Nothing Then
                    _Num_ipae_W = TearOff.Num_ipae
                End If
                Return _Num_ipae_W
            End Get
        End Property

        Public ReadOnly Property NumPae_ipae() As AggregateParameter
            Get
                If _NumPae_ipae_W Is Nothing Then
                    _NumPae_ipae_W = TearOff.NumPae_ipae
                End If
                Return _NumPae_ipae_W
            End Get
        End Property

        Public ReadOnly Property CodItemProc_ipae() As AggregateParameter
            Get
                If _CodItemProc_ipae_W Is Nothing Then
                    _CodItemProc_ipae_W = TearOff.CodItemProc_ipae
                End If
                Return _CodItemProc_ipae_W
            End Get
        End Property

        Public ReadOnly Property QtdeProc_ipae() As AggregateParameter
            Get
                If _QtdeProc_ipae_W Is Nothing Then
                    _QtdeProc_ipae_W = TearOff.QtdeProc_ipae
                End If
                Return _QtdeProc_ipae_W
            End Get
        End Property

        Public ReadOnly Property ValUnitProc_ipae() As AggregateParameter
            Get
                If _ValUnitProc_ipae_W Is Nothing Then
                    _ValUnitProc_ipae_W = TearOff.ValUnitProc_ipae
                End If
                Return _ValUnitProc_ipae_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached fields and flushes Query's aggregate list together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_ipae_W = Nothing
            _NumPae_ipae_W = Nothing
            _CodItemProc_ipae_W = Nothing
            _QtdeProc_ipae_W = Nothing
            _ValUnitProc_ipae_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Private _Num_ipae_W As AggregateParameter = Nothing
        Private _NumPae_ipae_W As AggregateParameter = Nothing
        Private _CodItemProc_ipae_W As AggregateParameter = Nothing
        Private _QtdeProc_ipae_W As AggregateParameter = Nothing
        Private _ValUnitProc_ipae_W As AggregateParameter = Nothing
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and adds equality conditions on this table's
    ''' columns to it. Conditions are kept in JoinConditions keyed by column name, so asking for the
    ''' same column again returns the stored condition instead of adding a second.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built once per JoinClause. Each JoinsProxy lookup makes a new JoinClause, so this
        ''' tear-off and the cached _J fields live only as long as that wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the column name in JoinConditions first and creates and adds a condition
            ''' only when none is stored. Repeated reads, even through different JoinClause wrappers
            ''' for the same join, therefore return one condition. A new condition is tagged with
            ''' the table name ItensPreAcompEntrega.
            ''' </summary>
            Public ReadOnly Property Num_ipae() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ipae)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_ipae)
                    Else
                        where = New JoinCondition(ColumnNames.Num_ipae, Parameters.Num_ipae, "", WhereParameter.Operand.Equal, False, Nothing, "ItensPreAcompEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPae_ipae() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPae_ipae)) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumPae_ipae)
                    Else
                        where = New JoinCondition(ColumnNames.NumPae_ipae, Parameters.NumPae_ipae, "", WhereParameter.Operand.Equal, False, Nothing, "ItensPreAcompEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodItemProc_ipae() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodItemProc_ipae)) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodItemProc_ipae)
                    Else
                        where = New JoinCondition(ColumnNames.CodItemProc_ipae, Parameters.CodItemProc_ipae, "", WhereParameter.Operand.Equal, False, Nothing, "ItensPreAcompEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeProc_ipae() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeProc_ipae)) Then
                        where = Me._clause.JoinConditions(ColumnNames.QtdeProc_ipae)
                    Else
                        where = New JoinCondition(ColumnNames.QtdeProc_ipae, Parameters.QtdeProc_ipae, "", WhereParameter.Operand.Equal, False, Nothing, "ItensPreAcompEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValUnitProc_ipae() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValUnitProc_ipae)) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValUnitProc_ipae)
                    Else
                        where = New JoinCondition(ColumnNames.ValUnitProc_ipae, Parameters.ValUnitProc_ipae, "", WhereParameter.Operand.Equal, False, Nothing, "ItensPreAcompEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Result columns go onto the JoinParameter's joined-table list, not into this wrapper, so
        ''' they remain after the wrapper is dropped.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached fields together, so the named properties do
        ''' not hand back conditions that are gone from JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_ipae_J = Nothing
            _NumPae_ipae_J = Nothing
            _CodItemProc_ipae_J = Nothing
            _QtdeProc_ipae_J = Nothing
            _ValUnitProc_ipae_J = Nothing
        End Sub

        Public Function AddJoinCondition(
                ByVal FromJoinClause As JoinClause,
                ByVal ColumnParameter As UAUADODB.Parameter,
                Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal
                ) As JoinCondition

            Dim jc As DAL.JoinCondition
            Dim ColumnName As String

            If (FromJoinClause Is Nothing) Then
                ' Only the @ is stripped, so the column compared is the one the parameter is named
                ' after.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If (_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
                jc = _joinparameter.JoinConditions(ColumnName)

            Else
                ' Unlike the tear-off conditions, this one gets no table name.
                jc = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)

            End If

            Return jc
        End Function

        ''' <summary>
        ''' Caches the tear-off result in this wrapper only; the condition itself lives in the
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property Num_ipae() As JoinCondition
            Get
                If _Num_ipae_J Is Nothing Then
                    _Num_ipae_J = TearOff.Num_ipae
                End If
                Return _Num_ipae_J
            End Get
        End Property

        Public ReadOnly Property NumPae_ipae() As JoinCondition
            Get
                If _NumPae_ipae_J Is Nothing Then
                    _NumPae_ipae_J = TearOff.NumPae_ipae
                End If
                Return _NumPae_ipae_J
            End Get
        End Property

        Public ReadOnly Property CodItemProc_ipae() As JoinCondition
            Get
                If _CodItemProc_ipae_J Is Nothing Then
                    _CodItemProc_ipae_J = TearOff.CodItemProc_ipae
                End If
                Return _CodItemProc_ipae_J
            End Get
        End Property

        Public ReadOnly Property QtdeProc_ipae() As JoinCondition
            Get
                If _QtdeProc_ipae_J Is Nothing Then
                    _QtdeProc_ipae_J = TearOff.QtdeProc_ipae
                End If
                Return _QtdeProc_ipae_J
            End Get
        End Property

        Public ReadOnly Property ValUnitProc_ipae() As JoinCondition
            Get
                If _ValUnitProc_ipae_J Is Nothing Then
                    _ValUnitProc_ipae_J = TearOff.ValUnitProc_ipae
                End If
                Return _ValUnitProc_ipae_J
            End Get
        End Property

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Private _Num_ipae_J As JoinCondition = Nothing
        Private _NumPae_ipae_J As JoinCondition = Nothing
        Private _CodItemProc_ipae_J As JoinCondition = Nothing
        Private _QtdeProc_ipae_J As JoinCondition = Nothing
        Private _ValUnitProc_ipae_J As JoinCondition = Nothing
    End Class

    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter, or Nothing when the alias is
        ''' absent. Callers must test for Nothing before reading columns.
        ''' </summary>
        Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created on first read and handed to Query.SetJoins once. From then on, Query and this
    ''' property refer to the same list object.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Builds the INSERT from the parameter list rather than fixed text: every parameter except
    ''' Num_ipae becomes a bracketed column and a ? placeholder. ADO binds ? placeholders by
    ''' position, so Num_ipae has to be appended last to line up with the ? in the trailing SELECT.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim FieldsCommand As New StringBuilder
        Dim ValuesCommand As New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' With the four non-key parameters this yields
        ' [NumPae_ipae],[CodItemProc_ipae],[QtdeProc_ipae],[ValUnitProc_ipae], and ?,?,?,?. Each
        ' list ends in a comma that ToString(0, Length - 1) drops below.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            If p.Name <> Parameters.Num_ipae.Name Then
                FieldsCommand.Append("[")
                FieldsCommand.Append(p.Name.Replace("@", ""))
                FieldsCommand.Append("],")
                ValuesCommand.Append("?,")
            End If
        Next

        Dim param As UAUADODB.Parameter = New UAUADODB.Parameter
        ' Num_ipae becomes an output parameter and receives SCOPE_IDENTITY(), the SQL Server
        ' identity value produced by the insert in the same scope. The new key therefore comes
        ' back with the command.
        cmd.Parameters.Item(Parameters.Num_ipae.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' The finished text reads INSERT INTO [QuerySource] (four columns) VALUES (?,?,?,?)
        ' followed by SELECT ? = SCOPE_IDENTITY(). The fifth ? is bound to Num_ipae.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ",
                        Me.QuerySource, FieldsCommand.ToString(0, FieldsCommand.Length - 1),
                        ValuesCommand.ToString(0, ValuesCommand.Length - 1),
                        "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert. The statement text itself comes from
    ''' the base GetSQLUpdate, which receives these parameters with Num_ipae last.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, since the row is identified by Num_ipae alone. The
    ''' declaration text from CriaDeclaracaoParametros comes first and the condition from
    ''' GetWherePrimaryKey last.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim CommandText As New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_ipae)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Order matters: the four data columns come first and Num_ipae last, which is what lets
    ''' GetInsertCommand bind its final ? to the key.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumPae_ipae)
        cmd.Parameters.Append(Parameters.CodItemProc_ipae)
        cmd.Parameters.Append(Parameters.QtdeProc_ipae)
        cmd.Parameters.Append(Parameters.ValUnitProc_ipae)
        cmd.Parameters.Append(Parameters.Num_ipae)

    End Sub

    ''' <summary>
    ''' One key column, matching the single parameter GetDeleteCommand sends and the output
    ''' parameter of the insert.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim keys(0) As String
        keys(0) = "Num_ipae"

        Return keys

    End Function

    ''' <summary>
    ''' Naming Num_ipae as identity matches GetInsertCommand, which leaves it out of the column list
    ''' and reads it back as an output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_ipae"
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index.
    ''' Index &lt;= 0 lands on the first row. Index &gt;= RowCount steps RowCount - 1 times, to
    ''' the last row. With RowCount 5, Index 2 rewinds and moves twice to the third row. Index 7
    ''' moves four times. With no rows, any Index only rewinds.
    ''' </summary>
    Public Sub Item(Index As Integer)

        If Index >= [RowCount] Then
            Me.Rewind()

            For i As Integer = 0 To Me.[RowCount] - 2
                Me.MoveNext()
            Next

            Exit Sub
        End If

        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        Me.[Rewind]()
        For i As Integer = 0 To Index - 1
            Me.[MoveNext]()
        Next

        Exit Sub

    End Sub

#Region "Sistema Validations"

    ''' <summary>
    ''' The one check run before AddNew, Insert and Alter. The Catch only rethrows with a bare
    ''' Throw, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensPreAcompEntregaInfo As ItensPreAcompEntregaInfo)

        Try
            ValidaDadosNotNull(objItensPreAcompEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_ipae As Integer)

    End Sub

    ''' <summary>
    ''' Collects the name of each required column that is Nothing into a comma list and throws one
    ''' ExceptionValoresInvalidos for all of them. A missing item code gives "CodItemProc_ipae,"
    ''' with its trailing comma. Only CodItemProc_ipae is checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensPreAcompEntregaInfo As ItensPreAcompEntregaInfo)
        Dim colunas As String = ""

        Try


            If (objItensPreAcompEntregaInfo.CodItemProc_ipae Is Nothing) Then
                colunas = colunas & "CodItemProc_ipae,"
            End If


            ' An empty list means every check passed, so nothing is thrown.
            If colunas <> "" Then
                Throw New Repositorio.ExceptionValoresInvalidos("", colunas)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Sistema AddNew Insert Alter Delete"

    ''' <summary>
    ''' Fills a row from the info object, reusing a loaded row with the same key. With rows loaded,
    ''' FindByPrimaryKey positions the view, and a new row is added only when it ends at EOF;
    ''' otherwise the found row is overwritten. With no rows loaded, the lookup is skipped and a new
    ''' row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensPreAcompEntregaInfo As ItensPreAcompEntregaInfo)

        Try

            ValidaDados(objItensPreAcompEntregaInfo)

            If RowCount <> 0 Then
                FindByPrimaryKey(objItensPreAcompEntregaInfo)

                If Me.DefaultView.EOF() Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()

            End If


            ' Num_ipae is not copied; it is the identity column, filled in on insert.
            Me.NumPae_ipae = objItensPreAcompEntregaInfo.NumPae_ipae
            Me.CodItemProc_ipae = objItensPreAcompEntregaInfo.CodItemProc_ipae
            Me.QtdeProc_ipae = objItensPreAcompEntregaInfo.QtdeProc_ipae
            Me.ValUnitProc_ipae = objItensPreAcompEntregaInfo.ValUnitProc_ipae

        Catch ex As Exception
            Throw
        End Try


    End Sub


    ''' <summary>
    ''' Validates, then lets the base insert. The return value is the info's Num_ipae as it stands
    ''' after MyBase.Insert returns.
    ''' </summary>
    Public Function Insert(ByVal objItensPreAcompEntregaInfo As ItensPreAcompEntregaInfo) As Integer

        Try

            ValidaDados(objItensPreAcompEntregaInfo)
            MyBase.Insert(objItensPreAcompEntregaInfo)
            Return objItensPreAcompEntregaInfo.Num_ipae

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Runs the same validation as Insert before handing the info to the base update.
    ''' </summary>
    Public Sub Alter(ByVal objItensPreAcompEntregaInfo As ItensPreAcompEntregaInfo)
        Try

            ValidaDados(objItensPreAcompEntregaInfo)
            MyBase.Alter(objItensPreAcompEntregaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object carrying only the key and passes it to the overload below, so both
    ''' paths share the same delete and local clean-up.
    ''' </summary>
    Public Sub Delete(Num_ipae As Integer)
        Try
            ValidaDELETE(Num_ipae)
            Dim objItensPreAcompEntregaInfo As ItensPreAcompEntregaInfo = New ItensPreAcompEntregaInfo()
            objItensPreAcompEntregaInfo.Num_ipae = Num_ipae
            Me.Delete(objItensPreAcompEntregaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first. Then, if rows are loaded, it also removes the matching row
    ''' from the loaded view.
    ''' </summary>
    Public Sub Delete(ByVal objItensPreAcompEntregaInfo As ItensPreAcompEntregaInfo)
        Dim EntityPosition As Object
        EntityPosition = New ItensPreAcompEntrega()
        Try
            ValidaDELETE(objItensPreAcompEntregaInfo.Num_ipae)
            MyBase.Delete(objItensPreAcompEntregaInfo)
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored afterwards, so the caller's place in the loaded rows survives. A key
                ' not present locally leaves the view untouched.
                Me.ArmazenarPosicaoEFiltro()
                Dim objItensPreAcompEntregaInfoAUX As ItensPreAcompEntregaInfo
                objItensPreAcompEntregaInfoAUX = New ItensPreAcompEntregaInfo()
                objItensPreAcompEntregaInfoAUX.Num_ipae = objItensPreAcompEntregaInfo.Num_ipae
                FindByPrimaryKey(objItensPreAcompEntregaInfoAUX)
                If Not Me.DefaultView.EOF() Then
                    ' Removes only the current row, the one FindByPrimaryKey landed on, and calls
                    ' AcceptChanges for that same row.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Copies the current row's five columns into a new info object through the typed accessors, so
    ''' a NULL column comes through as whatever the base getter returns for it.
    ''' </summary>
    Public Function GetInfoData() As ItensPreAcompEntregaInfo
        Dim objItensPreAcompEntregaInfo As New ItensPreAcompEntregaInfo()
        ' A row is read only when there is a current row (EOF or BOF true means none). With
        ' no current row, the returned info holds only default values.
        If (Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF)) Then

            objItensPreAcompEntregaInfo.Num_ipae = Me.Num_ipae
            objItensPreAcompEntregaInfo.NumPae_ipae = Me.NumPae_ipae
            objItensPreAcompEntregaInfo.CodItemProc_ipae = Me.CodItemProc_ipae
            objItensPreAcompEntregaInfo.QtdeProc_ipae = Me.QtdeProc_ipae
            objItensPreAcompEntregaInfo.ValUnitProc_ipae = Me.ValUnitProc_ipae
        End If

        Return objItensPreAcompEntregaInfo
    End Function

End Class
