' Maps the VendaCarteiraVenda table to an entity built on SqlClientEntity, where typed and string
' properties read and write the current row's five columns. The nested Where, Aggregate and Joins
' builders register WhereParameter, AggregateParameter and JoinCondition objects on the entity's
' shared Query, one per column accessed. Loading goes through LoadFromSql with SQL text prefixed
' by the parameter declarations from UAUADODBUtil.CriaDeclaracaoParametros. Saving goes through
' the insert, update and delete commands the base class asks for, with Id_vcv as the single
' identity key. The Info-based AddNew, Insert, Alter and Delete validate a VendaCarteiraVendaInfo
' before touching the base class or the in-memory rows, and GetInfoData copies the current row
' back into an Info.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract entity for the VendaCarteiraVenda table. The nested Parameters and ColumnNames classes
''' must keep the same names apart from the leading "@", because GetInsertCommand derives column
''' names from parameter names.
''' </summary>
Public MustInherit Class _VendaCarteiraVenda
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column; every typed and string property passes its slot and column
    ''' name to MyBase.GetField before reading or writing.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' SQL, and as the table key when where parameters are registered.
        Me.QuerySource = "VendaCarteiraVenda"
    End Sub

    ''' <summary>
    ''' Plain delegation to the base class; the Info overload further down adds validation and a
    ''' duplicate-key check on top of this.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' No parameters are needed for a full-table select, so the dictionary is passed as
        ' Nothing.
        Dim dicParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, dicParametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Id_vcv As Integer) As Boolean
        Dim dicParametros As New ListDictionary
        Dim sWhere As String = ""
        ' The key value is stored under the Id_vcv parameter so that the declaration text built
        ' next and the primary key condition refer to the same parameter.
        dicParametros.Add(_VendaCarteiraVenda.Parameters.Id_vcv, Id_vcv)
        ' The SQL starts with the parameter declarations generated from the dictionary, and the
        ' SELECT is appended after them in the same batch.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParametros)
        ' sWhere is still empty here, so this leaves the text ending in "WHERE "; the key
        ' condition is appended only in the LoadFromSql call below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        ' The condition text comes from the base class, which knows the key columns through
        ' GetPrimaryKeyFields, here only Id_vcv.
        sWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & sWhere, dicParametros, CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Per-column access to where conditions. Each column property creates its WhereParameter once
    ''' and caches it, so reading Where.Obra_vcv twice gives the same object and registers only one
    ''' condition on the query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Uncached factory: every read of one of its properties builds a new Equal condition and
        ''' adds it to the query. Going through TearOff directly therefore lets a caller put two
        ''' conditions on the same column.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Id_vcv() As WhereParameter
                Get
                    ' The column name, a matching parameter definition and Equal as the starting
                    ' operand are combined into the condition that is returned to the caller for
                    ' further setup.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_vcv, Parameters.Id_vcv, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' a condition, keyed by the entity's QuerySource table name.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Idvc_vcv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Idvc_vcv, Parameters.Idvc_vcv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_vcv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vcv, Parameters.Empresa_vcv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vcv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vcv, Parameters.Obra_vcv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vcv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vcv, Parameters.NumVend_vcv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference used to reach the owning clause's entity and its Query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' First access goes through TearOff and registers the condition; later accesses return the
        ''' cached object without registering again, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Id_vcv() As WhereParameter 
            Get
                If _Id_vcv_W Is Nothing Then
                    _Id_vcv_W = TearOff.Id_vcv
                End If
                Return _Id_vcv_W
            End Get
        End Property

        Public ReadOnly Property Idvc_vcv() As WhereParameter 
            Get
                If _Idvc_vcv_W Is Nothing Then
                    _Idvc_vcv_W = TearOff.Idvc_vcv
                End If
                Return _Idvc_vcv_W
            End Get
        End Property

        Public ReadOnly Property Empresa_vcv() As WhereParameter 
            Get
                If _Empresa_vcv_W Is Nothing Then
                    _Empresa_vcv_W = TearOff.Empresa_vcv
                End If
                Return _Empresa_vcv_W
            End Get
        End Property

        Public ReadOnly Property Obra_vcv() As WhereParameter 
            Get
                If _Obra_vcv_W Is Nothing Then
                    _Obra_vcv_W = TearOff.Obra_vcv
                End If
                Return _Obra_vcv_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vcv() As WhereParameter 
            Get
                If _NumVend_vcv_W Is Nothing Then
                    _NumVend_vcv_W = TearOff.NumVend_vcv
                End If
                Return _NumVend_vcv_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the five column conditions; Nothing means the column has no condition
        ''' registered through this clause yet.
        ''' </summary>
        Private _Id_vcv_W As WhereParameter = Nothing
        Private _Idvc_vcv_W As WhereParameter = Nothing
        Private _Empresa_vcv_W As WhereParameter = Nothing
        Private _Obra_vcv_W As WhereParameter = Nothing
        Private _NumVend_vcv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed: clearing only the cache would let the next access add a second
        ''' condition while the old one stays in the query, and flushing only the query would leave
        ''' cached objects that are no longer part of it.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Id_vcv_W = Nothing
        _Idvc_vcv_W = Nothing
        _Empresa_vcv_W = Nothing
        _Obra_vcv_W = Nothing
        _NumVend_vcv_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity whose Query receives every condition built through this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created on first use and then reused, so all five cached properties share one factory
        ''' bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Per-column aggregate builders on the same pattern as WhereClause: the column properties
    ''' cache one AggregateParameter each, while TearOff adds a new one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


