' Maps rows of the Depreciacao table onto a recordset-backed entity. Typed and string properties
' read and write the current row's fields, and the INSERT, UPDATE and DELETE commands are all
' built from one ordered parameter list. Queries are built through the lazily created Where,
' Aggregate and Joins objects. Their per-column properties create a condition, register it on this
' entity's shared Query, and cache it until a reset. The Info-based methods check that the key is
' not Nothing and then either copy an info into a row (AddNew), hand it to the base class (Insert,
' Alter, Delete), or copy the current row back out (GetInfoData). The class is MustInherit, so a
' subclass is instantiated, and the constructor fixes the table name that the SQL built here uses.
#Region "Using Referenciados"
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text
#End Region

Public MustInherit Class _Depreciacao
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields per entity instance, holding one Field slot per column. Every typed property
    ''' hands its slot, together with the column name, to the base GetField, so each column's slot
    ''' must be paired with its own ColumnNames constant.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for this entity. Every condition it creates is registered on the
    ''' Query of the entity passed to the constructor, so a clause must only be used with the entity
    ''' that created it.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that every tear-off property can reach entity.Query and
        ''' entity.QuerySource when it registers a parameter.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused, so all cached properties below share one tear-off
        ''' object for the life of the clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Uncached column accessors: each property read builds a brand-new WhereParameter with the
        ''' Equal operand and immediately adds it to the entity's Query. Reading the same property
        ''' twice therefore registers two separate conditions, which is the way to put more than one
        ''' condition on a single column.
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

#Region "WhereParameter TearOff's"
            Public ReadOnly Property Cod_dep() As WhereParameter
                Get
                    ' Example: reading TearOff.Cod_dep pairs the column name "Cod_dep" with a
                    ' fresh "@Cod_dep" VarChar parameter from Parameters. It then registers the
                    ' result under the entity's QuerySource, "Depreciacao" once the constructor
                    ' has run, and hands it back so the caller can set its value or operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_dep, Parameters.Cod_dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIncid_dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIncid_dep, Parameters.DataIncid_dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_dep, Parameters.Desc_dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_dep, Parameters.UsrCad_dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_dep, Parameters.DataCad_dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_dep, Parameters.UsrAlt_dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_dep, Parameters.DataAlt_dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prazo_dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prazo_dep, Parameters.Prazo_dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Taxa_dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Taxa_dep, Parameters.Taxa_dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_dep, Parameters.Anexos_dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_Dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_Dep, Parameters.Cap_Dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDepAux_Dep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDepAux_Dep, Parameters.CodDepAux_Dep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


#End Region

            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Cached accessor: the first read delegates to TearOff.Cod_dep, which registers a new
        ''' condition; later reads return that same object and add nothing. So Where.Cod_dep read
        ''' twice still yields one condition, and changes made through either reference affect it.
        ''' </summary>
        Public ReadOnly Property Cod_dep() As WhereParameter 
            Get
                If _Cod_dep_W Is Nothing Then
                    _Cod_dep_W = TearOff.Cod_dep
                End If
                Return _Cod_dep_W
            End Get
        End Property

        Public ReadOnly Property DataIncid_dep() As WhereParameter 
            Get
                If _DataIncid_dep_W Is Nothing Then
                    _DataIncid_dep_W = TearOff.DataIncid_dep
                End If
                Return _DataIncid_dep_W
            End Get
        End Property

        Public ReadOnly Property Desc_dep() As WhereParameter 
            Get
                If _Desc_dep_W Is Nothing Then
                    _Desc_dep_W = TearOff.Desc_dep
                End If
                Return _Desc_dep_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_dep() As WhereParameter 
            Get
                If _UsrCad_dep_W Is Nothing Then
                    _UsrCad_dep_W = TearOff.UsrCad_dep
                End If
                Return _UsrCad_dep_W
            End Get
        End Property

        Public ReadOnly Property DataCad_dep() As WhereParameter 
            Get
                If _DataCad_dep_W Is Nothing Then
                    _DataCad_dep_W = TearOff.DataCad_dep
                End If
                Return _DataCad_dep_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_dep() As WhereParameter 
            Get
                If _UsrAlt_dep_W Is Nothing Then
                    _UsrAlt_dep_W = TearOff.UsrAlt_dep
                End If
                Return _UsrAlt_dep_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_dep() As WhereParameter 
            Get
                If _DataAlt_dep_W Is Nothing Then
                    _DataAlt_dep_W = TearOff.DataAlt_dep
                End If
                Return _DataAlt_dep_W
            End Get
        End Property

        Public ReadOnly Property Prazo_dep() As WhereParameter 
            Get
                If _Prazo_dep_W Is Nothing Then
                    _Prazo_dep_W = TearOff.Prazo_dep
                End If
                Return _Prazo_dep_W
            End Get
        End Property

        Public ReadOnly Property Taxa_dep() As WhereParameter 
            Get
                If _Taxa_dep_W Is Nothing Then
                    _Taxa_dep_W = TearOff.Taxa_dep
                End If
                Return _Taxa_dep_W
            End Get
        End Property

        Public ReadOnly Property Anexos_dep() As WhereParameter 
            Get
                If _Anexos_dep_W Is Nothing Then
                    _Anexos_dep_W = TearOff.Anexos_dep
                End If
                Return _Anexos_dep_W
            End Get
        End Property

        Public ReadOnly Property Cap_Dep() As WhereParameter 
            Get
                If _Cap_Dep_W Is Nothing Then
                    _Cap_Dep_W = TearOff.Cap_Dep
                End If
                Return _Cap_Dep_W
            End Get
        End Property

        Public ReadOnly Property CodDepAux_Dep() As WhereParameter 
            Get
                If _CodDepAux_Dep_W Is Nothing Then
                    _CodDepAux_Dep_W = TearOff.CodDepAux_Dep
                End If
                Return _CodDepAux_Dep_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column; a non-Nothing slot means that column's condition is already
        ''' registered on the Query. The slots are cleared only by WhereClauseReset.
        ''' </summary>
        Private _Cod_dep_W As WhereParameter = Nothing
        Private _DataIncid_dep_W as WhereParameter = Nothing
        Private _Desc_dep_W as WhereParameter = Nothing
        Private _UsrCad_dep_W as WhereParameter = Nothing
        Private _DataCad_dep_W as WhereParameter = Nothing
        Private _UsrAlt_dep_W as WhereParameter = Nothing
        Private _DataAlt_dep_W as WhereParameter = Nothing
        Private _Prazo_dep_W as WhereParameter = Nothing
        Private _Taxa_dep_W as WhereParameter = Nothing
        Private _Anexos_dep_W as WhereParameter = Nothing
        Private _Cap_Dep_W as WhereParameter = Nothing
        Private _CodDepAux_Dep_W as WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Flushing alone would leave the cached slots pointing at
        ''' parameters the Query no longer holds, so later reads of Where.X would return a condition
        ''' that is never applied. Clearing alone would leave the old conditions active in the
        ''' Query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Cod_dep_W = Nothing
        _DataIncid_dep_W = Nothing
        _Desc_dep_W = Nothing
        _UsrCad_dep_W = Nothing
        _DataCad_dep_W = Nothing
        _UsrAlt_dep_W = Nothing
        _DataAlt_dep_W = Nothing
        _Prazo_dep_W = Nothing
        _Taxa_dep_W = Nothing
        _Anexos_dep_W = Nothing
        _Cap_Dep_W = Nothing
        _CodDepAux_Dep_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access with Me as its entity, so conditions
    ''' added through it all land on this entity's Query.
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
    ''' Stays Nothing until Where is first read; the clause itself is never replaced, only reset
    ''' through WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Parameters are added with AddAggregateParameter, which,
    ''' unlike the where path, is not given the QuerySource.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and shared by all cached aggregate properties of this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Uncached aggregate accessors: each read creates a new AggregateParameter and adds it to the
    ''' Query, so repeated reads add repeated aggregates over the same column.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Cod_dep() As AggregateParameter
			Get
				' Example: reading TearOff.Cod_dep pairs the column "Cod_dep" with a new
				' "@Cod_dep" parameter and appends it to the Query's aggregate list. No operand is
				' given here, unlike the where tear-offs.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_dep, Parameters.Cod_dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataIncid_dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIncid_dep, Parameters.DataIncid_dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Desc_dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_dep, Parameters.Desc_dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_dep, Parameters.UsrCad_dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_dep, Parameters.DataCad_dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_dep, Parameters.UsrAlt_dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_dep, Parameters.DataAlt_dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Prazo_dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prazo_dep, Parameters.Prazo_dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Taxa_dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Taxa_dep, Parameters.Taxa_dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_dep, Parameters.Anexos_dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_Dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_Dep, Parameters.Cap_Dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodDepAux_Dep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDepAux_Dep, Parameters.CodDepAux_Dep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


    Private _clause as AggregateClause
    End Class
