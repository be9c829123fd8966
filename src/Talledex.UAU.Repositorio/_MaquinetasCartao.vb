' Maps the MaquinetasCartao table onto the SqlClientEntity base, with typed and string accessors
' for its seven columns, where, aggregate and join builders, ADO commands for insert, update and
' delete, and wrappers that move data between the current row and a MaquinetasCartaoInfo. Reading
' a property on Where, Aggregate or Joins registers a parameter or condition on the base Query as
' a side effect; LoadAll or LoadByPrimaryKey then runs SQL through LoadFromSql. The constructor
' sets QuerySource, and most SQL text and where registrations read it, so it must be set before
' any query is built. Num_mac is both the primary key and the identity: the insert command leaves
' it out of the column list and reads it back through an output parameter. Changes made through an
' Info validate first through ValidaDados, then delegate to the base Insert, Alter or Delete, and
' rethrow any failure unchanged.
#Region "Usings"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data.SqlClient          ' Provider For MS Sql Server
Imports System
Imports System.Reflection
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' Base Class _MaquinetasCartao. 
''' </summary>
Public MustInherit Class _MaquinetasCartao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Runs before any query can be built, so QuerySource is already set when LoadAll,
    ''' LoadByPrimaryKey, the command builders and the where registrations read it.
    ''' </summary>
    Public Sub New()
        ' The join tear-off properties pass the literal "MaquinetasCartao" rather than
        ' QuerySource, so a rename has to change both places.
        Me.QuerySource = "MaquinetasCartao"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Fluent where builder for one entity: it creates its TearOff lazily and caches one
    ''' WhereParameter per column, so a column read through this class is registered on the Query
    ''' only once until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
        ''' <summary>
        ''' The nested TearOffWhereParameter reaches this field through _clause._entity to get at
        ''' the entity's Query and QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use of TearOff and then kept for the life of this WhereClause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Returns the same TearOffWhereParameter on every read; unlike the cached properties
        ''' below, its own properties add a new condition on each read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property builds a fresh WhereParameter with the Equal operand and adds it to the
        ''' entity's Query, so reading the same property twice registers two conditions, for example
        ''' a lower and an upper bound on DataCad_mac.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_mac() As WhereParameter
                Get
                    ' The parameter object comes from a new read of Parameters.Num_mac, so its
                    ' name, type and size match the ones used by the insert, update and delete
                    ' commands.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_mac, Parameters.Num_mac, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, which ties it to this
                    ' entity's table in the generated WHERE text.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAdq_mac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAdq_mac, Parameters.NumAdq_mac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMaqAdq_mac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMaqAdq_mac, Parameters.CodMaqAdq_mac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_mac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_mac, Parameters.Valor_mac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Alugada_mac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Alugada_mac, Parameters.Alugada_mac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_mac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_mac, Parameters.UsrCad_mac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_mac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_mac, Parameters.DataCad_mac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning WhereClause, set once in the constructor.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' On the first read this registers the condition through TearOff and caches it; later
        ''' reads return the cached object without adding anything, so changing its value or operand
        ''' edits the one registered condition.
        ''' </summary>
        Public ReadOnly Property Num_mac() As WhereParameter 
            Get
                ' Nothing here means no condition for this column has been registered since
                ' creation or the last WhereClauseReset.
                If _Num_mac_W Is Nothing Then
                    _Num_mac_W = TearOff.Num_mac
                End If
                Return _Num_mac_W
            End Get
        End Property

        Public ReadOnly Property NumAdq_mac() As WhereParameter 
            Get
                If _NumAdq_mac_W Is Nothing Then
                    _NumAdq_mac_W = TearOff.NumAdq_mac
                End If
                Return _NumAdq_mac_W
            End Get
        End Property

        Public ReadOnly Property CodMaqAdq_mac() As WhereParameter 
            Get
                If _CodMaqAdq_mac_W Is Nothing Then
                    _CodMaqAdq_mac_W = TearOff.CodMaqAdq_mac
                End If
                Return _CodMaqAdq_mac_W
            End Get
        End Property

        Public ReadOnly Property Valor_mac() As WhereParameter 
            Get
                If _Valor_mac_W Is Nothing Then
                    _Valor_mac_W = TearOff.Valor_mac
                End If
                Return _Valor_mac_W
            End Get
        End Property

        Public ReadOnly Property Alugada_mac() As WhereParameter 
            Get
                If _Alugada_mac_W Is Nothing Then
                    _Alugada_mac_W = TearOff.Alugada_mac
                End If
                Return _Alugada_mac_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_mac() As WhereParameter 
            Get
                If _UsrCad_mac_W Is Nothing Then
                    _UsrCad_mac_W = TearOff.UsrCad_mac
                End If
                Return _UsrCad_mac_W
            End Get
        End Property

        Public ReadOnly Property DataCad_mac() As WhereParameter 
            Get
                If _DataCad_mac_W Is Nothing Then
                    _DataCad_mac_W = TearOff.DataCad_mac
                End If
                Return _DataCad_mac_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column; WhereClauseReset sets all seven back to Nothing together.
        ''' </summary>
        Private _Num_mac_W As WhereParameter = Nothing
        Private _NumAdq_mac_W As WhereParameter = Nothing
        Private _CodMaqAdq_mac_W As WhereParameter = Nothing
        Private _Valor_mac_W As WhereParameter = Nothing
        Private _Alugada_mac_W As WhereParameter = Nothing
        Private _UsrCad_mac_W As WhereParameter = Nothing
        Private _DataCad_mac_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the Query's where list together; clearing only the caches would
        ''' leave the old conditions in the query, and flushing only the query would let the cached
        ''' properties hand back conditions that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_mac_W = Nothing
            _NumAdq_mac_W = Nothing
            _CodMaqAdq_mac_W = Nothing
            _Valor_mac_W = Nothing
            _Alugada_mac_W = Nothing
            _UsrCad_mac_W = Nothing
            _DataCad_mac_W = Nothing
            ' Runs after the caches are cleared, so the next cached-property read registers a new
            ' condition on an empty list.
            _entity.Query.FlushWhereParameters()

        End Sub
    End Class

    ''' <summary>
    ''' Stays Nothing until Where is first read; one WhereClause then serves this entity for the
    ''' rest of its life.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Lazy creation means an entity that never filters never allocates the builder.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region


