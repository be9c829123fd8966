' Binds the AditivoItensContrato table to an ADO recordset entity derived from SqlClientEntity. It
' gives typed and string accessors for its 18 columns, builders for equality conditions,
' aggregates and joins, and the text commands for insert, update and delete. Column data comes
' from the shared Parameters factory. CreateParameters fixes the column order of insert and
' update, while delete and load by key follow the five-column key order. The Where, Aggregate and
' Joins properties each create one helper per entity that writes into the entity's Query. AddNew,
' Insert and Alter validate the info object before any row changes, and Delete removes the key in
' the database first and then from the loaded rows.
#Region " Imports "


Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

''' <summary>
''' Base entity for the AditivoItensContrato table. It is MustInherit, so it is used through a
''' derived class. Column knowledge is spread over ColumnNames, MyFields, Parameters,
''' CreateParameters and the typed properties, and these lists must agree.
''' </summary>
Public MustInherit Class _AditivoItensContrato
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields per entity instance. Its slots start as Nothing. Every typed property passes
	''' its own slot to GetField along with the column name, so a property, its slot and its
	''' ColumnNames constant must all name the same column. Pairing a property with a neighbour's
	''' slot would read or write the wrong column with no error here.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource names the table used in every SQL text built here and in each where
		' registration.
		Me.QuerySource = "AditivoItensContrato"
	End Sub

	''' <summary>
	''' Only forwards to the base AddNew. The overload that takes an info object calls MyBase.AddNew
	''' directly, so code added to this override would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


#Region "Where Clause"
	''' <summary>
	''' Builds equality conditions on this table's columns. Each property registers its
	''' WhereParameter with the query on first read and returns that same object afterwards, so
	''' reading it again adds no second condition.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		''' <summary>
		''' Empresa_ItensAd is a SmallInt column and one of the five key columns. The first read
		''' both builds and registers the condition, so merely touching this property adds an
		''' equality test on the column to the query.
		''' </summary>
		Public ReadOnly Property Empresa_ItensAd() As WhereParameter 
			Get
				If _Empresa_ItensAd_W Is Nothing Then
					_Empresa_ItensAd_W = TearOff.Empresa_ItensAd
				End If
				Return _Empresa_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' Contrato_ItensAd is an Int key column and comes first in the key order used by
		''' LoadByPrimaryKey, GetDeleteCommand and both Delete overloads.
		''' </summary>
		Public ReadOnly Property Contrato_ItensAd() As WhereParameter 
			Get
				If _Contrato_ItensAd_W Is Nothing Then
					_Contrato_ItensAd_W = TearOff.Contrato_ItensAd
				End If
				Return _Contrato_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' NumAditivo_ItensAd is an Int key column. Its Parameters entry passes size 0, like the
		''' other integer, tinyint and bit columns.
		''' </summary>
		Public ReadOnly Property NumAditivo_ItensAd() As WhereParameter 
			Get
				If _NumAditivo_ItensAd_W Is Nothing Then
					_NumAditivo_ItensAd_W = TearOff.NumAditivo_ItensAd
				End If
				Return _NumAditivo_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' Serv_ItensAd is the only string in the key, a VarChar of size 10. It is also one of the
		''' three fields ValidaDadosNotNull rejects when Nothing.
		''' </summary>
		Public ReadOnly Property Serv_ItensAd() As WhereParameter 
			Get
				If _Serv_ItensAd_W Is Nothing Then
					_Serv_ItensAd_W = TearOff.Serv_ItensAd
				End If
				Return _Serv_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' Descr_ItensAd is a VarChar of size 255 outside the key. AddNew, Insert and Alter refuse
		''' an info whose Descr_ItensAd is Nothing, but an empty string passes.
		''' </summary>
		Public ReadOnly Property Descr_ItensAd() As WhereParameter 
			Get
				If _Descr_ItensAd_W Is Nothing Then
					_Descr_ItensAd_W = TearOff.Descr_ItensAd
				End If
				Return _Descr_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' Unid_ItensAd is a VarChar of size 5 outside the key, and the third field that
		''' ValidaDadosNotNull requires to be non-Nothing.
		''' </summary>
		Public ReadOnly Property Unid_ItensAd() As WhereParameter 
			Get
				If _Unid_ItensAd_W Is Nothing Then
					_Unid_ItensAd_W = TearOff.Unid_ItensAd
				End If
				Return _Unid_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' Qtde_ItensAd is the first of the six double columns. Their parameters are built from
		''' DataTypeEnum.adDouble with 18 and 6 instead of a SqlDbType and a size.
		''' </summary>
		Public ReadOnly Property Qtde_ItensAd() As WhereParameter 
			Get
				If _Qtde_ItensAd_W Is Nothing Then
					_Qtde_ItensAd_W = TearOff.Qtde_ItensAd
				End If
				Return _Qtde_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' Preco_ItensAd is a double column. It is compared with the same Equal operand as every
		''' other column in this clause, and no other operand is offered here.
		''' </summary>
		Public ReadOnly Property Preco_ItensAd() As WhereParameter 
			Get
				If _Preco_ItensAd_W Is Nothing Then
					_Preco_ItensAd_W = TearOff.Preco_ItensAd
				End If
				Return _Preco_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' Origem_ItensAd is a TinyInt column, read and written as Byte by its typed property.
		''' </summary>
		Public ReadOnly Property Origem_ItensAd() As WhereParameter 
			Get
				If _Origem_ItensAd_W Is Nothing Then
					_Origem_ItensAd_W = TearOff.Origem_ItensAd
				End If
				Return _Origem_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' TipoServMat_ItensAd is a Bit column, exposed as Boolean by its typed property and as
		''' text through s_TipoServMat_ItensAd.
		''' </summary>
		Public ReadOnly Property TipoServMat_ItensAd() As WhereParameter 
			Get
				If _TipoServMat_ItensAd_W Is Nothing Then
					_TipoServMat_ItensAd_W = TearOff.TipoServMat_ItensAd
				End If
				Return _TipoServMat_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' ValorContrato_ItensAd is a double column outside the key, with the same adDouble
		''' parameter shape as Qtde_ItensAd.
		''' </summary>
		Public ReadOnly Property ValorContrato_ItensAd() As WhereParameter 
			Get
				If _ValorContrato_ItensAd_W Is Nothing Then
					_ValorContrato_ItensAd_W = TearOff.ValorContrato_ItensAd
				End If
				Return _ValorContrato_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' ValorAditivo_ItensAd is a double column outside the key. It sits next to
		''' ValorContrato_ItensAd in every per-column list of this class.
		''' </summary>
		Public ReadOnly Property ValorAditivo_ItensAd() As WhereParameter 
			Get
				If _ValorAditivo_ItensAd_W Is Nothing Then
					_ValorAditivo_ItensAd_W = TearOff.ValorAditivo_ItensAd
				End If
				Return _ValorAditivo_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' Item_ItensAd is a SmallInt key column. In CreateParameters it sits among the value
		''' columns, not beside the other keys, so its insert position differs from its key
		''' position.
		''' </summary>
		Public ReadOnly Property Item_ItensAd() As WhereParameter 
			Get
				If _Item_ItensAd_W Is Nothing Then
					_Item_ItensAd_W = TearOff.Item_ItensAd
				End If
				Return _Item_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' ItemCont_ItensAd is a SmallInt column. It is one of the three columns AddNew and
		''' GetInfoData copy only when not null.
		''' </summary>
		Public ReadOnly Property ItemCont_ItensAd() As WhereParameter 
			Get
				If _ItemCont_ItensAd_W Is Nothing Then
					_ItemCont_ItensAd_W = TearOff.ItemCont_ItensAd
				End If
				Return _ItemCont_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' QtdeMedida_ItensAd is a double column. AddNew and GetInfoData copy it without a null
		''' check.
		''' </summary>
		Public ReadOnly Property QtdeMedida_ItensAd() As WhereParameter 
			Get
				If _QtdeMedida_ItensAd_W Is Nothing Then
					_QtdeMedida_ItensAd_W = TearOff.QtdeMedida_ItensAd
				End If
				Return _QtdeMedida_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' TotalMedido_ItensAd is a double column. Like QtdeMedida_ItensAd, it is copied without a
		''' null check.
		''' </summary>
		Public ReadOnly Property TotalMedido_ItensAd() As WhereParameter 
			Get
				If _TotalMedido_ItensAd_W Is Nothing Then
					_TotalMedido_ItensAd_W = TearOff.TotalMedido_ItensAd
				End If
				Return _TotalMedido_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' NumPla_ItensAd is an Int column, handled null-aware in AddNew and GetInfoData.
		''' </summary>
		Public ReadOnly Property NumPla_ItensAd() As WhereParameter 
			Get
				If _NumPla_ItensAd_W Is Nothing Then
					_NumPla_ItensAd_W = TearOff.NumPla_ItensAd
				End If
				Return _NumPla_ItensAd_W
			End Get
		End Property

		''' <summary>
		''' StatusItem_ItensAd is a TinyInt column, the last of the three null-aware copies in
		''' AddNew and GetInfoData.
		''' </summary>
		Public ReadOnly Property StatusItem_ItensAd() As WhereParameter 
			Get
				If _StatusItem_ItensAd_W Is Nothing Then
					_StatusItem_ItensAd_W = TearOff.StatusItem_ItensAd
				End If
				Return _StatusItem_ItensAd_W
			End Get
		End Property

    ''' <summary>
    ''' Cache fields for the properties above, one per column. Nothing means no condition is cached
    ''' yet for that column, and WhereClauseReset puts all 18 back into that state.
    ''' </summary>
    Private _Empresa_ItensAd_W As WhereParameter = Nothing
    Private _Contrato_ItensAd_W As WhereParameter = Nothing
    Private _NumAditivo_ItensAd_W As WhereParameter = Nothing
    Private _Serv_ItensAd_W As WhereParameter = Nothing
    Private _Descr_ItensAd_W As WhereParameter = Nothing
    Private _Unid_ItensAd_W As WhereParameter = Nothing
    Private _Qtde_ItensAd_W As WhereParameter = Nothing
    Private _Preco_ItensAd_W As WhereParameter = Nothing
    Private _Origem_ItensAd_W As WhereParameter = Nothing
    Private _TipoServMat_ItensAd_W As WhereParameter = Nothing
    Private _ValorContrato_ItensAd_W As WhereParameter = Nothing
    Private _ValorAditivo_ItensAd_W As WhereParameter = Nothing
    Private _Item_ItensAd_W As WhereParameter = Nothing
    Private _ItemCont_ItensAd_W As WhereParameter = Nothing
    Private _QtdeMedida_ItensAd_W As WhereParameter = Nothing
    Private _TotalMedido_ItensAd_W As WhereParameter = Nothing
    Private _NumPla_ItensAd_W As WhereParameter = Nothing
    Private _StatusItem_ItensAd_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves of the reset are needed. Clearing only the cached fields leaves the old
		''' conditions in the query. Flushing only the query leaves these properties handing back
		''' parameters that are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_ItensAd_W = Nothing
		_Contrato_ItensAd_W = Nothing
		_NumAditivo_ItensAd_W = Nothing
		_Serv_ItensAd_W = Nothing
		_Descr_ItensAd_W = Nothing
		_Unid_ItensAd_W = Nothing
		_Qtde_ItensAd_W = Nothing
		_Preco_ItensAd_W = Nothing
		_Origem_ItensAd_W = Nothing
		_TipoServMat_ItensAd_W = Nothing
		_ValorContrato_ItensAd_W = Nothing
		_ValorAditivo_ItensAd_W = Nothing
		_Item_ItensAd_W = Nothing
		_ItemCont_ItensAd_W = Nothing
		_QtdeMedida_ItensAd_W = Nothing
		_TotalMedido_ItensAd_W = Nothing
		_NumPla_ItensAd_W = Nothing
		_StatusItem_ItensAd_W = Nothing
			' The flush goes to the same Query that every TearOff read adds to. That Query is
			' reached through the entity stored by the constructor, so conditions added through
			' either path are in the list it is called on.
			Me._entity.Query.FlushWhereParameters ()

		End Sub
	
		''' <summary>
		''' The entity given here owns the Query that receives every condition. The Where property
		''' passes the owning entity itself, so conditions never reach another entity's query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
				
		''' <summary>
		''' Reading TearOff.X directly registers a new WhereParameter on every read. This is how two
		''' conditions on the same column are added.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' One tear-off per WhereClause, created on first use. It holds this clause, not
				' the entity, and reaches the entity through the clause's private field.
				If _tearOff is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOffWhereParameter class"
		<ComVisible(False)>Public Class TearOffWhereParameter

			''' <summary>
			''' VB lets a nested class read its container's private members. That is how the getters
			''' below can use _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_ItensAd() As WhereParameter
				Get
					' The operand is always Equal here. The parameter is registered under
					' QuerySource in this entity's query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ItensAd, Parameters.Empresa_ItensAd, WhereParameter.Operand.Equal)
					' QuerySource is read at each registration. Every condition is therefore added
					' under the table name the entity holds at that moment, which the constructor
					' set.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_ItensAd() As WhereParameter
				Get
					' Each getter reads Parameters again, and that class calls CriaADODBAParameter
					' on every read. No Parameter object is reused between two conditions built
					' here.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_ItensAd, Parameters.Contrato_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAditivo_ItensAd() As WhereParameter
				Get
					' Like its siblings, this getter keeps no state of its own. Only the
					' WhereClause property of the same name caches, so calling
					' TearOff.NumAditivo_ItensAd three times registers three conditions.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAditivo_ItensAd, Parameters.NumAditivo_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_ItensAd, Parameters.Serv_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_ItensAd, Parameters.Descr_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_ItensAd, Parameters.Unid_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_ItensAd, Parameters.Qtde_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_ItensAd, Parameters.Preco_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_ItensAd, Parameters.Origem_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoServMat_ItensAd() As WhereParameter
				Get
					' TipoServMat_ItensAd binds a Bit parameter, so this equality condition is on
					' a Boolean column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoServMat_ItensAd, Parameters.TipoServMat_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorContrato_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorContrato_ItensAd, Parameters.ValorContrato_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAditivo_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorAditivo_ItensAd, Parameters.ValorAditivo_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_ItensAd, Parameters.Item_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemCont_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemCont_ItensAd, Parameters.ItemCont_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeMedida_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeMedida_ItensAd, Parameters.QtdeMedida_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalMedido_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TotalMedido_ItensAd, Parameters.TotalMedido_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPla_ItensAd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPla_ItensAd, Parameters.NumPla_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusItem_ItensAd() As WhereParameter
				Get
					' Adding a column to this table needs a getter here, plus a cached property, a
					' field and a reset line in WhereClause. The same three pieces are needed
					' again in the aggregate and join classes.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusItem_ItensAd, Parameters.StatusItem_ItensAd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and never replaced. A tear-off always writes to the
			''' query of the entity its WhereClause was built with.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Nothing until the TearOff property first runs. After that, one instance serves all later
		''' reads.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' Typed as BusinessEntity. Only its Query and QuerySource members are used in this class.
		''' </summary>
		Private _entity As BusinessEntity

    End Class	

	''' <summary>
	''' One WhereClause per entity, created on first use. It keeps the entity so its conditions land
	''' in this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Created lazily with Me. The clause, its cached conditions and its tear-off therefore
			' belong to this entity alone, and every later read returns the same clause.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