Public ReadOnly Property Id_vcv() As AggregateParameter
	Get
		' Unlike the where parameters, aggregates are added to the query without the QuerySource
		' table key.
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_vcv, Parameters.Id_vcv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

Public ReadOnly Property Idvc_vcv() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Idvc_vcv, Parameters.Idvc_vcv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

Public ReadOnly Property Empresa_vcv() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vcv, Parameters.Empresa_vcv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

Public ReadOnly Property Obra_vcv() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vcv, Parameters.Obra_vcv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

Public ReadOnly Property NumVend_vcv() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vcv, Parameters.NumVend_vcv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Cached on first read, so repeated access to Aggregate.Id_vcv registers the aggregate
        ''' only once until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Id_vcv() As AggregateParameter 
            Get
                If _Id_vcv_W Is Nothing Then
                    _Id_vcv_W = TearOff.Id_vcv
                End If
                Return _Id_vcv_W
            End Get
        End Property

        Public ReadOnly Property Idvc_vcv() As AggregateParameter 
            Get
                If _Idvc_vcv_W Is Nothing Then
                    _Idvc_vcv_W = TearOff.Idvc_vcv
                End If
                Return _Idvc_vcv_W
            End Get
        End Property

        Public ReadOnly Property Empresa_vcv() As AggregateParameter 
            Get
                If _Empresa_vcv_W Is Nothing Then
                    _Empresa_vcv_W = TearOff.Empresa_vcv
                End If
                Return _Empresa_vcv_W
            End Get
        End Property

        Public ReadOnly Property Obra_vcv() As AggregateParameter 
            Get
                If _Obra_vcv_W Is Nothing Then
                    _Obra_vcv_W = TearOff.Obra_vcv
                End If
                Return _Obra_vcv_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vcv() As AggregateParameter 
            Get
                If _NumVend_vcv_W Is Nothing Then
                    _NumVend_vcv_W = TearOff.NumVend_vcv
                End If
                Return _NumVend_vcv_W
            End Get
        End Property

        Private _Id_vcv_W As AggregateParameter = Nothing
        Private _Idvc_vcv_W As AggregateParameter = Nothing
        Private _Empresa_vcv_W As AggregateParameter = Nothing
        Private _Obra_vcv_W As AggregateParameter = Nothing
        Private _NumVend_vcv_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

_Id_vcv_W = Nothing
_Idvc_vcv_W = Nothing
_Empresa_vcv_W = Nothing
_Obra_vcv_W = Nothing
_NumVend_vcv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class


#Region "DynamicQuery"
''' <summary>
''' Wraps one JoinParameter, the joined table entry held by the query's join list, and exposes
''' per-column join conditions plus result-column handling for that joined table.
''' </summary>
<ComVisible(False)> _
Public class JoinClause

#Region "DynamicQuery Join Parameter TearOff's"
''' <summary>
''' Builds join conditions directly on the JoinParameter. Its JoinConditions dictionary is checked
''' by column name first, so unlike the where and aggregate tear-offs, repeated reads return the
''' existing condition and do not add duplicates.
''' </summary>
<ComVisible(False)> _
Public class TearOffJoinParameter