#Region "Aggregate Clause"
    ''' <summary>
    ''' Same lazy and cached pattern as WhereClause, but for aggregate parameters, which are added
    ''' to the Query without a QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused afterwards.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property creates a new AggregateParameter from the column name and a new Parameters
        ''' read, and adds it to the Query, so two reads give two aggregates on the same column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Num_mac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_mac, Parameters.Num_mac)
                    ' Unlike where registration, AddAggregateParameter takes no table name.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAdq_mac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAdq_mac, Parameters.NumAdq_mac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMaqAdq_mac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMaqAdq_mac, Parameters.CodMaqAdq_mac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_mac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_mac, Parameters.Valor_mac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Alugada_mac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Alugada_mac, Parameters.Alugada_mac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_mac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_mac, Parameters.UsrCad_mac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_mac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_mac, Parameters.DataCad_mac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers through TearOff and caches the parameter; later reads return it
        ''' without adding a duplicate aggregate.
        ''' </summary>
        Public ReadOnly Property Num_mac() As AggregateParameter 
            Get
                If _Num_mac_W Is Nothing Then
                    _Num_mac_W = TearOff.Num_mac
                End If
                Return _Num_mac_W
            End Get
        End Property

        Public ReadOnly Property NumAdq_mac() As AggregateParameter 
            Get
                If _NumAdq_mac_W Is Nothing Then
                    _NumAdq_mac_W = TearOff.NumAdq_mac
                End If
                Return _NumAdq_mac_W
            End Get
        End Property

        Public ReadOnly Property CodMaqAdq_mac() As AggregateParameter 
            Get
                If _CodMaqAdq_mac_W Is Nothing Then
                    _CodMaqAdq_mac_W = TearOff.CodMaqAdq_mac
                End If
                Return _CodMaqAdq_mac_W
            End Get
        End Property

        Public ReadOnly Property Valor_mac() As AggregateParameter 
            Get
                If _Valor_mac_W Is Nothing Then
                    _Valor_mac_W = TearOff.Valor_mac
                End If
                Return _Valor_mac_W
            End Get
        End Property

        Public ReadOnly Property Alugada_mac() As AggregateParameter 
            Get
                If _Alugada_mac_W Is Nothing Then
                    _Alugada_mac_W = TearOff.Alugada_mac
                End If
                Return _Alugada_mac_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_mac() As AggregateParameter 
            Get
                If _UsrCad_mac_W Is Nothing Then
                    _UsrCad_mac_W = TearOff.UsrCad_mac
                End If
                Return _UsrCad_mac_W
            End Get
        End Property

        Public ReadOnly Property DataCad_mac() As AggregateParameter 
            Get
                If _DataCad_mac_W Is Nothing Then
                    _DataCad_mac_W = TearOff.DataCad_mac
                End If
                Return _DataCad_mac_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means the column has no cached aggregate since creation or the last
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Num_mac_W As AggregateParameter = Nothing
        Private _NumAdq_mac_W As AggregateParameter = Nothing
        Private _CodMaqAdq_mac_W As AggregateParameter = Nothing
        Private _Valor_mac_W As AggregateParameter = Nothing
        Private _Alugada_mac_W As AggregateParameter = Nothing
        Private _UsrCad_mac_W As AggregateParameter = Nothing
        Private _DataCad_mac_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the seven caches and flushes the Query's aggregate list so the two stay
        ''' consistent, for the same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_mac_W = Nothing
            _NumAdq_mac_W = Nothing
            _CodMaqAdq_mac_W = Nothing
            _Valor_mac_W = Nothing
            _Alugada_mac_W = Nothing
            _UsrCad_mac_W = Nothing
            _DataCad_mac_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Set once by the constructor and read by the nested tear-off through _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first read of Aggregate.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read. It passes a name prefixed with
    ''' "@", a type that matches the typed property of the same column, and a size, which is 0 for
    ''' fixed-size types.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        
        Public Shared ReadOnly Property Num_mac() As UAUADODB.Parameter
            Get
                ' SmallInt lines up with the Int16 Num_mac property and the Int16 argument of
                ' LoadByPrimaryKey and Delete.
                Return CriaADODBAParameter("@Num_mac", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumAdq_mac() As UAUADODB.Parameter
            Get
                ' TinyInt lines up with the Byte NumAdq_mac property.
                Return CriaADODBAParameter("@NumAdq_mac", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodMaqAdq_mac() As UAUADODB.Parameter
            Get
                ' VarChar with size 10 for CodMaqAdq_mac.
                Return CriaADODBAParameter("@CodMaqAdq_mac", SqlDbType.VarChar, 10)
            End Get
        End Property
        
        Public Shared ReadOnly Property Valor_mac() As UAUADODB.Parameter
            Get
                ' This is the only column described with an ADO DataTypeEnum and a four-argument
                ' call, passing 18 and 6 where the others pass a single size.
                Return CriaADODBAParameter("@Valor_mac", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        
        Public Shared ReadOnly Property Alugada_mac() As UAUADODB.Parameter
            Get
                ' Bit lines up with the Boolean Alugada_mac property.
                Return CriaADODBAParameter("@Alugada_mac", SqlDbType.Bit, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrCad_mac() As UAUADODB.Parameter
            Get
                ' VarChar with size 8 for UsrCad_mac.
                Return CriaADODBAParameter("@UsrCad_mac", SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCad_mac() As UAUADODB.Parameter
            Get
                ' DateTime with size 0 for DataCad_mac.
                Return CriaADODBAParameter("@DataCad_mac", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Inner class for col names
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
    
        ''' <summary>
        ''' These constants are the keys passed to GetField and IsColumnNull, the column names in
        ''' where, aggregate and join parameters, and the keys looked up in JoinConditions, so each
        ''' must match the database column name exactly.
        ''' </summary>
        Public Const Num_mac As String = "Num_mac"
        Public Const NumAdq_mac As String = "NumAdq_mac"
        Public Const CodMaqAdq_mac As String = "CodMaqAdq_mac"
        Public Const Valor_mac As String = "Valor_mac"
        Public Const Alugada_mac As String = "Alugada_mac"
        Public Const UsrCad_mac As String = "UsrCad_mac"
        Public Const DataCad_mac As String = "DataCad_mac"

    End Class