#End Region	

		''' <summary>
		''' First read registers an aggregate through TearOff and caches it. Later reads return the
		''' cached object until AggregateClauseReset clears the slot.
		''' </summary>
		Public ReadOnly Property Cod_dep() As AggregateParameter 
			Get
				If _Cod_dep_W Is Nothing Then
					_Cod_dep_W = TearOff.Cod_dep
				End If
				Return _Cod_dep_W
			End Get
		End Property

		Public ReadOnly Property DataIncid_dep() As AggregateParameter 
			Get
				If _DataIncid_dep_W Is Nothing Then
					_DataIncid_dep_W = TearOff.DataIncid_dep
				End If
				Return _DataIncid_dep_W
			End Get
		End Property

		Public ReadOnly Property Desc_dep() As AggregateParameter 
			Get
				If _Desc_dep_W Is Nothing Then
					_Desc_dep_W = TearOff.Desc_dep
				End If
				Return _Desc_dep_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dep() As AggregateParameter 
			Get
				If _UsrCad_dep_W Is Nothing Then
					_UsrCad_dep_W = TearOff.UsrCad_dep
				End If
				Return _UsrCad_dep_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dep() As AggregateParameter 
			Get
				If _DataCad_dep_W Is Nothing Then
					_DataCad_dep_W = TearOff.DataCad_dep
				End If
				Return _DataCad_dep_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_dep() As AggregateParameter 
			Get
				If _UsrAlt_dep_W Is Nothing Then
					_UsrAlt_dep_W = TearOff.UsrAlt_dep
				End If
				Return _UsrAlt_dep_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_dep() As AggregateParameter 
			Get
				If _DataAlt_dep_W Is Nothing Then
					_DataAlt_dep_W = TearOff.DataAlt_dep
				End If
				Return _DataAlt_dep_W
			End Get
		End Property

		Public ReadOnly Property Prazo_dep() As AggregateParameter 
			Get
				If _Prazo_dep_W Is Nothing Then
					_Prazo_dep_W = TearOff.Prazo_dep
				End If
				Return _Prazo_dep_W
			End Get
		End Property

		Public ReadOnly Property Taxa_dep() As AggregateParameter 
			Get
				If _Taxa_dep_W Is Nothing Then
					_Taxa_dep_W = TearOff.Taxa_dep
				End If
				Return _Taxa_dep_W
			End Get
		End Property

		Public ReadOnly Property Anexos_dep() As AggregateParameter 
			Get
				If _Anexos_dep_W Is Nothing Then
					_Anexos_dep_W = TearOff.Anexos_dep
				End If
				Return _Anexos_dep_W
			End Get
		End Property

		Public ReadOnly Property Cap_Dep() As AggregateParameter 
			Get
				If _Cap_Dep_W Is Nothing Then
					_Cap_Dep_W = TearOff.Cap_Dep
				End If
				Return _Cap_Dep_W
			End Get
		End Property

		Public ReadOnly Property CodDepAux_Dep() As AggregateParameter 
			Get
				If _CodDepAux_Dep_W Is Nothing Then
					_CodDepAux_Dep_W = TearOff.CodDepAux_Dep
				End If
				Return _CodDepAux_Dep_W
			End Get
		End Property


		''' <summary>
		''' Cache slots for the aggregate accessors; non-Nothing means the aggregate is already
		''' registered on the Query.
		''' </summary>
		Private _Cod_dep_W As AggregateParameter = Nothing
		Private _DataIncid_dep_W as AggregateParameter = Nothing
		Private _Desc_dep_W as AggregateParameter = Nothing
		Private _UsrCad_dep_W as AggregateParameter = Nothing
		Private _DataCad_dep_W as AggregateParameter = Nothing
		Private _UsrAlt_dep_W as AggregateParameter = Nothing
		Private _DataAlt_dep_W as AggregateParameter = Nothing
		Private _Prazo_dep_W as AggregateParameter = Nothing
		Private _Taxa_dep_W as AggregateParameter = Nothing
		Private _Anexos_dep_W as AggregateParameter = Nothing
		Private _Cap_Dep_W as AggregateParameter = Nothing
		Private _CodDepAux_Dep_W as AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached slot and flushes the Query's aggregate list together, so the next
		''' read of any property registers a fresh aggregate instead of returning one that was
		''' flushed.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Cod_dep_W = Nothing
		_DataIncid_dep_W = Nothing
		_Desc_dep_W = Nothing
		_UsrCad_dep_W = Nothing
		_DataCad_dep_W = Nothing
		_UsrAlt_dep_W = Nothing
		_DataAlt_dep_W = Nothing
		_Prazo_dep_W = Nothing
		_Taxa_dep_W = Nothing
		_Anexos_dep_W = Nothing
		_Cap_Dep_W = Nothing
		_CodDepAux_Dep_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, built on first access and bound to this entity's Query.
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