''' <summary>
''' Takes the JoinParameter itself rather than the JoinClause, so the duplicate check works on the
''' shared join state and not on any one wrapper.
''' </summary>
Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub


Public ReadOnly Property Id_vcv() As JoinCondition
	Get
		' The dictionary key is the bare column name, the same string AddJoinCondition uses when
		' no FromJoinClause is given, so both paths find each other's conditions.
		If _clause.JoinConditions.ContainsKey("Id_vcv") Then
			return _clause.JoinConditions("Id_vcv")
		End If

		' New conditions start with Equal and carry "VendaCarteiraVenda" as their table name; the
		' remaining arguments are passed exactly as shown.
		Dim where As JoinCondition = New JoinCondition("Id_vcv", Parameters.Id_vcv, "", WhereParameter.Operand.Equal, False, Nothing ,"VendaCarteiraVenda")
		_clause.AddJoinCondition(where)
		Return where
	End Get
End Property

Public ReadOnly Property Idvc_vcv() As JoinCondition
	Get
		If _clause.JoinConditions.ContainsKey("Idvc_vcv") Then
			return _clause.JoinConditions("Idvc_vcv")
		End If

		Dim where As JoinCondition = New JoinCondition("Idvc_vcv", Parameters.Idvc_vcv, "", WhereParameter.Operand.Equal, False, Nothing ,"VendaCarteiraVenda")
		_clause.AddJoinCondition(where)
		Return where
	End Get
End Property

Public ReadOnly Property Empresa_vcv() As JoinCondition
	Get
		If _clause.JoinConditions.ContainsKey("Empresa_vcv") Then
			return _clause.JoinConditions("Empresa_vcv")
		End If

		Dim where As JoinCondition = New JoinCondition("Empresa_vcv", Parameters.Empresa_vcv, "", WhereParameter.Operand.Equal, False, Nothing ,"VendaCarteiraVenda")
		_clause.AddJoinCondition(where)
		Return where
	End Get
End Property

Public ReadOnly Property Obra_vcv() As JoinCondition
	Get
		If _clause.JoinConditions.ContainsKey("Obra_vcv") Then
			return _clause.JoinConditions("Obra_vcv")
		End If

		Dim where As JoinCondition = New JoinCondition("Obra_vcv", Parameters.Obra_vcv, "", WhereParameter.Operand.Equal, False, Nothing ,"VendaCarteiraVenda")
		_clause.AddJoinCondition(where)
		Return where
	End Get
End Property

Public ReadOnly Property NumVend_vcv() As JoinCondition
	Get
		If _clause.JoinConditions.ContainsKey("NumVend_vcv") Then
			return _clause.JoinConditions("NumVend_vcv")
		End If

		Dim where As JoinCondition = New JoinCondition("NumVend_vcv", Parameters.NumVend_vcv, "", WhereParameter.Operand.Equal, False, Nothing ,"VendaCarteiraVenda")
		_clause.AddJoinCondition(where)
		Return where
	End Get
End Property

Private _clause as JoinParameter
End Class
#End Region	'End of "DynamicQuery Join Parameter TearOff's"


''' <summary>
''' JoinsProxy creates a new JoinClause on every indexer read, so this object is short-lived while
''' the JoinParameter it wraps persists in the query.
''' </summary>
Public Sub New(ByVal JParameter As JoinParameter)
Me._joinparameter = JParameter
End Sub

Private _joinparameter as JoinParameter

''' <summary>
''' Lazily built once per JoinClause instance and bound to the same JoinParameter.
''' </summary>
Public ReadOnly Property TearOff As TearOffJoinParameter
Get
If _tearOff is Nothing Then
	_tearOff = new TearOffJoinParameter(_joinparameter)
End If

Return _tearOff
End Get
End Property

Private _tearOff As TearOffJoinParameter

''' <summary>
''' Passes the column name unchanged to the join parameter's result columns for the joined table.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName as String)

_joinparameter.AddResultColumnFromJoinedTable( _
ColumnName)

End Sub

Public Sub ClearResultColumn()

_joinparameter.ClearResultColumnFromJoinedTable()

End Sub

''' <summary>
''' The dictionary and the cached fields are cleared together; otherwise the cached properties would
''' keep returning conditions that are no longer in JoinConditions.
''' </summary>
Protected Sub ClearJoinConditions()
_joinparameter.JoinConditions.Clear()
_Id_vcv_J = Nothing
_Idvc_vcv_J = Nothing
_Empresa_vcv_J = Nothing
_Obra_vcv_J = Nothing
_NumVend_vcv_J = Nothing

End Sub

''' <summary>
''' Returns the join condition for ColumnParameter, creating it only when the computed key is not
''' yet in JoinConditions. When a condition already exists, it is returned as is and the Operand
''' argument is ignored.
''' </summary>
Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand as WhereParameter.Operand =  WhereParameter.Operand.Equal) as JoinCondition
Dim JC as JoinCondition
Dim ColumnName as String
' With no source clause the key is the parameter name without "@", for example "@Id_vcv" gives
' "Id_vcv". With a source clause whose JoinedAlias is "vc", the key is "[vc].[Id_vcv]", a column
' qualified by the other joined table.
If FromJoinClause Is Nothing Then
	ColumnName =    _
		ColumnParameter.Name.Replace("@", "")