#End Region		

#Region "ColumnNames COM"
     
    ''' <summary>
    ''' Exposes the same names to COM as instance properties, while ColumnNames is marked
    ''' ComVisible(False); the literals are repeated here and must be kept in step with the
    ''' constants.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class MaquinetasCartaoColumnNames
        Public ReadOnly Property Num_mac() As String
            Get
                Return "Num_mac"
            End Get
        End Property

        Public ReadOnly Property NumAdq_mac() As String
            Get
                Return "NumAdq_mac"
            End Get
        End Property

        Public ReadOnly Property CodMaqAdq_mac() As String
            Get
                Return "CodMaqAdq_mac"
            End Get
        End Property

        Public ReadOnly Property Valor_mac() As String
            Get
                Return "Valor_mac"
            End Get
        End Property

        Public ReadOnly Property Alugada_mac() As String
            Get
                Return "Alugada_mac"
            End Get
        End Property

        Public ReadOnly Property UsrCad_mac() As String
            Get
                Return "UsrCad_mac"
            End Get
        End Property

        Public ReadOnly Property DataCad_mac() As String
            Get
                Return "DataCad_mac"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Cache for ColumnNamesCOM, so one instance is shared per entity once created.
    ''' </summary>
    Dim acs As MaquinetasCartaoColumnNames


#End Region	

#Region "ColumnNamesAuto"
     
    '''	<summary>
    ''' Return an AutoNew New MaquinetasCartaoColumnNames class to be used by LLBLGen ScriptAcess
    '''	</summary>
    Public Function ColumnNamesCOM() As MaquinetasCartaoColumnNames
        ' Lazy creation: the first call allocates the object and later calls return it.
        If acs Is Nothing Then
            acs = New MaquinetasCartaoColumnNames()
        End If
        Return acs
    End Function
#End Region	