#Region "QuerySource Columns (used for JOIN Info)"
    ''' <summary>
    ''' Each constant equals the database column name. The same strings serve as the field lookup
    ''' names in the properties, the column names of where, aggregate and join parameters, and the
    ''' keys of the join-condition dictionaries.
    ''' </summary>
    <ComVisibleAttribute(false)>
    Public Class ColumnNames
        Public Const Cod_dep As String = "Cod_dep"
        Public Const DataIncid_dep As String = "DataIncid_dep"
        Public Const Desc_dep As String = "Desc_dep"
        Public Const UsrCad_dep As String = "UsrCad_dep"
        Public Const DataCad_dep As String = "DataCad_dep"
        Public Const UsrAlt_dep As String = "UsrAlt_dep"
        Public Const DataAlt_dep As String = "DataAlt_dep"
        Public Const Prazo_dep As String = "Prazo_dep"
        Public Const Taxa_dep As String = "Taxa_dep"
        Public Const Anexos_dep As String = "Anexos_dep"
        Public Const Cap_Dep As String = "Cap_Dep"
        Public Const CodDepAux_Dep As String = "CodDepAux_Dep"
    End Class
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Every property read returns a new ADO parameter object, so each command and each condition
    ''' gets its own instance rather than sharing one. Each name is the column name with an "@"
    ''' prefix, which GetInsertCommand strips back off to rebuild the column list.
    ''' </summary>
    <ComVisibleAttribute(false)>
    Public class Parameters

        Public Shared ReadOnly Property Cod_dep() As UAUADODB.Parameter
            Get
                ' VarChar of size 100; the key column, and the only parameter that
                ' GetDeleteCommand and LoadByPrimaryKey use.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_dep", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property DataIncid_dep() As UAUADODB.Parameter
            Get
                ' DateTime parameters are created with size 0, as are the TinyInt ones; only the
                ' VarChar parameters carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@DataIncid_dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_dep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_dep", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_dep() As UAUADODB.Parameter
            Get
                ' VarChar of size 8, the same size as UsrAlt_dep.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_dep", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_dep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_dep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_dep", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_dep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Prazo_dep() As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte type of the Prazo_dep property.
                Return UAUADODBUtil.CriaADODBAParameter("@Prazo_dep", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Taxa_dep() As UAUADODB.Parameter
            Get
                ' This is the only parameter built through the overload that takes an ADO
                ' DataTypeEnum value and two numbers instead of a SqlDbType and one size. It backs
                ' the Double property Taxa_dep.
                Return UAUADODBUtil.CriaADODBAParameter("@Taxa_dep", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_dep() As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte type of the Anexos_dep property.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_dep", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_Dep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_Dep", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CodDepAux_Dep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDepAux_Dep", SqlDbType.VarChar, 100)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames COM visible"
    ''' <summary>
    ''' COM-visible copy of the column names. ColumnNames is marked not COM-visible and holds
    ''' constants, so COM clients read the same strings through these instance properties instead.
    ''' </summary>
    <ComClass()>
    Public Class DepreciacaoColumnNames
        ''' <summary>
        ''' Returns the ColumnNames constant unchanged, so a COM client and .NET code always see
        ''' identical names.
        ''' </summary>
        Public ReadOnly Property Cod_dep() As string
        get
                Return ColumnNames.Cod_dep
        End get
        End Property
        Public ReadOnly Property DataIncid_dep() As string
        get
                Return ColumnNames.DataIncid_dep
        End get
        End Property
        Public ReadOnly Property Desc_dep() As string
        get
                Return ColumnNames.Desc_dep
        End get
        End Property
        Public ReadOnly Property UsrCad_dep() As string
        get
                Return ColumnNames.UsrCad_dep
        End get
        End Property
        Public ReadOnly Property DataCad_dep() As string
        get
                Return ColumnNames.DataCad_dep
        End get
        End Property
        Public ReadOnly Property UsrAlt_dep() As string
        get
                Return ColumnNames.UsrAlt_dep
        End get
        End Property
        Public ReadOnly Property DataAlt_dep() As string
        get
                Return ColumnNames.DataAlt_dep
        End get
        End Property
        Public ReadOnly Property Prazo_dep() As string
        get
                Return ColumnNames.Prazo_dep
        End get
        End Property
        Public ReadOnly Property Taxa_dep() As string
        get
                Return ColumnNames.Taxa_dep
        End get
        End Property
        Public ReadOnly Property Anexos_dep() As string
        get
                Return ColumnNames.Anexos_dep
        End get
        End Property
        Public ReadOnly Property Cap_Dep() As string
        get
                Return ColumnNames.Cap_Dep
        End get
        End Property
        Public ReadOnly Property CodDepAux_Dep() As string
        get
                Return ColumnNames.CodDepAux_Dep
        End get
        End Property
    End Class

    ''' <summary>
    ''' Holds the single DepreciacaoColumnNames instance handed out by ColumnNamesCOM; it stays
    ''' Nothing until the first call.
    ''' </summary>
    Private oi As DepreciacaoColumnNames

    ''' <summary>
    ''' Creates the wrapper on the first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As DepreciacaoColumnNames
        If oi Is Nothing Then
            oi = New DepreciacaoColumnNames()
        End If
        Return oi
    End Function
#End Region	

#Region "Properties"
    ''' <summary>
    ''' Reads and writes the current row: GetField resolves the column from the cached slot and the
    ''' column name, and GetString or SetString convert the value. Overridable, so a subclass can
    ''' intercept individual columns.
    ''' </summary>
    Public Overridable Property Cod_dep As String
        Get
           Return MyBase.GetString(MyBase.GetField(fields.Cod_dep, ColumnNames.Cod_dep))
        End Get
        Set(Value As String) 
            MyBase.SetString(MyBase.GetField(fields.Cod_dep, ColumnNames.Cod_dep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same path as Cod_dep, but converted through the base GetDateTime and SetDateTime helpers.
    ''' </summary>
    Public Overridable Property DataIncid_dep As DateTime
        Get
           Return MyBase.GetDateTime(MyBase.GetField(fields.DataIncid_dep, ColumnNames.DataIncid_dep))
        End Get
        Set(Value As DateTime) 
            MyBase.SetDateTime(MyBase.GetField(fields.DataIncid_dep, ColumnNames.DataIncid_dep), Value)
        End Set
    End Property

    Public Overridable Property Desc_dep As String
        Get
           Return MyBase.GetString(MyBase.GetField(fields.Desc_dep, ColumnNames.Desc_dep))
        End Get
        Set(Value As String) 
            MyBase.SetString(MyBase.GetField(fields.Desc_dep, ColumnNames.Desc_dep), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_dep As String
        Get
           Return MyBase.GetString(MyBase.GetField(fields.UsrCad_dep, ColumnNames.UsrCad_dep))
        End Get
        Set(Value As String) 
            MyBase.SetString(MyBase.GetField(fields.UsrCad_dep, ColumnNames.UsrCad_dep), Value)
        End Set
    End Property

    Public Overridable Property DataCad_dep As DateTime
        Get
           Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_dep, ColumnNames.DataCad_dep))
        End Get
        Set(Value As DateTime) 
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_dep, ColumnNames.DataCad_dep), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_dep As String
        Get
           Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_dep, ColumnNames.UsrAlt_dep))
        End Get
        Set(Value As String) 
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_dep, ColumnNames.UsrAlt_dep), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_dep As DateTime
        Get
           Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_dep, ColumnNames.DataAlt_dep))
        End Get
        Set(Value As DateTime) 
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_dep, ColumnNames.DataAlt_dep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte on the .NET side, matching the TinyInt parameter that writes the column.
    ''' </summary>
    Public Overridable Property Prazo_dep As Byte
        Get
           Return MyBase.GetByte(MyBase.GetField(fields.Prazo_dep, ColumnNames.Prazo_dep))
        End Get
        Set(Value As Byte) 
            MyBase.SetByte(MyBase.GetField(fields.Prazo_dep, ColumnNames.Prazo_dep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double on the .NET side, matching the adDouble parameter Parameters.Taxa_dep.
    ''' </summary>
    Public Overridable Property Taxa_dep As Double
        Get
           Return MyBase.GetDouble(MyBase.GetField(fields.Taxa_dep, ColumnNames.Taxa_dep))
        End Get
        Set(Value As Double) 
            MyBase.SetDouble(MyBase.GetField(fields.Taxa_dep, ColumnNames.Taxa_dep), Value)
        End Set
    End Property

    Public Overridable Property Anexos_dep As Byte
        Get
           Return MyBase.GetByte(MyBase.GetField(fields.Anexos_dep, ColumnNames.Anexos_dep))
        End Get
        Set(Value As Byte) 
            MyBase.SetByte(MyBase.GetField(fields.Anexos_dep, ColumnNames.Anexos_dep), Value)
        End Set
    End Property

    Public Overridable Property Cap_Dep As String
        Get
           Return MyBase.GetString(MyBase.GetField(fields.Cap_Dep, ColumnNames.Cap_Dep))
        End Get
        Set(Value As String) 
            MyBase.SetString(MyBase.GetField(fields.Cap_Dep, ColumnNames.Cap_Dep), Value)
        End Set
    End Property

    Public Overridable Property CodDepAux_Dep As String
        Get
           Return MyBase.GetString(MyBase.GetField(fields.CodDepAux_Dep, ColumnNames.CodDepAux_Dep))
        End Get
        Set(Value As String) 
            MyBase.SetString(MyBase.GetField(fields.CodDepAux_Dep, ColumnNames.CodDepAux_Dep), Value)
        End Set
    End Property


    ''' <summary>
    ''' String facade over Cod_dep. A null column reads as String.Empty, and writing String.Empty
    ''' sets the column to null. VB's = treats a Nothing string as equal to String.Empty, so
    ''' assigning Nothing also nulls the column. A null column and an empty value therefore cannot
    ''' be told apart through this property.
    ''' </summary>
    Public Overridable Property s_Cod_dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Cod_dep) Then
            Return String.Empty
            Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_dep, ColumnNames.Cod_dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Cod_dep)
            Else
                ' Non-empty text passes through SetStringAsString and then the typed setter, so it
                ' takes the same write path as assigning Cod_dep directly.
                Me.Cod_dep = MyBase.SetStringAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_DataIncid_dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataIncid_dep) Then
            Return String.Empty
            Else
            ' The base GetDateTimeAsString helper decides how the date is turned into text.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataIncid_dep, ColumnNames.DataIncid_dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataIncid_dep)
            Else
                ' The text is converted by SetDateTimeAsString before it reaches the DateTime
                ' setter, so text that helper cannot read fails there and the column is left as it
                ' was.
                Me.DataIncid_dep = MyBase.SetDateTimeAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_Desc_dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Desc_dep) Then
            Return String.Empty
            Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_dep, ColumnNames.Desc_dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Desc_dep)
            Else
                Me.Desc_dep = MyBase.SetStringAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_dep) Then
            Return String.Empty
            Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_dep, ColumnNames.UsrCad_dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_dep)
            Else
                Me.UsrCad_dep = MyBase.SetStringAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_DataCad_dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_dep) Then
            Return String.Empty
            Else
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_dep, ColumnNames.DataCad_dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_dep)
            Else
                Me.DataCad_dep = MyBase.SetDateTimeAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_dep) Then
            Return String.Empty
            Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_dep, ColumnNames.UsrAlt_dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_dep)
            Else
                Me.UsrAlt_dep = MyBase.SetStringAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_dep) Then
            Return String.Empty
            Else
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_dep, ColumnNames.DataAlt_dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_dep)
            Else
                Me.DataAlt_dep = MyBase.SetDateTimeAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_Prazo_dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Prazo_dep) Then
            Return String.Empty
            Else
            ' Formats the TinyInt value as text through the base Byte helper.
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Prazo_dep, ColumnNames.Prazo_dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Prazo_dep)
            Else
                ' Converted by SetByteAsString into a Byte, so the accepted text is whatever that
                ' helper accepts within the 0 to 255 range of Byte.
                Me.Prazo_dep = MyBase.SetByteAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_Taxa_dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Taxa_dep) Then
            Return String.Empty
            Else
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Taxa_dep, ColumnNames.Taxa_dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Taxa_dep)
            Else
                ' Converted by SetDoubleAsString before the Double setter runs; parsing rules
                ' belong to that helper.
                Me.Taxa_dep = MyBase.SetDoubleAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_Anexos_dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_dep) Then
            Return String.Empty
            Else
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_dep, ColumnNames.Anexos_dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_dep)
            Else
                ' Same Byte conversion as s_Prazo_dep, written through the Anexos_dep setter.
                Me.Anexos_dep = MyBase.SetByteAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_Cap_Dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Cap_Dep) Then
            Return String.Empty
            Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_Dep, ColumnNames.Cap_Dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Cap_Dep)
            Else
                Me.Cap_Dep = MyBase.SetStringAsString(value)
        End If
        End Set
    End Property

    Public Overridable Property s_CodDepAux_Dep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodDepAux_Dep) Then
            Return String.Empty
            Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDepAux_Dep, ColumnNames.CodDepAux_Dep))
           End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodDepAux_Dep)
            Else
                Me.CodDepAux_Dep = MyBase.SetStringAsString(value)
        End If
        End Set
    End Property

