' Maps DescAcrManutencao rows onto an ADO-backed entity whose typed and string properties read and
' write the current recordset row by column name through the base class. Nested clause classes add
' where conditions, aggregates and join conditions to the entity's shared Query, once per column
' through cached properties or once per read through tear-offs. Parameters and ColumnNames feed
' the commands and filters, and CreateParameters fixes the column order that insert and update
' share. Business methods validate an Info, then copy it into or out of the recordset or pass it
' to the base insert, alter and delete.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
''' <summary>
''' Entity for table DescAcrManutencao, keyed by NumMnt, NumPatMnt and NumSeq. Concrete use goes
''' through the derived DescAcrManutencao class.
''' </summary>
Public MustInherit Class _DescAcrManutencao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, passed to GetField together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Every statement and condition built here uses this table name.
        Me.QuerySource = "DescAcrManutencao"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this table's columns for the owning entity's query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that every condition built through this clause lands on that
        ''' entity's Query. WhereClauseReset later flushes that same Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off holds only a back-reference and no conditions, so building it once
                ' per clause is enough. Each of its property reads still registers a new
                ' condition.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first read creates the condition and registers it with the query. Later reads return
        ''' that same object, so a column is filtered once until WhereClauseReset. Reading TearOff
        ''' directly bypasses this cache and adds a new condition on every access.
        ''' </summary>
        Public ReadOnly Property NumSeq_DescAcrMnt() As WhereParameter
            Get
                ' Nothing means this column has no condition yet, either because it was never read
                ' or because WhereClauseReset cleared it. The tear-off read both creates and
                ' registers the condition, so in this path registration happens once per column.
                If _NumSeq_DescAcrMnt_W Is Nothing Then
                    _NumSeq_DescAcrMnt_W = TearOff.NumSeq_DescAcrMnt
                End If
                Return _NumSeq_DescAcrMnt_W
            End Get
        End Property

        Public ReadOnly Property NumMnt_DescAcrMnt() As WhereParameter
            Get
                ' NumMnt is one of the three key columns listed by GetPrimaryKeyFields, together
                ' with NumPatMnt and NumSeq. Its parameter is an Int, matching the Integer
                ' property.
                If _NumMnt_DescAcrMnt_W Is Nothing Then
                    _NumMnt_DescAcrMnt_W = TearOff.NumMnt_DescAcrMnt
                End If
                Return _NumMnt_DescAcrMnt_W
            End Get
        End Property

        Public ReadOnly Property NumPatMnt_DescAcrMnt() As WhereParameter
            Get
                ' NumPatMnt is the second key column in GetPrimaryKeyFields order. The cached
                ' condition uses the same Int parameter type as the other two keys.
                If _NumPatMnt_DescAcrMnt_W Is Nothing Then
                    _NumPatMnt_DescAcrMnt_W = TearOff.NumPatMnt_DescAcrMnt
                End If
                Return _NumPatMnt_DescAcrMnt_W
            End Get
        End Property

        Public ReadOnly Property Valor_DescAcrMnt() As WhereParameter
            Get
                ' Valor's condition carries the ADO-typed Double parameter from
                ' Parameters.Valor_DescAcrMnt. It is the only cached where condition here whose
                ' parameter is not built from a SqlDbType.
                If _Valor_DescAcrMnt_W Is Nothing Then
                    _Valor_DescAcrMnt_W = TearOff.Valor_DescAcrMnt
                End If
                Return _Valor_DescAcrMnt_W
            End Get
        End Property

        Public ReadOnly Property EmpDescCot_DescAcrMnt() As WhereParameter
            Get
                ' EmpDescCot's parameter is SmallInt, which pairs with the Short property. A
                ' filter on it compares against that 16-bit type.
                If _EmpDescCot_DescAcrMnt_W Is Nothing Then
                    _EmpDescCot_DescAcrMnt_W = TearOff.EmpDescCot_DescAcrMnt
                End If
                Return _EmpDescCot_DescAcrMnt_W
            End Get
        End Property

        Public ReadOnly Property CodFornDescCot_DescAcrMnt() As WhereParameter
            Get
                If _CodFornDescCot_DescAcrMnt_W Is Nothing Then
                    _CodFornDescCot_DescAcrMnt_W = TearOff.CodFornDescCot_DescAcrMnt
                End If
                Return _CodFornDescCot_DescAcrMnt_W
            End Get
        End Property

        Public ReadOnly Property NumCotDescCot_DescAcrMnt() As WhereParameter
            Get
                If _NumCotDescCot_DescAcrMnt_W Is Nothing Then
                    _NumCotDescCot_DescAcrMnt_W = TearOff.NumCotDescCot_DescAcrMnt
                End If
                Return _NumCotDescCot_DescAcrMnt_W
            End Get
        End Property

        Public ReadOnly Property NumSimDescCot_DescAcrMnt() As WhereParameter
            Get
                If _NumSimDescCot_DescAcrMnt_W Is Nothing Then
                    _NumSimDescCot_DescAcrMnt_W = TearOff.NumSimDescCot_DescAcrMnt
                End If
                Return _NumSimDescCot_DescAcrMnt_W
            End Get
        End Property

        Public ReadOnly Property CondicaoDescCot_DescAcrMnt() As WhereParameter
            Get
                ' CondicaoDescCot uses a TinyInt parameter, in line with its Byte property.
                If _CondicaoDescCot_DescAcrMnt_W Is Nothing Then
                    _CondicaoDescCot_DescAcrMnt_W = TearOff.CondicaoDescCot_DescAcrMnt
                End If
                Return _CondicaoDescCot_DescAcrMnt_W
            End Get
        End Property

        Public ReadOnly Property Tipo_DescAcrMnt() As WhereParameter
            Get
                ' Tipo is the Bit column behind the Boolean property, so this condition compares
                ' against a bit value.
                If _Tipo_DescAcrMnt_W Is Nothing Then
                    _Tipo_DescAcrMnt_W = TearOff.Tipo_DescAcrMnt
                End If
                Return _Tipo_DescAcrMnt_W
            End Get
        End Property

        Public ReadOnly Property TipoDescCot_DescAcrMnt() As WhereParameter
            Get
                If _TipoDescCot_DescAcrMnt_W Is Nothing Then
                    _TipoDescCot_DescAcrMnt_W = TearOff.TipoDescCot_DescAcrMnt
                End If
                Return _TipoDescCot_DescAcrMnt_W
            End Get
        End Property

	''' <summary>
	''' Caches are cleared together with the query's where list. Clearing only one side would let a
	''' property return a condition the query no longer holds, or leave conditions with no property
	''' pointing at them.
	''' </summary>
	Public Sub WhereClauseReset()

        _NumSeq_DescAcrMnt_W = Nothing
        _NumMnt_DescAcrMnt_W = Nothing
        _NumPatMnt_DescAcrMnt_W = Nothing
        _Valor_DescAcrMnt_W = Nothing
        _EmpDescCot_DescAcrMnt_W = Nothing
        _CodFornDescCot_DescAcrMnt_W = Nothing
        _NumCotDescCot_DescAcrMnt_W = Nothing
        _NumSimDescCot_DescAcrMnt_W = Nothing
        _CondicaoDescCot_DescAcrMnt_W = Nothing
        _Tipo_DescAcrMnt_W = Nothing
        _TipoDescCot_DescAcrMnt_W = Nothing
          ' The flush acts on the owning entity's Query, the same object the tear-off registered
          ' each condition on through _clause._entity.
          Me._entity.Query.FlushWhereParameters()

	End Sub
	
    ''' <summary>
    ''' There is one cache slot per column. Nothing means the next read of the matching property
    ''' registers a fresh condition on the query.
    ''' </summary>
    Private _NumSeq_DescAcrMnt_W As WhereParameter = Nothing
    Private _NumMnt_DescAcrMnt_W As WhereParameter = Nothing
    Private _NumPatMnt_DescAcrMnt_W As WhereParameter = Nothing
    Private _Valor_DescAcrMnt_W As WhereParameter = Nothing
    Private _EmpDescCot_DescAcrMnt_W As WhereParameter = Nothing
    Private _CodFornDescCot_DescAcrMnt_W As WhereParameter = Nothing
    Private _NumCotDescCot_DescAcrMnt_W As WhereParameter = Nothing
    Private _NumSimDescCot_DescAcrMnt_W As WhereParameter = Nothing
    Private _CondicaoDescCot_DescAcrMnt_W As WhereParameter = Nothing
    Private _Tipo_DescAcrMnt_W As WhereParameter = Nothing
    Private _TipoDescCot_DescAcrMnt_W As WhereParameter = Nothing

	''' <summary>
	''' This is the owning entity. The nested tear-off reaches it as _clause._entity, so both levels
	''' work on one Query.
	''' </summary>
	Private _entity As BusinessEntity
	''' <summary>
	''' The tear-off is built lazily by TearOff and is not cleared by WhereClauseReset, because it
	''' holds no conditions itself.
	''' </summary>
	Private _tearOff As TearOffWhereParameter
	<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffWhereParameter

		''' <summary>
		''' The parent clause is kept only to reach its entity. The tear-off has no cache of its
		''' own.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
	
        ''' <summary>
        ''' Every read builds a new equality condition and adds it to the query under QuerySource.
        ''' Two reads give two conditions on the same column.
        ''' </summary>
        Public ReadOnly Property NumSeq_DescAcrMnt() As WhereParameter
            Get
                ' The column name is paired with a fresh parameter from Parameters, whose "@" name
                ' and SQL type describe the value to bind, under Operand.Equal. No other operand
                ' is offered by these properties.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_DescAcrMnt, Parameters.NumSeq_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumMnt_DescAcrMnt() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMnt_DescAcrMnt, Parameters.NumMnt_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPatMnt_DescAcrMnt() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPatMnt_DescAcrMnt, Parameters.NumPatMnt_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Valor_DescAcrMnt() As WhereParameter
            Get
                ' This is the only tear-off condition built from an ADO-typed parameter. Its type
                ' and size arguments come from Parameters.Valor_DescAcrMnt.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_DescAcrMnt, Parameters.Valor_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpDescCot_DescAcrMnt() As WhereParameter
            Get
                ' The SmallInt parameter here matches the Short typed property for this column.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpDescCot_DescAcrMnt, Parameters.EmpDescCot_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodFornDescCot_DescAcrMnt() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFornDescCot_DescAcrMnt, Parameters.CodFornDescCot_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumCotDescCot_DescAcrMnt() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCotDescCot_DescAcrMnt, Parameters.NumCotDescCot_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumSimDescCot_DescAcrMnt() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSimDescCot_DescAcrMnt, Parameters.NumSimDescCot_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CondicaoDescCot_DescAcrMnt() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CondicaoDescCot_DescAcrMnt, Parameters.CondicaoDescCot_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Tipo_DescAcrMnt() As WhereParameter
            Get
                ' The Bit parameter matches the Boolean typed property Tipo_DescAcrMnt.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_DescAcrMnt, Parameters.Tipo_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoDescCot_DescAcrMnt() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDescCot_DescAcrMnt, Parameters.TipoDescCot_DescAcrMnt, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


		''' <summary>
		''' This back-reference is the WhereClause that built this tear-off. Its private _entity
		''' field is reachable here because this class is nested inside WhereClause.
		''' </summary>
		Private _clause as WhereClause
	End Class
	
	End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds per-column aggregates for the owning entity's query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' Stores the owning entity so that aggregates go to its Query, and so that
        ''' AggregateClauseReset flushes that same Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' One tear-off is built per aggregate clause, on first use, and it is kept until
                ' the clause itself is dropped.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Cached like the where properties: one aggregate per column until AggregateClauseReset.
		''' TearOff reads add a new aggregate each time.
		''' </summary>
		Public ReadOnly Property NumSeq_DescAcrMnt() As AggregateParameter
            Get
                ' Nothing means no aggregate has been registered for this column since the clause
                ' was created or since the last AggregateClauseReset.
                If _NumSeq_DescAcrMnt_W Is Nothing Then
                    _NumSeq_DescAcrMnt_W = TearOff.NumSeq_DescAcrMnt
                End If
                Return _NumSeq_DescAcrMnt_W
            End Get
        End Property

		Public ReadOnly Property NumMnt_DescAcrMnt() As AggregateParameter
            Get
                If _NumMnt_DescAcrMnt_W Is Nothing Then
                    _NumMnt_DescAcrMnt_W = TearOff.NumMnt_DescAcrMnt
                End If
                Return _NumMnt_DescAcrMnt_W
            End Get
        End Property

		Public ReadOnly Property NumPatMnt_DescAcrMnt() As AggregateParameter
            Get
                If _NumPatMnt_DescAcrMnt_W Is Nothing Then
                    _NumPatMnt_DescAcrMnt_W = TearOff.NumPatMnt_DescAcrMnt
                End If
                Return _NumPatMnt_DescAcrMnt_W
            End Get
        End Property

		Public ReadOnly Property Valor_DescAcrMnt() As AggregateParameter
            Get
                If _Valor_DescAcrMnt_W Is Nothing Then
                    ' The Valor aggregate is the only one built over the Double column. The other
                    ' aggregates here work on integer, byte or bit columns.
                    _Valor_DescAcrMnt_W = TearOff.Valor_DescAcrMnt
                End If
                Return _Valor_DescAcrMnt_W
            End Get
        End Property

		Public ReadOnly Property EmpDescCot_DescAcrMnt() As AggregateParameter
            Get
                If _EmpDescCot_DescAcrMnt_W Is Nothing Then
                    _EmpDescCot_DescAcrMnt_W = TearOff.EmpDescCot_DescAcrMnt
                End If
                Return _EmpDescCot_DescAcrMnt_W
            End Get
        End Property

		Public ReadOnly Property CodFornDescCot_DescAcrMnt() As AggregateParameter
            Get
                If _CodFornDescCot_DescAcrMnt_W Is Nothing Then
                    _CodFornDescCot_DescAcrMnt_W = TearOff.CodFornDescCot_DescAcrMnt
                End If
                Return _CodFornDescCot_DescAcrMnt_W
            End Get
        End Property

		Public ReadOnly Property NumCotDescCot_DescAcrMnt() As AggregateParameter
            Get
                If _NumCotDescCot_DescAcrMnt_W Is Nothing Then
                    _NumCotDescCot_DescAcrMnt_W = TearOff.NumCotDescCot_DescAcrMnt
                End If
                Return _NumCotDescCot_DescAcrMnt_W
            End Get
        End Property

		Public ReadOnly Property NumSimDescCot_DescAcrMnt() As AggregateParameter
            Get
                If _NumSimDescCot_DescAcrMnt_W Is Nothing Then
                    _NumSimDescCot_DescAcrMnt_W = TearOff.NumSimDescCot_DescAcrMnt
                End If
                Return _NumSimDescCot_DescAcrMnt_W
            End Get
        End Property

		Public ReadOnly Property CondicaoDescCot_DescAcrMnt() As AggregateParameter
            Get
                If _CondicaoDescCot_DescAcrMnt_W Is Nothing Then
                    _CondicaoDescCot_DescAcrMnt_W = TearOff.CondicaoDescCot_DescAcrMnt
                End If
                Return _CondicaoDescCot_DescAcrMnt_W
            End Get
        End Property

		Public ReadOnly Property Tipo_DescAcrMnt() As AggregateParameter
            Get
                ' The Tipo aggregate works over the Bit column behind the Boolean property.
                If _Tipo_DescAcrMnt_W Is Nothing Then
                    _Tipo_DescAcrMnt_W = TearOff.Tipo_DescAcrMnt
                End If
                Return _Tipo_DescAcrMnt_W
            End Get
        End Property

		Public ReadOnly Property TipoDescCot_DescAcrMnt() As AggregateParameter
            Get
                If _TipoDescCot_DescAcrMnt_W Is Nothing Then
                    _TipoDescCot_DescAcrMnt_W = TearOff.TipoDescCot_DescAcrMnt
                End If
                Return _TipoDescCot_DescAcrMnt_W
            End Get
        End Property


		
		''' <summary>
		''' Caches are cleared together with the query's aggregate list, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumSeq_DescAcrMnt_W = Nothing
		_NumMnt_DescAcrMnt_W = Nothing
		_NumPatMnt_DescAcrMnt_W = Nothing
		_Valor_DescAcrMnt_W = Nothing
		_EmpDescCot_DescAcrMnt_W = Nothing
		_CodFornDescCot_DescAcrMnt_W = Nothing
		_NumCotDescCot_DescAcrMnt_W = Nothing
		_NumSimDescCot_DescAcrMnt_W = Nothing
		_CondicaoDescCot_DescAcrMnt_W = Nothing
		_Tipo_DescAcrMnt_W = Nothing
		_TipoDescCot_DescAcrMnt_W = Nothing
			' Only the aggregate list is flushed. Where conditions and joins registered on the
			' same Query stay in place.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' These slots are separate from the WhereClause slots of the same names, so resetting one
		''' clause leaves the other's caches intact.
		''' </summary>
		Private _NumSeq_DescAcrMnt_W As AggregateParameter = Nothing
		Private _NumMnt_DescAcrMnt_W As AggregateParameter = Nothing
		Private _NumPatMnt_DescAcrMnt_W As AggregateParameter = Nothing
		Private _Valor_DescAcrMnt_W As AggregateParameter = Nothing
		Private _EmpDescCot_DescAcrMnt_W As AggregateParameter = Nothing
		Private _CodFornDescCot_DescAcrMnt_W As AggregateParameter = Nothing
		Private _NumCotDescCot_DescAcrMnt_W As AggregateParameter = Nothing
		Private _NumSimDescCot_DescAcrMnt_W As AggregateParameter = Nothing
		Private _CondicaoDescCot_DescAcrMnt_W As AggregateParameter = Nothing
		Private _Tipo_DescAcrMnt_W As AggregateParameter = Nothing
		Private _TipoDescCot_DescAcrMnt_W As AggregateParameter = Nothing

		''' <summary>
		''' The owning entity. The aggregate tear-off reaches its Query through this field.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Built lazily by TearOff and not touched by AggregateClauseReset.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
		<System.Runtime.InteropServices.ComVisible(False)> public class TearOffAggregateParameter

			''' <summary>
			''' Keeps the parent AggregateClause only as a way to reach the owning entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read creates and registers a new aggregate. Unlike the where tear-off, the
			''' query source is not passed.
			''' </summary>
			Public ReadOnly Property NumSeq_DescAcrMnt() As AggregateParameter
				Get
					' Unlike a WhereParameter, no operand is given. The aggregate is built from
					' the column name and a fresh parameter alone, even though the local is named
					' where.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_DescAcrMnt, Parameters.NumSeq_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMnt_DescAcrMnt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMnt_DescAcrMnt, Parameters.NumMnt_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPatMnt_DescAcrMnt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPatMnt_DescAcrMnt, Parameters.NumPatMnt_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_DescAcrMnt() As AggregateParameter
				Get
					' Valor's aggregate takes the ADO Double parameter, so it carries that
					' parameter's type and size arguments.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_DescAcrMnt, Parameters.Valor_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpDescCot_DescAcrMnt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpDescCot_DescAcrMnt, Parameters.EmpDescCot_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFornDescCot_DescAcrMnt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFornDescCot_DescAcrMnt, Parameters.CodFornDescCot_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCotDescCot_DescAcrMnt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCotDescCot_DescAcrMnt, Parameters.NumCotDescCot_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSimDescCot_DescAcrMnt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSimDescCot_DescAcrMnt, Parameters.NumSimDescCot_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CondicaoDescCot_DescAcrMnt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondicaoDescCot_DescAcrMnt, Parameters.CondicaoDescCot_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_DescAcrMnt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_DescAcrMnt, Parameters.Tipo_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDescCot_DescAcrMnt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDescCot_DescAcrMnt, Parameters.TipoDescCot_DescAcrMnt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the parent clause, used to reach the owning entity's Query, as in
			''' the where tear-off.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		
	End Class	