#Region "Properties"
    ''' <summary>
    ''' Each typed property pairs the column's slot in MyFields with its column name in GetField and
    ''' passes the result to the base getter or setter that matches the column type.
    ''' </summary>
    Public Overridable Property Num_mac As Int16
        Get
            ' Returns Int16 to match the SmallInt parameter; reading a null column goes through
            ' GetShort, whose handling of null is not decided here, so use s_Num_mac or
            ' IsColumnNull when null matters.
            Return MyBase.GetShort(MyBase.GetField(fields.Num_mac, ColumnNames.Num_mac))
        End Get

        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Num_mac, ColumnNames.Num_mac), Value)
        End Set
    End Property


    ''' <summary>
    ''' Byte matches the TinyInt parameter.
    ''' </summary>
    Public Overridable Property NumAdq_mac As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAdq_mac, ColumnNames.NumAdq_mac))
        End Get

        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAdq_mac, ColumnNames.NumAdq_mac), Value)
        End Set
    End Property


    ''' <summary>
    ''' String accessor for the VarChar(10) column.
    ''' </summary>
    Public Overridable Property CodMaqAdq_mac As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodMaqAdq_mac, ColumnNames.CodMaqAdq_mac))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodMaqAdq_mac, ColumnNames.CodMaqAdq_mac), Value)
        End Set
    End Property


    ''' <summary>
    ''' Double matches the adDouble parameter; AddNew(info) and GetInfoData check IsColumnNull
    ''' before touching this one, so Valor_mac is the one column that keeps its null state in both
    ''' directions.
    ''' </summary>
    Public Overridable Property Valor_mac As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_mac, ColumnNames.Valor_mac))
        End Get

        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_mac, ColumnNames.Valor_mac), Value)
        End Set
    End Property


    ''' <summary>
    ''' Boolean matches the Bit parameter.
    ''' </summary>
    Public Overridable Property Alugada_mac As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Alugada_mac, ColumnNames.Alugada_mac))
        End Get

        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Alugada_mac, ColumnNames.Alugada_mac), Value)
        End Set
    End Property


    ''' <summary>
    ''' String accessor for the VarChar(8) column.
    ''' </summary>
    Public Overridable Property UsrCad_mac As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_mac, ColumnNames.UsrCad_mac))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_mac, ColumnNames.UsrCad_mac), Value)
        End Set
    End Property


    ''' <summary>
    ''' DateTime accessor; ValidaDadosNotNull treats a fixed midnight value of this column in an
    ''' Info as missing.
    ''' </summary>
    Public Overridable Property DataCad_mac As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_mac, ColumnNames.DataCad_mac))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_mac, ColumnNames.DataCad_mac), Value)
        End Set
    End Property


#End Region	

#Region "String Properties"


    ''' <summary>
    ''' The s_ properties use the empty string for database null in both directions: reading a null
    ''' column returns String.Empty, and assigning String.Empty writes null.
    ''' </summary>
    Public Overridable Property s_Num_mac As String
        Get
            ' The null check comes first, so GetShortAsString only ever sees a non-null column.
            If MyBase.IsColumnNull(ColumnNames.Num_mac) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_mac, ColumnNames.Num_mac))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string "=" treats Nothing as equal to String.Empty, so assigning Nothing also
            ' sets the column to null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_mac)
            Else
                ' A non-empty value is converted by SetShortAsString and then goes through the
                ' typed Num_mac setter, so it takes the same path as a direct Int16 assignment.
                Me.Num_mac = MyBase.SetShortAsString(Value)
            End If

        End Set
    End Property


    ''' <summary>
    ''' Same empty-equals-null contract as s_Num_mac, with Byte conversion.
    ''' </summary>
    Public Overridable Property s_NumAdq_mac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumAdq_mac) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAdq_mac, ColumnNames.NumAdq_mac))
            End If
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" both write null here, for the reason given on s_Num_mac.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumAdq_mac)
            Else
                Me.NumAdq_mac = MyBase.SetByteAsString(Value)
            End If

        End Set
    End Property


    ''' <summary>
    ''' For a string column this contract means an empty string can't be stored through
    ''' s_CodMaqAdq_mac; assigning "" writes null instead, and the typed CodMaqAdq_mac property has
    ''' to be used to store "".
    ''' </summary>
    Public Overridable Property s_CodMaqAdq_mac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodMaqAdq_mac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodMaqAdq_mac, ColumnNames.CodMaqAdq_mac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodMaqAdq_mac)
            Else
                Me.CodMaqAdq_mac = MyBase.SetStringAsString(Value)
            End If

        End Set
    End Property


    ''' <summary>
    ''' Same contract as s_Num_mac, with Double conversion through SetDoubleAsString and
    ''' GetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_Valor_mac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor_mac) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_mac, ColumnNames.Valor_mac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Valor_mac)
            Else
                Me.Valor_mac = MyBase.SetDoubleAsString(Value)
            End If

        End Set
    End Property


    ''' <summary>
    ''' Same contract as s_Num_mac, with Boolean conversion through SetBooleanAsString and
    ''' GetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_Alugada_mac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Alugada_mac) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Alugada_mac, ColumnNames.Alugada_mac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Alugada_mac)
            Else
                Me.Alugada_mac = MyBase.SetBooleanAsString(Value)
            End If

        End Set
    End Property


    ''' <summary>
    ''' As with s_CodMaqAdq_mac, "" becomes null, so an empty user code has to be set through
    ''' UsrCad_mac.
    ''' </summary>
    Public Overridable Property s_UsrCad_mac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_mac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_mac, ColumnNames.UsrCad_mac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_mac)
            Else
                Me.UsrCad_mac = MyBase.SetStringAsString(Value)
            End If

        End Set
    End Property


    ''' <summary>
    ''' Same contract as s_Num_mac, with DateTime conversion through SetDateTimeAsString and
    ''' GetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCad_mac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_mac) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_mac, ColumnNames.DataCad_mac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_mac)
            Else
                Me.DataCad_mac = MyBase.SetDateTimeAsString(Value)
            End If

        End Set
    End Property


#End Region  


#Region "Public Override"

    ''' <summary>
    ''' Forwards to the base without extra work; the overload that takes a MaquinetasCartaoInfo adds
    ''' the validation and the copying of columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters; emptyList is Nothing and not an empty
    ''' dictionary.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim emptyList As ListDictionary = Nothing
        ' Unlike LoadByPrimaryKey, the table name is not bracketed here.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, emptyList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose Num_mac matches, using the parameter declaration text, the SELECT, and
    ''' the base primary-key WHERE text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_mac As Int16) As Boolean
        Dim parameterList As ListDictionary = New ListDictionary()
        Dim wherePk As String = ""

        ' The dictionary key is a Parameters.Num_mac object and the value is the key to search
        ' for, for example 5.
        parameterList.Add(Parameters.Num_mac, Num_mac)

        ' The SQL starts with whatever CriaDeclaracaoParametros builds from parameterList, and the
        ' SELECT is appended after it.
        Dim sql As String = CriaDeclaracaoParametros(parameterList)
        ' wherePk is still "" at this point, so the text ends with "WHERE " and the key condition
        ' is appended only in the LoadFromSql call below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
        ' GetWherePrimaryKey builds its condition from the names returned by GetPrimaryKeyFields.
        wherePk = MyBase.GetWherePrimaryKey()

        ' Adds the primary-key condition to the text that ends in "WHERE " and runs it with the
        ' same parameter list.
        Return MyBase.LoadFromSql(sql & wherePk, parameterList, CommandTypeEnum.adCmdText)
    End Function

#End Region


#Region "Get Insert Command"
     
    ''' <summary>
    ''' Builds an INSERT that lists every non-key column with a positional "?" placeholder, then
    ''' sets the identity through the trailing "?" in the SELECT. Because ADO binds "?" by position,
    ''' the placeholder order depends on the order in CreateParameters, where Num_mac is appended
    ''' last.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim cols As StringBuilder = New StringBuilder()
        Dim vals As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends the six data parameters and then Num_mac; the loop below keeps this order when
        ' writing column names.
        CreateParameters(cmd)
        
        ' With the current order, cols becomes
        ' "[NumAdq_mac],[CodMaqAdq_mac],[Valor_mac],[Alugada_mac],[UsrCad_mac],[DataCad_mac]," and
        ' vals becomes "?,?,?,?,?,?,".
        For Each p As Parameter In cmd.Parameters
            
            ' The key is an identity, so it is left out of the column list and filled by the
            ' database.
            If p.Name <> Parameters.Num_mac.Name Then
                cols.Append("[")
                ' Turns the parameter name "@NumAdq_mac" into the column name NumAdq_mac.
                cols.Append(p.Name.Replace("@", ""))
                cols.Append("],")
                vals.Append("?,")
            End If

        Next

        Dim param As Parameter = New ParameterClass()

        ' Marks the key as an output parameter so the value from SCOPE_IDENTITY is returned
        ' through it after the command runs.
        cmd.Parameters(Parameters.Num_mac.Name).Direction = ParameterDirectionEnum.adParamOutput 


        ' ToString(0, Length - 1) cuts the trailing comma from each list. The fourth argument is a
        ' literal "?", giving "SELECT ? = SCOPE_IDENTITY()", which binds to Num_mac as the seventh
        ' and last positional parameter.
        cmd.CommandText = [String].Format( "INSERT INTO [{0}] ({1}) " & _
                                                                "VALUES ({2}) " & _
                                                                " SELECT {3} = SCOPE_IDENTITY() " & _
                                                                " ", New Object() {Me.QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1), "?"})

        Return cmd
    End Function