#End Region

#Region "Aggregate Clause"

	''' <summary>
	''' Same caching rule as WhereClause: a property registers one AggregateParameter on first read
	''' and returns it on later reads.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

	''' <summary>
	''' Empresa_ItensAd aggregate on a SmallInt column. It is kept in its own cache, separate from
	''' the where property of the same name, so reading both adds one condition and one aggregate.
	''' </summary>
	Public ReadOnly Property Empresa_ItensAd() As AggregateParameter 
		Get
			If _Empresa_ItensAd_W Is Nothing Then
				_Empresa_ItensAd_W = TearOff.Empresa_ItensAd
			End If
			Return _Empresa_ItensAd_W
		End Get
	End Property

	''' <summary>
	''' Contrato_ItensAd aggregate. A second aggregate on this column needs
	''' TearOff.Contrato_ItensAd, because this property returns the first one again.
	''' </summary>
	Public ReadOnly Property Contrato_ItensAd() As AggregateParameter 
		Get
			If _Contrato_ItensAd_W Is Nothing Then
				_Contrato_ItensAd_W = TearOff.Contrato_ItensAd
			End If
			Return _Contrato_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property NumAditivo_ItensAd() As AggregateParameter 
		Get
			If _NumAditivo_ItensAd_W Is Nothing Then
				_NumAditivo_ItensAd_W = TearOff.NumAditivo_ItensAd
			End If
			Return _NumAditivo_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property Serv_ItensAd() As AggregateParameter 
		Get
			If _Serv_ItensAd_W Is Nothing Then
				_Serv_ItensAd_W = TearOff.Serv_ItensAd
			End If
			Return _Serv_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property Descr_ItensAd() As AggregateParameter 
		Get
			If _Descr_ItensAd_W Is Nothing Then
				_Descr_ItensAd_W = TearOff.Descr_ItensAd
			End If
			Return _Descr_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property Unid_ItensAd() As AggregateParameter 
		Get
			If _Unid_ItensAd_W Is Nothing Then
				_Unid_ItensAd_W = TearOff.Unid_ItensAd
			End If
			Return _Unid_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property Qtde_ItensAd() As AggregateParameter 
		Get
			If _Qtde_ItensAd_W Is Nothing Then
				_Qtde_ItensAd_W = TearOff.Qtde_ItensAd
			End If
			Return _Qtde_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property Preco_ItensAd() As AggregateParameter 
		Get
			If _Preco_ItensAd_W Is Nothing Then
				_Preco_ItensAd_W = TearOff.Preco_ItensAd
			End If
			Return _Preco_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property Origem_ItensAd() As AggregateParameter 
		Get
			If _Origem_ItensAd_W Is Nothing Then
				_Origem_ItensAd_W = TearOff.Origem_ItensAd
			End If
			Return _Origem_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property TipoServMat_ItensAd() As AggregateParameter 
		Get
			If _TipoServMat_ItensAd_W Is Nothing Then
				_TipoServMat_ItensAd_W = TearOff.TipoServMat_ItensAd
			End If
			Return _TipoServMat_ItensAd_W
		End Get
	End Property

	''' <summary>
	''' ValorContrato_ItensAd aggregate. It is built from the adDouble parameter, like the other
	''' value columns.
	''' </summary>
	Public ReadOnly Property ValorContrato_ItensAd() As AggregateParameter 
		Get
			If _ValorContrato_ItensAd_W Is Nothing Then
				_ValorContrato_ItensAd_W = TearOff.ValorContrato_ItensAd
			End If
			Return _ValorContrato_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property ValorAditivo_ItensAd() As AggregateParameter 
		Get
			If _ValorAditivo_ItensAd_W Is Nothing Then
				_ValorAditivo_ItensAd_W = TearOff.ValorAditivo_ItensAd
			End If
			Return _ValorAditivo_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property Item_ItensAd() As AggregateParameter 
		Get
			If _Item_ItensAd_W Is Nothing Then
				_Item_ItensAd_W = TearOff.Item_ItensAd
			End If
			Return _Item_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property ItemCont_ItensAd() As AggregateParameter 
		Get
			If _ItemCont_ItensAd_W Is Nothing Then
				_ItemCont_ItensAd_W = TearOff.ItemCont_ItensAd
			End If
			Return _ItemCont_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property QtdeMedida_ItensAd() As AggregateParameter 
		Get
			If _QtdeMedida_ItensAd_W Is Nothing Then
				_QtdeMedida_ItensAd_W = TearOff.QtdeMedida_ItensAd
			End If
			Return _QtdeMedida_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property TotalMedido_ItensAd() As AggregateParameter 
		Get
			If _TotalMedido_ItensAd_W Is Nothing Then
				_TotalMedido_ItensAd_W = TearOff.TotalMedido_ItensAd
			End If
			Return _TotalMedido_ItensAd_W
		End Get
	End Property

	Public ReadOnly Property NumPla_ItensAd() As AggregateParameter 
		Get
			If _NumPla_ItensAd_W Is Nothing Then
				_NumPla_ItensAd_W = TearOff.NumPla_ItensAd
			End If
			Return _NumPla_ItensAd_W
		End Get
	End Property

	''' <summary>
	''' StatusItem_ItensAd aggregate on a TinyInt column. Its cache field is cleared, with the 17
	''' others, by AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property StatusItem_ItensAd() As AggregateParameter 
		Get
			If _StatusItem_ItensAd_W Is Nothing Then
				_StatusItem_ItensAd_W = TearOff.StatusItem_ItensAd
			End If
			Return _StatusItem_ItensAd_W
		End Get
	End Property

    ''' <summary>
    ''' One cache field per column, Nothing until the matching property is read or after
    ''' AggregateClauseReset.
    ''' </summary>
    Private _Empresa_ItensAd_W As AggregateParameter = Nothing
    Private _Contrato_ItensAd_W As AggregateParameter = Nothing
    Private _NumAditivo_ItensAd_W As AggregateParameter = Nothing
    Private _Serv_ItensAd_W As AggregateParameter = Nothing
    Private _Descr_ItensAd_W As AggregateParameter = Nothing
    Private _Unid_ItensAd_W As AggregateParameter = Nothing
    Private _Qtde_ItensAd_W As AggregateParameter = Nothing
    Private _Preco_ItensAd_W As AggregateParameter = Nothing
    Private _Origem_ItensAd_W As AggregateParameter = Nothing
    Private _TipoServMat_ItensAd_W As AggregateParameter = Nothing
    Private _ValorContrato_ItensAd_W As AggregateParameter = Nothing
    Private _ValorAditivo_ItensAd_W As AggregateParameter = Nothing
    Private _Item_ItensAd_W As AggregateParameter = Nothing
    Private _ItemCont_ItensAd_W As AggregateParameter = Nothing
    Private _QtdeMedida_ItensAd_W As AggregateParameter = Nothing
    Private _TotalMedido_ItensAd_W As AggregateParameter = Nothing
    Private _NumPla_ItensAd_W As AggregateParameter = Nothing
    Private _StatusItem_ItensAd_W As AggregateParameter = Nothing

		''' <summary>
		''' As with WhereClauseReset, the cached fields and the query's aggregate list must be
		''' cleared together, or the two disagree.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_ItensAd_W = Nothing
		_Contrato_ItensAd_W = Nothing
		_NumAditivo_ItensAd_W = Nothing
		_Serv_ItensAd_W = Nothing
		_Descr_ItensAd_W = Nothing
		_Unid_ItensAd_W = Nothing
		_Qtde_ItensAd_W = Nothing
		_Preco_ItensAd_W = Nothing
		_Origem_ItensAd_W = Nothing
		_TipoServMat_ItensAd_W = Nothing
		_ValorContrato_ItensAd_W = Nothing
		_ValorAditivo_ItensAd_W = Nothing
		_Item_ItensAd_W = Nothing
		_ItemCont_ItensAd_W = Nothing
		_QtdeMedida_ItensAd_W = Nothing
		_TotalMedido_ItensAd_W = Nothing
		_NumPla_ItensAd_W = Nothing
		_StatusItem_ItensAd_W = Nothing
			' FlushAggregateParameters is called on the same Query that AddAggregateParameter
			' fills, through the entity stored by the constructor.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The Aggregate property passes the owning entity, so every aggregate lands in that
		''' entity's Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' TearOff.X adds a new AggregateParameter on every read, for several aggregates over one
		''' column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created once per AggregateClause and kept in _tearOff. Repeated reads of TearOff
				' return this one instance.
				If _tearOff is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameterTearOff's"
		<ComVisible(False)>Public Class TearOffAggregateParameter

			''' <summary>
			''' The clause is kept so the getters can reach its private _entity field.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_ItensAd() As AggregateParameter
				Get
					' Unlike the where tear-off, no operand and no QuerySource are passed.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ItensAd, Parameters.Empresa_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_ItensAd() As AggregateParameter
				Get
					' Each aggregate is built from its own Parameters read. Two aggregates on one
					' column therefore do not share a Parameter object.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_ItensAd, Parameters.Contrato_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAditivo_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAditivo_ItensAd, Parameters.NumAditivo_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_ItensAd, Parameters.Serv_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_ItensAd, Parameters.Descr_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_ItensAd, Parameters.Unid_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_ItensAd, Parameters.Qtde_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_ItensAd, Parameters.Preco_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_ItensAd, Parameters.Origem_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoServMat_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoServMat_ItensAd, Parameters.TipoServMat_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorContrato_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorContrato_ItensAd, Parameters.ValorContrato_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAditivo_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorAditivo_ItensAd, Parameters.ValorAditivo_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_ItensAd, Parameters.Item_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemCont_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemCont_ItensAd, Parameters.ItemCont_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeMedida_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeMedida_ItensAd, Parameters.QtdeMedida_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalMedido_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TotalMedido_ItensAd, Parameters.TotalMedido_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPla_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPla_ItensAd, Parameters.NumPla_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusItem_ItensAd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusItem_ItensAd, Parameters.StatusItem_ItensAd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set by the constructor only. Every getter above uses it to reach the entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

			''' <summary>
			''' Nothing until TearOff is first read.
			''' </summary>
			Private _tearOff As TearOffAggregateParameter = Nothing
			''' <summary>
			''' The entity whose Query receives every aggregate. It is set once by the constructor.
			''' </summary>
			Private _entity As BusinessEntity


    End Class	

	''' <summary>
	''' One AggregateClause per entity, created on first use.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Lazy creation ties one AggregateClause, with its cache and its tear-off, to this
			' entity for its lifetime.
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
		
#End Region	

	Protected Overrides Function GetInsertCommand() As Command
		' A new ADODB command on every call, so its Parameters collection starts empty and
		' CreateParameters fills it from scratch. No parameter from an earlier insert carries
		' over.
		Dim cmd As Command = New CommandClass()
		' sp1 gathers the bracketed column names and sp2 the matching markers. Both grow in the
		' same loop pass.
		Dim sp1 As StringBuilder = new StringBuilder()
		Dim sp2 As StringBuilder = new StringBuilder()

		' adCmdText makes ADO treat CommandText as SQL text, not as a procedure or table name.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Every column, key columns included, goes into the insert, in CreateParameters order.
		Me.CreateParameters(cmd)

		Dim p As Parameter

		' The loop visits parameters in the order CreateParameters appended them. That order fixes
		' the column order of the statement, starting with Empresa_ItensAd and ending with
		' StatusItem_ItensAd.
		For Each p In cmd.Parameters

			' Column i and placeholder i are written in the same pass, so the two lists always
			' pair up. ADO binds "?" markers by position, not by name. For example,
			' "@Empresa_ItensAd" adds "[Empresa_ItensAd]," to the column list and "?," to the
			' value list.
			sp1.Append( "[" + p.Name.Replace("@", "") + "]," )
			sp2.Append( "?," )

		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
		' appends 18 parameters, so neither builder is empty here. With two parameters the text
		' would read INSERT INTO [AditivoItensContrato] ([Empresa_ItensAd],[Contrato_ItensAd])
		' VALUES (?,?).
		cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, _
        sp1.ToString( 0, sp1.Length - 1 ), _
        sp2.ToString( 0, sp2.Length - 1 ) )
        	
		' The command is returned without being executed.
		Return cmd
	End Function	
	
	Protected Overrides Function GetUpdateCommand() As Command
		' A fresh command on each call, as in GetInsertCommand.
		Dim cmd As Command = New CommandClass()

		' Text command, so ADO sends the GetSQLUpdate result as SQL.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends all 18 parameters, key columns included, in the same order as the insert.
		Me.CreateParameters(cmd)

        ' GetSQLUpdate builds its text from this same collection, so update binding also follows
        ' CreateParameters order.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command 
		Dim sp As StringBuilder = new StringBuilder()
		
		' A fresh command. Unlike insert and update, it receives only the key parameters.
		Dim cmd As Command = New CommandClass()
		' Text command, as for insert and update.
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Only the five key parameters are appended here, in the order of GetPrimaryKeyFields.
		' Keep the two lists in the same order.
		cmd.Parameters.Append(Parameters.Contrato_ItensAd)
		' Empresa follows Contrato here, in key order. In CreateParameters Empresa comes first, so
		' the two commands bind their parameters in different orders.
		cmd.Parameters.Append(Parameters.Empresa_ItensAd)
		cmd.Parameters.Append(Parameters.Item_ItensAd)
		cmd.Parameters.Append(Parameters.NumAditivo_ItensAd)
		cmd.Parameters.Append(Parameters.Serv_ItensAd)

        ' The text from CriaDeclaracaoParametros comes first. The DELETE is appended to it below,
        ' and both run as one command text.
        cmd.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd

			' With the QuerySource set by the constructor, the appended text begins DELETE FROM
			' [AditivoItensContrato] WHERE, followed by the text GetWherePrimaryKey returns.
			.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		End With
		
		' Returned without being executed.
		Return cmd
	End Function

	''' <summary>
	''' This order drives both the insert column list and the update command. A new column needs a
	''' parameter here, plus a ColumnNames constant, a MyFields slot, a Parameters entry and a typed
	''' property.
	''' </summary>
	private Sub CreateParameters(ByVal cmd As Command)
		
		' Empresa comes first here but second in the key order. Insert and update follow this
		' list, while delete and load by key follow GetPrimaryKeyFields.
		cmd.Parameters.Append(Parameters.Empresa_ItensAd)
		cmd.Parameters.Append(Parameters.Contrato_ItensAd)
		cmd.Parameters.Append(Parameters.NumAditivo_ItensAd)
		cmd.Parameters.Append(Parameters.Serv_ItensAd)
		cmd.Parameters.Append(Parameters.Descr_ItensAd)
		cmd.Parameters.Append(Parameters.Unid_ItensAd)
		cmd.Parameters.Append(Parameters.Qtde_ItensAd)
		cmd.Parameters.Append(Parameters.Preco_ItensAd)
		cmd.Parameters.Append(Parameters.Origem_ItensAd)
		cmd.Parameters.Append(Parameters.TipoServMat_ItensAd)
		cmd.Parameters.Append(Parameters.ValorContrato_ItensAd)
		cmd.Parameters.Append(Parameters.ValorAditivo_ItensAd)
		' Item_ItensAd, a key column, sits among the value columns here. The insert column list
		' keeps that position.
		cmd.Parameters.Append(Parameters.Item_ItensAd)
		cmd.Parameters.Append(Parameters.ItemCont_ItensAd)
		cmd.Parameters.Append(Parameters.QtdeMedida_ItensAd)
		cmd.Parameters.Append(Parameters.TotalMedido_ItensAd)
		cmd.Parameters.Append(Parameters.NumPla_ItensAd)
		cmd.Parameters.Append(Parameters.StatusItem_ItensAd)
	End Sub

	''' <summary>
	''' The key is composite, with five columns. LoadByPrimaryKey, both Delete overloads and
	''' ValidaDELETE take the key in this same order: Contrato, Empresa, Item, NumAditivo, Serv.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' These literals must equal the ColumnNames constants. They are written out instead of
		' referring to them, so renaming a constant leaves this list unchanged.
		Return New String() {"Contrato_ItensAd", "Empresa_ItensAd", "Item_ItensAd", "NumAditivo_ItensAd", "Serv_ItensAd"}
	End Function

	''' <summary>
	''' Loads every row of the table, with no filter.
	''' </summary>
	Public Function LoadAll() As Boolean
		' No WHERE clause and no parameters. The table name is not bracketed here, unlike in the
		' other SQL texts of this class.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function
	
	''' <summary>
	''' Positions the cursor by zero-based index, counting from the first row. Index 0 or below
	''' stays on the first row. Index 2 of 5 rows makes two moves and lands on the third row. Index
	''' 5 or more makes RowCount - 1 moves, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

        ' This check comes before the lower bound. On an empty set every index takes this branch,
        ' and the cursor is only rewound.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 1 the range 0 To -1 is empty, so the cursor stays on the only row.
            ' With RowCount 0 the range is 0 To -2, which is empty too.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

        ElseIf Index <= 0 Then
            Me.Rewind()

		Else
			Me.Rewind()
			' Index 1 gives the range 0 To 0, one move onto the second row. Index 3 of 10 rows
			' gives 0 To 2, three moves onto the fourth row.
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Key types are Int32, Int16, Int16, Int32 and String, in key order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Contrato_ItensAd As Int32, ByVal Empresa_ItensAd As Int16, ByVal Item_ItensAd As Int16, ByVal NumAditivo_ItensAd As Int32, ByVal Serv_ItensAd As String) As Boolean
		' Pairs each key Parameter with its value. This one dictionary feeds both the parameter
		' text and LoadFromSql, so the two always see the same keys in the same order.
		Dim parms As ListDictionary = New ListDictionary()
		' Starts empty and receives the key condition only after the SELECT text has been built.
		Dim strWherePrimaryKey As String = ""

		' Contrato is added first, matching GetPrimaryKeyFields. Each key is a new Parameter
		' object from Parameters.
		parms.Add(Parameters.Contrato_ItensAd, Contrato_ItensAd)
		parms.Add(Parameters.Empresa_ItensAd, Empresa_ItensAd)
		parms.Add(Parameters.Item_ItensAd, Item_ItensAd)
		parms.Add(Parameters.NumAditivo_ItensAd, NumAditivo_ItensAd)
		' With Contrato 10, Empresa 1, Item 3, NumAditivo 2 and Serv "A", the dictionary holds
		' five pairs in that order, and the parameter text is built from them in that order.
		parms.Add(Parameters.Serv_ItensAd, Serv_ItensAd)

		' ListDictionary keeps insertion order, so the parameter text follows the order the keys
		' were added: Contrato, Empresa, Item, NumAditivo, Serv. This matches GetPrimaryKeyFields.
		Dim SQLparms As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' The where text is still empty at this point. The real key condition is appended in the
		' LoadFromSql call below. Assigning it above this line would put the condition in the text
		' twice.
		SQLparms += "SELECT * FROM [" + Me.QuerySource + "] WHERE " +  strWherePrimaryKey
		strWherePrimaryKey = Me.GetWherePrimaryKey

		Dim CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText


		' The text from CriaDeclaracaoParametros comes first and the SELECT follows, and both go
		' to LoadFromSql as one adCmdText command. Its result is returned as it stands.
		Return MyBase.LoadFromSql(SQLparms + strWherePrimaryKey, parms, CommandType)
	End Function
		