Else
	ColumnName =    _
		 "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"

End If

' An existing key returns the stored condition, so calling twice with the same column and source
' yields one condition.
If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
	JC = _joinparameter.JoinConditions(ColumnName)

Else
	' Conditions created here pass Nothing as the table name, unlike the tear-off ones, which name
	' "VendaCarteiraVenda".
	JC = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
	_joinparameter.AddJoinCondition(JC)

End If


return JC

End Function

''' <summary>
''' Cached per JoinClause instance. Because the indexer hands out a new JoinClause each time, this
''' cache does not carry across lookups, but the tear-off's dictionary check still returns the same
''' condition.
''' </summary>
Public ReadOnly Property Id_vcv() As JoinCondition
Get
	If _Id_vcv_J Is Nothing Then
		_Id_vcv_J = TearOff.Id_vcv
	End If
	Return _Id_vcv_J
End Get
End Property

Public ReadOnly Property Idvc_vcv() As JoinCondition
Get
	If _Idvc_vcv_J Is Nothing Then
		_Idvc_vcv_J = TearOff.Idvc_vcv
	End If
	Return _Idvc_vcv_J
End Get
End Property

Public ReadOnly Property Empresa_vcv() As JoinCondition
Get
	If _Empresa_vcv_J Is Nothing Then
		_Empresa_vcv_J = TearOff.Empresa_vcv
	End If
	Return _Empresa_vcv_J
End Get
End Property

Public ReadOnly Property Obra_vcv() As JoinCondition
Get
	If _Obra_vcv_J Is Nothing Then
		_Obra_vcv_J = TearOff.Obra_vcv
	End If
	Return _Obra_vcv_J
End Get
End Property

Public ReadOnly Property NumVend_vcv() As JoinCondition
Get
	If _NumVend_vcv_J Is Nothing Then
		_NumVend_vcv_J = TearOff.NumVend_vcv
	End If
	Return _NumVend_vcv_J
End Get
End Property

Private _Id_vcv_J As JoinCondition = Nothing
Private _Idvc_vcv_J As JoinCondition = Nothing
Private _Empresa_vcv_J As JoinCondition = Nothing
Private _Obra_vcv_J As JoinCondition = Nothing
Private _NumVend_vcv_J As JoinCondition = Nothing

End Class

''' <summary>
''' Join list registered on the entity's Query; the shadowed indexer wraps stored entries in this
''' table's JoinClause type.
''' </summary>
<ComVisible(False)> _
Public class JoinsProxy
Inherits DynamicQuery.ListJoinsParameter

''' <summary>
''' An unknown alias returns Nothing instead of failing, so callers must check the result before
''' using it.
''' </summary>
Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) as JoinClause
Get
	If MyBase.Contains(JoinedAlias) Then
		return New JoinClause(MyBase.Item(JoinedAlias))
	else
		return Nothing
	End If
End Get
End Property
End Class
#End Region'End of "DynamicQuery"




#Region "[ Parameters Class ]"
    ''' <summary>
    ''' Parameter definitions for the five columns. Each property calls CriaADODBAParameter on every
    ''' read, giving the name with "@", the SQL type and a size; the size is 0 except for the
    ''' VarChar column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Id_vcv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Id_vcv", SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Idvc_vcv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Idvc_vcv", SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Empresa_vcv() As Parameter
            Get
                ' SmallInt here matches the Short type of the Empresa_vcv property.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vcv", SqlDbType.SmallInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Obra_vcv() As Parameter
            Get
                ' Size 5 is the declared length of the VarChar parameter for Obra_vcv.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_vcv", SqlDbType.VarChar, 5)
            End Get
        End Property


        Public Shared ReadOnly Property NumVend_vcv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vcv", SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region	

#Region "[ ColumnNames Class ]"
    ''' <summary>
    ''' Column-name constants passed to GetField, IsColumnNull and SetColumnNull, and used in where
    ''' and aggregate parameters; they must equal the Parameters names without "@".
    ''' </summary>
    <ComVisible(False)> _
    Public class ColumnNames

        Public Const Id_vcv As String = "Id_vcv"
        Public Const Idvc_vcv As String = "Idvc_vcv"
        Public Const Empresa_vcv As String = "Empresa_vcv"
        Public Const Obra_vcv As String = "Obra_vcv"
        Public Const NumVend_vcv As String = "NumVend_vcv"

    End Class
#End Region	

#Region "[ MyFields Class ]"
    ''' <summary>
    ''' Storage for the five Field slots used by the property accessors below.
    ''' </summary>
    Private Class MyFields

        Private _Id_vcv As Field
        Private _Idvc_vcv As Field
        Private _Empresa_vcv As Field
        Private _Obra_vcv As Field
        Private _NumVend_vcv As Field

        Public Property Id_vcv As Field
            Get
                Return _Id_vcv
            End Get
            Set(ByVal Value As Field)
                _Id_vcv = Value
            End Set
        End Property

        Public Property Idvc_vcv As Field
            Get
                Return _Idvc_vcv
            End Get
            Set(ByVal Value As Field)
                _Idvc_vcv = Value
            End Set
        End Property

        Public Property Empresa_vcv As Field
            Get
                Return _Empresa_vcv
            End Get
            Set(ByVal Value As Field)
                _Empresa_vcv = Value
            End Set
        End Property

        Public Property Obra_vcv As Field
            Get
                Return _Obra_vcv
            End Get
            Set(ByVal Value As Field)
                _Obra_vcv = Value
            End Set
        End Property

        Public Property NumVend_vcv As Field
            Get
                Return _NumVend_vcv
            End Get
            Set(ByVal Value As Field)
                _NumVend_vcv = Value
            End Set
        End Property

    End Class