#End Region	
	
#Region "Parameters"
	''' <summary>
	''' Each read calls CriaADODBAParameter again, and nothing in this class caches the result.
	''' Names carry the "@" prefix that the insert builder and join conditions strip to get column
	''' names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public class Parameters 
		
		Public Shared ReadOnly Property NumSeq_DescAcrMnt As UAUADODB.Parameter
			Get
				' Every SqlDbType-based parameter here passes 0 as its last argument. The types
				' used are Int, SmallInt, TinyInt and Bit, and each matches the typed property of
				' the same column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_DescAcrMnt", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMnt_DescAcrMnt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMnt_DescAcrMnt", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumPatMnt_DescAcrMnt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPatMnt_DescAcrMnt", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' Valor is the only non-integer column. Its adDouble type goes with the Double property
		''' and with the GetDouble and SetDouble accessors.
		''' </summary>
		Public Shared ReadOnly Property Valor_DescAcrMnt As UAUADODB.Parameter
			Get
				' Valor is the only parameter built from an ADO DataTypeEnum with two size
				' arguments. All others pass a SqlDbType and 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_DescAcrMnt", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property EmpDescCot_DescAcrMnt As UAUADODB.Parameter
			Get
				' SmallInt here corresponds to the Short property and the GetShort and SetShort
				' accessors.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpDescCot_DescAcrMnt", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodFornDescCot_DescAcrMnt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodFornDescCot_DescAcrMnt", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCotDescCot_DescAcrMnt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCotDescCot_DescAcrMnt", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSimDescCot_DescAcrMnt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSimDescCot_DescAcrMnt", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CondicaoDescCot_DescAcrMnt As UAUADODB.Parameter
			Get
				' TinyInt here corresponds to the Byte property and the GetByte and SetByte
				' accessors. TipoDescCot below has the same pairing.
				Return UAUADODBUtil.CriaADODBAParameter("@CondicaoDescCot_DescAcrMnt", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_DescAcrMnt As UAUADODB.Parameter
			Get
				' Bit here corresponds to the Boolean property Tipo_DescAcrMnt.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_DescAcrMnt", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoDescCot_DescAcrMnt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoDescCot_DescAcrMnt", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property


	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' The where, aggregate and join builders, the typed properties and the null checks read these
	''' constants. GetPrimaryKeyFields, the join tear-off lookups and DescAcrManutencaoColumnNames
	''' repeat the names as literals instead, so renaming a column touches all of those.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public class ColumnNames
		
		Public Const NumSeq_DescAcrMnt As String = "NumSeq_DescAcrMnt"
		Public Const NumMnt_DescAcrMnt As String = "NumMnt_DescAcrMnt"
		Public Const NumPatMnt_DescAcrMnt As String = "NumPatMnt_DescAcrMnt"
		Public Const Valor_DescAcrMnt As String = "Valor_DescAcrMnt"
		Public Const EmpDescCot_DescAcrMnt As String = "EmpDescCot_DescAcrMnt"
		Public Const CodFornDescCot_DescAcrMnt As String = "CodFornDescCot_DescAcrMnt"
		Public Const NumCotDescCot_DescAcrMnt As String = "NumCotDescCot_DescAcrMnt"
		Public Const NumSimDescCot_DescAcrMnt As String = "NumSimDescCot_DescAcrMnt"
		Public Const CondicaoDescCot_DescAcrMnt As String = "CondicaoDescCot_DescAcrMnt"
		Public Const Tipo_DescAcrMnt As String = "Tipo_DescAcrMnt"
		Public Const TipoDescCot_DescAcrMnt As String = "TipoDescCot_DescAcrMnt"

	End Class

	''' <summary>
	''' ColumnNames is hidden from COM, so this class repeats the same names as read-only properties
	''' for COM callers. The two lists must stay identical.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class DescAcrManutencaoColumnNames

		Public ReadOnly Property NumSeq_DescAcrMnt As String
			Get
				Return "NumSeq_DescAcrMnt"
			End Get
		End Property

		Public ReadOnly Property NumMnt_DescAcrMnt As String
			Get
				Return "NumMnt_DescAcrMnt"
			End Get
		End Property

		Public ReadOnly Property NumPatMnt_DescAcrMnt As String
			Get
				Return "NumPatMnt_DescAcrMnt"
			End Get
		End Property

		Public ReadOnly Property Valor_DescAcrMnt As String
			Get
				Return "Valor_DescAcrMnt"
			End Get
		End Property

		Public ReadOnly Property EmpDescCot_DescAcrMnt As String
			Get
				Return "EmpDescCot_DescAcrMnt"
			End Get
		End Property

		Public ReadOnly Property CodFornDescCot_DescAcrMnt As String
			Get
				Return "CodFornDescCot_DescAcrMnt"
			End Get
		End Property

		Public ReadOnly Property NumCotDescCot_DescAcrMnt As String
			Get
				Return "NumCotDescCot_DescAcrMnt"
			End Get
		End Property

		Public ReadOnly Property NumSimDescCot_DescAcrMnt As String
			Get
				Return "NumSimDescCot_DescAcrMnt"
			End Get
		End Property

		Public ReadOnly Property CondicaoDescCot_DescAcrMnt As String
			Get
				Return "CondicaoDescCot_DescAcrMnt"
			End Get
		End Property

		Public ReadOnly Property Tipo_DescAcrMnt As String
			Get
				Return "Tipo_DescAcrMnt"
			End Get
		End Property

		Public ReadOnly Property TipoDescCot_DescAcrMnt As String
			Get
				Return "TipoDescCot_DescAcrMnt"
			End Get
		End Property

	End Class

	Public Function ColumnNamesCOM() As DescAcrManutencaoColumnNames
		' A Static local in an instance method is kept per instance, so each entity creates its
		' column-name object once and then reuses it.
		Static objColumnNames As DescAcrManutencaoColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New DescAcrManutencaoColumnNames()
		End If
		Return objColumnNames
	End Function
#End Region	

#Region "Fields"
	''' <summary>
	''' A private holder with one Field slot per column. Only the typed and string properties pass
	''' these slots to GetField, each with the matching column name.
	''' </summary>
	Private Class MyFields
		Public Property NumSeq_DescAcrMnt As UAUADODB.Field
		Public Property NumMnt_DescAcrMnt As UAUADODB.Field
		Public Property NumPatMnt_DescAcrMnt As UAUADODB.Field
		Public Property Valor_DescAcrMnt As UAUADODB.Field
		Public Property EmpDescCot_DescAcrMnt As UAUADODB.Field
		Public Property CodFornDescCot_DescAcrMnt As UAUADODB.Field
		Public Property NumCotDescCot_DescAcrMnt As UAUADODB.Field
		Public Property NumSimDescCot_DescAcrMnt As UAUADODB.Field
		Public Property CondicaoDescCot_DescAcrMnt As UAUADODB.Field
		Public Property Tipo_DescAcrMnt As UAUADODB.Field
		Public Property TipoDescCot_DescAcrMnt As UAUADODB.Field
	End Class
#End Region

#Region "Load"
	''' <summary>
	''' Loads every row with no parameters. Unlike the other statements here, the table name is not
	''' bracketed.
	''' </summary>
	Public Function LoadAll() As Boolean
		' Passed as Nothing because the statement text has no parameter declarations to bind.
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns whatever LoadFromSql returns. The key values go only into the parameter dictionary,
	''' and the statement text holds the declarations and the key predicate.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumMnt_DescAcrMnt As Integer, ByVal NumPatMnt_DescAcrMnt As Integer, ByVal NumSeq_DescAcrMnt As Integer) As Boolean
		' Each dictionary key is a fresh Parameter object from Parameters, and its value is the
		' integer to bind to it.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""

		' Parameters go in column order NumSeq, NumMnt, NumPatMnt, the same order GetDeleteCommand
		' appends them, not the order of this method's arguments. ListDictionary keeps insertion
		' order, so the declaration text from CriaDeclaracaoParametros follows it.
		parametros.Add(Parameters.NumSeq_DescAcrMnt, NumSeq_DescAcrMnt)
		parametros.Add(Parameters.NumMnt_DescAcrMnt, NumMnt_DescAcrMnt)
		parametros.Add(Parameters.NumPatMnt_DescAcrMnt, NumPatMnt_DescAcrMnt)

		' The declaration text is built from the dictionary and placed before the SELECT, so the
		' parameters must already be in the dictionary when it runs.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' sqlWhere is still empty when this line runs, so the text ends with the bare WHERE
		' keyword. The key predicate from GetWherePrimaryKey is only attached in the final
		' concatenation passed to LoadFromSql.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & sqlWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