#End Region

#Region "GetUpdateCommand"
    
    ''' <summary>
    ''' Uses the same parameter set as the insert command, including Num_mac, and leaves the SQL
    ''' text to GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' GetSQLUpdate receives the parameters in CreateParameters order, so any text it builds
        ' from them follows that order.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        

        Return cmd
    End Function
#End Region

#Region "Get Delete Command"
    
    ''' <summary>
    ''' Builds a DELETE keyed on Num_mac alone; it uses only the key parameter, not
    ''' CreateParameters.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cols As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_mac)
        ' The command text starts with the declaration text built from the command's one
        ' parameter, and the DELETE is appended to it below.
        cmd.CommandText = CriaDeclaracaoParametros(cmd)

		
        ' Uses "+=" to append, so the declaration prefix from the previous line is kept ahead of
        ' the DELETE.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" & _
                       " WHERE " & MyBase.GetWherePrimaryKey()


        Return cmd
    End Function
#End Region


#Region "CreateParameters"
    ''' <summary>
    ''' Appends the parameter set shared by the insert and update commands. The order is part of the
    ''' contract: the insert command binds "?" by position and expects Num_mac to be last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        
        cmd.Parameters.Append(Parameters.NumAdq_mac) 
        cmd.Parameters.Append(Parameters.CodMaqAdq_mac) 
        cmd.Parameters.Append(Parameters.Valor_mac) 
        cmd.Parameters.Append(Parameters.Alugada_mac) 
        cmd.Parameters.Append(Parameters.UsrCad_mac) 
        cmd.Parameters.Append(Parameters.DataCad_mac) 
        ' Must stay last: the insert command's final "?" in the SCOPE_IDENTITY SELECT binds to
        ' this parameter.
        cmd.Parameters.Append(Parameters.Num_mac) 


    End Sub
#End Region

#Region "Primary Key"
    ''' <summary>
    ''' The name returned here must equal ColumnNames.Num_mac, since the base builds the primary-key
    ''' WHERE text from it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_mac"}
    End Function

    ''' <summary>
    ''' The same column as the primary key; the insert command likewise treats Num_mac as
    ''' database-generated.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_mac"
    End Function
#End Region

#Region "Map to Info"
    ''' <summary>
    ''' Index counts from zero, so Index 2 rewinds and moves forward twice to the third row.
    ''' Index 0 or a negative index stays on the first row. An Index of RowCount or more moves
    ''' RowCount - 1 times. For example, with RowCount 3 and Index 5, two moves leave the
    ''' cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, any Index of 0 or more takes this branch: the loop runs 0 To -2, makes
        ' no moves, and the cursor is left at Rewind.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For [step] As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For [step] As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Active Joins"
    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The first read creates the proxy and hands that same object to Query.SetJoins, so joins
    ''' added through the proxy later are part of the query's join list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' The cast is to the base type ListJoinsParameter, which is the type that SetJoins
                ' accepts.
                MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
            End If

            Return _joins
        End Get
    End Property
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Represents the parameter class for a join.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' Wraps one JoinParameter; the tear-off and the cached properties all add their conditions
        ''' to that JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use of TearOff and reused for this JoinClause.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks up its column name
        ''' in JoinConditions and returns the existing condition, so repeated reads don't add
        ''' duplicates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Num_mac() As JoinCondition
                Get
                    
                    ' The dictionary key is the bare column name, such as "Num_mac", with no table
                    ' alias.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_mac) Then
                        Return _clause.JoinConditions(ColumnNames.Num_mac)
                    Else
                        ' The new condition takes the column name, a new Parameters read, an empty
                        ' string, the Equal operand, False, Nothing and the table name
                        ' "MaquinetasCartao".
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_mac, Parameters.Num_mac, "", WhereParameter.Operand.Equal, False, Nothing, "MaquinetasCartao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
    
                End Get
            End Property

            Public ReadOnly Property NumAdq_mac() As JoinCondition
                Get
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumAdq_mac) Then
                        Return _clause.JoinConditions(ColumnNames.NumAdq_mac)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumAdq_mac, Parameters.NumAdq_mac, "", WhereParameter.Operand.Equal, False, Nothing, "MaquinetasCartao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
    
                End Get
            End Property

            Public ReadOnly Property CodMaqAdq_mac() As JoinCondition
                Get
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodMaqAdq_mac) Then
                        Return _clause.JoinConditions(ColumnNames.CodMaqAdq_mac)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CodMaqAdq_mac, Parameters.CodMaqAdq_mac, "", WhereParameter.Operand.Equal, False, Nothing, "MaquinetasCartao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
    
                End Get
            End Property

            Public ReadOnly Property Valor_mac() As JoinCondition
                Get
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_mac) Then
                        Return _clause.JoinConditions(ColumnNames.Valor_mac)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Valor_mac, Parameters.Valor_mac, "", WhereParameter.Operand.Equal, False, Nothing, "MaquinetasCartao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
    
                End Get
            End Property

            Public ReadOnly Property Alugada_mac() As JoinCondition
                Get
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Alugada_mac) Then
                        Return _clause.JoinConditions(ColumnNames.Alugada_mac)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Alugada_mac, Parameters.Alugada_mac, "", WhereParameter.Operand.Equal, False, Nothing, "MaquinetasCartao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
    
                End Get
            End Property

            Public ReadOnly Property UsrCad_mac() As JoinCondition
                Get
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_mac) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_mac)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_mac, Parameters.UsrCad_mac, "", WhereParameter.Operand.Equal, False, Nothing, "MaquinetasCartao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
    
                End Get
            End Property

            Public ReadOnly Property DataCad_mac() As JoinCondition
                Get
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_mac) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_mac)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_mac, Parameters.DataCad_mac, "", WhereParameter.Operand.Equal, False, Nothing, "MaquinetasCartao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
    
                End Get
            End Property


            Private _clause as JoinParameter
        End Class


        ''' <summary>
        ''' Forwards to the JoinParameter, which manages the list of result columns taken from the
        ''' joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Forwards to the JoinParameter to empty that result-column list.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Caches the condition on first read; since the tear-off already removes duplicates by
        ''' key, the cache only saves the dictionary lookup on later reads of this JoinClause.
        ''' </summary>
        Public ReadOnly Property Num_mac() As JoinCondition
            Get

                If _Num_mac_J Is Nothing Then
                    _Num_mac_J = TearOff.Num_mac
                End If

                Return _Num_mac_J
            End Get
        End Property

        Public ReadOnly Property NumAdq_mac() As JoinCondition
            Get

                If _NumAdq_mac_J Is Nothing Then
                    _NumAdq_mac_J = TearOff.NumAdq_mac
                End If

                Return _NumAdq_mac_J
            End Get
        End Property

        Public ReadOnly Property CodMaqAdq_mac() As JoinCondition
            Get

                If _CodMaqAdq_mac_J Is Nothing Then
                    _CodMaqAdq_mac_J = TearOff.CodMaqAdq_mac
                End If

                Return _CodMaqAdq_mac_J
            End Get
        End Property

        Public ReadOnly Property Valor_mac() As JoinCondition
            Get

                If _Valor_mac_J Is Nothing Then
                    _Valor_mac_J = TearOff.Valor_mac
                End If

                Return _Valor_mac_J
            End Get
        End Property

        Public ReadOnly Property Alugada_mac() As JoinCondition
            Get

                If _Alugada_mac_J Is Nothing Then
                    _Alugada_mac_J = TearOff.Alugada_mac
                End If

                Return _Alugada_mac_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_mac() As JoinCondition
            Get

                If _UsrCad_mac_J Is Nothing Then
                    _UsrCad_mac_J = TearOff.UsrCad_mac
                End If

                Return _UsrCad_mac_J
            End Get
        End Property

        Public ReadOnly Property DataCad_mac() As JoinCondition
            Get

                If _DataCad_mac_J Is Nothing Then
                    _DataCad_mac_J = TearOff.DataCad_mac
                End If

                Return _DataCad_mac_J
            End Get
        End Property

        ''' <summary>
        ''' The JoinParameter this clause edits; AddJoinCondition reads its JoinedAlias when another
        ''' JoinClause is passed as the source.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' One cache slot per column; ClearJoinConditions resets all seven.
        ''' </summary>
        Private _Num_mac_J As JoinCondition = Nothing
        Private _NumAdq_mac_J As JoinCondition = Nothing
        Private _CodMaqAdq_mac_J As JoinCondition = Nothing
        Private _Valor_mac_J As JoinCondition = Nothing
        Private _Alugada_mac_J As JoinCondition = Nothing
        Private _UsrCad_mac_J As JoinCondition = Nothing
        Private _DataCad_mac_J As JoinCondition = Nothing

        ''' <summary>
        ''' This empties the stored conditions and sets the cached _J fields back to Nothing.
        ''' Properties read on this JoinClause afterwards register new conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Num_mac_J = Nothing
            Me._NumAdq_mac_J = Nothing
            Me._CodMaqAdq_mac_J = Nothing
            Me._Valor_mac_J = Nothing
            Me._Alugada_mac_J = Nothing
            Me._UsrCad_mac_J = Nothing
            Me._DataCad_mac_J = Nothing

        End Sub

        ''' <summary>
        ''' Adds a join parameter to your join list
        ''' </summary>
        ''' <param name="ColumnParameter">Column to join</param>
        ''' <param name="Operand">=, >, &lt; ...</param>
        ''' <param name="FromJoinClause">another join if that join is on the join list</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As WhereParameter.[Operand] = WhereParameter.Operand.Equal) _
                                         As JoinCondition
            ' Either the existing condition found under colname or a new one added under it.
            Dim j As JoinCondition
            Dim colname as String

            ' Without a source clause the key is the bare column name, so "@Valor_mac" gives
            ' "Valor_mac", the same key the tear-off uses for this table's own columns.
            If FromJoinClause Is Nothing Then
                colname = ColumnParameter.Name.Replace("@","")
            Else
                ' With a source clause whose alias is J1, "@Valor_mac" gives "[J1].[Valor_mac]",
                ' so the same column joined from different aliases gets separate conditions.
                colname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            ' When the key already exists the stored condition is returned unchanged, and the
            ' Operand argument of this call is ignored.
            If _joinparameter.JoinConditions.ContainsKey(colname) Then
                j = _joinparameter.JoinConditions(colname)
            Else
                ' Passes Nothing as the last argument, where the tear-off passes the table name
                ' "MaquinetasCartao".
                j = New JoinCondition(colname, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(j)
            End If

            Return j
        End Function

    End Class

    ''' <summary>
    ''' Represents an active join for a specific table.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapper on every read, so its cached _J fields don't carry over
        ''' between reads. The conditions themselves live in the shared JoinParameter and are found
        ''' again by key. For an unknown alias it returns Nothing, and the caller must check for
        ''' that.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get

                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot to GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields
    
        Public Property Num_mac As UAUADODB.Field
            Get
                Return Me._Num_mac
            End Get
            Set(value As UAUADODB.Field)
                Me._Num_mac = value
            End Set
        End Property


        Public Property NumAdq_mac As UAUADODB.Field
            Get
                Return Me._NumAdq_mac
            End Get
            Set(value As UAUADODB.Field)
                Me._NumAdq_mac = value
            End Set
        End Property


        Public Property CodMaqAdq_mac As UAUADODB.Field
            Get
                Return Me._CodMaqAdq_mac
            End Get
            Set(value As UAUADODB.Field)
                Me._CodMaqAdq_mac = value
            End Set
        End Property


        Public Property Valor_mac As UAUADODB.Field
            Get
                Return Me._Valor_mac
            End Get
            Set(value As UAUADODB.Field)
                Me._Valor_mac = value
            End Set
        End Property


        Public Property Alugada_mac As UAUADODB.Field
            Get
                Return Me._Alugada_mac
            End Get
            Set(value As UAUADODB.Field)
                Me._Alugada_mac = value
            End Set
        End Property


        Public Property UsrCad_mac As UAUADODB.Field
            Get
                Return Me._UsrCad_mac
            End Get
            Set(value As UAUADODB.Field)
                Me._UsrCad_mac = value
            End Set
        End Property


        Public Property DataCad_mac As UAUADODB.Field
            Get
                Return Me._DataCad_mac
            End Get
            Set(value As UAUADODB.Field)
                Me._DataCad_mac = value
            End Set
        End Property


        Private _Num_mac As UAUADODB.Field 
        Private _NumAdq_mac As UAUADODB.Field 
        Private _CodMaqAdq_mac As UAUADODB.Field 
        Private _Valor_mac As UAUADODB.Field 
        Private _Alugada_mac As UAUADODB.Field 
        Private _UsrCad_mac As UAUADODB.Field 
        Private _DataCad_mac As UAUADODB.Field 

    End Class

    ''' <summary>
    ''' One MyFields per entity, created with the object and shared by all typed properties.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#End Region        

#Region "Insert"

    ''' <summary>
    ''' Runs before AddNew(info), Insert and Alter; today it only runs the required-field check, and
    ''' the bare Throw rethrows with the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objMaquinetasCartaoInfo As MaquinetasCartaoInfo)

        Try

            ValidaDadosNotNull(objMaquinetasCartaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(Num_mac As Int16)

        Try

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds a comma-terminated list of the required columns that are missing in the Info and
    ''' throws ExceptionValoresInvalidos with it. For example, if CodMaqAdq_mac and UsrCad_mac are
    ''' both Nothing, the list is "CodMaqAdq_mac,UsrCad_mac,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objMaquinetasCartaoInfo As MaquinetasCartaoInfo)
        Dim listaDeBuracos As String = ""

        Try

            ' The test is Is Nothing, so an empty string passes as present.
            If objMaquinetasCartaoInfo.CodMaqAdq_mac Is Nothing Then listaDeBuracos = listaDeBuracos + "CodMaqAdq_mac,"

            If objMaquinetasCartaoInfo.UsrCad_mac Is Nothing Then listaDeBuracos = listaDeBuracos + "UsrCad_mac,"

            ' DateTime is a value type and cannot be Nothing, so the missing-date check compares
            ' against a fixed midnight value instead.
            If objMaquinetasCartaoInfo.DataCad_mac = CDate("#12:00:00 AM#") Then listaDeBuracos = listaDeBuracos + "DataCad_mac,"

            ' If nothing is missing the list stays "" and nothing is thrown; Num_mac, NumAdq_mac,
            ' Valor_mac and Alugada_mac are never checked here.
            If listaDeBuracos <> "" Then
                Throw New ExceptionValoresInvalidos("", listaDeBuracos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates and then either edits the loaded row with the same key or adds a new row, and
    ''' copies the Info's columns into it. For example, with rows loaded and info.Num_mac = 5
    ''' matching one of them, FindByPrimaryKey positions on that row, EOF is False, and that row is
    ''' overwritten without adding a new one.
    ''' </summary>
    Public Overloads Sub AddNew(objMaquinetasCartaoInfo As MaquinetasCartaoInfo)

        Try

            Call ValidaDados(objMaquinetasCartaoInfo)

            ' With no rows loaded there is nothing to search, so a new row is always added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objMaquinetasCartaoInfo)
                ' EOF after the search means no loaded row has that key.
                If MyBase.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_mac is not copied: a new row gets it from the identity, and an existing row
            ' already has it.
            NumAdq_mac = objMaquinetasCartaoInfo.NumAdq_mac

            CodMaqAdq_mac = objMaquinetasCartaoInfo.CodMaqAdq_mac

            ' Valor_mac is the only column whose null state in the Info is carried over; the other
            ' columns are assigned directly.
            If objMaquinetasCartaoInfo.IsColumnNull(objMaquinetasCartaoInfo.ColumnNames().Valor_mac) Then
                MyBase.SetColumnNull(objMaquinetasCartaoInfo.ColumnNames().Valor_mac)
            Else
                Valor_mac = objMaquinetasCartaoInfo.Valor_mac
            End If

            Alugada_mac = objMaquinetasCartaoInfo.Alugada_mac

            UsrCad_mac = objMaquinetasCartaoInfo.UsrCad_mac

            DataCad_mac = objMaquinetasCartaoInfo.DataCad_mac

        Catch ex As Exception
            Throw
        End Try

    End Sub
    
    ''' <summary>
    ''' Validates, inserts through the base, and returns the Num_mac value the Info holds once
    ''' MyBase.Insert returns, widened from Int16 to Int32.
    ''' </summary>
    Public Function Insert(objMaquinetasCartaoInfo As MaquinetasCartaoInfo) As Int32

        Dim Num_mac As Int32 
        
        Try

            Call ValidaDados(objMaquinetasCartaoInfo)
            
            MyBase.Insert(objMaquinetasCartaoInfo)
            
            Num_mac = objMaquinetasCartaoInfo.Num_mac
                
            return Num_mac

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Update"

    ''' <summary>
    ''' Validates the Info and passes it to the base Alter; any exception is rethrown unchanged.
    ''' </summary>
    Public Sub Alter(objMaquinetasCartaoInfo As MaquinetasCartaoInfo)

        Try

            Call ValidaDados(objMaquinetasCartaoInfo)

            MyBase.Alter(objMaquinetasCartaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' Builds an Info that holds only the key and calls the overload below, which does both the
    ''' database delete and the local removal.
    ''' </summary>
    Public Sub Delete(Num_mac as Int16)

        Try

            ValidaDELETE(Num_mac)

            Dim objMaquinetasCartaoInfo As MaquinetasCartaoInfo = New MaquinetasCartaoInfo() 
            
            objMaquinetasCartaoInfo.Num_mac = Num_mac 
            
            Delete(objMaquinetasCartaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base, then, if rows are loaded, removes the
    ''' loaded row with the same key as well, keeping the caller's cursor position and filter.
    ''' </summary>
    Public Sub Delete(objMaquinetasCartaoInfo As MaquinetasCartaoInfo)

        Dim localMaquinetasCartao As New MaquinetasCartao

        Try

            ValidaDELETE(objMaquinetasCartaoInfo.Num_mac)

            MyBase.Delete(objMaquinetasCartaoInfo)

            ' With no rows loaded there is no local row to remove, and the method ends after the
            ' database delete.
            If MyBase.RowCount <> 0 Then
                ' Saved before FindByPrimaryKey moves the cursor, and restored at the end whether
                ' or not a row was found.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate Info holding only the key, so the search doesn't depend on the other
                ' values of the caller's Info.
                Dim infoKey As MaquinetasCartaoInfo = New MaquinetasCartaoInfo() 

                infoKey.Num_mac = objMaquinetasCartaoInfo.Num_mac 
                
                MyBase.FindByPrimaryKey(infoKey)
                
                ' A key that isn't among the loaded rows leaves EOF set and nothing is removed
                ' locally.
                If Not MyBase.DefaultView.EOF Then
                    MyBase.DefaultView.Delete()
                    ' The acceptance is limited to the current row (adAffectCurrent), which is the
                    ' row just deleted.
                    MyBase.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Puts back the position and filter saved before the search.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Get Data"

    ''' <summary>
    ''' Copies the current row into a new Info, converting each column through its typed property.
    ''' </summary>
    Public Function GetInfoData() As MaquinetasCartaoInfo

        Dim objMaquinetasCartaoInfo As MaquinetasCartaoInfo = New MaquinetasCartaoInfo() ' Estanciando Info

        ' When EOF or BOF is set there is no current row, and a fresh info with default values
        ' is returned instead of reading columns.
        If MyBase.DefaultView.EOF Or MyBase.DefaultView.BOF Then Return objMaquinetasCartaoInfo
        
        objMaquinetasCartaoInfo.Num_mac = Num_mac
                
        objMaquinetasCartaoInfo.NumAdq_mac = NumAdq_mac
                
        objMaquinetasCartaoInfo.CodMaqAdq_mac = CodMaqAdq_mac
                
        ' A null Valor_mac is left at the Info's default instead of going through the Double
        ' getter, matching the null handling in AddNew(info).
        If Not MyBase.IsColumnNull(ColumnNames.Valor_mac) Then
            objMaquinetasCartaoInfo.Valor_mac = Valor_mac
        End If
		
        objMaquinetasCartaoInfo.Alugada_mac = Alugada_mac
                
        objMaquinetasCartaoInfo.UsrCad_mac = UsrCad_mac
                
        objMaquinetasCartaoInfo.DataCad_mac = DataCad_mac
                
        Return objMaquinetasCartaoInfo

    End Function

#End Region

End Class