#End Region

#Region "[ VendaCarteiraVendaColumnNames Class ]"

''' <summary>
''' Instance-property copy of the ColumnNames constants for COM clients, since the nested class with
''' Shared constants is marked ComVisible(False).
''' </summary>
<ComClass()> _
Public Class VendaCarteiraVendaColumnNames
    Public Sub New()
    End Sub

    Public ReadOnly Property Id_vcv As String
        Get
            Return "Id_vcv"
        End Get
    End Property

    Public ReadOnly Property Idvc_vcv As String
        Get
            Return "Idvc_vcv"
        End Get
    End Property

    Public ReadOnly Property Empresa_vcv As String
        Get
            Return "Empresa_vcv"
        End Get
    End Property

    Public ReadOnly Property Obra_vcv As String
        Get
            Return "Obra_vcv"
        End Get
    End Property

    Public ReadOnly Property NumVend_vcv As String
        Get
            Return "NumVend_vcv"
        End Get
    End Property
End Class

Private _columnNames As VendaCarteiraVendaColumnNames

''' <summary>
''' Creates the column-name object on first call and returns the same instance afterwards for this
''' entity.
''' </summary>
Public Function ColumnNamesCOM() As VendaCarteiraVendaColumnNames
        If Me._columnNames Is Nothing Then
            Me._columnNames = New VendaCarteiraVendaColumnNames
        End If
        Return Me._columnNames
End Function

#End Region

#Region "[ VendaCarteiraVenda Properties ]"