#Region "ColumnNamesCOM Typed Object - Classe utilizada para interoperar com o VB6 quando usamos a LIB VB.NET via COM+"
	
	''' <summary>
	''' Cached wrapper for ColumnNamesCOM, Nothing until the first call.
	''' </summary>
	Private bd As AditivoItensContratoColumnNames = Nothing
    ''' <summary>
    ''' One instance per entity, created on first call. ColumnNames is ComVisible(False), so COM
    ''' callers read the names through this class instead.
    ''' </summary>
    Public Function ColumnNamesCOM() As _AditivoItensContrato.AditivoItensContratoColumnNames
		If bd Is Nothing Then
			bd = New _AditivoItensContrato.AditivoItensContratoColumnNames()
		End If
		Return bd
	End Function	
		
	''' <summary>
	''' Exposed through ComClass. Each property returns the matching ColumnNames constant, so both
	''' classes always give the same names.
	''' </summary>
	<ComClass()> _
	Public Class AditivoItensContratoColumnNames

		''' <summary>
		''' Each property carries its column's name, so a COM caller uses the same identifier as
		''' ColumnNames. The values are Const strings, so no instance state is read.
		''' </summary>
		Public ReadOnly Property Empresa_ItensAd () As String
			Get
				Return ColumnNames.Empresa_ItensAd
			End Get
		End Property

		Public ReadOnly Property Contrato_ItensAd () As String
			Get
				Return ColumnNames.Contrato_ItensAd
			End Get
		End Property

		Public ReadOnly Property NumAditivo_ItensAd () As String
			Get
				Return ColumnNames.NumAditivo_ItensAd
			End Get
		End Property

		Public ReadOnly Property Serv_ItensAd () As String
			Get
				Return ColumnNames.Serv_ItensAd
			End Get
		End Property

		Public ReadOnly Property Descr_ItensAd () As String
			Get
				Return ColumnNames.Descr_ItensAd
			End Get
		End Property

		Public ReadOnly Property Unid_ItensAd () As String
			Get
				Return ColumnNames.Unid_ItensAd
			End Get
		End Property

		Public ReadOnly Property Qtde_ItensAd () As String
			Get
				Return ColumnNames.Qtde_ItensAd
			End Get
		End Property

		Public ReadOnly Property Preco_ItensAd () As String
			Get
				Return ColumnNames.Preco_ItensAd
			End Get
		End Property

		Public ReadOnly Property Origem_ItensAd () As String
			Get
				Return ColumnNames.Origem_ItensAd
			End Get
		End Property

		Public ReadOnly Property TipoServMat_ItensAd () As String
			Get
				Return ColumnNames.TipoServMat_ItensAd
			End Get
		End Property

		Public ReadOnly Property ValorContrato_ItensAd () As String
			Get
				Return ColumnNames.ValorContrato_ItensAd
			End Get
		End Property

		Public ReadOnly Property ValorAditivo_ItensAd () As String
			Get
				Return ColumnNames.ValorAditivo_ItensAd
			End Get
		End Property

		Public ReadOnly Property Item_ItensAd () As String
			Get
				Return ColumnNames.Item_ItensAd
			End Get
		End Property

		Public ReadOnly Property ItemCont_ItensAd () As String
			Get
				Return ColumnNames.ItemCont_ItensAd
			End Get
		End Property

		Public ReadOnly Property QtdeMedida_ItensAd () As String
			Get
				Return ColumnNames.QtdeMedida_ItensAd
			End Get
		End Property

		Public ReadOnly Property TotalMedido_ItensAd () As String
			Get
				Return ColumnNames.TotalMedido_ItensAd
			End Get
		End Property

		Public ReadOnly Property NumPla_ItensAd () As String
			Get
				Return ColumnNames.NumPla_ItensAd
			End Get
		End Property

		Public ReadOnly Property StatusItem_ItensAd () As String
			Get
				Return ColumnNames.StatusItem_ItensAd
			End Get
		End Property

	End Class	
#End Region	

	''' <summary>
	''' GetField takes this column's MyFields slot together with the column name.
	''' </summary>
	Public Overridable Property Empresa_ItensAd As Int16
		Get
			' Int16 pairs with the SmallInt parameter. GetShort and SetShort are the matching base
			' accessors.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ItensAd, ColumnNames.Empresa_ItensAd))
		End Get
		Set(ByVal Value As Int16)
			' The setter locates the field through the same slot and name as the getter, so both
			' address one column.
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ItensAd, ColumnNames.Empresa_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property Contrato_ItensAd As Int32
		Get
			' Int32 pairs with the Int parameter, read through GetInteger and written through
			' SetInteger.
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_ItensAd, ColumnNames.Contrato_ItensAd))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_ItensAd, ColumnNames.Contrato_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property NumAditivo_ItensAd As Int32
		Get
			' NumAditivo_ItensAd is Int32 like Contrato_ItensAd. The key argument types of
			' LoadByPrimaryKey and Delete match these property types.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumAditivo_ItensAd, ColumnNames.NumAditivo_ItensAd))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumAditivo_ItensAd, ColumnNames.NumAditivo_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property Serv_ItensAd As String
		Get
			' String pairs with the VarChar(10) key parameter.
			Return MyBase.GetString(MyBase.GetField(fields.Serv_ItensAd, ColumnNames.Serv_ItensAd))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Serv_ItensAd, ColumnNames.Serv_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property Descr_ItensAd As String
		Get
			' String paired with the VarChar(255) parameter.
			Return MyBase.GetString(MyBase.GetField(fields.Descr_ItensAd, ColumnNames.Descr_ItensAd))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_ItensAd, ColumnNames.Descr_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property Unid_ItensAd As String
		Get
			' String paired with the VarChar(5) parameter.
			Return MyBase.GetString(MyBase.GetField(fields.Unid_ItensAd, ColumnNames.Unid_ItensAd))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Unid_ItensAd, ColumnNames.Unid_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property Qtde_ItensAd As Double
		Get
			' Double pairs with the adDouble parameter. All six double columns use GetDouble and
			' SetDouble.
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_ItensAd, ColumnNames.Qtde_ItensAd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_ItensAd, ColumnNames.Qtde_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property Preco_ItensAd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_ItensAd, ColumnNames.Preco_ItensAd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_ItensAd, ColumnNames.Preco_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property Origem_ItensAd As Byte
		Get
			' Byte pairs with the TinyInt parameter, through GetByte and SetByte.
			Return MyBase.GetByte(MyBase.GetField(fields.Origem_ItensAd, ColumnNames.Origem_ItensAd))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Origem_ItensAd, ColumnNames.Origem_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property TipoServMat_ItensAd As Boolean
		Get
			' Boolean pairs with the Bit parameter, through GetBoolean and SetBoolean.
			Return MyBase.GetBoolean(MyBase.GetField(fields.TipoServMat_ItensAd, ColumnNames.TipoServMat_ItensAd))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TipoServMat_ItensAd, ColumnNames.TipoServMat_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property ValorContrato_ItensAd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorContrato_ItensAd, ColumnNames.ValorContrato_ItensAd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorContrato_ItensAd, ColumnNames.ValorContrato_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property ValorAditivo_ItensAd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorAditivo_ItensAd, ColumnNames.ValorAditivo_ItensAd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorAditivo_ItensAd, ColumnNames.ValorAditivo_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property Item_ItensAd As Int16
		Get
			' Item_ItensAd is Int16 like Empresa_ItensAd. Both are SmallInt key columns.
			Return MyBase.GetShort(MyBase.GetField(fields.Item_ItensAd, ColumnNames.Item_ItensAd))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Item_ItensAd, ColumnNames.Item_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property ItemCont_ItensAd As Int16
		Get
			' No null check here. AddNew and GetInfoData test IsColumnNull before they use this
			' property.
			Return MyBase.GetShort(MyBase.GetField(fields.ItemCont_ItensAd, ColumnNames.ItemCont_ItensAd))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.ItemCont_ItensAd, ColumnNames.ItemCont_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property QtdeMedida_ItensAd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeMedida_ItensAd, ColumnNames.QtdeMedida_ItensAd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeMedida_ItensAd, ColumnNames.QtdeMedida_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property TotalMedido_ItensAd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.TotalMedido_ItensAd, ColumnNames.TotalMedido_ItensAd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.TotalMedido_ItensAd, ColumnNames.TotalMedido_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property NumPla_ItensAd As Int32
		Get
			' NumPla_ItensAd is Int32. As with ItemCont_ItensAd, the null handling is left to the
			' callers.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPla_ItensAd, ColumnNames.NumPla_ItensAd))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumPla_ItensAd, ColumnNames.NumPla_ItensAd), Value)
		End Set
	End Property

	Public Overridable Property StatusItem_ItensAd As Byte
		Get
			' StatusItem_ItensAd is Byte for a TinyInt column. Callers in this class test
			' IsColumnNull before reading it.
			Return MyBase.GetByte(MyBase.GetField(fields.StatusItem_ItensAd, ColumnNames.StatusItem_ItensAd))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.StatusItem_ItensAd, ColumnNames.StatusItem_ItensAd), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the column. A null column reads as String.Empty, and writing String.Empty
	''' sets the column null, so "" and null map onto each other. Any other text is parsed by
	''' SetShortAsString and stored through the typed setter.
	''' </summary>
	Public Overridable Property s_Empresa_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_ItensAd) Then
				Return String.Empty
			Else
				' A non-null value becomes text through GetShortAsString. The null test above runs
				' first, so this call never receives a null column.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ItensAd, ColumnNames.Empresa_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			' Only the exact empty string means null. "0" or a blank goes through parsing.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_ItensAd)
			Else
				' Assigns through the Overridable typed property, so a derived override of
				' Empresa_ItensAd also runs on this path.
				Empresa_ItensAd = MyBase.SetShortAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_Contrato_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_ItensAd) Then
				Return String.Empty
			Else
				' GetIntegerAsString formats the Int32 value. A null column never reaches it.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_ItensAd, ColumnNames.Contrato_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_ItensAd)
			Else
				' SetIntegerAsString parses the text, and the result goes through the typed
				' Contrato_ItensAd setter.
				Contrato_ItensAd = MyBase.SetIntegerAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_NumAditivo_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAditivo_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAditivo_ItensAd, ColumnNames.NumAditivo_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumAditivo_ItensAd)
			Else
				' Same parse-then-assign path as Contrato, through SetIntegerAsString.
				NumAditivo_ItensAd = MyBase.SetIntegerAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_Serv_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.Serv_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_ItensAd, ColumnNames.Serv_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				' For this key column, writing an empty string nulls the key itself instead of
				' storing a zero-length value.
				Me.SetColumnNull(ColumnNames.Serv_ItensAd)
			Else
				' Any non-empty text goes through SetStringAsString and then the typed setter.
				Serv_ItensAd = MyBase.SetStringAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_Descr_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.Descr_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_ItensAd, ColumnNames.Descr_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				' An empty description is stored as a null column, not as a zero-length string.
				Me.SetColumnNull(ColumnNames.Descr_ItensAd)
			Else
				Descr_ItensAd = MyBase.SetStringAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_Unid_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.Unid_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Unid_ItensAd, ColumnNames.Unid_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				' Same empty-to-null rule for the unit text.
				Me.SetColumnNull(ColumnNames.Unid_ItensAd)
			Else
				Unid_ItensAd = MyBase.SetStringAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_Qtde_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.Qtde_ItensAd) Then
				Return String.Empty
			Else
				' GetDoubleAsString turns the double into text. Its exact format is set by the
				' base class.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_ItensAd, ColumnNames.Qtde_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Qtde_ItensAd)
			Else
				' SetDoubleAsString parses the text before the typed Qtde_ItensAd setter stores
				' it.
				Qtde_ItensAd = MyBase.SetDoubleAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_Preco_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.Preco_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_ItensAd, ColumnNames.Preco_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Preco_ItensAd)
			Else
				Preco_ItensAd = MyBase.SetDoubleAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_Origem_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.Origem_ItensAd) Then
				Return String.Empty
			Else
				' GetByteAsString renders the TinyInt column.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_ItensAd, ColumnNames.Origem_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Origem_ItensAd)
			Else
				Origem_ItensAd = MyBase.SetByteAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_TipoServMat_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoServMat_ItensAd) Then
				Return String.Empty
			Else
				' GetBooleanAsString renders the Bit column as text.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoServMat_ItensAd, ColumnNames.TipoServMat_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoServMat_ItensAd)
			Else
				' SetBooleanAsString parses the text into the Boolean the typed setter expects.
				TipoServMat_ItensAd = MyBase.SetBooleanAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_ValorContrato_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorContrato_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorContrato_ItensAd, ColumnNames.ValorContrato_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValorContrato_ItensAd)
			Else
				ValorContrato_ItensAd = MyBase.SetDoubleAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_ValorAditivo_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorAditivo_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorAditivo_ItensAd, ColumnNames.ValorAditivo_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValorAditivo_ItensAd)
			Else
				ValorAditivo_ItensAd = MyBase.SetDoubleAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_Item_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Item_ItensAd, ColumnNames.Item_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_ItensAd)
			Else
				' Parses through SetShortAsString, as for Empresa_ItensAd, the other SmallInt key.
				Item_ItensAd = MyBase.SetShortAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_ItemCont_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.ItemCont_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemCont_ItensAd, ColumnNames.ItemCont_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			' Writing an empty string nulls ItemCont_ItensAd, which is the state AddNew and
			' GetInfoData test for.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ItemCont_ItensAd)
			Else
				ItemCont_ItensAd = MyBase.SetShortAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_QtdeMedida_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.QtdeMedida_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeMedida_ItensAd, ColumnNames.QtdeMedida_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.QtdeMedida_ItensAd)
			Else
				QtdeMedida_ItensAd = MyBase.SetDoubleAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_TotalMedido_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.TotalMedido_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.TotalMedido_ItensAd, ColumnNames.TotalMedido_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TotalMedido_ItensAd)
			Else
				TotalMedido_ItensAd = MyBase.SetDoubleAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_NumPla_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPla_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPla_ItensAd, ColumnNames.NumPla_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			' Empty text nulls NumPla_ItensAd, and GetInfoData then leaves that field of the info
			' unassigned.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumPla_ItensAd)
			Else
				NumPla_ItensAd = MyBase.SetIntegerAsString(value)
	  		End If
		End Set
	End Property

	Public Overridable Property s_StatusItem_ItensAd As String
		Get
			If Me.IsColumnNull(ColumnNames.StatusItem_ItensAd) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusItem_ItensAd, ColumnNames.StatusItem_ItensAd))
			End If
		End Get
		Set(ByVal Value As String)
			' Empty text nulls StatusItem_ItensAd. Any other text is parsed by SetByteAsString.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.StatusItem_ItensAd)
			Else
				StatusItem_ItensAd = MyBase.SetByteAsString(value)
	  		End If
		End Set
	End Property


#Region "ColumnNames"
    
	''' <summary>
	''' These constants hold the database column names. Each must equal the name in the matching
	''' Parameters entry without its "@", because the insert column list is built from the parameter
	''' names.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
    
		''' <summary>
		''' Used as the column name in GetField, IsColumnNull, SetColumnNull and every where and
		''' aggregate parameter of this class.
		''' </summary>
		Public Const Empresa_ItensAd As String = "Empresa_ItensAd"
		Public Const Contrato_ItensAd As String = "Contrato_ItensAd"
		Public Const NumAditivo_ItensAd As String = "NumAditivo_ItensAd"
		''' <summary>
		''' Serv_ItensAd is the string key column. The join tear-off uses this same text as its
		''' condition key.
		''' </summary>
		Public Const Serv_ItensAd As String = "Serv_ItensAd"
		Public Const Descr_ItensAd As String = "Descr_ItensAd"
		Public Const Unid_ItensAd As String = "Unid_ItensAd"
		Public Const Qtde_ItensAd As String = "Qtde_ItensAd"
		Public Const Preco_ItensAd As String = "Preco_ItensAd"
		Public Const Origem_ItensAd As String = "Origem_ItensAd"
		Public Const TipoServMat_ItensAd As String = "TipoServMat_ItensAd"
		Public Const ValorContrato_ItensAd As String = "ValorContrato_ItensAd"
		Public Const ValorAditivo_ItensAd As String = "ValorAditivo_ItensAd"
		''' <summary>
		''' Item_ItensAd appears among the value columns here, matching its place in
		''' CreateParameters.
		''' </summary>
		Public Const Item_ItensAd As String = "Item_ItensAd"
		Public Const ItemCont_ItensAd As String = "ItemCont_ItensAd"
		Public Const QtdeMedida_ItensAd As String = "QtdeMedida_ItensAd"
		Public Const TotalMedido_ItensAd As String = "TotalMedido_ItensAd"
		Public Const NumPla_ItensAd As String = "NumPla_ItensAd"
		''' <summary>
		''' The eighteenth constant. Each per-column list in this class, from MyFields to
		''' Parameters, has 18 entries.
		''' </summary>
		Public Const StatusItem_ItensAd As String = "StatusItem_ItensAd"

	End Class	
#End Region	

#Region "MyFields"

	''' <summary>
	''' One ADODB Field slot per column, passed to GetField by the typed properties.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Backing slots, one per column. All are Nothing until something assigns them through the
		''' properties below.
		''' </summary>
		Private _Empresa_ItensAd As Field
		Private _Contrato_ItensAd As Field
		Private _NumAditivo_ItensAd As Field
		Private _Serv_ItensAd As Field
		Private _Descr_ItensAd As Field
		Private _Unid_ItensAd As Field
		Private _Qtde_ItensAd As Field
		Private _Preco_ItensAd As Field
		Private _Origem_ItensAd As Field
		Private _TipoServMat_ItensAd As Field
		Private _ValorContrato_ItensAd As Field
		Private _ValorAditivo_ItensAd As Field
		Private _Item_ItensAd As Field
		Private _ItemCont_ItensAd As Field
		Private _QtdeMedida_ItensAd As Field
		Private _TotalMedido_ItensAd As Field
		Private _NumPla_ItensAd As Field
		Private _StatusItem_ItensAd As Field

		''' <summary>
		''' Plain get and set with no logic. The typed entity properties read this slot and pass it
		''' to GetField.
		''' </summary>
		Public Property Empresa_ItensAd() As Field
			Get
				Return _Empresa_ItensAd
			End Get
			Set(ByVal Value As Field)
				_Empresa_ItensAd = Value
			End Set
		End Property

		Public Property Contrato_ItensAd() As Field
			Get
				Return _Contrato_ItensAd
			End Get
			Set(ByVal Value As Field)
				_Contrato_ItensAd = Value
			End Set
		End Property

		Public Property NumAditivo_ItensAd() As Field
			Get
				Return _NumAditivo_ItensAd
			End Get
			Set(ByVal Value As Field)
				_NumAditivo_ItensAd = Value
			End Set
		End Property

		Public Property Serv_ItensAd() As Field
			Get
				Return _Serv_ItensAd
			End Get
			Set(ByVal Value As Field)
				_Serv_ItensAd = Value
			End Set
		End Property

		Public Property Descr_ItensAd() As Field
			Get
				Return _Descr_ItensAd
			End Get
			Set(ByVal Value As Field)
				_Descr_ItensAd = Value
			End Set
		End Property

		Public Property Unid_ItensAd() As Field
			Get
				Return _Unid_ItensAd
			End Get
			Set(ByVal Value As Field)
				_Unid_ItensAd = Value
			End Set
		End Property

		Public Property Qtde_ItensAd() As Field
			Get
				Return _Qtde_ItensAd
			End Get
			Set(ByVal Value As Field)
				_Qtde_ItensAd = Value
			End Set
		End Property

		Public Property Preco_ItensAd() As Field
			Get
				Return _Preco_ItensAd
			End Get
			Set(ByVal Value As Field)
				_Preco_ItensAd = Value
			End Set
		End Property

		Public Property Origem_ItensAd() As Field
			Get
				Return _Origem_ItensAd
			End Get
			Set(ByVal Value As Field)
				_Origem_ItensAd = Value
			End Set
		End Property

		Public Property TipoServMat_ItensAd() As Field
			Get
				Return _TipoServMat_ItensAd
			End Get
			Set(ByVal Value As Field)
				_TipoServMat_ItensAd = Value
			End Set
		End Property

		Public Property ValorContrato_ItensAd() As Field
			Get
				Return _ValorContrato_ItensAd
			End Get
			Set(ByVal Value As Field)
				_ValorContrato_ItensAd = Value
			End Set
		End Property

		Public Property ValorAditivo_ItensAd() As Field
			Get
				Return _ValorAditivo_ItensAd
			End Get
			Set(ByVal Value As Field)
				_ValorAditivo_ItensAd = Value
			End Set
		End Property

		Public Property Item_ItensAd() As Field
			Get
				Return _Item_ItensAd
			End Get
			Set(ByVal Value As Field)
				_Item_ItensAd = Value
			End Set
		End Property

		Public Property ItemCont_ItensAd() As Field
			Get
				Return _ItemCont_ItensAd
			End Get
			Set(ByVal Value As Field)
				_ItemCont_ItensAd = Value
			End Set
		End Property

		Public Property QtdeMedida_ItensAd() As Field
			Get
				Return _QtdeMedida_ItensAd
			End Get
			Set(ByVal Value As Field)
				_QtdeMedida_ItensAd = Value
			End Set
		End Property

		Public Property TotalMedido_ItensAd() As Field
			Get
				Return _TotalMedido_ItensAd
			End Get
			Set(ByVal Value As Field)
				_TotalMedido_ItensAd = Value
			End Set
		End Property

		Public Property NumPla_ItensAd() As Field
			Get
				Return _NumPla_ItensAd
			End Get
			Set(ByVal Value As Field)
				_NumPla_ItensAd = Value
			End Set
		End Property

		Public Property StatusItem_ItensAd() As Field
			Get
				Return _StatusItem_ItensAd
			End Get
			Set(ByVal Value As Field)
				' Last slot. Adding a column needs another field and property pair here.
				_StatusItem_ItensAd = Value
			End Set
		End Property

	End Class
#End Region

#Region "Where Clause"
    
    ''' <summary>
    ''' Backing field for the Where property, Nothing until its first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    
    ''' <summary>
    ''' Backing field for the Aggregate property, Nothing until its first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Single check point before AddNew, Insert and Alter. Throw with no argument rethrows the same
	''' exception with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objAditivoItensContratoInfo As AditivoItensContratoInfo)

		Try
            ' All current checks live in ValidaDadosNotNull. A check added in this try block would
            ' apply to AddNew, Insert and Alter alike.
            Me.ValidaDadosNotNull(objAditivoItensContratoInfo)
		Catch ex As System.Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Called by both Delete overloads, with the key in key order.
	''' </summary>
	Private Sub ValidaDELETE(			_
		ByVal Contrato_ItensAd As Int32, _
		ByVal Empresa_ItensAd As Int16, _
		ByVal Item_ItensAd As Int16, _
		ByVal NumAditivo_ItensAd As Int32, _
		ByVal Serv_ItensAd As String)

		Try
		Catch ex As System.Exception
			Throw
		End Try


	End Sub
	
	
   ''' <summary>
   ''' Checks only the three string fields, and only for Nothing; an empty string passes. All
   ''' missing names are collected first and thrown together.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objAditivoItensContratoInfo As AditivoItensContratoInfo)

		' Collects the names of the missing fields, each followed by a comma, so several failures
		' are reported in one exception.
		Dim strColunas As String = ""

		Try
		    ' Serv_ItensAd is a key column. A Nothing key string stops AddNew here, before any row
		    ' is searched or added.
		    If objAditivoItensContratoInfo.Serv_ItensAd Is Nothing Then
				strColunas += "Serv_ItensAd,"
		    End If
		    If objAditivoItensContratoInfo.Descr_ItensAd Is Nothing Then
				strColunas += "Descr_ItensAd,"
		    End If
		    If objAditivoItensContratoInfo.Unid_ItensAd Is Nothing Then
				strColunas += "Unid_ItensAd,"
		    End If
		
			' For example, Serv and Unid missing give "Serv_ItensAd,Unid_ItensAd," with the
			' trailing comma kept.
			If strColunas <> "" Then
				' The first argument is an empty string, and the collected names go in the second.
				Throw new ExceptionValoresInvalidos("", strColunas)
			End If
		Catch
			' The bare Catch rethrows the same exception, including the ExceptionValoresInvalidos
			' just thrown.
			Throw
		End Try

	End Sub


    ''' <summary>
    ''' Fills a row from the info. With rows loaded, it first looks for the same key; if found, that
    ''' row is overwritten in place, otherwise a new row is appended. Validation runs before any row
    ''' is touched, so a failed check leaves the set unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAditivoItensContratoInfo As AditivoItensContratoInfo)

        Try

            Me.ValidaDados(objAditivoItensContratoInfo)

            ' FindByPrimaryKey needs loaded rows to search. On an empty set a new row is added
            ' directly.
            If Me.RowCount <> 0 Then
                'Procura um determinado AditivoItensContrato pela Chave Primária, caso ele não exista insere um 
                'novo registro, caso contário o mesmo será alterado.
                MyBase.FindByPrimaryKey(objAditivoItensContratoInfo)
                ' EOF after the search means no loaded row has this key.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Appends a row only when the key is absent. Otherwise the found row becomes
                    ' the target of the assignments below.
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is no row to search, so a row is added straight away.
                MyBase.AddNew()
            End If

            ' Key columns are assigned as well. On a found row they receive the same values back.
            Empresa_ItensAd = objAditivoItensContratoInfo.Empresa_ItensAd
            Contrato_ItensAd = objAditivoItensContratoInfo.Contrato_ItensAd
            NumAditivo_ItensAd = objAditivoItensContratoInfo.NumAditivo_ItensAd
            Serv_ItensAd = objAditivoItensContratoInfo.Serv_ItensAd
            Descr_ItensAd = objAditivoItensContratoInfo.Descr_ItensAd
            Unid_ItensAd = objAditivoItensContratoInfo.Unid_ItensAd
            Qtde_ItensAd = objAditivoItensContratoInfo.Qtde_ItensAd
            Preco_ItensAd = objAditivoItensContratoInfo.Preco_ItensAd
            Origem_ItensAd = objAditivoItensContratoInfo.Origem_ItensAd
            TipoServMat_ItensAd = objAditivoItensContratoInfo.TipoServMat_ItensAd
            ValorContrato_ItensAd = objAditivoItensContratoInfo.ValorContrato_ItensAd
            ValorAditivo_ItensAd = objAditivoItensContratoInfo.ValorAditivo_ItensAd
            Item_ItensAd = objAditivoItensContratoInfo.Item_ItensAd
            ' These three columns are copied null-aware. A null in the info is written as a null
            ' column here instead of going through the typed setter.
            If objAditivoItensContratoInfo.IsColumnNull(objAditivoItensContratoInfo.ColumnNames().ItemCont_ItensAd) Then
                Me.SetColumnNull(objAditivoItensContratoInfo.ColumnNames().ItemCont_ItensAd)
            Else
                ItemCont_ItensAd = objAditivoItensContratoInfo.ItemCont_ItensAd
            End If
            ' QtdeMedida_ItensAd and TotalMedido_ItensAd go through the typed setters with no null
            ' check, unlike their neighbours.
            QtdeMedida_ItensAd = objAditivoItensContratoInfo.QtdeMedida_ItensAd
            TotalMedido_ItensAd = objAditivoItensContratoInfo.TotalMedido_ItensAd
            If objAditivoItensContratoInfo.IsColumnNull(objAditivoItensContratoInfo.ColumnNames().NumPla_ItensAd) Then
                Me.SetColumnNull(objAditivoItensContratoInfo.ColumnNames().NumPla_ItensAd)
            Else
                ' Reached only when the info holds a value for NumPla_ItensAd.
                NumPla_ItensAd = objAditivoItensContratoInfo.NumPla_ItensAd
            End If
            If objAditivoItensContratoInfo.IsColumnNull(objAditivoItensContratoInfo.ColumnNames().StatusItem_ItensAd) Then
                Me.SetColumnNull(objAditivoItensContratoInfo.ColumnNames().StatusItem_ItensAd)
            Else
                StatusItem_ItensAd = objAditivoItensContratoInfo.StatusItem_ItensAd
            End If
        Catch ex As System.Exception
            Throw
        End Try

   End Sub

   ''' <summary>
   ''' Validation runs before the base insert, so an info with a missing required string never
   ''' reaches it.
   ''' </summary>
   Public Sub Insert(ByVal objAditivoItensContratoInfo As AditivoItensContratoInfo)

		Try

            ' ValidaDados throws ExceptionValoresInvalidos when Serv, Descr or Unid is Nothing, so
            ' MyBase.Insert is skipped in that case.
            Me.ValidaDados(objAditivoItensContratoInfo)
            ' Receives the whole info object. The column work is left to the base class.
            MyBase.Insert(objAditivoItensContratoInfo)

		Catch ex As System.Exception
			Throw
		End Try

    End Sub


    ''' <summary>
    ''' As with Insert, the info is validated before the base Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objAditivoItensContratoInfo As AditivoItensContratoInfo)

        Try
            ' Same validation as Insert, so a Nothing Serv, Descr or Unid stops the alter before
            ' the base runs.
            Me.ValidaDados(objAditivoItensContratoInfo)
            MyBase.Alter(objAditivoItensContratoInfo)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

	''' <summary>
	''' Builds an info holding only the five key fields and passes it to the info overload.
	''' </summary>
	Public Sub Delete(			_
		ByVal Contrato_ItensAd As Int32, _
		ByVal Empresa_ItensAd As Int16, _
		ByVal Item_ItensAd As Int16, _
		ByVal NumAditivo_ItensAd As Int32, _
		ByVal Serv_ItensAd As String)

        Try

            ' ValidaDELETE runs here and again inside the info overload, so it is called twice on
            ' this path.
            Me.ValidaDELETE(Contrato_ItensAd, Empresa_ItensAd, Item_ItensAd, NumAditivo_ItensAd, Serv_ItensAd)
            ' Only the key fields of this info are assigned. The others keep whatever the info's
            ' constructor gives them.
            Dim objAditivoItensContratoInfo As New AditivoItensContratoInfo()
            objAditivoItensContratoInfo.Contrato_ItensAd = Contrato_ItensAd
            objAditivoItensContratoInfo.Empresa_ItensAd = Empresa_ItensAd
            objAditivoItensContratoInfo.Item_ItensAd = Item_ItensAd
            objAditivoItensContratoInfo.NumAditivo_ItensAd = NumAditivo_ItensAd
            objAditivoItensContratoInfo.Serv_ItensAd = Serv_ItensAd
            ' Resolves to the overload that takes an info object, which deletes in the database
            ' and then in the loaded rows.
            Me.Delete(objAditivoItensContratoInfo)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes the row through the base class first. It then removes the same key from the rows
    ''' held in this entity, so the loaded set matches.
    ''' </summary>
    Public Sub Delete(ByVal objAditivoItensContratoInfo As AditivoItensContratoInfo)

		Dim objAditivoItensContrato As new AditivoItensContrato()

        Try

            Me.ValidaDELETE(objAditivoItensContratoInfo.Contrato_ItensAd, objAditivoItensContratoInfo.Empresa_ItensAd, objAditivoItensContratoInfo.Item_ItensAd, objAditivoItensContratoInfo.NumAditivo_ItensAd, objAditivoItensContratoInfo.Serv_ItensAd)
            ' The database delete comes first. If it throws, the Catch rethrows before the local
            ' rows are touched, so they stay as they were.
            MyBase.Delete(objAditivoItensContratoInfo)

            ' With no rows loaded there is nothing in memory to remove.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved here.
                ' RestaurarPosicaoFiltro below puts them back whether or not the key was found.
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the five key fields are copied into the lookup object.
                Dim objChaveInfo As New AditivoItensContratoInfo()
                ' A separate lookup object carries only the key, so the caller's info is not used
                ' for the search.
                objChaveInfo.Contrato_ItensAd = objAditivoItensContratoInfo.Contrato_ItensAd
                objChaveInfo.Empresa_ItensAd = objAditivoItensContratoInfo.Empresa_ItensAd
                objChaveInfo.Item_ItensAd = objAditivoItensContratoInfo.Item_ItensAd
                objChaveInfo.NumAditivo_ItensAd = objAditivoItensContratoInfo.NumAditivo_ItensAd
                objChaveInfo.Serv_ItensAd = objAditivoItensContratoInfo.Serv_ItensAd
                MyBase.FindByPrimaryKey(objChaveInfo)
                ' EOF after the search means the key is not among the loaded rows, and nothing is
                ' removed locally.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Only the current row, the one just found, is deleted and then accepted.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' Accepts the change only for the current row, the one just deleted.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the key was found, as long as rows were loaded.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

	''' <summary>
	''' Copies the current row into a new info object. With no current row no field of the info
	''' is assigned, and it is returned as constructed.
	''' </summary>
	Public Function GetInfoData() As AditivoItensContratoInfo

		' Each call returns a separate info object.
		Dim objAditivoItensContratoInfo As New AditivoItensContratoInfo()

		' The copy runs only when neither EOF nor BOF is set. An empty set, or a cursor after
		' the last row of a non-empty set, skips this branch.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			
			' Values are read through the typed properties, so derived overrides apply here too.
			objAditivoItensContratoInfo.Empresa_ItensAd = Me.Empresa_ItensAd
			objAditivoItensContratoInfo.Contrato_ItensAd = Me.Contrato_ItensAd
			objAditivoItensContratoInfo.NumAditivo_ItensAd = Me.NumAditivo_ItensAd
			objAditivoItensContratoInfo.Serv_ItensAd = Me.Serv_ItensAd
			objAditivoItensContratoInfo.Descr_ItensAd = Me.Descr_ItensAd
			objAditivoItensContratoInfo.Unid_ItensAd = Me.Unid_ItensAd
			objAditivoItensContratoInfo.Qtde_ItensAd = Me.Qtde_ItensAd
			objAditivoItensContratoInfo.Preco_ItensAd = Me.Preco_ItensAd
			objAditivoItensContratoInfo.Origem_ItensAd = Me.Origem_ItensAd
			objAditivoItensContratoInfo.TipoServMat_ItensAd = Me.TipoServMat_ItensAd
			objAditivoItensContratoInfo.ValorContrato_ItensAd = Me.ValorContrato_ItensAd
			objAditivoItensContratoInfo.ValorAditivo_ItensAd = Me.ValorAditivo_ItensAd
			objAditivoItensContratoInfo.Item_ItensAd = Me.Item_ItensAd
			' For ItemCont, NumPla and StatusItem, a null column leaves the info's field
			' unassigned rather than reading it through the typed getter.
			If Not Me.IsColumnNull(ColumnNames.ItemCont_ItensAd) Then
				objAditivoItensContratoInfo.ItemCont_ItensAd = Me.ItemCont_ItensAd
			End If
			' QtdeMedida_ItensAd and TotalMedido_ItensAd are read through the typed getters with
			' no null test.
			objAditivoItensContratoInfo.QtdeMedida_ItensAd = Me.QtdeMedida_ItensAd
			objAditivoItensContratoInfo.TotalMedido_ItensAd = Me.TotalMedido_ItensAd
			If Not Me.IsColumnNull(ColumnNames.NumPla_ItensAd) Then
				objAditivoItensContratoInfo.NumPla_ItensAd = Me.NumPla_ItensAd
			End If
			If Not Me.IsColumnNull(ColumnNames.StatusItem_ItensAd) Then
				objAditivoItensContratoInfo.StatusItem_ItensAd = Me.StatusItem_ItensAd
			End If
		End If	
		' Returned even when no row was current, holding only the constructor's values.
		Return objAditivoItensContratoInfo

	End Function

	''' <summary>
	''' Backing field for Joins, Nothing until the first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is handed to Query.SetJoins only when it is first created. The query and this
	''' property therefore always share the same instance.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins is Nothing Then
				_joins = New JoinsProxy()
				' Called once, when the proxy is created. Later reads return _joins without
				' touching the query.
				Me.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Typed view over ListJoinsParameter. It adds only the alias indexer below and keeps the joins
	''' themselves in the inherited list.
	''' </summary>
	<ComVisible(False)>Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Returns Nothing for an alias that is not in the list yet. Each read wraps a new
		''' JoinClause, so its cached condition fields start empty. The tear-off still finds stored
		''' conditions by column key, so reading again does not add duplicates.
		''' </summary>
		Default Public ReadOnly Property Join(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains checks the alias first, so an unknown alias never reaches MyBase.Item.
				If MyBase.Contains(JoinedAlias) Then
					' Wraps the stored JoinParameter. The wrapper is new, but the parameter, and
					' so its JoinConditions, is shared.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class	

	''' <summary>
	''' Typed wrapper around one JoinParameter, giving per-column join conditions for this table.
	''' All conditions live in that parameter's JoinConditions dictionary, and the fields here only
	''' cache them for this wrapper.
	''' </summary>
	<ComVisible(False)>Public Class JoinClause
		
		Public Sub New(ByVal JParameter As JoinParameter)
			' The only place _joinparameter is set, and every member below works on it.
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff is Nothing Then
					' The tear-off receives the JoinParameter itself, not this wrapper, so it
					' works on the shared dictionary directly.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
			
				Return _tearOff
			End Get
		End Property
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Passed straight to the JoinParameter. This class keeps no list of result columns of
			' its own.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition of this join, including those added through AddJoinCondition.
		''' </summary>
		Overloads Protected Sub ClearJoinConditions()
			' The shared dictionary is cleared first. The field resets below matter only to this
			' wrapper, since each Join read makes a new one.
			_joinparameter.JoinConditions.Clear()
			_Empresa_ItensAd_J = Nothing
			_Contrato_ItensAd_J = Nothing
			_NumAditivo_ItensAd_J = Nothing
			_Serv_ItensAd_J = Nothing
			_Descr_ItensAd_J = Nothing
			_Unid_ItensAd_J = Nothing
			_Qtde_ItensAd_J = Nothing
			_Preco_ItensAd_J = Nothing
			_Origem_ItensAd_J = Nothing
			_TipoServMat_ItensAd_J = Nothing
			_ValorContrato_ItensAd_J = Nothing
			_ValorAditivo_ItensAd_J = Nothing
			_Item_ItensAd_J = Nothing
			_ItemCont_ItensAd_J = Nothing
			_QtdeMedida_ItensAd_J = Nothing
			_TotalMedido_ItensAd_J = Nothing
			_NumPla_ItensAd_J = Nothing
			_StatusItem_ItensAd_J = Nothing
		End Sub
		
		Public Function  AddJoinCondition( ByVal FromJoinClause As JoinClause, _
		ByVal ColumnParameter As Parameter, _
		Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
	
			Dim strColumn As String
			' Without a source clause the key is the bare column name, the same key the tear-off
			' properties use. For example, "@Empresa_ItensAd" gives "Empresa_ItensAd".
			If FromJoinClause Is Nothing Then
				strColumn = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause whose alias is A, "@Empresa_ItensAd" gives
				' "[A].[Empresa_ItensAd]". That key differs from the bare name, so it never
				' matches a tear-off condition.
				strColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
	
			Dim returnValue As JoinCondition
		
			' An existing condition is returned as it is, so the Operand argument is ignored on
			' this path. If the tear-off already added Empresa_ItensAd, asking here with another
			' operand and no source clause returns that Equal condition.
			If _joinparameter.JoinConditions.ContainsKey(strColumn) Then
	 			returnValue = _joinparameter.JoinConditions(strColumn)
			Else
				' New conditions are created with the given operand and no table name, unlike the
				' tear-off ones.
				returnValue = New JoinCondition(strColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(returnValue)
			End IF
	
			Return returnValue
		End Function
		
		''' <summary>
		''' Cached per JoinClause instance. The first read goes through the tear-off, which reuses a
		''' stored condition or adds a new one.
		''' </summary>
		Public ReadOnly Property Empresa_ItensAd() As JoinCondition
			Get
				If Me._Empresa_ItensAd_J is Nothing Then
					Me._Empresa_ItensAd_J = me.TearOff.Empresa_ItensAd
				End If
				Return Me._Empresa_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property Contrato_ItensAd() As JoinCondition
			Get
				If Me._Contrato_ItensAd_J is Nothing Then
					Me._Contrato_ItensAd_J = me.TearOff.Contrato_ItensAd
				End If
				Return Me._Contrato_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property NumAditivo_ItensAd() As JoinCondition
			Get
				If Me._NumAditivo_ItensAd_J is Nothing Then
					Me._NumAditivo_ItensAd_J = me.TearOff.NumAditivo_ItensAd
				End If
				Return Me._NumAditivo_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property Serv_ItensAd() As JoinCondition
			Get
				If Me._Serv_ItensAd_J is Nothing Then
					Me._Serv_ItensAd_J = me.TearOff.Serv_ItensAd
				End If
				Return Me._Serv_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property Descr_ItensAd() As JoinCondition
			Get
				If Me._Descr_ItensAd_J is Nothing Then
					Me._Descr_ItensAd_J = me.TearOff.Descr_ItensAd
				End If
				Return Me._Descr_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property Unid_ItensAd() As JoinCondition
			Get
				If Me._Unid_ItensAd_J is Nothing Then
					Me._Unid_ItensAd_J = me.TearOff.Unid_ItensAd
				End If
				Return Me._Unid_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property Qtde_ItensAd() As JoinCondition
			Get
				If Me._Qtde_ItensAd_J is Nothing Then
					Me._Qtde_ItensAd_J = me.TearOff.Qtde_ItensAd
				End If
				Return Me._Qtde_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property Preco_ItensAd() As JoinCondition
			Get
				If Me._Preco_ItensAd_J is Nothing Then
					Me._Preco_ItensAd_J = me.TearOff.Preco_ItensAd
				End If
				Return Me._Preco_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property Origem_ItensAd() As JoinCondition
			Get
				If Me._Origem_ItensAd_J is Nothing Then
					Me._Origem_ItensAd_J = me.TearOff.Origem_ItensAd
				End If
				Return Me._Origem_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property TipoServMat_ItensAd() As JoinCondition
			Get
				If Me._TipoServMat_ItensAd_J is Nothing Then
					Me._TipoServMat_ItensAd_J = me.TearOff.TipoServMat_ItensAd
				End If
				Return Me._TipoServMat_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property ValorContrato_ItensAd() As JoinCondition
			Get
				If Me._ValorContrato_ItensAd_J is Nothing Then
					Me._ValorContrato_ItensAd_J = me.TearOff.ValorContrato_ItensAd
				End If
				Return Me._ValorContrato_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property ValorAditivo_ItensAd() As JoinCondition
			Get
				If Me._ValorAditivo_ItensAd_J is Nothing Then
					Me._ValorAditivo_ItensAd_J = me.TearOff.ValorAditivo_ItensAd
				End If
				Return Me._ValorAditivo_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property Item_ItensAd() As JoinCondition
			Get
				If Me._Item_ItensAd_J is Nothing Then
					Me._Item_ItensAd_J = me.TearOff.Item_ItensAd
				End If
				Return Me._Item_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property ItemCont_ItensAd() As JoinCondition
			Get
				If Me._ItemCont_ItensAd_J is Nothing Then
					Me._ItemCont_ItensAd_J = me.TearOff.ItemCont_ItensAd
				End If
				Return Me._ItemCont_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property QtdeMedida_ItensAd() As JoinCondition
			Get
				If Me._QtdeMedida_ItensAd_J is Nothing Then
					Me._QtdeMedida_ItensAd_J = me.TearOff.QtdeMedida_ItensAd
				End If
				Return Me._QtdeMedida_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property TotalMedido_ItensAd() As JoinCondition
			Get
				If Me._TotalMedido_ItensAd_J is Nothing Then
					Me._TotalMedido_ItensAd_J = me.TearOff.TotalMedido_ItensAd
				End If
				Return Me._TotalMedido_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property NumPla_ItensAd() As JoinCondition
			Get
				If Me._NumPla_ItensAd_J is Nothing Then
					Me._NumPla_ItensAd_J = me.TearOff.NumPla_ItensAd
				End If
				Return Me._NumPla_ItensAd_J
			End Get
		End Property

		Public ReadOnly Property StatusItem_ItensAd() As JoinCondition
			Get
				If Me._StatusItem_ItensAd_J is Nothing Then
					Me._StatusItem_ItensAd_J = me.TearOff.StatusItem_ItensAd
				End If
				Return Me._StatusItem_ItensAd_J
			End Get
		End Property


		''' <summary>
		''' Conditions built here are keyed by the bare column name and tagged with the table name
		''' "AditivoItensContrato". One join therefore holds at most one such condition per column
		''' of this table.
		''' </summary>
		<ComVisible(False)>Public Class TearOffJoinParameter

			''' <summary>
			''' Keeps the JoinParameter, so every getter reads and adds to its JoinConditions.
			''' </summary>
			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					' The key tested here must be the same string passed as the first argument of
					' JoinCondition below. Otherwise lookups miss, and every read adds another
					' condition for the column.
					If Me._clause.JoinConditions.ContainsKey("Empresa_ItensAd") Then
	 					where = Me._clause.JoinConditions("Empresa_ItensAd")
					Else
						' The table name here is a literal. It is not read from QuerySource, as
						' the where tear-off does.
						where = New JoinCondition("Empresa_ItensAd", Parameters.Empresa_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Contrato_ItensAd") Then
	 					where = Me._clause.JoinConditions("Contrato_ItensAd")
					Else
						' The Contrato_ItensAd key is shared with AddJoinCondition when that is
						' called without a source clause.
						where = New JoinCondition("Contrato_ItensAd", Parameters.Contrato_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAditivo_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumAditivo_ItensAd") Then
	 					where = Me._clause.JoinConditions("NumAditivo_ItensAd")
					Else
						where = New JoinCondition("NumAditivo_ItensAd", Parameters.NumAditivo_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Serv_ItensAd") Then
	 					where = Me._clause.JoinConditions("Serv_ItensAd")
					Else
						' Serv_ItensAd uses the VarChar(10) parameter from Parameters.
						where = New JoinCondition("Serv_ItensAd", Parameters.Serv_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Descr_ItensAd") Then
	 					where = Me._clause.JoinConditions("Descr_ItensAd")
					Else
						where = New JoinCondition("Descr_ItensAd", Parameters.Descr_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Unid_ItensAd") Then
	 					where = Me._clause.JoinConditions("Unid_ItensAd")
					Else
						where = New JoinCondition("Unid_ItensAd", Parameters.Unid_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Qtde_ItensAd") Then
	 					where = Me._clause.JoinConditions("Qtde_ItensAd")
					Else
						where = New JoinCondition("Qtde_ItensAd", Parameters.Qtde_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Preco_ItensAd") Then
	 					where = Me._clause.JoinConditions("Preco_ItensAd")
					Else
						where = New JoinCondition("Preco_ItensAd", Parameters.Preco_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Origem_ItensAd") Then
	 					where = Me._clause.JoinConditions("Origem_ItensAd")
					Else
						where = New JoinCondition("Origem_ItensAd", Parameters.Origem_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoServMat_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoServMat_ItensAd") Then
	 					where = Me._clause.JoinConditions("TipoServMat_ItensAd")
					Else
						where = New JoinCondition("TipoServMat_ItensAd", Parameters.TipoServMat_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorContrato_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValorContrato_ItensAd") Then
	 					where = Me._clause.JoinConditions("ValorContrato_ItensAd")
					Else
						where = New JoinCondition("ValorContrato_ItensAd", Parameters.ValorContrato_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAditivo_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValorAditivo_ItensAd") Then
	 					where = Me._clause.JoinConditions("ValorAditivo_ItensAd")
					Else
						where = New JoinCondition("ValorAditivo_ItensAd", Parameters.ValorAditivo_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Item_ItensAd") Then
	 					where = Me._clause.JoinConditions("Item_ItensAd")
					Else
						where = New JoinCondition("Item_ItensAd", Parameters.Item_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemCont_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ItemCont_ItensAd") Then
	 					where = Me._clause.JoinConditions("ItemCont_ItensAd")
					Else
						where = New JoinCondition("ItemCont_ItensAd", Parameters.ItemCont_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeMedida_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeMedida_ItensAd") Then
	 					where = Me._clause.JoinConditions("QtdeMedida_ItensAd")
					Else
						where = New JoinCondition("QtdeMedida_ItensAd", Parameters.QtdeMedida_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalMedido_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TotalMedido_ItensAd") Then
	 					where = Me._clause.JoinConditions("TotalMedido_ItensAd")
					Else
						where = New JoinCondition("TotalMedido_ItensAd", Parameters.TotalMedido_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPla_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPla_ItensAd") Then
	 					where = Me._clause.JoinConditions("NumPla_ItensAd")
					Else
						where = New JoinCondition("NumPla_ItensAd", Parameters.NumPla_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusItem_ItensAd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("StatusItem_ItensAd") Then
	 					where = Me._clause.JoinConditions("StatusItem_ItensAd")
					Else
						' Last column. A new column needs a getter here, a cached property and
						' field in JoinClause, and a reset line in ClearJoinConditions.
						where = New JoinCondition("StatusItem_ItensAd", Parameters.StatusItem_ItensAd, "", WhereParameter.Operand.Equal, False, Nothing, "AditivoItensContrato")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property


			''' <summary>
			''' Set by the constructor. The dictionary it holds is shared by every wrapper over the
			''' same join.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Per-wrapper cache of conditions, one per column. ClearJoinConditions resets all 18.
		''' </summary>
		Private _Empresa_ItensAd_J As JoinCondition = Nothing
		Private _Contrato_ItensAd_J As JoinCondition = Nothing
		Private _NumAditivo_ItensAd_J As JoinCondition = Nothing
		Private _Serv_ItensAd_J As JoinCondition = Nothing
		Private _Descr_ItensAd_J As JoinCondition = Nothing
		Private _Unid_ItensAd_J As JoinCondition = Nothing
		Private _Qtde_ItensAd_J As JoinCondition = Nothing
		Private _Preco_ItensAd_J As JoinCondition = Nothing
		Private _Origem_ItensAd_J As JoinCondition = Nothing
		Private _TipoServMat_ItensAd_J As JoinCondition = Nothing
		Private _ValorContrato_ItensAd_J As JoinCondition = Nothing
		Private _ValorAditivo_ItensAd_J As JoinCondition = Nothing
		Private _Item_ItensAd_J As JoinCondition = Nothing
		Private _ItemCont_ItensAd_J As JoinCondition = Nothing
		Private _QtdeMedida_ItensAd_J As JoinCondition = Nothing
		Private _TotalMedido_ItensAd_J As JoinCondition = Nothing
		Private _NumPla_ItensAd_J As JoinCondition = Nothing
		Private _StatusItem_ItensAd_J As JoinCondition = Nothing

		''' <summary>
		''' The join being wrapped. Several wrappers can point to the same one.
		''' </summary>
		Private _joinparameter As JoinParameter
	End Class
		