#End Region

#Region "Properties" 
	''' <summary>
	''' Overrides the base AddNew but only forwards to it. The Info overload below calls
	''' MyBase.AddNew directly, so it does not pass through this method.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
				
	End Sub
	
	
		
	''' <summary>
	''' Reads and writes the current row's column through the base GetField and GetInteger or
	''' SetInteger pair. What comes back when there is no current row or the value is null is
	''' decided by those base methods.
	''' </summary>
	Public Overridable Property NumSeq_DescAcrMnt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSeq_DescAcrMnt, ColumnNames.NumSeq_DescAcrMnt))
		End Get
		Set
			' The property is Overridable, and the string setters, AddNew and GetInfoData all go
			' through Me. Any override in a derived class is therefore reached by those paths too.
			MyBase.SetInteger(MyBase.GetField(fields.NumSeq_DescAcrMnt, ColumnNames.NumSeq_DescAcrMnt), value)
		End Set
	End Property
	
	Public Overridable Property NumMnt_DescAcrMnt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumMnt_DescAcrMnt, ColumnNames.NumMnt_DescAcrMnt))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumMnt_DescAcrMnt, ColumnNames.NumMnt_DescAcrMnt), value)
		End Set
	End Property
	
	Public Overridable Property NumPatMnt_DescAcrMnt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPatMnt_DescAcrMnt, ColumnNames.NumPatMnt_DescAcrMnt))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumPatMnt_DescAcrMnt, ColumnNames.NumPatMnt_DescAcrMnt), value)
		End Set
	End Property
	
	Public Overridable Property Valor_DescAcrMnt As Double
		Get
			' Valor is the one Double column, read with GetDouble and written with SetDouble.
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_DescAcrMnt, ColumnNames.Valor_DescAcrMnt))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Valor_DescAcrMnt, ColumnNames.Valor_DescAcrMnt), value)
		End Set
	End Property
	
	Public Overridable Property EmpDescCot_DescAcrMnt As Short
		Get
			' EmpDescCot is read and written as Short, in line with its SmallInt parameter.
			Return MyBase.GetShort(MyBase.GetField(fields.EmpDescCot_DescAcrMnt, ColumnNames.EmpDescCot_DescAcrMnt))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpDescCot_DescAcrMnt, ColumnNames.EmpDescCot_DescAcrMnt), value)
		End Set
	End Property
	
	Public Overridable Property CodFornDescCot_DescAcrMnt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodFornDescCot_DescAcrMnt, ColumnNames.CodFornDescCot_DescAcrMnt))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodFornDescCot_DescAcrMnt, ColumnNames.CodFornDescCot_DescAcrMnt), value)
		End Set
	End Property
	
	Public Overridable Property NumCotDescCot_DescAcrMnt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCotDescCot_DescAcrMnt, ColumnNames.NumCotDescCot_DescAcrMnt))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCotDescCot_DescAcrMnt, ColumnNames.NumCotDescCot_DescAcrMnt), value)
		End Set
	End Property
	
	Public Overridable Property NumSimDescCot_DescAcrMnt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSimDescCot_DescAcrMnt, ColumnNames.NumSimDescCot_DescAcrMnt))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumSimDescCot_DescAcrMnt, ColumnNames.NumSimDescCot_DescAcrMnt), value)
		End Set
	End Property
	
	Public Overridable Property CondicaoDescCot_DescAcrMnt As Byte
		Get
			' CondicaoDescCot is read and written as Byte, in line with its TinyInt parameter.
			Return MyBase.GetByte(MyBase.GetField(fields.CondicaoDescCot_DescAcrMnt, ColumnNames.CondicaoDescCot_DescAcrMnt))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.CondicaoDescCot_DescAcrMnt, ColumnNames.CondicaoDescCot_DescAcrMnt), value)
		End Set
	End Property
	
	Public Overridable Property Tipo_DescAcrMnt As Boolean
		Get
			' Tipo is read and written as Boolean, in line with its Bit parameter.
			Return MyBase.GetBoolean(MyBase.GetField(fields.Tipo_DescAcrMnt, ColumnNames.Tipo_DescAcrMnt))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.Tipo_DescAcrMnt, ColumnNames.Tipo_DescAcrMnt), value)
		End Set
	End Property
	
	Public Overridable Property TipoDescCot_DescAcrMnt As Byte
		Get
			' TipoDescCot also maps to Byte and TinyInt.
			Return MyBase.GetByte(MyBase.GetField(fields.TipoDescCot_DescAcrMnt, ColumnNames.TipoDescCot_DescAcrMnt))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.TipoDescCot_DescAcrMnt, ColumnNames.TipoDescCot_DescAcrMnt), value)
		End Set
	End Property
	