#End Region  

#Region "DynamicQuery Overrides"
    ''' <summary>
    ''' Builds a positional INSERT. The column list and the "?" placeholders are both generated from
    ''' the parameter collection, so placeholder N always lines up with the Nth appended parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = new CommandClass()
        Dim columns As StringBuilder = new StringBuilder()
        Dim values As StringBuilder = new StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameters must be appended before the loop, because the column list is derived from
        ' their names.
        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter in cmd.Parameters
            columns.Append("[")
            ' Replace removes every "@" in the name, so "@Cod_dep" becomes "Cod_dep" and is
            ' wrapped as "[Cod_dep],".
            columns.Append(p.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?,")
        Next
        ' The trailing comma is cut off by taking Length minus 1 characters. With two parameters
        ' the columns "[Cod_dep],[Desc_dep]," become "[Cod_dep],[Desc_dep]" and the values "?,?,"
        ' become "?,?". CreateParameters always appends twelve parameters, so there are twelve
        ' placeholders and neither builder is empty.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
        Return cmd
    End Function
    ''' <summary>
    ''' Uses the same full parameter list as INSERT, but the SQL text comes from the base
    ''' GetSQLUpdate, which receives the parameter collection so the statement can be built to match
    ''' its order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
          cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
    ''' <summary>
    ''' Only the key parameter is appended, so the DELETE text carries one parameter, the value for
    ''' Cod_dep.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sb As StringBuilder = new StringBuilder()
        Dim cmd as Command = new CommandClass()


        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Cod_dep)  
        ' The command text starts with whatever CriaDeclaracaoParametros produces for the one
        ' appended parameter. The DELETE is then concatenated after it with &=, so both travel as
        ' a single text command.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
  End Function

    ''' <summary>
    ''' The append order is the contract for both INSERT and UPDATE: GetInsertCommand turns it into
    ''' the column list and placeholders. Adding or reordering a column here changes the generated
    ''' SQL, and every column needs a matching Parameters entry.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Cod_dep)
		cmd.Parameters.Append(Parameters.DataIncid_dep)
		cmd.Parameters.Append(Parameters.Desc_dep)
		cmd.Parameters.Append(Parameters.UsrCad_dep)
		cmd.Parameters.Append(Parameters.DataCad_dep)
		cmd.Parameters.Append(Parameters.UsrAlt_dep)
		cmd.Parameters.Append(Parameters.DataAlt_dep)
		cmd.Parameters.Append(Parameters.Prazo_dep)
		cmd.Parameters.Append(Parameters.Taxa_dep)
		cmd.Parameters.Append(Parameters.Anexos_dep)
		cmd.Parameters.Append(Parameters.Cap_Dep)
		cmd.Parameters.Append(Parameters.CodDepAux_Dep)
    End Sub