''' <summary>
''' Typed accessors read and write the current row through the base Get/Set helpers, keyed by the
''' cached Field slot and the column name.
''' </summary>
Public Overridable Property Id_vcv As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Id_vcv, ColumnNames.Id_vcv))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Id_vcv, ColumnNames.Id_vcv), Value)
        End Set
    End Property


    Public Overridable Property Idvc_vcv As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Idvc_vcv, ColumnNames.Idvc_vcv))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Idvc_vcv, ColumnNames.Idvc_vcv), Value)
        End Set
    End Property


    ''' <summary>
    ''' Empresa_vcv is read and written as Short, matching its SmallInt parameter.
    ''' </summary>
    Public Overridable Property Empresa_vcv As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vcv, ColumnNames.Empresa_vcv))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vcv, ColumnNames.Empresa_vcv), Value)
        End Set
    End Property


    Public Overridable Property Obra_vcv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_vcv, ColumnNames.Obra_vcv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_vcv, ColumnNames.Obra_vcv), Value)
        End Set
    End Property


    Public Overridable Property NumVend_vcv As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vcv, ColumnNames.NumVend_vcv))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_vcv, ColumnNames.NumVend_vcv), Value)
        End Set
    End Property


#End Region	

#Region "String Properties"

    ''' <summary>
    ''' String form of the column: a null column reads as String.Empty, and any other value is
    ''' formatted by the base helper for that type.
    ''' </summary>
    Public Overridable Property s_Id_vcv As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.Id_vcv), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_vcv, ColumnNames.Id_vcv)))
        End Get
        Set(ByVal Value As String)
            ' An empty string marks the column null. Any other text is converted by
            ' SetIntegerAsString and written through the typed property; for example "42" stores
            ' 42.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Id_vcv)
            Else
                Me.Id_vcv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Idvc_vcv As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.Idvc_vcv), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Idvc_vcv, ColumnNames.Idvc_vcv)))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Idvc_vcv)
            Else
                Me.Idvc_vcv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_vcv As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.Empresa_vcv), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vcv, ColumnNames.Empresa_vcv)))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_vcv)
            Else
                ' Non-empty text goes through SetShortAsString, so it must fit the Short range of
                ' Empresa_vcv.
                Me.Empresa_vcv = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_vcv As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.Obra_vcv), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vcv, ColumnNames.Obra_vcv)))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_vcv)
            Else
                ' Non-empty text passes through SetStringAsString before reaching Obra_vcv; only
                ' the empty string becomes null, so a string of spaces is still stored as text.
                Me.Obra_vcv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVend_vcv As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.NumVend_vcv), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vcv, ColumnNames.NumVend_vcv)))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumVend_vcv)
            Else
                Me.NumVend_vcv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and reused, so the cached column conditions in WhereClause live as
    ''' long as this entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created on first access and reused, like Where, so aggregate caching is per entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = new AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' Builds the INSERT for all columns except the identity Id_vcv, then reads the generated key
    ''' into Id_vcv as an output parameter in the same batch.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As New Command
        Dim sCampos As New StringBuilder
        Dim sValores As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends Id_vcv last, so it lines up with the final "?" in the SELECT,
        ' after the four value markers.
        Me.CreateParameters(cmd)

        For Each Param As Parameter In cmd.Parameters
            ' Id_vcv is skipped because the database assigns it. The other four become
            ' "[Idvc_vcv],[Empresa_vcv],[Obra_vcv],[NumVend_vcv]," and "?,?,?,?," before their
            ' trailing commas are cut.
            If Param.Name <> _VendaCarteiraVenda.Parameters.Id_vcv.Name Then
                sCampos.Append("[")
                sCampos.Append(Param.Name.Replace("@", ""))
                sCampos.Append("],")
                sValores.Append("?,")
            End If
        Next

        ' Output direction is what lets the SCOPE_IDENTITY value come back through this parameter.
        cmd.Parameters(_VendaCarteiraVenda.Parameters.Id_vcv.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma, giving "INSERT INTO
        ' [VendaCarteiraVenda] (...) VALUES (?,?,?,?)  SELECT ? = SCOPE_IDENTITY()".
        ' SCOPE_IDENTITY returns the identity generated in the current scope, so the key is that
        ' of this insert.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sCampos.ToString(0, sCampos.Length - 1), sValores.ToString(0, sValores.Length - 1), "?")
        return cmd

    End Function

    ''' <summary>
    ''' Uses the same five parameters as the insert; the SET and WHERE text is produced by the base
    ''' GetSQLUpdate from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        return cmd

    End Function

    ''' <summary>
    ''' Deletion needs only the key, so Id_vcv is the sole parameter.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Id_vcv)

        ' The command text starts with the parameter declarations, and the DELETE is appended
        ' after them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            ' The WHERE text comes from the base primary key clause, which covers Id_vcv only.
            .CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

        End With

        return cmd

    End Function

    ''' <summary>
    ''' Parameter order is fixed: the four data columns first and Id_vcv last, which
    ''' GetInsertCommand depends on.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Idvc_vcv)
        cmd.Parameters.Append(Parameters.Empresa_vcv)
        cmd.Parameters.Append(Parameters.Obra_vcv)
        cmd.Parameters.Append(Parameters.NumVend_vcv)
        cmd.Parameters.Append(Parameters.Id_vcv)

    End Sub

    ''' <summary>
    ''' Single-column key; GetWherePrimaryKey and FindByPrimaryKey work from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() as String()
        Return New String(){ColumnNames.Id_vcv }
    End Function

    ''' <summary>
    ''' Identifies Id_vcv as generated by the database, matching its exclusion from the INSERT
    ''' column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() as String
        Return ColumnNames.Id_vcv
    End Function