#Region "Parameters"
	''' <summary>
	''' Each read calls CriaADODBAParameter again; nothing is cached in this class.
	''' </summary>
	<ComVisible(False)>	Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_ItensAd() As Parameter
			Get
				' SmallInt with size 0, matching the Int16 property and the Int16 key argument of
				' LoadByPrimaryKey.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ItensAd", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_ItensAd() As Parameter
			Get
				' Int with size 0, matching the Int32 property.
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_ItensAd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumAditivo_ItensAd() As Parameter
			Get
				' Int as well, for the other Int32 key column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumAditivo_ItensAd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_ItensAd() As Parameter
			Get
				' The size argument is the string length: 10 for Serv, 255 for Descr and 5 for
				' Unid. The integer, tinyint and bit columns pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_ItensAd", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_ItensAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_ItensAd", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Unid_ItensAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_ItensAd", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_ItensAd() As Parameter
			Get
				' The double columns pass an ADO DataTypeEnum instead of SqlDbType, plus a fourth
				' argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_ItensAd", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Preco_ItensAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_ItensAd", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Origem_ItensAd() As Parameter
			Get
				' TinyInt for a Byte property.
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_ItensAd", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoServMat_ItensAd() As Parameter
			Get
				' Bit for a Boolean property.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoServMat_ItensAd", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorContrato_ItensAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorContrato_ItensAd", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorAditivo_ItensAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorAditivo_ItensAd", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Item_ItensAd() As Parameter
			Get
				' SmallInt key parameter, used by GetDeleteCommand and LoadByPrimaryKey as well as
				' by insert and update.
				Return UAUADODBUtil.CriaADODBAParameter("@Item_ItensAd", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ItemCont_ItensAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemCont_ItensAd", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeMedida_ItensAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeMedida_ItensAd", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property TotalMedido_ItensAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TotalMedido_ItensAd", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property NumPla_ItensAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPla_ItensAd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property StatusItem_ItensAd() As Parameter
			Get
				' Last entry. Its name, its ColumnNames constant and its CreateParameters line
				' must all agree.
				Return UAUADODBUtil.CriaADODBAParameter("@StatusItem_ItensAd", SqlDbType.TinyInt, 0)
			End Get
		End Property


	End Class
#End Region	

End Class