#End Region  

#Region "String Properties" 


	Public Overridable Property s_NumSeq_DescAcrMnt As String
		Get
			' A null column reads as an empty string, so "" round-trips to null through the
			' setter.
			If Me.IsColumnNull(ColumnNames.NumSeq_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeq_DescAcrMnt, ColumnNames.NumSeq_DescAcrMnt))
			End If
		End Get
		Set
			' In Visual Basic, "=" on strings treats Nothing as an empty string, so both "" and
			' Nothing set the column to null. Any other text goes through the typed property.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumSeq_DescAcrMnt)
			Else
				Me.NumSeq_DescAcrMnt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMnt_DescAcrMnt As String
		Get
			' Same null-to-empty mapping as s_NumSeq_DescAcrMnt. How text that cannot be parsed is
			' handled is left to SetIntegerAsString.
			If Me.IsColumnNull(ColumnNames.NumMnt_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMnt_DescAcrMnt, ColumnNames.NumMnt_DescAcrMnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumMnt_DescAcrMnt)
			Else
				Me.NumMnt_DescAcrMnt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPatMnt_DescAcrMnt As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPatMnt_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPatMnt_DescAcrMnt, ColumnNames.NumPatMnt_DescAcrMnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumPatMnt_DescAcrMnt)
			Else
				Me.NumPatMnt_DescAcrMnt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_DescAcrMnt As String
		Get
			' Valor uses the Double converters, so the text format of decimals is set by
			' GetDoubleAsString and SetDoubleAsString.
			If Me.IsColumnNull(ColumnNames.Valor_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_DescAcrMnt, ColumnNames.Valor_DescAcrMnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Valor_DescAcrMnt)
			Else
				Me.Valor_DescAcrMnt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpDescCot_DescAcrMnt As String
		Get
			' EmpDescCot converts through the Short string helpers.
			If Me.IsColumnNull(ColumnNames.EmpDescCot_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpDescCot_DescAcrMnt, ColumnNames.EmpDescCot_DescAcrMnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmpDescCot_DescAcrMnt)
			Else
				Me.EmpDescCot_DescAcrMnt = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodFornDescCot_DescAcrMnt As String
		Get
			If Me.IsColumnNull(ColumnNames.CodFornDescCot_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodFornDescCot_DescAcrMnt, ColumnNames.CodFornDescCot_DescAcrMnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodFornDescCot_DescAcrMnt)
			Else
				Me.CodFornDescCot_DescAcrMnt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCotDescCot_DescAcrMnt As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCotDescCot_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCotDescCot_DescAcrMnt, ColumnNames.NumCotDescCot_DescAcrMnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCotDescCot_DescAcrMnt)
			Else
				Me.NumCotDescCot_DescAcrMnt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumSimDescCot_DescAcrMnt As String
		Get
			If Me.IsColumnNull(ColumnNames.NumSimDescCot_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSimDescCot_DescAcrMnt, ColumnNames.NumSimDescCot_DescAcrMnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumSimDescCot_DescAcrMnt)
			Else
				Me.NumSimDescCot_DescAcrMnt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CondicaoDescCot_DescAcrMnt As String
		Get
			' CondicaoDescCot converts through the Byte string helpers, as does TipoDescCot
			' further down.
			If Me.IsColumnNull(ColumnNames.CondicaoDescCot_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CondicaoDescCot_DescAcrMnt, ColumnNames.CondicaoDescCot_DescAcrMnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CondicaoDescCot_DescAcrMnt)
			Else
				Me.CondicaoDescCot_DescAcrMnt = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_DescAcrMnt As String
		Get
			' Tipo converts through the Boolean string helpers, so the accepted text values for
			' true and false are set by SetBooleanAsString.
			If Me.IsColumnNull(ColumnNames.Tipo_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Tipo_DescAcrMnt, ColumnNames.Tipo_DescAcrMnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tipo_DescAcrMnt)
			Else
				Me.Tipo_DescAcrMnt = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoDescCot_DescAcrMnt As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoDescCot_DescAcrMnt) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoDescCot_DescAcrMnt, ColumnNames.TipoDescCot_DescAcrMnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoDescCot_DescAcrMnt)
			Else
				Me.TipoDescCot_DescAcrMnt = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created lazily, and one instance is kept per entity, so the where property caches persist
    ''' across reads.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' This field is never set back to Nothing in this class, so the same WhereClause and its
    ''' caches serve every query built on this entity until WhereClauseReset clears them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region    	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created lazily, and one instance is kept per entity, so the aggregate property caches
    ''' persist across reads.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Like _whereClause, this is kept for the entity's lifetime, and only AggregateClauseReset
    ''' empties its caches.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Inserts all 11 columns, keys included, so every key value must be set on the row before
	''' saving.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A fresh command is built on each call, so parameters from an earlier save are never
		' carried over.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()        
        Dim SqlColumns As StringBuilder = New StringBuilder()
        Dim SqlParameters As StringBuilder = New StringBuilder()        

		' The statement text is built after CreateParameters because the column list is derived
		' from the parameter names.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

        ' The column list is built from the parameter names with every "@" removed, and each
        ' column gets a positional "?" placeholder. Values bind by position, so the column order
        ' is the order CreateParameters appends in. Reordering there reorders both lists together.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Each name is wrapped in square brackets when it goes into the column list.
            SqlColumns.Append("[")
            SqlColumns.Append(p.Name.Replace("@", ""))
            SqlColumns.Append("],")
            SqlParameters.Append("?,")
        Next
        ' CreateParameters always appends 11 parameters, so both builders are non-empty and
        ' dropping the last character removes only the trailing comma. For example, "?,?,...,?,"
        ' of 22 characters becomes 21 characters with 11 marks. An empty parameter list would make
        ' the length -1 and ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, SqlColumns.ToString(0, SqlColumns.Length - 1), SqlParameters.ToString(0, SqlParameters.Length - 1))
        Return cmd

    End Function
    ''' <summary>
    ''' Updates pass all 11 parameters. GetSQLUpdate builds the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
    	' A new command per call, with the same text command type as insert and delete.
    	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters must run before GetSQLUpdate, which builds the text from the filled
		' collection. The key parameters are included, and how they are placed in the statement is
		' left to GetSQLUpdate.
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd

    End Function
    ''' <summary>
    ''' Only the three key parameters are appended, in the same order LoadByPrimaryKey uses. The
    ''' declaration text from CriaDeclaracaoParametros comes before the DELETE statement.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

    	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()		
    			
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' These are the first three parameters CreateParameters also appends, in the same order.
        cmd.Parameters.Append(Parameters.NumSeq_DescAcrMnt)
        cmd.Parameters.Append(Parameters.NumMnt_DescAcrMnt)
        cmd.Parameters.Append(Parameters.NumPatMnt_DescAcrMnt)

		' The declaration text is derived from the command's own parameters, so it must come after
		' the Append calls.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	    ' += appends, so the final text is the declarations followed by the DELETE and its key
	    ' predicate.
	    cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd

    End Function

    ''' <summary>
    ''' This is the single place that fixes parameter order for insert and update. Both commands
    ''' depend on it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        
        ' The three key columns come first, then the eight other columns, 11 in all. Adding a
        ' column means appending its parameter here so that insert and update both pick it up.
        cmd.Parameters.Append(Parameters.NumSeq_DescAcrMnt)
        cmd.Parameters.Append(Parameters.NumMnt_DescAcrMnt)
        cmd.Parameters.Append(Parameters.NumPatMnt_DescAcrMnt)
        cmd.Parameters.Append(Parameters.Valor_DescAcrMnt)
        cmd.Parameters.Append(Parameters.EmpDescCot_DescAcrMnt)
        cmd.Parameters.Append(Parameters.CodFornDescCot_DescAcrMnt)
        cmd.Parameters.Append(Parameters.NumCotDescCot_DescAcrMnt)
        cmd.Parameters.Append(Parameters.NumSimDescCot_DescAcrMnt)
        cmd.Parameters.Append(Parameters.CondicaoDescCot_DescAcrMnt)
        cmd.Parameters.Append(Parameters.Tipo_DescAcrMnt)
        cmd.Parameters.Append(Parameters.TipoDescCot_DescAcrMnt)

	End Sub
	
    ''' <summary>
    ''' Key order is NumMnt, NumPatMnt, NumSeq, matching the argument order of LoadByPrimaryKey and
    ''' Delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
		' Literals are used instead of ColumnNames constants, so a column rename has to be made
		' here as well.
		Return New String(){"NumMnt_DescAcrMnt", "NumPatMnt_DescAcrMnt", "NumSeq_DescAcrMnt"}
	End Function
	
	''' <summary>
	''' Positions the cursor by stepping from the first row. Index 0 or negative stays on the first
	''' row. Index 2 makes two moves, reaching the third row. Any Index at or beyond RowCount makes
	''' RowCount - 1 moves, which steps to the last row. With RowCount 5 and Index 7, that is four
	''' moves.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With RowCount 0, any Index of 0 or more takes this branch. Rewind runs, and the loop
		' from 0 to -2 makes no moves.
		If (Index >= Me.RowCount) Then
            Me.Rewind()
            For idx As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If (Index <= 0) Then
                Me.Rewind()
            Else
                Me.Rewind()
                For idx As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
		
	End Sub

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one joined table's JoinParameter and adds conditions or result columns to it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' Keeps a reference to the JoinParameter. Every condition and result column added through
        ''' this wrapper goes onto that one object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

		
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built from the JoinParameter, not from this wrapper.
                    ' Tear-offs of different wrappers around the same JoinParameter therefore read
                    ' the same condition dictionary.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Delegates straight to the JoinParameter, passing the name exactly as given, with no
			' check against this table's columns.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)    
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()    
		End Sub

		''' <summary>
		''' Clears the shared dictionary and this wrapper's caches together. Other JoinClause
		''' wrappers around the same JoinParameter keep whatever they cached.
		''' </summary>
		Protected Sub ClearJoinConditions()			
			Me._joinparameter.JoinConditions.Clear()
			Me._NumSeq_DescAcrMnt_J = Nothing
			Me._NumMnt_DescAcrMnt_J = Nothing
			Me._NumPatMnt_DescAcrMnt_J = Nothing
			Me._Valor_DescAcrMnt_J = Nothing
			Me._EmpDescCot_DescAcrMnt_J = Nothing
			Me._CodFornDescCot_DescAcrMnt_J = Nothing
			Me._NumCotDescCot_DescAcrMnt_J = Nothing
			Me._NumSimDescCot_DescAcrMnt_J = Nothing
			Me._CondicaoDescCot_DescAcrMnt_J = Nothing
			Me._Tipo_DescAcrMnt_J = Nothing
			Me._TipoDescCot_DescAcrMnt_J = Nothing
		End Sub
		
		''' <summary>
		''' The dictionary key is the bare column name when FromJoinClause is Nothing, and
		''' "[alias].[column]" otherwise. Bare keys are the same ones the tear-off properties use,
		''' so both paths find each other's conditions.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		
			Dim ColumnName As String 
			
			If FromJoinClause Is Nothing Then			
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else
				' For example, alias X and parameter "@Valor_DescAcrMnt" give the key
				' "[X].[Valor_DescAcrMnt]".
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			' A column that already has a condition returns the existing one unchanged, so the
			' ColumnParameter given on a repeat call is not used.
			If (Me._joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
				return Me._joinparameter.JoinConditions(ColumnName)
			End If			
			
			' Unlike the tear-off conditions, the last constructor argument is Nothing rather than
			' this table's name, and the operand is the one the caller passed.
			Dim JoinCondit As JoinCondition = new JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			
			Me._joinparameter.AddJoinCondition(JoinCondit)
			
			Return JoinCondit
			
		End Function
		
	
        Public ReadOnly Property NumSeq_DescAcrMnt() As JoinCondition			
            Get
                ' Cached per wrapper. A wrapper freshly returned by JoinsProxy starts empty, but
                ' its tear-off then returns the condition already stored in the shared dictionary.
                If _NumSeq_DescAcrMnt_J Is Nothing Then
                    _NumSeq_DescAcrMnt_J = TearOff.NumSeq_DescAcrMnt			
				End If
				
                Return _NumSeq_DescAcrMnt_J
            End Get
        End Property

        Public ReadOnly Property NumMnt_DescAcrMnt() As JoinCondition			
            Get
                If _NumMnt_DescAcrMnt_J Is Nothing Then
                    _NumMnt_DescAcrMnt_J = TearOff.NumMnt_DescAcrMnt			
				End If
				
                Return _NumMnt_DescAcrMnt_J
            End Get
        End Property

        Public ReadOnly Property NumPatMnt_DescAcrMnt() As JoinCondition			
            Get
                If _NumPatMnt_DescAcrMnt_J Is Nothing Then
                    _NumPatMnt_DescAcrMnt_J = TearOff.NumPatMnt_DescAcrMnt			
				End If
				
                Return _NumPatMnt_DescAcrMnt_J
            End Get
        End Property

        Public ReadOnly Property Valor_DescAcrMnt() As JoinCondition			
            Get
                If _Valor_DescAcrMnt_J Is Nothing Then
                    _Valor_DescAcrMnt_J = TearOff.Valor_DescAcrMnt			
				End If
				
                Return _Valor_DescAcrMnt_J
            End Get
        End Property

        Public ReadOnly Property EmpDescCot_DescAcrMnt() As JoinCondition			
            Get
                If _EmpDescCot_DescAcrMnt_J Is Nothing Then
                    _EmpDescCot_DescAcrMnt_J = TearOff.EmpDescCot_DescAcrMnt			
				End If
				
                Return _EmpDescCot_DescAcrMnt_J
            End Get
        End Property

        Public ReadOnly Property CodFornDescCot_DescAcrMnt() As JoinCondition			
            Get
                If _CodFornDescCot_DescAcrMnt_J Is Nothing Then
                    _CodFornDescCot_DescAcrMnt_J = TearOff.CodFornDescCot_DescAcrMnt			
				End If
				
                Return _CodFornDescCot_DescAcrMnt_J
            End Get
        End Property

        Public ReadOnly Property NumCotDescCot_DescAcrMnt() As JoinCondition			
            Get
                If _NumCotDescCot_DescAcrMnt_J Is Nothing Then
                    _NumCotDescCot_DescAcrMnt_J = TearOff.NumCotDescCot_DescAcrMnt			
				End If
				
                Return _NumCotDescCot_DescAcrMnt_J
            End Get
        End Property

        Public ReadOnly Property NumSimDescCot_DescAcrMnt() As JoinCondition			
            Get
                If _NumSimDescCot_DescAcrMnt_J Is Nothing Then
                    _NumSimDescCot_DescAcrMnt_J = TearOff.NumSimDescCot_DescAcrMnt			
				End If
				
                Return _NumSimDescCot_DescAcrMnt_J
            End Get
        End Property

        Public ReadOnly Property CondicaoDescCot_DescAcrMnt() As JoinCondition			
            Get
                If _CondicaoDescCot_DescAcrMnt_J Is Nothing Then
                    _CondicaoDescCot_DescAcrMnt_J = TearOff.CondicaoDescCot_DescAcrMnt			
				End If
				
                Return _CondicaoDescCot_DescAcrMnt_J
            End Get
        End Property

        Public ReadOnly Property Tipo_DescAcrMnt() As JoinCondition			
            Get
                If _Tipo_DescAcrMnt_J Is Nothing Then
                    _Tipo_DescAcrMnt_J = TearOff.Tipo_DescAcrMnt			
				End If
				
                Return _Tipo_DescAcrMnt_J
            End Get
        End Property

        Public ReadOnly Property TipoDescCot_DescAcrMnt() As JoinCondition			
            Get
                If _TipoDescCot_DescAcrMnt_J Is Nothing Then
                    _TipoDescCot_DescAcrMnt_J = TearOff.TipoDescCot_DescAcrMnt			
				End If
				
                Return _TipoDescCot_DescAcrMnt_J
            End Get
        End Property


	
        ''' <summary>
        ''' There is one cache slot per column, and ClearJoinConditions resets them all together
        ''' with the shared dictionary.
        ''' </summary>
        Private _NumSeq_DescAcrMnt_J As JoinCondition = Nothing
        Private _NumMnt_DescAcrMnt_J As JoinCondition = Nothing
        Private _NumPatMnt_DescAcrMnt_J As JoinCondition = Nothing
        Private _Valor_DescAcrMnt_J As JoinCondition = Nothing
        Private _EmpDescCot_DescAcrMnt_J As JoinCondition = Nothing
        Private _CodFornDescCot_DescAcrMnt_J As JoinCondition = Nothing
        Private _NumCotDescCot_DescAcrMnt_J As JoinCondition = Nothing
        Private _NumSimDescCot_DescAcrMnt_J As JoinCondition = Nothing
        Private _CondicaoDescCot_DescAcrMnt_J As JoinCondition = Nothing
        Private _Tipo_DescAcrMnt_J As JoinCondition = Nothing
        Private _TipoDescCot_DescAcrMnt_J As JoinCondition = Nothing
	
		
	''' <summary>
	''' The joined table's parameter object that this wrapper adds conditions and result columns to.
	''' </summary>
	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter
	<System.Runtime.InteropServices.ComVisible(false)> public class TearOffJoinParameter

		''' <summary>
		''' The argument is the JoinParameter itself, even though the field that stores it is named
		''' _clause.
		''' </summary>
		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
	
        Public ReadOnly Property NumSeq_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				' Looks up the bare column name so a condition already added through
				' AddJoinCondition or an earlier access is reused instead of duplicated. The last
				' constructor argument names this table.
				If Me._clause.JoinConditions.ContainsKey("NumSeq_DescAcrMnt") Then
					Return Me._clause.JoinConditions("NumSeq_DescAcrMnt")
				End If
				
                ' The dictionary key used by the lookup above must equal this ColumnNames value,
                ' or the lookup would miss and a second condition would be added.
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.NumSeq_DescAcrMnt, Parameters.NumSeq_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumMnt_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NumMnt_DescAcrMnt") Then
					Return Me._clause.JoinConditions("NumMnt_DescAcrMnt")
				End If
				
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.NumMnt_DescAcrMnt, Parameters.NumMnt_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPatMnt_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NumPatMnt_DescAcrMnt") Then
					Return Me._clause.JoinConditions("NumPatMnt_DescAcrMnt")
				End If
				
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.NumPatMnt_DescAcrMnt, Parameters.NumPatMnt_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Valor_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("Valor_DescAcrMnt") Then
					Return Me._clause.JoinConditions("Valor_DescAcrMnt")
				End If
				
                ' Valor's join condition carries the ADO Double parameter, unlike the integer,
                ' byte and bit columns.
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.Valor_DescAcrMnt, Parameters.Valor_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpDescCot_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("EmpDescCot_DescAcrMnt") Then
					Return Me._clause.JoinConditions("EmpDescCot_DescAcrMnt")
				End If
				
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.EmpDescCot_DescAcrMnt, Parameters.EmpDescCot_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodFornDescCot_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("CodFornDescCot_DescAcrMnt") Then
					Return Me._clause.JoinConditions("CodFornDescCot_DescAcrMnt")
				End If
				
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.CodFornDescCot_DescAcrMnt, Parameters.CodFornDescCot_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumCotDescCot_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NumCotDescCot_DescAcrMnt") Then
					Return Me._clause.JoinConditions("NumCotDescCot_DescAcrMnt")
				End If
				
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.NumCotDescCot_DescAcrMnt, Parameters.NumCotDescCot_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumSimDescCot_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NumSimDescCot_DescAcrMnt") Then
					Return Me._clause.JoinConditions("NumSimDescCot_DescAcrMnt")
				End If
				
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.NumSimDescCot_DescAcrMnt, Parameters.NumSimDescCot_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CondicaoDescCot_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("CondicaoDescCot_DescAcrMnt") Then
					Return Me._clause.JoinConditions("CondicaoDescCot_DescAcrMnt")
				End If
				
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.CondicaoDescCot_DescAcrMnt, Parameters.CondicaoDescCot_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Tipo_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("Tipo_DescAcrMnt") Then
					Return Me._clause.JoinConditions("Tipo_DescAcrMnt")
				End If
				
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.Tipo_DescAcrMnt, Parameters.Tipo_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoDescCot_DescAcrMnt() As JoinCondition
            Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("TipoDescCot_DescAcrMnt") Then
					Return Me._clause.JoinConditions("TipoDescCot_DescAcrMnt")
				End If
				
                where = New JoinCondition(_DescAcrManutencao.ColumnNames.TipoDescCot_DescAcrMnt, Parameters.TipoDescCot_DescAcrMnt, "", WhereParameter.Operand.Equal, False, Nothing, "DescAcrManutencao")
                Me._clause.AddJoinCondition(where)
                Return where
            End Get
        End Property


		''' <summary>
		''' The JoinParameter whose JoinConditions dictionary the lookups read and the new
		''' conditions are added to.
		''' </summary>
		Private _clause as JoinParameter
		
	End Class
	
	End Class
	''' <summary>
	''' Inherits the join list from the DAL and replaces only the indexer, so that lookups return
	''' this table's JoinClause wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits UAU.DAL.DynamicQuery.ListJoinsParameter 

		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the conditions cached
		''' in a wrapper's _J fields are not shared between lookups. The condition dictionary lives
		''' on the JoinParameter, so the tear-off still returns the same condition objects. An
		''' unknown alias returns Nothing.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If            
			end Get
		End Property
	End Class	
	''' <summary>
	''' Stays Nothing until Joins is first read, so an entity that never uses joins never calls
	''' SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The proxy is created and registered with the query only once, on first access. Later
            ' joins added to it are seen by the query through that same instance.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "Business"
    Private Sub ValidaDados(objDescAcrManutencaoInfo As DescAcrManutencaoInfo)
        ' The bare Throw rethrows the same exception with its stack trace, so the Try adds no
        ' handling of its own.
        Try
            ValidaDadosNotNull(objDescAcrManutencaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumMnt_DescAcrMnt As Integer, NumPatMnt_DescAcrMnt As Integer, NumSeq_DescAcrMnt As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(objDescAcrManutencaoInfo As DescAcrManutencaoInfo)
        Dim strMensagem As String = ""
        Try
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an Info into the in-memory recordset, reusing an already loaded row with the same key
    ''' instead of adding a duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(objDescAcrManutencaoInfo As DescAcrManutencaoInfo)

        ' Validation runs first, so an Info that fails it adds no row and moves no cursor.
        Try
            ValidaDados(objDescAcrManutencaoInfo)
            If Me.RowCount <> 0 Then
                ' With rows loaded, the key lookup decides between reusing and adding. If the key
                ' is found, the cursor stays on that row and the assignments below overwrite it in
                ' place. If not, a new row is added. On an empty set a new row is always added.
                MyBase.FindByPrimaryKey(objDescAcrManutencaoInfo)
                ' EOF after the lookup means no row has this key. The cast expects DefaultView to
                ' be an ADO RecordsetClass.
                If (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The three key columns, Valor and Tipo are copied without a null check. The
            ' quotation-link columns below keep the Info's nulls as nulls on the row.
            Me.NumSeq_DescAcrMnt = objDescAcrManutencaoInfo.NumSeq_DescAcrMnt
            ' The keys are written even when the row was found, which rewrites the same values.
            Me.NumMnt_DescAcrMnt = objDescAcrManutencaoInfo.NumMnt_DescAcrMnt
            Me.NumPatMnt_DescAcrMnt = objDescAcrManutencaoInfo.NumPatMnt_DescAcrMnt
            Me.Valor_DescAcrMnt = objDescAcrManutencaoInfo.Valor_DescAcrMnt

            ' The Info's column-name object supplies the name for both the test and SetColumnNull,
            ' so the Info and this entity must use the same column names.
            If objDescAcrManutencaoInfo.IsColumnNull(objDescAcrManutencaoInfo.ColumnNames().EmpDescCot_DescAcrMnt) Then
                Me.SetColumnNull(objDescAcrManutencaoInfo.ColumnNames().EmpDescCot_DescAcrMnt)
            Else
                Me.EmpDescCot_DescAcrMnt = objDescAcrManutencaoInfo.EmpDescCot_DescAcrMnt
            End If

            If objDescAcrManutencaoInfo.IsColumnNull(objDescAcrManutencaoInfo.ColumnNames().CodFornDescCot_DescAcrMnt) Then
                Me.SetColumnNull(objDescAcrManutencaoInfo.ColumnNames().CodFornDescCot_DescAcrMnt)
            Else
                Me.CodFornDescCot_DescAcrMnt = objDescAcrManutencaoInfo.CodFornDescCot_DescAcrMnt
            End If

            If objDescAcrManutencaoInfo.IsColumnNull(objDescAcrManutencaoInfo.ColumnNames().NumCotDescCot_DescAcrMnt) Then
                Me.SetColumnNull(objDescAcrManutencaoInfo.ColumnNames().NumCotDescCot_DescAcrMnt)
            Else
                Me.NumCotDescCot_DescAcrMnt = objDescAcrManutencaoInfo.NumCotDescCot_DescAcrMnt
            End If

            If objDescAcrManutencaoInfo.IsColumnNull(objDescAcrManutencaoInfo.ColumnNames().NumSimDescCot_DescAcrMnt) Then
                Me.SetColumnNull(objDescAcrManutencaoInfo.ColumnNames().NumSimDescCot_DescAcrMnt)
            Else
                Me.NumSimDescCot_DescAcrMnt = objDescAcrManutencaoInfo.NumSimDescCot_DescAcrMnt
            End If

            If objDescAcrManutencaoInfo.IsColumnNull(objDescAcrManutencaoInfo.ColumnNames().CondicaoDescCot_DescAcrMnt) Then
                Me.SetColumnNull(objDescAcrManutencaoInfo.ColumnNames().CondicaoDescCot_DescAcrMnt)
            Else
                Me.CondicaoDescCot_DescAcrMnt = objDescAcrManutencaoInfo.CondicaoDescCot_DescAcrMnt
            End If

            Me.Tipo_DescAcrMnt = objDescAcrManutencaoInfo.Tipo_DescAcrMnt

            If objDescAcrManutencaoInfo.IsColumnNull(objDescAcrManutencaoInfo.ColumnNames().TipoDescCot_DescAcrMnt) Then
                Me.SetColumnNull(objDescAcrManutencaoInfo.ColumnNames().TipoDescCot_DescAcrMnt)
            Else
                Me.TipoDescCot_DescAcrMnt = objDescAcrManutencaoInfo.TipoDescCot_DescAcrMnt
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Insert(objDescAcrManutencaoInfo As DescAcrManutencaoInfo)
        Try
            ' Validation runs before the base insert, so an exception from it leaves the table
            ' unchanged.
            ValidaDados(objDescAcrManutencaoInfo)
            ' Hands the Info to the base Insert. This class only adds the validation step before
            ' it.
            MyBase.Insert(objDescAcrManutencaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(objDescAcrManutencaoInfo As DescAcrManutencaoInfo)
        Try
            ' Validation runs before the base update, so an exception from it leaves the row
            ' unchanged.
            ValidaDados(objDescAcrManutencaoInfo)
            ' Hands the Info to the base Alter after validation, following the same pattern as
            ' Insert.
            MyBase.Alter(objDescAcrManutencaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the three key values, then takes the same path as deleting by
    ''' Info.
    ''' </summary>
    Public Overloads Sub Delete(NumMnt_DescAcrMnt As Integer, NumPatMnt_DescAcrMnt As Integer, NumSeq_DescAcrMnt As Integer)
        Try
            ValidaDELETE(NumMnt_DescAcrMnt, NumPatMnt_DescAcrMnt, NumSeq_DescAcrMnt)
            ' Only the three key fields are set. The rest keep whatever defaults
            ' DescAcrManutencaoInfo gives them.
            Dim objInfo = New DescAcrManutencaoInfo()
            objInfo.NumSeq_DescAcrMnt = NumSeq_DescAcrMnt
            objInfo.NumMnt_DescAcrMnt = NumMnt_DescAcrMnt
            objInfo.NumPatMnt_DescAcrMnt = NumPatMnt_DescAcrMnt
            ' Me.Delete resolves to the Info overload, so both the base delete and the in-memory
            ' removal happen there.
            Me.Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overloads Sub Delete(objDescAcrManutencaoInfo As DescAcrManutencaoInfo)
        Dim objDescAcrManutencao = New Talledex.UAU.Repositorio.DescAcrManutencao()
        Try
            ValidaDELETE(objDescAcrManutencaoInfo.NumMnt_DescAcrMnt, objDescAcrManutencaoInfo.NumPatMnt_DescAcrMnt, objDescAcrManutencaoInfo.NumSeq_DescAcrMnt)
            ' The row is first deleted through the base class. The block below also removes the
            ' matching row from the in-memory recordset, so later reads here do not see it.
            MyBase.Delete(objDescAcrManutencaoInfo)
            ' With no rows loaded there is nothing to remove from memory, so only the base delete
            ' runs.
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey because the lookup moves
                ' the cursor. RestaurarPosicaoFiltro puts them back after the local delete.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate Info holding only the keys is used for the lookup, so
                ' FindByPrimaryKey sees just the key values, whatever else the caller's Info
                ' holds.
                Dim infoPK = New DescAcrManutencaoInfo()
                infoPK.NumSeq_DescAcrMnt = objDescAcrManutencaoInfo.NumSeq_DescAcrMnt
                infoPK.NumMnt_DescAcrMnt = objDescAcrManutencaoInfo.NumMnt_DescAcrMnt
                infoPK.NumPatMnt_DescAcrMnt = objDescAcrManutencaoInfo.NumPatMnt_DescAcrMnt
                MyBase.FindByPrimaryKey(infoPK)
                ' Not EOF means the key was found and the cursor sits on that row, so
                ' adAffectCurrent deletes only that row.
                If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) Then
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting only the current row leaves pending changes on other rows
                    ' untouched.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the row was found, so the saved position and filter come
                ' back in both cases unless a step above throws.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As DescAcrManutencaoInfo
        ' A new Info is built on every call, so changing it later does not touch the recordset.
        Dim objInfo As DescAcrManutencaoInfo = New DescAcrManutencaoInfo()
        ' The condition is Not (EOF OrElse BOF), so a view with no current row returns an Info
        ' left at its defaults. A current row is copied.
        If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) AndAlso Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then
            ' Values are read through Me's typed properties, so any override in a derived class
            ' applies here too.
            objInfo.NumSeq_DescAcrMnt = Me.NumSeq_DescAcrMnt
            objInfo.NumMnt_DescAcrMnt = Me.NumMnt_DescAcrMnt
            objInfo.NumPatMnt_DescAcrMnt = Me.NumPatMnt_DescAcrMnt
            objInfo.Valor_DescAcrMnt = Me.Valor_DescAcrMnt

            ' Null columns are not copied, so the Info keeps its own initial value for them.
            ' NumSeq, NumMnt, NumPatMnt, Valor and Tipo are always copied.
            If Not Me.IsColumnNull(ColumnNames.EmpDescCot_DescAcrMnt) Then
                objInfo.EmpDescCot_DescAcrMnt = Me.EmpDescCot_DescAcrMnt
            End If

            If Not Me.IsColumnNull(ColumnNames.CodFornDescCot_DescAcrMnt) Then
                objInfo.CodFornDescCot_DescAcrMnt = Me.CodFornDescCot_DescAcrMnt
            End If

            If Not Me.IsColumnNull(ColumnNames.NumCotDescCot_DescAcrMnt) Then
                objInfo.NumCotDescCot_DescAcrMnt = Me.NumCotDescCot_DescAcrMnt
            End If

            If Not Me.IsColumnNull(ColumnNames.NumSimDescCot_DescAcrMnt) Then
                objInfo.NumSimDescCot_DescAcrMnt = Me.NumSimDescCot_DescAcrMnt
            End If

            If Not Me.IsColumnNull(ColumnNames.CondicaoDescCot_DescAcrMnt) Then
                objInfo.CondicaoDescCot_DescAcrMnt = Me.CondicaoDescCot_DescAcrMnt
            End If

            objInfo.Tipo_DescAcrMnt = Me.Tipo_DescAcrMnt

            If Not Me.IsColumnNull(ColumnNames.TipoDescCot_DescAcrMnt) Then
                objInfo.TipoDescCot_DescAcrMnt = Me.TipoDescCot_DescAcrMnt
            End If

        End If

        ' When there is no current row, the Info comes back exactly as the DescAcrManutencaoInfo
        ' constructor left it.
        Return objInfo
    End Function
#End Region

End Class