''' <summary>
''' Moves the cursor by rewinding and stepping forward, not by seeking. Index 2 gives two
''' MoveNext calls and lands on the third row. Index 0 or less stays on the first row. An index
''' at or above RowCount steps RowCount - 1 times, for example two moves for three rows.
''' </summary>
Public Sub Item(ByVal Index as Integer)
Dim i As Integer
' With zero rows, any Index of 0 or more takes this branch; the loop runs from 0 to -2, so the
' only effect is the rewind.
If Index >= RowCount Then
Me.Rewind()
For i = 0 to RowCount -2
Me.MoveNext()
Next
ElseIf Index <= 0 Then
Me.Rewind()
Else
Me.Rewind()
For i = 0 to Index - 1
Me.MoveNext()
Next	
End If
End Sub

#Region "DynamicQuery"

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Built once and handed to Query.SetJoins in the same step, so the query and later callers
    ''' share one join list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
#End Region	
#Region "Funções responsáveis somente por alterar=inserir=deletar em memória"
#Region "AddNew(VendaCarteiraVendaInfo objVendaCarteiraVendaInfo)"
    'Description: Função para alterar registro(s) na(s) tabela(s) do sistema em memória pelo objeto VendaCarteiraVenda.

    Private Sub ValidaDados(ByVal objVendaCarteiraVendaInfo As VendaCarteiraVendaInfo)
        ' The bare Throw rethrows with the original stack trace, so callers see the validation
        ' exception unchanged.
        Try
            ValidaDadosNotNull(objVendaCarteiraVendaInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

Private Sub ValidaDELETE(ByVal Id_vcv as Integer)
End Sub

    ''' <summary>
    ''' Collects the names of missing required values into a comma-terminated list and throws a
    ''' single exception naming them all.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendaCarteiraVendaInfo As VendaCarteiraVendaInfo)

        Dim strCamposNull As String = ""
        Try

            ' Obra_vcv is the only value checked for Nothing; if it is missing the list becomes
            ' "Obra_vcv," and that text goes to the exception.
            If objVendaCarteiraVendaInfo.Obra_vcv Is Nothing Then
                strCamposNull = strCamposNull + "Obra_vcv,"
            End If

            If Not strCamposNull = "" Then
                Throw New ExceptionValoresInvalidos("", strCamposNull)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Adds a row for the Info, unless rows are already loaded and FindByPrimaryKey lands on a
    ''' match. In that case no row is added, and the four values below are written onto the row the
    ''' view is on after the lookup.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendaCarteiraVendaInfo As VendaCarteiraVendaInfo)
        Try

            'Valida dados da Info
            ValidaDados(objVendaCarteiraVendaInfo)
            'Objetiva localizar registro para verificar se já existe pelo campo chave 
            If (Me.RowCount() <> 0) Then
                ' The lookup runs only when rows exist; with an empty set a new row is added
                ' directly.
                Me.FindByPrimaryKey(objVendaCarteiraVendaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Id_vcv is never copied from the Info, because the key is left to the identity
            ' column.
            Me.Idvc_vcv = objVendaCarteiraVendaInfo.Idvc_vcv
            Me.Empresa_vcv = objVendaCarteiraVendaInfo.Empresa_vcv
            Me.Obra_vcv = objVendaCarteiraVendaInfo.Obra_vcv
            Me.NumVend_vcv = objVendaCarteiraVendaInfo.NumVend_vcv
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region
#Region "Insert(objVendaCarteiraVendaInfo As VendaCarteiraVendaInfo)"
    'Description: Função para inserir registro(s) na(s) tabela(s) do sistema. 
    Public Function Insert(ByVal objVendaCarteiraVendaInfo As VendaCarteiraVendaInfo) As Integer
        Try
            'Valida dados da Info
            ValidaDados(objVendaCarteiraVendaInfo)
            ' Validation runs first, so an Info with Obra_vcv missing never reaches the base
            ' Insert.
            MyBase.Insert(objVendaCarteiraVendaInfo)
            ' Returns whatever Id_vcv the Info holds once MyBase.Insert has returned.
            Return objVendaCarteiraVendaInfo.Id_vcv
        Catch ex As System.Exception
            Throw
        End Try
    End Function
#End Region
#Region "Alter(objVendaCarteiraVendaInfo As VendaCarteiraVendaInfo)"
    'Description: Função para alterar registro(s) na(s) tabela(s) do sistema em memória pelo objeto VendaCarteiraVenda.

    Public Sub Alter(ByVal objVendaCarteiraVendaInfo As VendaCarteiraVendaInfo)
        ' Validation runs before the base Alter, with the same single Obra_vcv check as Insert and
        ' AddNew.
        Try
            'Valida dados da Info
            ValidaDados(objVendaCarteiraVendaInfo)
            'Acessa a Função Alter da model
            MyBase.Alter(objVendaCarteiraVendaInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region
#Region "Delete(Id_vcv As Integer)"
    'Description: Função para excluir o registro na(s) tabela(s) do sistema em memória pelo objeto VendaCarteiraVenda.

    Public Sub Delete(ByVal Id_vcv As Integer)

        Try
            ValidaDELETE(Id_vcv)

            ' A new Info carries only the key, which is all the Info-based Delete overload reads.
            Dim objVendaCarteiraVendaInfo As New VendaCarteiraVendaInfo

            objVendaCarteiraVendaInfo.Id_vcv = Id_vcv

            Delete(objVendaCarteiraVendaInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region
#Region "Delete(objVendaCarteiraVenda As VendaCarteiraVenda)"
    'Description: Função para excluir o registro na(s) tabela(s) do sistema em memória pelo objeto VendaCarteiraVenda.
    Public Sub Delete(ByVal objVendaCarteiraVendaInfo As VendaCarteiraVendaInfo)
        Try
            ' The base Delete runs first. After that, the matching in-memory row, if any, is
            ' removed so the loaded rows follow suit.
            ValidaDELETE(objVendaCarteiraVendaInfo.Id_vcv)
            MyBase.Delete(objVendaCarteiraVendaInfo)

            ' With no rows loaded there is nothing in memory to remove, so the search and the
            ' position save and restore are skipped.
            If Me.RowCount() <> 0 Then
                ' Called before FindByPrimaryKey moves the cursor, and paired with
                ' RestaurarPosicaoFiltro after the delete, so the lookup runs between the two
                ' calls.
                Me.ArmazenarPosicaoEFiltro()
                Dim objVendaCarteiraVendaInfoDELETE As New VendaCarteiraVendaInfo
                objVendaCarteiraVendaInfoDELETE.Id_vcv = objVendaCarteiraVendaInfo.Id_vcv
                ' A separate Info holding only Id_vcv is used for the search, so the lookup
                ' depends on the key alone.
                Me.FindByPrimaryKey(objVendaCarteiraVendaInfoDELETE)
                If Not (Me.DefaultView.EOF) Then
                    ' Runs only when the lookup found a row; AcceptChanges follows directly on the
                    ' view delete.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region
#End Region	
    Public Function GetInfoData() As VendaCarteiraVendaInfo
        'Description: obtém informação do Business entity no modo 'Info' para úteis tratamentos.
        Dim objInfo As VendaCarteiraVendaInfo = New VendaCarteiraVendaInfo()

        ' A recordset at BOF or EOF has no current row. In that case a fresh Info comes back
        ' with no values copied, and callers must not treat it as a loaded record.
        If Not (Me.DefaultView.EOF() OrElse Me.DefaultView.BOF()) Then
            ' Values go through the typed properties, so they come from whichever row the cursor
            ' is currently on.
            objInfo.Id_vcv = Me.Id_vcv

            objInfo.Idvc_vcv = Me.Idvc_vcv

            objInfo.Empresa_vcv = Me.Empresa_vcv

            objInfo.Obra_vcv = Me.Obra_vcv

            objInfo.NumVend_vcv = Me.NumVend_vcv

        End If

        Return objInfo
    End Function

End Class