#End Region
    
#Region "Primary Key - Delete & FindByPrimaryKey Methods"

    ''' <summary>
    ''' The key is the single column Cod_dep; the same column is the only one appended by
    ''' GetDeleteCommand and LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return new String() {ColumnNames.Cod_dep}
    End Function

    ''' <summary>
    ''' Loads every row with no parameters (params is Nothing). The table name here is not wrapped
    ''' in brackets, unlike in the other generated statements.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row or rows whose key equals Cod_dep and returns the Boolean result of the base
    ''' LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cod_dep As String) As Boolean
        Dim params As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        ' The dictionary is keyed by a fresh "@Cod_dep" parameter object, with the caller's key as
        ' its value. The same dictionary feeds both the declaration text and LoadFromSql.
        params.Add(Parameters.Cod_dep, Cod_dep)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' sqlWhere is still "" at this point, so this line ends with "WHERE " and nothing after
        ' it. The key condition is attached only after the next line fills sqlWhere.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        sqlWhere = MyBase.GetWherePrimaryKey()
        ' Final text is the declaration, then "SELECT * FROM [Depreciacao] WHERE ", then the
        ' result of GetWherePrimaryKey.
        Return MyBase.LoadFromSql(sql & sqlWhere, params, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "Sort Function"
    ''' <summary>
    ''' Moves the cursor to the zero-based row index by rewinding and stepping forward, so the cost
    ''' grows with the index.
    ''' </summary>
    Public Sub Item ( index As int32 )
        ' An index at or past the end steps over every row and leaves the cursor on the last
        ' row. With RowCount 3 and index 5, two MoveNext calls run, not five.
        if index >= me.RowCount then
            MyBase.Rewind()
            For i As Integer = 0 To me.RowCount-2
                MyBase.MoveNext()
            Next      
        Exit Sub
    End if

      
        ' Zero or any negative index lands on the first row.
        if index <= 0 then
            MyBase.Rewind()
            exit sub
        end if


        MyBase.Rewind()
        ' Steps index times from the first row. For example, index 2 runs two MoveNext calls and
        ' leaves the cursor on the third row.
        For i As Integer = 0 To index-1
            MyBase.MoveNext()
        Next
    End Sub
#End Region	

#Region "Fields Collection Class"
    ''' <summary>
    ''' Plain holder for one ADO Field slot per column. The slots start empty and are only ever
    ''' passed to the base GetField together with the column name.
    ''' </summary>
    Private Class MyFields
		Public Property Cod_dep As UAUADODB.Field
		Public Property DataIncid_dep As UAUADODB.Field
		Public Property Desc_dep As UAUADODB.Field
		Public Property UsrCad_dep As UAUADODB.Field
		Public Property DataCad_dep As UAUADODB.Field
		Public Property UsrAlt_dep As UAUADODB.Field
		Public Property DataAlt_dep As UAUADODB.Field
		Public Property Prazo_dep As UAUADODB.Field
		Public Property Taxa_dep As UAUADODB.Field
		Public Property Anexos_dep As UAUADODB.Field
		Public Property Cap_Dep As UAUADODB.Field
		Public Property CodDepAux_Dep As UAUADODB.Field
	End Class
#End Region	

#Region "Join Code"
    ''' <summary>
    ''' Wraps one JoinParameter, that is, one join on this table under a given alias. It exposes
    ''' per-column join conditions and the joined table's result columns.
    ''' </summary>
    <ComVisibleAttribute(false)> _
    Public class JoinClause
        ''' <summary>
        ''' Unlike the where tear-offs, these accessors look the column up in the JoinParameter's
        ''' JoinConditions dictionary first. Repeated reads therefore return the existing condition
        ''' instead of adding a duplicate.
        ''' </summary>
        <ComVisibleAttribute(false)> _
        Public Class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
	
            Public ReadOnly Property Cod_dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_dep) Then
                        ' A new condition is keyed by the plain column name, uses a fresh
                        ' parameter and the Equal operand, and is tagged with the table name
                        ' "Depreciacao".
                        where = New JoinCondition(ColumnNames.Cod_dep, Parameters.Cod_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        ' Found under the same column-name key, so a condition created earlier,
                        ' even through a different JoinClause wrapper, is returned as is.
                        Where = Me._clause.JoinConditions(ColumnNames.Cod_dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataIncid_dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataIncid_dep) Then
                        where = New JoinCondition(ColumnNames.DataIncid_dep, Parameters.DataIncid_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.DataIncid_dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property Desc_dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_dep) Then
                        where = New JoinCondition(ColumnNames.Desc_dep, Parameters.Desc_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.Desc_dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrCad_dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_dep) Then
                        where = New JoinCondition(ColumnNames.UsrCad_dep, Parameters.UsrCad_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.UsrCad_dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataCad_dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_dep) Then
                        where = New JoinCondition(ColumnNames.DataCad_dep, Parameters.DataCad_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.DataCad_dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrAlt_dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_dep) Then
                        where = New JoinCondition(ColumnNames.UsrAlt_dep, Parameters.UsrAlt_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.UsrAlt_dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataAlt_dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_dep) Then
                        where = New JoinCondition(ColumnNames.DataAlt_dep, Parameters.DataAlt_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.DataAlt_dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property Prazo_dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Prazo_dep) Then
                        where = New JoinCondition(ColumnNames.Prazo_dep, Parameters.Prazo_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.Prazo_dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property Taxa_dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Taxa_dep) Then
                        where = New JoinCondition(ColumnNames.Taxa_dep, Parameters.Taxa_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.Taxa_dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property Anexos_dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_dep) Then
                        where = New JoinCondition(ColumnNames.Anexos_dep, Parameters.Anexos_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.Anexos_dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property Cap_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_Dep) Then
                        where = New JoinCondition(ColumnNames.Cap_Dep, Parameters.Cap_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.Cap_Dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodDepAux_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodDepAux_Dep) Then
                        where = New JoinCondition(ColumnNames.CodDepAux_Dep, Parameters.CodDepAux_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depreciacao")
                        Me._clause.AddJoinCondition(Where)
                    Else
                        Where = Me._clause.JoinConditions(ColumnNames.CodDepAux_Dep)
                     End If
                    
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
        
        ''' <summary>
        ''' The JoinParameter holds all real state: conditions, result columns and alias. The
        ''' wrapper itself keeps only caches.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off receives the JoinParameter directly, not this clause, so its conditions go
        ''' straight into the shared dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
        
        ''' <summary>
        ''' Adds a column of the joined table to the result through the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties the result-column list kept by the JoinParameter; join conditions are left as
        ''' they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's condition dictionary and this wrapper's cached slots
        ''' together. Otherwise the cached properties would keep handing out conditions no longer in
        ''' the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_dep_J = Nothing
            Me._DataIncid_dep_J = Nothing
            Me._Desc_dep_J = Nothing
            Me._UsrCad_dep_J = Nothing
            Me._DataCad_dep_J = Nothing
            Me._UsrAlt_dep_J = Nothing
            Me._DataAlt_dep_J = Nothing
            Me._Prazo_dep_J = Nothing
            Me._Taxa_dep_J = Nothing
            Me._Anexos_dep_J = Nothing
            Me._Cap_Dep_J = Nothing
            Me._CodDepAux_Dep_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As _Depreciacao.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@","")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If
            
            ' An existing condition under the same key is returned unchanged, and the Operand
            ' argument is then ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Return Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' New conditions made here pass Nothing where the tear-off passes "Depreciacao" as
                ' the last argument.
                Dim JC As JoinCondition = new JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JC)
                Return JC
            End If
        End Function

        ''' <summary>
        ''' Cached per wrapper: the first read goes through TearOff, which itself reuses any
        ''' condition already stored in the JoinParameter under "Cod_dep".
        ''' </summary>
        Public ReadOnly Property Cod_dep() As JoinCondition
            Get
                If _Cod_dep_J Is Nothing Then
                    _Cod_dep_J = TearOff.Cod_dep
                End If
                Return _Cod_dep_J
            End Get
        End Property


        Public ReadOnly Property DataIncid_dep() As JoinCondition
            Get
                If _DataIncid_dep_J Is Nothing Then
                    _DataIncid_dep_J = TearOff.DataIncid_dep
                End If
                Return _DataIncid_dep_J
            End Get
        End Property


        Public ReadOnly Property Desc_dep() As JoinCondition
            Get
                If _Desc_dep_J Is Nothing Then
                    _Desc_dep_J = TearOff.Desc_dep
                End If
                Return _Desc_dep_J
            End Get
        End Property


        Public ReadOnly Property UsrCad_dep() As JoinCondition
            Get
                If _UsrCad_dep_J Is Nothing Then
                    _UsrCad_dep_J = TearOff.UsrCad_dep
                End If
                Return _UsrCad_dep_J
            End Get
        End Property


        Public ReadOnly Property DataCad_dep() As JoinCondition
            Get
                If _DataCad_dep_J Is Nothing Then
                    _DataCad_dep_J = TearOff.DataCad_dep
                End If
                Return _DataCad_dep_J
            End Get
        End Property


        Public ReadOnly Property UsrAlt_dep() As JoinCondition
            Get
                If _UsrAlt_dep_J Is Nothing Then
                    _UsrAlt_dep_J = TearOff.UsrAlt_dep
                End If
                Return _UsrAlt_dep_J
            End Get
        End Property


        Public ReadOnly Property DataAlt_dep() As JoinCondition
            Get
                If _DataAlt_dep_J Is Nothing Then
                    _DataAlt_dep_J = TearOff.DataAlt_dep
                End If
                Return _DataAlt_dep_J
            End Get
        End Property


        Public ReadOnly Property Prazo_dep() As JoinCondition
            Get
                If _Prazo_dep_J Is Nothing Then
                    _Prazo_dep_J = TearOff.Prazo_dep
                End If
                Return _Prazo_dep_J
            End Get
        End Property


        Public ReadOnly Property Taxa_dep() As JoinCondition
            Get
                If _Taxa_dep_J Is Nothing Then
                    _Taxa_dep_J = TearOff.Taxa_dep
                End If
                Return _Taxa_dep_J
            End Get
        End Property


        Public ReadOnly Property Anexos_dep() As JoinCondition
            Get
                If _Anexos_dep_J Is Nothing Then
                    _Anexos_dep_J = TearOff.Anexos_dep
                End If
                Return _Anexos_dep_J
            End Get
        End Property


        Public ReadOnly Property Cap_Dep() As JoinCondition
            Get
                If _Cap_Dep_J Is Nothing Then
                    _Cap_Dep_J = TearOff.Cap_Dep
                End If
                Return _Cap_Dep_J
            End Get
        End Property


        Public ReadOnly Property CodDepAux_Dep() As JoinCondition
            Get
                If _CodDepAux_Dep_J Is Nothing Then
                    _CodDepAux_Dep_J = TearOff.CodDepAux_Dep
                End If
                Return _CodDepAux_Dep_J
            End Get
        End Property


        ''' <summary>
        ''' Caches for the current wrapper only. JoinsProxy builds a new wrapper on every lookup, so
        ''' these start empty each time, and reuse across lookups comes from the dictionary check in
        ''' the tear-off.
        ''' </summary>
        Private _Cod_dep_J As JoinCondition = Nothing
        Private _DataIncid_dep_J as JoinCondition = Nothing
        Private _Desc_dep_J as JoinCondition = Nothing
        Private _UsrCad_dep_J as JoinCondition = Nothing
        Private _DataCad_dep_J as JoinCondition = Nothing
        Private _UsrAlt_dep_J as JoinCondition = Nothing
        Private _DataAlt_dep_J as JoinCondition = Nothing
        Private _Prazo_dep_J as JoinCondition = Nothing
        Private _Taxa_dep_J as JoinCondition = Nothing
        Private _Anexos_dep_J as JoinCondition = Nothing
        Private _Cap_Dep_J as JoinCondition = Nothing
        Private _CodDepAux_Dep_J as JoinCondition = Nothing

        ''' <summary>
        ''' The join this wrapper operates on, shared with the Query's list of joins.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The list of joins registered on the Query, indexed by joined alias.
    ''' </summary>
    <ComVisibleAttribute(false)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Returns a new JoinClause around the stored JoinParameter on every access. An
                    ' unknown alias gives Nothing, so callers must check before reading
                    ' properties.
                    return (new JoinClause(MyBase.Item(JoinedAlias)))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created once per entity and registered with the Query through SetJoins at that moment, so
    ''' joins added to the list later are already visible to the Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = new JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            
            Return Me._joins
        End Get
    End Property
#End Region

#Region "Validação"
    ''' <summary>
    ''' The only validation currently run before AddNew, Insert and Alter; the Catch rethrows with
    ''' Throw, so the original exception and stack trace reach the caller.
    ''' </summary>
    Private Sub ValidaDados (ByVal objDepreciacaoInfo As DepreciacaoInfo)
        Try
            ValidaDadosNotNull(objDepreciacaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE (ByVal Cod_dep As String)
    End Sub
    ''' <summary>
    ''' Collects the names of required columns that are Nothing into a comma-terminated list. Only
    ''' Cod_dep is checked, and only against Nothing, so an empty string key passes. A Nothing info
    ''' object fails with a NullReferenceException on the first property read.
    ''' </summary>
    Private Sub ValidaDadosNotNull (ByVal objDepreciacaoInfo As DepreciacaoInfo)
         Dim ColunasNulas as string = ""

        Try
			If objDepreciacaoInfo.Cod_dep Is Nothing Then  'not null
				ColunasNulas = ColunasNulas & "Cod_dep,"
			End If

			' With Cod_dep missing the list is "Cod_dep," including the trailing comma, and it is
			' passed as the second argument of ExceptionValoresInvalidos.
			If ColunasNulas <> "" Then  ' achou Column cujo Valor nao pode ser Nulo
				Throw New ExceptionValoresInvalidos("", ColunasNulas)
			End If
		Catch ex As Exception
            Throw
		End Try
    End Sub
#End Region

#Region "COM Visible Methods"
#Region "Métodos do AddNew"
    ''' <summary>
    ''' Plain passthrough to the base AddNew. It exists so the Overloads declaration below can sit
    ''' beside an override of the parameterless form.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Copies an info into a row, choosing between an existing and a new one by key. The values
    ''' below overwrite a loaded row with the same key, and a new row is added only when no such row
    ''' is found.
    ''' </summary>
    Public Overloads Sub AddNew (ByVal objDepreciacaoInfo As DepreciacaoInfo)
		Try
			ValidaDados(objDepreciacaoInfo)
			' With rows loaded, the key is looked up first. When the lookup leaves the view at EOF
			' there was no match and a new row is added; otherwise the writes below go to the
			' matched row.
			if Me.RowCount <> 0 then
				Me.FindByPrimaryKey(objDepreciacaoInfo)
				If Me.DefaultView.EOF() Then
					MyBase.AddNew()
				End If
            else
                MyBase.AddNew()
            End If

			' Copied without a null check, because ValidaDados has already rejected a Nothing key.
			Me.Cod_dep = objDepreciacaoInfo.Cod_dep

			' Each optional column follows the same rule: a null in the info becomes a null in
			' this row, rather than the info property's default value being written.
			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.DataIncid_dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.DataIncid_dep)
			Else
				Me.DataIncid_dep = objDepreciacaoInfo.DataIncid_dep
			End If

			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.Desc_dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.Desc_dep)
			Else
				Me.Desc_dep = objDepreciacaoInfo.Desc_dep
			End If

			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.UsrCad_dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.UsrCad_dep)
			Else
				Me.UsrCad_dep = objDepreciacaoInfo.UsrCad_dep
			End If

			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.DataCad_dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.DataCad_dep)
			Else
				Me.DataCad_dep = objDepreciacaoInfo.DataCad_dep
			End If

			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.UsrAlt_dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.UsrAlt_dep)
			Else
				Me.UsrAlt_dep = objDepreciacaoInfo.UsrAlt_dep
			End If

			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.DataAlt_dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.DataAlt_dep)
			Else
				Me.DataAlt_dep = objDepreciacaoInfo.DataAlt_dep
			End If

			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.Prazo_dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.Prazo_dep)
			Else
				Me.Prazo_dep = objDepreciacaoInfo.Prazo_dep
			End If

			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.Taxa_dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.Taxa_dep)
			Else
				Me.Taxa_dep = objDepreciacaoInfo.Taxa_dep
			End If

			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.Anexos_dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.Anexos_dep)
			Else
				Me.Anexos_dep = objDepreciacaoInfo.Anexos_dep
			End If

			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.Cap_Dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.Cap_Dep)
			Else
				Me.Cap_Dep = objDepreciacaoInfo.Cap_Dep
			End If

			If objDepreciacaoInfo.IsColumnNull(objDepreciacaoInfo.ColumnNames.CodDepAux_Dep) Then
				Me.SetColumnNull(objDepreciacaoInfo.ColumnNames.CodDepAux_Dep)
			Else
				Me.CodDepAux_Dep = objDepreciacaoInfo.CodDepAux_Dep
			End If


		Catch ex As Exception
            Throw
		End Try
	End Sub
#End Region

#Region "Métodos do Insert"
	''' <summary>
	''' Validates, then hands the info to the base Insert. Nothing is written when validation
	''' throws.
	''' </summary>
	Public Sub Insert (ByVal objDepreciacaoInfo As DepreciacaoInfo)
		Try
			ValidaDados(objDepreciacaoInfo)
			MyBase.Insert(objDepreciacaoInfo)
		Catch ex As Exception
            Throw
		End Try
	End Sub
#End Region

#Region "Métodos do Update"
	''' <summary>
	''' Validates the key, then delegates the update to the base Alter with the same info.
	''' </summary>
	Public Sub Alter (ByVal objDepreciacaoInfo As DepreciacaoInfo)
		Try
			ValidaDados(objDepreciacaoInfo)
			MyBase.Alter(objDepreciacaoInfo)
		Catch ex As Exception
            Throw
		End Try
	End Sub
#End Region

#Region "Métodos do Delete"
    ''' <summary>
    ''' Builds an info carrying only the key and routes it through Delete(info), so both overloads
    ''' share the same path.
    ''' </summary>
    Public Sub Delete (ByVal Cod_dep As String)
		Try
			ValidaDELETE(Cod_dep)
			Dim info As New DepreciacaoInfo()
			info.Cod_dep = Cod_dep
			Me.Delete(info)
		Catch ex As Exception
            Throw
		End Try
    End Sub
    ''' <summary>
    ''' Deletes through the base class, then also removes the matching row from the rows held in
    ''' memory.
    ''' </summary>
    Public Sub Delete (ByVal objDepreciacaoInfo As DepreciacaoInfo)
        Dim R As New Depreciacao()
		Try
			ValidaDELETE(objDepreciacaoInfo.Cod_dep)
			MyBase.Delete(objDepreciacaoInfo)
			' The in-memory cleanup runs only when rows are loaded. The lookup and removal sit
			' between ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro, which are called as a
			' pair.
			if me.rowcount <> 0 then
				Me.ArmazenarPosicaoEFiltro()
				Dim Inf As DepreciacaoInfo = new DepreciacaoInfo()
				Inf.Cod_dep = objDepreciacaoInfo.Cod_dep
				Me.FindByPrimaryKey(Inf)

				if not Me.DefaultView.EOF() then
					Me.DefaultView.Delete()
					' AcceptChanges follows the view delete so the removed row is committed in
					' memory rather than left pending as a deletion.
					Me.AcceptChanges()
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
            Throw
		End Try
	End Sub
#End Region

#Region "Row to Info's"
    ''' <summary>
    ''' Copies the current row into a new DepreciacaoInfo. Columns that are null are left at the
    ''' info's own defaults, so GetInfoData and AddNew(info) round-trip nulls only if the info
    ''' reports those defaults as null.
    ''' </summary>
    Public Function GetInfoData() As DepreciacaoInfo
		Dim objInfo As DepreciacaoInfo = New DepreciacaoInfo

        ' This is true unless the view is at BOF or EOF, as happens with no current row. In
        ' that case the info is returned with every field at its default.
        If Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF() Then
			' The key is copied without a null check, unlike every other column below.
			objInfo.Cod_dep = Me.Cod_dep

			If Not Me.IsColumnNull("DataIncid_dep") Then
				objInfo.DataIncid_dep = Me.DataIncid_dep
			End If

			If Not Me.IsColumnNull("Desc_dep") Then
				objInfo.Desc_dep = Me.Desc_dep
			End If

			If Not Me.IsColumnNull("UsrCad_dep") Then
				objInfo.UsrCad_dep = Me.UsrCad_dep
			End If

			If Not Me.IsColumnNull("DataCad_dep") Then
				objInfo.DataCad_dep = Me.DataCad_dep
			End If

			If Not Me.IsColumnNull("UsrAlt_dep") Then
				objInfo.UsrAlt_dep = Me.UsrAlt_dep
			End If

			If Not Me.IsColumnNull("DataAlt_dep") Then
				objInfo.DataAlt_dep = Me.DataAlt_dep
			End If

			If Not Me.IsColumnNull("Prazo_dep") Then
				objInfo.Prazo_dep = Me.Prazo_dep
			End If

			If Not Me.IsColumnNull("Taxa_dep") Then
				objInfo.Taxa_dep = Me.Taxa_dep
			End If

			If Not Me.IsColumnNull("Anexos_dep") Then
				objInfo.Anexos_dep = Me.Anexos_dep
			End If

			If Not Me.IsColumnNull("Cap_Dep") Then
				objInfo.Cap_Dep = Me.Cap_Dep
			End If

			If Not Me.IsColumnNull("CodDepAux_Dep") Then
				objInfo.CodDepAux_Dep = Me.CodDepAux_Dep
			End If

        End If

        Return objInfo
    End Function
#End Region

#End Region

#Region "QuerySource"
    ''' <summary>
    ''' Sets the table name used by the INSERT, DELETE and SELECT text built here and by the where
    ''' conditions; the join tear-offs use the same name as a literal.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        MyBase.QuerySource = "Depreciacao"
    End Sub
#End Region	
End Class
