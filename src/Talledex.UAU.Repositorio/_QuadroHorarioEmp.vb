' Maps the QuadroHorarioEmp table onto an abstract entity over the DAL base class. Typed and
' string properties read and write the ten columns of the current row, and generated ADO commands
' insert, update and delete rows by the single key column Num_QdHEmp. Nested WhereClause,
' AggregateClause and JoinClause objects are reached through lazily created properties and
' register parameters and join conditions on the entity's shared Query. Each keeps per-column
' caches that its reset or clear method empties together with the query's own list. Parameters and
' ColumnNames hold the names, SQL types and sizes that the commands, clauses and accessors must
' agree on. AddNew, Insert and Alter check required columns of a QuadroHorarioEmpInfo before
' handing it on, while Delete also removes the matching row from the loaded set.
Imports System.Text
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
''' <summary>
''' MustInherit, so the entity is only used through a derived type. Every accessor, loader and
''' command here works on the base class's current row, its Query object and the table name held in
''' QuerySource.
''' </summary>
Public MustInherit Class _QuadroHorarioEmp
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
   ''' <summary>
   ''' Builds equality filters on the owning entity's query. Each column property returns the same
   ''' WhereParameter until WhereClauseReset runs, so touching a column twice edits one filter
   ''' rather than adding a second. Reading a column through TearOff adds a further filter on every
   ''' read.
   ''' </summary>
   <ComVisible(False)> Public Class WhereClause

#Region "TearOff Part"
      ''' <summary>
      ''' Created on first use and then kept, so every cached column property below goes through one
      ''' helper. The helper holds no per-column state; it only forwards to the entity's Query.
      ''' </summary>
      Public ReadOnly Property TearOff As TearOffWhereParameter
         Get
            If _tearOff Is Nothing Then
               _tearOff = new TearOffWhereParameter(Me)
            End If

            Return _tearOff
         End Get
      End Property

      Private _tearOff As TearOffWhereParameter
#End Region

        ''' <summary>
        ''' Every property here builds a new WhereParameter with the Equal operand and registers it
        ''' on the entity's Query under QuerySource inside the getter. So merely reading a property
        ''' adds a filter, and two reads of the same column give two separate filters.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

                Public ReadOnly Property Num_QdHEmp() As WhereParameter
                    Get
                        ' The column name and its Parameters entry travel together, so the
                        ' filter's SQL type and size come from the Parameters class rather than
                        ' being set here.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_QdHEmp, Parameters.Num_QdHEmp, WhereParameter.Operand.Equal)
                        ' Registration happens inside the getter, before the caller has had any
                        ' chance to set a value on the returned parameter.
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumHorTr_QdHEmp() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.NumHorTr_QdHEmp, Parameters.NumHorTr_QdHEmp, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodEmp_QdHEmp() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_QdHEmp, Parameters.CodEmp_QdHEmp, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataInicio_QdHEmp() As WhereParameter
                    Get
                        ' A date column gets the same Equal operand as the numeric ones; a second
                        ' condition on DataInicio_QdHEmp needs a second read of this tear-off
                        ' property.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_QdHEmp, Parameters.DataInicio_QdHEmp, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataTermino_QdHEmp() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_QdHEmp, Parameters.DataTermino_QdHEmp, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property AtInat_QdHEmp() As WhereParameter
                    Get
                        ' AtInat_QdHEmp is a TinyInt column, so its filter parameter carries that
                        ' type from Parameters.AtInat_QdHEmp.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_QdHEmp, Parameters.AtInat_QdHEmp, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataCad_QdHEmp() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_QdHEmp, Parameters.DataCad_QdHEmp, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrCad_QdHEmp() As WhereParameter
                    Get
                        ' The user columns are VarChar of size 8, and the filter parameter
                        ' inherits that size.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_QdHEmp, Parameters.UsrCad_QdHEmp, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataAlt_QdHEmp() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_QdHEmp, Parameters.DataAlt_QdHEmp, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrAlt_QdHEmp() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_QdHEmp, Parameters.UsrAlt_QdHEmp, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


            ''' <summary>
            ''' Back reference through which every property reaches the owning clause's private
            ''' _entity; a nested class may read private fields of the enclosing class.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a filter through TearOff and caches it; later reads return the
        ''' cached one without touching the query. After WhereClauseReset the next read registers a
        ''' fresh filter.
        ''' </summary>
        Public ReadOnly Property Num_QdHEmp() As WhereParameter 
            Get
                If _Num_QdHEmp_W Is Nothing Then
                    _Num_QdHEmp_W = TearOff.Num_QdHEmp
                End If
                Return _Num_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property NumHorTr_QdHEmp() As WhereParameter 
            Get
                If _NumHorTr_QdHEmp_W Is Nothing Then
                    _NumHorTr_QdHEmp_W = TearOff.NumHorTr_QdHEmp
                End If
                Return _NumHorTr_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_QdHEmp() As WhereParameter 
            Get
                If _CodEmp_QdHEmp_W Is Nothing Then
                    _CodEmp_QdHEmp_W = TearOff.CodEmp_QdHEmp
                End If
                Return _CodEmp_QdHEmp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like the others, so only one start-date filter comes through this property; any
        ''' further condition on the same column must go through TearOff.DataInicio_QdHEmp.
        ''' </summary>
        Public ReadOnly Property DataInicio_QdHEmp() As WhereParameter 
            Get
                If _DataInicio_QdHEmp_W Is Nothing Then
                    _DataInicio_QdHEmp_W = TearOff.DataInicio_QdHEmp
                End If
                Return _DataInicio_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_QdHEmp() As WhereParameter 
            Get
                If _DataTermino_QdHEmp_W Is Nothing Then
                    _DataTermino_QdHEmp_W = TearOff.DataTermino_QdHEmp
                End If
                Return _DataTermino_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property AtInat_QdHEmp() As WhereParameter 
            Get
                If _AtInat_QdHEmp_W Is Nothing Then
                    _AtInat_QdHEmp_W = TearOff.AtInat_QdHEmp
                End If
                Return _AtInat_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_QdHEmp() As WhereParameter 
            Get
                If _DataCad_QdHEmp_W Is Nothing Then
                    _DataCad_QdHEmp_W = TearOff.DataCad_QdHEmp
                End If
                Return _DataCad_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_QdHEmp() As WhereParameter 
            Get
                If _UsrCad_QdHEmp_W Is Nothing Then
                    _UsrCad_QdHEmp_W = TearOff.UsrCad_QdHEmp
                End If
                Return _UsrCad_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_QdHEmp() As WhereParameter 
            Get
                If _DataAlt_QdHEmp_W Is Nothing Then
                    _DataAlt_QdHEmp_W = TearOff.DataAlt_QdHEmp
                End If
                Return _DataAlt_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_QdHEmp() As WhereParameter 
            Get
                If _UsrAlt_QdHEmp_W Is Nothing Then
                    _UsrAlt_QdHEmp_W = TearOff.UsrAlt_QdHEmp
                End If
                Return _UsrAlt_QdHEmp_W
            End Get
        End Property

	''' <summary>
	''' Per-column caches for the properties above. Nothing means no filter has been registered
	''' through that property since construction or the last reset.
	''' </summary>
	Private _Num_QdHEmp_W As WhereParameter = Nothing
	Private _NumHorTr_QdHEmp_W As WhereParameter = Nothing
	Private _CodEmp_QdHEmp_W As WhereParameter = Nothing
	Private _DataInicio_QdHEmp_W As WhereParameter = Nothing
	Private _DataTermino_QdHEmp_W As WhereParameter = Nothing
	Private _AtInat_QdHEmp_W As WhereParameter = Nothing
	Private _DataCad_QdHEmp_W As WhereParameter = Nothing
	Private _UsrCad_QdHEmp_W As WhereParameter = Nothing
	Private _DataAlt_QdHEmp_W As WhereParameter = Nothing
	Private _UsrAlt_QdHEmp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing only these caches would leave the old filters in the query. Flushing only the
        ''' query would leave the properties returning parameters registered before the flush. Doing
        ''' both keeps caches and query in step.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_QdHEmp_W = Nothing
            _NumHorTr_QdHEmp_W = Nothing
            _CodEmp_QdHEmp_W = Nothing
            _DataInicio_QdHEmp_W = Nothing
            _DataTermino_QdHEmp_W = Nothing
            _AtInat_QdHEmp_W = Nothing
            _DataCad_QdHEmp_W = Nothing
            _UsrCad_QdHEmp_W = Nothing
            _DataAlt_QdHEmp_W = Nothing
            _UsrAlt_QdHEmp_W = Nothing
                ' This flush reaches every where parameter on the query, including ones added
                ' through TearOff that these caches never held.
                _entity.Query.FlushWhereParameters()

        End Sub

	''' <summary>
	''' The clause needs the entity only to reach its Query and QuerySource. The entity's Where
	''' property creates it by passing itself.
	''' </summary>
	Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity) 
		Me._entity = entity
	End Sub
	Private _entity As Talledex.UAU.DAL.BusinessEntity
  End Class

  ''' <summary>
  ''' Same design as WhereClause, but for aggregate parameters. Cached properties give one aggregate
  ''' per column until AggregateClauseReset runs, while tear-off properties add a new one on every
  ''' read.
  ''' </summary>
  <ComVisible(False)> Public Class AggregateClause

#Region "AggregateParameter TearOff's"
   ''' <summary>
   ''' Each read builds a new AggregateParameter from the column name and its Parameters entry and
   ''' adds it to the query. Unlike the where tear-off, no QuerySource is passed along.
   ''' </summary>
   <ComVisible(False)> Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
	
	Public ReadOnly Property Num_QdHEmp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_QdHEmp, Parameters.Num_QdHEmp)
			' Added at once, so even a read that only inspects the parameter leaves an aggregate
			' in the query.
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumHorTr_QdHEmp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHorTr_QdHEmp, Parameters.NumHorTr_QdHEmp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodEmp_QdHEmp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_QdHEmp, Parameters.CodEmp_QdHEmp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataInicio_QdHEmp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_QdHEmp, Parameters.DataInicio_QdHEmp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataTermino_QdHEmp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_QdHEmp, Parameters.DataTermino_QdHEmp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AtInat_QdHEmp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_QdHEmp, Parameters.AtInat_QdHEmp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_QdHEmp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_QdHEmp, Parameters.DataCad_QdHEmp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_QdHEmp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_QdHEmp, Parameters.UsrCad_QdHEmp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_QdHEmp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_QdHEmp, Parameters.DataAlt_QdHEmp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_QdHEmp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_QdHEmp, Parameters.UsrAlt_QdHEmp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


        Private _clause as AggregateClause
   End Class
#End Region	

      ''' <summary>
      ''' Made on first use and reused, so all cached aggregate properties share one tear-off over
      ''' this clause.
      ''' </summary>
      Public ReadOnly Property TearOff As TearOffAggregateParameter
         Get
            If _tearOff Is Nothing Then
               _tearOff = new TearOffAggregateParameter(Me)
            End If

            Return _tearOff
         End Get
      End Property

      Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' The first read adds an aggregate through TearOff and keeps it; later reads return that
        ''' same object until AggregateClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_QdHEmp() As AggregateParameter 
            Get
                If _Num_QdHEmp_W Is Nothing Then
                    _Num_QdHEmp_W = TearOff.Num_QdHEmp
                End If
                Return _Num_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property NumHorTr_QdHEmp() As AggregateParameter 
            Get
                If _NumHorTr_QdHEmp_W Is Nothing Then
                    _NumHorTr_QdHEmp_W = TearOff.NumHorTr_QdHEmp
                End If
                Return _NumHorTr_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_QdHEmp() As AggregateParameter 
            Get
                If _CodEmp_QdHEmp_W Is Nothing Then
                    _CodEmp_QdHEmp_W = TearOff.CodEmp_QdHEmp
                End If
                Return _CodEmp_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_QdHEmp() As AggregateParameter 
            Get
                If _DataInicio_QdHEmp_W Is Nothing Then
                    _DataInicio_QdHEmp_W = TearOff.DataInicio_QdHEmp
                End If
                Return _DataInicio_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_QdHEmp() As AggregateParameter 
            Get
                If _DataTermino_QdHEmp_W Is Nothing Then
                    _DataTermino_QdHEmp_W = TearOff.DataTermino_QdHEmp
                End If
                Return _DataTermino_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property AtInat_QdHEmp() As AggregateParameter 
            Get
                If _AtInat_QdHEmp_W Is Nothing Then
                    _AtInat_QdHEmp_W = TearOff.AtInat_QdHEmp
                End If
                Return _AtInat_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_QdHEmp() As AggregateParameter 
            Get
                If _DataCad_QdHEmp_W Is Nothing Then
                    _DataCad_QdHEmp_W = TearOff.DataCad_QdHEmp
                End If
                Return _DataCad_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_QdHEmp() As AggregateParameter 
            Get
                If _UsrCad_QdHEmp_W Is Nothing Then
                    _UsrCad_QdHEmp_W = TearOff.UsrCad_QdHEmp
                End If
                Return _UsrCad_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_QdHEmp() As AggregateParameter 
            Get
                If _DataAlt_QdHEmp_W Is Nothing Then
                    _DataAlt_QdHEmp_W = TearOff.DataAlt_QdHEmp
                End If
                Return _DataAlt_QdHEmp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_QdHEmp() As AggregateParameter 
            Get
                If _UsrAlt_QdHEmp_W Is Nothing Then
                    _UsrAlt_QdHEmp_W = TearOff.UsrAlt_QdHEmp
                End If
                Return _UsrAlt_QdHEmp_W
            End Get
        End Property

	''' <summary>
	''' Per-column aggregate caches. Nothing means no aggregate has been added through that property
	''' since the last reset.
	''' </summary>
	Private _Num_QdHEmp_W As AggregateParameter = Nothing
	Private _NumHorTr_QdHEmp_W As AggregateParameter = Nothing
	Private _CodEmp_QdHEmp_W As AggregateParameter = Nothing
	Private _DataInicio_QdHEmp_W As AggregateParameter = Nothing
	Private _DataTermino_QdHEmp_W As AggregateParameter = Nothing
	Private _AtInat_QdHEmp_W As AggregateParameter = Nothing
	Private _DataCad_QdHEmp_W As AggregateParameter = Nothing
	Private _UsrCad_QdHEmp_W As AggregateParameter = Nothing
	Private _DataAlt_QdHEmp_W As AggregateParameter = Nothing
	Private _UsrAlt_QdHEmp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Nulls the caches and flushes the query's aggregate list together, for the same reason as
        ''' WhereClauseReset: the caches must not point at parameters from before the flush.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_QdHEmp_W = Nothing
            _NumHorTr_QdHEmp_W = Nothing
            _CodEmp_QdHEmp_W = Nothing
            _DataInicio_QdHEmp_W = Nothing
            _DataTermino_QdHEmp_W = Nothing
            _AtInat_QdHEmp_W = Nothing
            _DataCad_QdHEmp_W = Nothing
            _UsrCad_QdHEmp_W = Nothing
            _DataAlt_QdHEmp_W = Nothing
            _UsrAlt_QdHEmp_W = Nothing
                ' The flush also drops aggregates that came in through TearOff and were never
                ' cached here.
                _entity.Query.FlushAggregateParameters()

        End Sub
	
	''' <summary>
	''' The entity's Aggregate property creates this clause by passing itself; only its Query is
	''' used afterwards.
	''' </summary>
	Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity) 
		Me._entity = entity
	End Sub
	Private _entity As Talledex.UAU.DAL.BusinessEntity
  End Class

#End Region	

#Region "Join Clause"
   ''' <summary>
   ''' Wraps one JoinParameter, the join registered under an alias in the query's join list. It
   ''' offers per-column join conditions on the QuadroHorarioEmp side plus a general
   ''' AddJoinCondition. JoinsProxy makes a new JoinClause on every lookup, so the _J caches last
   ''' only as long as one wrapper. The conditions themselves live in the shared JoinParameter.
   ''' </summary>
   <ComVisible(False)> Public Class JoinClause
	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

        <ComVisible(false)>		
		Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
				
				Public ReadOnly Property Num_QdHEmp() As JoinCondition
					Get
						Dim where As JoinCondition
						' A hit returns the stored condition exactly as it is, with whatever was
						' set on it earlier, even if a different JoinClause wrapper created it.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_QdHEmp) Then               
							where = Me._clause.JoinConditions(ColumnNames.Num_QdHEmp)
						Else
							' New conditions use Equal, an empty third argument, False, Nothing,
							' and the literal table name QuadroHorarioEmp, the same text the
							' entity constructor stores in QuerySource.
							where = new JoinCondition(ColumnNames.Num_QdHEmp, Parameters.Num_QdHEmp, "", WhereParameter.Operand.Equal, False, Nothing, "QuadroHorarioEmp")
							' Stored in the JoinParameter, so the next lookup by this column name,
							' from any wrapper, finds it.
							Me._clause.AddJoinCondition(where)
						End If 
						Return where
					End Get
				End Property

				Public ReadOnly Property NumHorTr_QdHEmp() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumHorTr_QdHEmp) Then               
							where = Me._clause.JoinConditions(ColumnNames.NumHorTr_QdHEmp)
						Else
							where = new JoinCondition(ColumnNames.NumHorTr_QdHEmp, Parameters.NumHorTr_QdHEmp, "", WhereParameter.Operand.Equal, False, Nothing, "QuadroHorarioEmp")
							Me._clause.AddJoinCondition(where)
						End If 
						Return where
					End Get
				End Property

				Public ReadOnly Property CodEmp_QdHEmp() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_QdHEmp) Then               
							where = Me._clause.JoinConditions(ColumnNames.CodEmp_QdHEmp)
						Else
							where = new JoinCondition(ColumnNames.CodEmp_QdHEmp, Parameters.CodEmp_QdHEmp, "", WhereParameter.Operand.Equal, False, Nothing, "QuadroHorarioEmp")
							Me._clause.AddJoinCondition(where)
						End If 
						Return where
					End Get
				End Property

				Public ReadOnly Property DataInicio_QdHEmp() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_QdHEmp) Then               
							where = Me._clause.JoinConditions(ColumnNames.DataInicio_QdHEmp)
						Else
							where = new JoinCondition(ColumnNames.DataInicio_QdHEmp, Parameters.DataInicio_QdHEmp, "", WhereParameter.Operand.Equal, False, Nothing, "QuadroHorarioEmp")
							Me._clause.AddJoinCondition(where)
						End If 
						Return where
					End Get
				End Property

				Public ReadOnly Property DataTermino_QdHEmp() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_QdHEmp) Then               
							where = Me._clause.JoinConditions(ColumnNames.DataTermino_QdHEmp)
						Else
							where = new JoinCondition(ColumnNames.DataTermino_QdHEmp, Parameters.DataTermino_QdHEmp, "", WhereParameter.Operand.Equal, False, Nothing, "QuadroHorarioEmp")
							Me._clause.AddJoinCondition(where)
						End If 
						Return where
					End Get
				End Property

				Public ReadOnly Property AtInat_QdHEmp() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_QdHEmp) Then               
							where = Me._clause.JoinConditions(ColumnNames.AtInat_QdHEmp)
						Else
							where = new JoinCondition(ColumnNames.AtInat_QdHEmp, Parameters.AtInat_QdHEmp, "", WhereParameter.Operand.Equal, False, Nothing, "QuadroHorarioEmp")
							Me._clause.AddJoinCondition(where)
						End If 
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_QdHEmp() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_QdHEmp) Then               
							where = Me._clause.JoinConditions(ColumnNames.DataCad_QdHEmp)
						Else
							where = new JoinCondition(ColumnNames.DataCad_QdHEmp, Parameters.DataCad_QdHEmp, "", WhereParameter.Operand.Equal, False, Nothing, "QuadroHorarioEmp")
							Me._clause.AddJoinCondition(where)
						End If 
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_QdHEmp() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_QdHEmp) Then               
							where = Me._clause.JoinConditions(ColumnNames.UsrCad_QdHEmp)
						Else
							where = new JoinCondition(ColumnNames.UsrCad_QdHEmp, Parameters.UsrCad_QdHEmp, "", WhereParameter.Operand.Equal, False, Nothing, "QuadroHorarioEmp")
							Me._clause.AddJoinCondition(where)
						End If 
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_QdHEmp() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_QdHEmp) Then               
							where = Me._clause.JoinConditions(ColumnNames.DataAlt_QdHEmp)
						Else
							where = new JoinCondition(ColumnNames.DataAlt_QdHEmp, Parameters.DataAlt_QdHEmp, "", WhereParameter.Operand.Equal, False, Nothing, "QuadroHorarioEmp")
							Me._clause.AddJoinCondition(where)
						End If 
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_QdHEmp() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_QdHEmp) Then               
							where = Me._clause.JoinConditions(ColumnNames.UsrAlt_QdHEmp)
						Else
							where = new JoinCondition(ColumnNames.UsrAlt_QdHEmp, Parameters.UsrAlt_QdHEmp, "", WhereParameter.Operand.Equal, False, Nothing, "QuadroHorarioEmp")
							Me._clause.AddJoinCondition(where)
						End If 
						Return where
					End Get
				End Property


			''' <summary>
			''' The join being edited. It is handed in by TearOff from JoinClause, not a JoinClause
			''' itself, which is why this field reads JoinConditions directly.
			''' </summary>
			Private _clause as JoinParameter
        End Class

		''' <summary>
		''' Set once in the constructor. All conditions and result columns added through this clause
		''' end up in it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Built on first use over the same JoinParameter, so the tear-off and AddJoinCondition
		''' both see the one condition dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result through the JoinParameter;
        ''' ClearResultColumn removes every such addition at once.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and the ten caches together. If the caches were kept,
        ''' the properties would return conditions that are no longer in the dictionary. Protected,
        ''' so only derived clauses can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_QdHEmp_J = Nothing
			Me._NumHorTr_QdHEmp_J = Nothing
			Me._CodEmp_QdHEmp_J = Nothing
			Me._DataInicio_QdHEmp_J = Nothing
			Me._DataTermino_QdHEmp_J = Nothing
			Me._AtInat_QdHEmp_J = Nothing
			Me._DataCad_QdHEmp_J = Nothing
			Me._UsrCad_QdHEmp_J = Nothing
			Me._DataAlt_QdHEmp_J = Nothing
			Me._UsrAlt_QdHEmp_J = Nothing
        End Sub

        Public function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim FromPredicateJoinCondition as JoinCondition
			Dim strFrom as String

			' Nothing means the column is referenced without any table or alias prefix.
			If FromJoinClause Is nothing Then
				strFrom = ColumnParameter.Name.Replace("@", "")
			Else
				' Reads the other clause's private _joinparameter directly, which is allowed
				' because both objects are JoinClause. The @ is stripped, and brackets quote both
				' the alias and the column.
				strFrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

            ' An existing key wins and the Operand argument is then ignored. A second call with
            ' Operand LessThan returns the first condition with its original operand.
            If Me._joinparameter.JoinConditions.ContainsKey(strFrom) Then
                FromPredicateJoinCondition = Me._joinparameter.JoinConditions(strFrom)
            Else
                ' Unlike the tear-off conditions, no table name is passed; the last argument is
                ' Nothing.
                FromPredicateJoinCondition = new JoinCondition(strFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(FromPredicateJoinCondition)
            End If

            Return FromPredicateJoinCondition

        End function

        ''' <summary>
        ''' The first read fetches or creates the condition through TearOff and caches it on this
        ''' wrapper; later reads skip the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Num_QdHEmp() As JoinCondition 
            Get
				If Me._Num_QdHEmp_J Is Nothing Then
					Me._Num_QdHEmp_J = TearOff.Num_QdHEmp
				End If
				Return Me._Num_QdHEmp_J
            End Get
        End Property
        Public ReadOnly Property NumHorTr_QdHEmp() As JoinCondition 
            Get
				If Me._NumHorTr_QdHEmp_J Is Nothing Then
					Me._NumHorTr_QdHEmp_J = TearOff.NumHorTr_QdHEmp
				End If
				Return Me._NumHorTr_QdHEmp_J
            End Get
        End Property
        Public ReadOnly Property CodEmp_QdHEmp() As JoinCondition 
            Get
				If Me._CodEmp_QdHEmp_J Is Nothing Then
					Me._CodEmp_QdHEmp_J = TearOff.CodEmp_QdHEmp
				End If
				Return Me._CodEmp_QdHEmp_J
            End Get
        End Property
        Public ReadOnly Property DataInicio_QdHEmp() As JoinCondition 
            Get
				If Me._DataInicio_QdHEmp_J Is Nothing Then
					Me._DataInicio_QdHEmp_J = TearOff.DataInicio_QdHEmp
				End If
				Return Me._DataInicio_QdHEmp_J
            End Get
        End Property
        Public ReadOnly Property DataTermino_QdHEmp() As JoinCondition 
            Get
				If Me._DataTermino_QdHEmp_J Is Nothing Then
					Me._DataTermino_QdHEmp_J = TearOff.DataTermino_QdHEmp
				End If
				Return Me._DataTermino_QdHEmp_J
            End Get
        End Property
        Public ReadOnly Property AtInat_QdHEmp() As JoinCondition 
            Get
				If Me._AtInat_QdHEmp_J Is Nothing Then
					Me._AtInat_QdHEmp_J = TearOff.AtInat_QdHEmp
				End If
				Return Me._AtInat_QdHEmp_J
            End Get
        End Property
        Public ReadOnly Property DataCad_QdHEmp() As JoinCondition 
            Get
				If Me._DataCad_QdHEmp_J Is Nothing Then
					Me._DataCad_QdHEmp_J = TearOff.DataCad_QdHEmp
				End If
				Return Me._DataCad_QdHEmp_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_QdHEmp() As JoinCondition 
            Get
				If Me._UsrCad_QdHEmp_J Is Nothing Then
					Me._UsrCad_QdHEmp_J = TearOff.UsrCad_QdHEmp
				End If
				Return Me._UsrCad_QdHEmp_J
            End Get
        End Property
        Public ReadOnly Property DataAlt_QdHEmp() As JoinCondition 
            Get
				If Me._DataAlt_QdHEmp_J Is Nothing Then
					Me._DataAlt_QdHEmp_J = TearOff.DataAlt_QdHEmp
				End If
				Return Me._DataAlt_QdHEmp_J
            End Get
        End Property
        Public ReadOnly Property UsrAlt_QdHEmp() As JoinCondition 
            Get
				If Me._UsrAlt_QdHEmp_J Is Nothing Then
					Me._UsrAlt_QdHEmp_J = TearOff.UsrAlt_QdHEmp
				End If
				Return Me._UsrAlt_QdHEmp_J
            End Get
        End Property

		''' <summary>
		''' Per-wrapper caches that ClearJoinConditions resets. A new JoinClause from JoinsProxy
		''' starts with all of them Nothing.
		''' </summary>
		Private _Num_QdHEmp_J as JoinCondition = Nothing 
		Private _NumHorTr_QdHEmp_J as JoinCondition = Nothing 
		Private _CodEmp_QdHEmp_J as JoinCondition = Nothing 
		Private _DataInicio_QdHEmp_J as JoinCondition = Nothing 
		Private _DataTermino_QdHEmp_J as JoinCondition = Nothing 
		Private _AtInat_QdHEmp_J as JoinCondition = Nothing 
		Private _DataCad_QdHEmp_J as JoinCondition = Nothing 
		Private _UsrCad_QdHEmp_J as JoinCondition = Nothing 
		Private _DataAlt_QdHEmp_J as JoinCondition = Nothing 
		Private _UsrAlt_QdHEmp_J as JoinCondition = Nothing 
   End Class
#End Region	

   ''' <summary>
   ''' Shared factories for the ADO parameters of the ten columns; each read calls
   ''' CriaADODBAParameter again instead of returning a stored object. Name, SqlDbType and size must
   ''' agree with the typed properties: BigInt with Long, Int with Integer, SmallInt with Short,
   ''' TinyInt with Byte, DateTime with DateTime, VarChar with String.
   ''' </summary>
   <ComVisible(False)> Public Class Parameters
	 
        Public Shared ReadOnly Property Num_QdHEmp() As UAUADODB.Parameter
            Get
                ' Size 0 for the key, as for every fixed-width type here; only the two VarChar
                ' parameters carry a size. The @ prefix is stripped elsewhere to recover the
                ' column name.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_QdHEmp", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumHorTr_QdHEmp() As UAUADODB.Parameter
            Get
                ' Int, matching the Integer property NumHorTr_QdHEmp and its GetInteger and
                ' SetInteger calls.
                Return UAUADODBUtil.CriaADODBAParameter("@NumHorTr_QdHEmp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodEmp_QdHEmp() As UAUADODB.Parameter
            Get
                ' SmallInt, matching the Short property CodEmp_QdHEmp; changing one side needs the
                ' other changed too.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_QdHEmp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataInicio_QdHEmp() As UAUADODB.Parameter
            Get
                ' DateTime with size 0, like the other three date columns.
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_QdHEmp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataTermino_QdHEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_QdHEmp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_QdHEmp() As UAUADODB.Parameter
            Get
                ' TinyInt pairs with the Byte property AtInat_QdHEmp and its GetByte and SetByte
                ' calls.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_QdHEmp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_QdHEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_QdHEmp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_QdHEmp() As UAUADODB.Parameter
            Get
                ' VarChar of size 8; UsrAlt_QdHEmp is the only other column given a size.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_QdHEmp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_QdHEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_QdHEmp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_QdHEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_QdHEmp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
   End Class
		
#Region "ColumnNames"
   ''' <summary>
   ''' Constants used as keys for where filters, aggregates, join lookups, null checks and the
   ''' primary key list. Each value equals the matching Parameters name without its @, which
   ''' GetInsertCommand relies on when it derives column names.
   ''' </summary>
   <ComVisible(False)> Public Class ColumnNames

		Public Const Num_QdHEmp As String = "Num_QdHEmp"
		Public Const NumHorTr_QdHEmp As String = "NumHorTr_QdHEmp"
		Public Const CodEmp_QdHEmp As String = "CodEmp_QdHEmp"
		Public Const DataInicio_QdHEmp As String = "DataInicio_QdHEmp"
		Public Const DataTermino_QdHEmp As String = "DataTermino_QdHEmp"
		Public Const AtInat_QdHEmp As String = "AtInat_QdHEmp"
		Public Const DataCad_QdHEmp As String = "DataCad_QdHEmp"
		Public Const UsrCad_QdHEmp As String = "UsrCad_QdHEmp"
		Public Const DataAlt_QdHEmp As String = "DataAlt_QdHEmp"
		Public Const UsrAlt_QdHEmp As String = "UsrAlt_QdHEmp"

  End Class
#End Region	
#Region "MyFields"
	
   ''' <summary>
   ''' One Field slot per column, handed with the column name to GetField in every typed and string
   ''' accessor. Private, so only this entity uses the slots.
   ''' </summary>
   Private Class MyFields
       Public Property Num_QdHEmp As Field
       Public Property NumHorTr_QdHEmp As Field
       Public Property CodEmp_QdHEmp As Field
       Public Property DataInicio_QdHEmp As Field
       Public Property DataTermino_QdHEmp As Field
       Public Property AtInat_QdHEmp As Field
       Public Property DataCad_QdHEmp As Field
       Public Property UsrCad_QdHEmp As Field
       Public Property DataAlt_QdHEmp As Field
       Public Property UsrAlt_QdHEmp As Field
   End Class
	''' <summary>
	''' One instance per entity, created with the object, so accessors on the same entity share the
	''' same slots.
	''' </summary>
	Dim fields As New MyFields()
#End Region	
#Region "Constructors"
	''' <summary>
	''' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the insert and delete command
	''' text, and every where filter reuse it, and the join tear-off conditions spell the same name
	''' literally.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "QuadroHorarioEmp"
	End Sub
#End Region

#Region "Add New"
	''' <summary>
	''' Only calls the base. The overload that takes a QuadroHorarioEmpInfo is the one that fills
	''' the columns.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
#End Region	
#Region "LoadAll"
	''' <summary>
	''' Loads all of the records in the database, and sets the currentRow to the first row
	''' </summary>
	Function LoadAll() As Boolean
		' The table name is appended without brackets here, unlike the other statements in this
		' class.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)
	End Function
#End Region

#Region "LoadByPrimaryKey"
	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	Overridable Function LoadByPrimaryKey(ByVal Num_QdHEmp As Long) As Boolean
		' The dictionary maps the key's Parameter object to the argument, for example 42.
		' CriaDeclaracaoParametros turns it into text placed in front of the SELECT.
		Dim parameters As ListDictionary = new ListDictionary()
		Dim whereSQL As String = ""
		parameters.Add(_QuadroHorarioEmp.Parameters.Num_QdHEmp, Num_QdHEmp)
		Dim sqlParameters As String 
		sqlParameters = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' whereSQL is still empty here, so this text ends with "WHERE "; the key predicate from
		' GetWherePrimaryKey is joined on only in the LoadFromSql call below.
		sqlParameters = sqlParameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSQL
		whereSQL = MyBase.GetWherePrimaryKey()
		' Runs the declaration text, the SELECT and the key predicate as one batch, with the
		' dictionary supplying the value for the key parameter.
		Return MyBase.LoadFromSql(sqlParameters & whereSQL, parameters)
	End Function
#End Region
	''' <summary>
	''' Cache for ColumnNamesCOM, built on the first call and reused afterwards.
	''' </summary>
	Dim anj As QuadroHorarioEmpColumnNames
	''' <summary>
	''' Returns the same QuadroHorarioEmpColumnNames instance on every call, whose properties give
	''' the column names as strings.
	''' </summary>
	Public Function ColumnNamesCOM() As QuadroHorarioEmpColumnNames
		 if anj is nothing then
			anj = new _QuadroHorarioEmp.QuadroHorarioEmpColumnNames()
		End if
		Return anj
	End Function
	
#Region "Properties"
	
    ''' <summary>
    ''' Reads and writes the current row through the base's typed accessors; GetField receives the
    ''' MyFields slot and the column name on every access.
    ''' </summary>
    Public Overridable Property Num_QdHEmp() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Num_QdHEmp, "Num_QdHEmp"))
        End Get
        Set(byval Value as Long)
            MyBase.SetLong(MyBase.GetField(fields.Num_QdHEmp, "Num_QdHEmp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Integer access, matching the Int type of Parameters.NumHorTr_QdHEmp.
    ''' </summary>
    Public Overridable Property NumHorTr_QdHEmp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumHorTr_QdHEmp, "NumHorTr_QdHEmp"))
        End Get
        Set(byval Value as Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumHorTr_QdHEmp, "NumHorTr_QdHEmp"), Value)
        End Set
    End Property
    Public Overridable Property CodEmp_QdHEmp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_QdHEmp, "CodEmp_QdHEmp"))
        End Get
        Set(byval Value as Short)
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_QdHEmp, "CodEmp_QdHEmp"), Value)
        End Set
    End Property
    Public Overridable Property DataInicio_QdHEmp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_QdHEmp, "DataInicio_QdHEmp"))
        End Get
        Set(byval Value as DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_QdHEmp, "DataInicio_QdHEmp"), Value)
        End Set
    End Property
    Public Overridable Property DataTermino_QdHEmp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_QdHEmp, "DataTermino_QdHEmp"))
        End Get
        Set(byval Value as DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_QdHEmp, "DataTermino_QdHEmp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte access for the TinyInt column AtInat_QdHEmp.
    ''' </summary>
    Public Overridable Property AtInat_QdHEmp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_QdHEmp, "AtInat_QdHEmp"))
        End Get
        Set(byval Value as Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_QdHEmp, "AtInat_QdHEmp"), Value)
        End Set
    End Property
    Public Overridable Property DataCad_QdHEmp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_QdHEmp, "DataCad_QdHEmp"))
        End Get
        Set(byval Value as DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_QdHEmp, "DataCad_QdHEmp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' String access for a VarChar(8) column. The setter passes the value on as it is, with no
    ''' length check in this class.
    ''' </summary>
    Public Overridable Property UsrCad_QdHEmp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_QdHEmp, "UsrCad_QdHEmp"))
        End Get
        Set(byval Value as String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_QdHEmp, "UsrCad_QdHEmp"), Value)
        End Set
    End Property
    Public Overridable Property DataAlt_QdHEmp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_QdHEmp, "DataAlt_QdHEmp"))
        End Get
        Set(byval Value as DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_QdHEmp, "DataAlt_QdHEmp"), Value)
        End Set
    End Property
    Public Overridable Property UsrAlt_QdHEmp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_QdHEmp, "UsrAlt_QdHEmp"))
        End Get
        Set(byval Value as String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_QdHEmp, "UsrAlt_QdHEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the key column. Reading a null column gives an empty string instead of
    ''' calling GetLongAsString. Assigning an empty string stores a null, and so does Nothing, since
    ''' VB string equality treats Nothing as empty. Other text goes through SetLongAsString and is
    ''' written via the Overridable Num_QdHEmp property, so an override in a derived type also runs.
    ''' </summary>
    Public Overridable Property s_Num_QdHEmp() As String
        Get
             If MyBase.IsColumnNull(ColumnNames.Num_QdHEmp) Then
                Return String.Empty
			End If 
            Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_QdHEmp,"Num_QdHEmp"))
        End Get
        Set(byval Value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_QdHEmp)
            Else
                Me.Num_QdHEmp = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null rules as s_Num_QdHEmp. Text such as "7" is converted by SetIntegerAsString and
    ''' stored through NumHorTr_QdHEmp.
    ''' </summary>
    Public Overridable Property s_NumHorTr_QdHEmp() As String
        Get
             If MyBase.IsColumnNull(ColumnNames.NumHorTr_QdHEmp) Then
                Return String.Empty
			End If 
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHorTr_QdHEmp,"NumHorTr_QdHEmp"))
        End Get
        Set(byval Value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumHorTr_QdHEmp)
            Else
                Me.NumHorTr_QdHEmp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null rules; conversion to Short happens in SetShortAsString before the Short property
    ''' is set.
    ''' </summary>
    Public Overridable Property s_CodEmp_QdHEmp() As String
        Get
             If MyBase.IsColumnNull(ColumnNames.CodEmp_QdHEmp) Then
                Return String.Empty
			End If 
            Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_QdHEmp,"CodEmp_QdHEmp"))
        End Get
        Set(byval Value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodEmp_QdHEmp)
            Else
                Me.CodEmp_QdHEmp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString. An empty string stores a null rather than any
    ''' default date.
    ''' </summary>
    Public Overridable Property s_DataInicio_QdHEmp() As String
        Get
             If MyBase.IsColumnNull(ColumnNames.DataInicio_QdHEmp) Then
                Return String.Empty
			End If 
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_QdHEmp,"DataInicio_QdHEmp"))
        End Get
        Set(byval Value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataInicio_QdHEmp)
            Else
                Me.DataInicio_QdHEmp = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataTermino_QdHEmp() As String
        Get
             If MyBase.IsColumnNull(ColumnNames.DataTermino_QdHEmp) Then
                Return String.Empty
			End If 
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_QdHEmp,"DataTermino_QdHEmp"))
        End Get
        Set(byval Value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataTermino_QdHEmp)
            Else
                Me.DataTermino_QdHEmp = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same pattern for the Byte column; SetByteAsString does the conversion.
    ''' </summary>
    Public Overridable Property s_AtInat_QdHEmp() As String
        Get
             If MyBase.IsColumnNull(ColumnNames.AtInat_QdHEmp) Then
                Return String.Empty
			End If 
            Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_QdHEmp,"AtInat_QdHEmp"))
        End Get
        Set(byval Value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_QdHEmp)
            Else
                Me.AtInat_QdHEmp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataCad_QdHEmp() As String
        Get
             If MyBase.IsColumnNull(ColumnNames.DataCad_QdHEmp) Then
                Return String.Empty
			End If 
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_QdHEmp,"DataCad_QdHEmp"))
        End Get
        Set(byval Value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_QdHEmp)
            Else
                Me.DataCad_QdHEmp = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Even for a string column, an empty value means null here, so an empty user name can't be
    ''' stored through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_QdHEmp() As String
        Get
             If MyBase.IsColumnNull(ColumnNames.UsrCad_QdHEmp) Then
                Return String.Empty
			End If 
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_QdHEmp,"UsrCad_QdHEmp"))
        End Get
        Set(byval Value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_QdHEmp)
            Else
                Me.UsrCad_QdHEmp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataAlt_QdHEmp() As String
        Get
             If MyBase.IsColumnNull(ColumnNames.DataAlt_QdHEmp) Then
                Return String.Empty
			End If 
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_QdHEmp,"DataAlt_QdHEmp"))
        End Get
        Set(byval Value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_QdHEmp)
            Else
                Me.DataAlt_QdHEmp = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrAlt_QdHEmp() As String
        Get
             If MyBase.IsColumnNull(ColumnNames.UsrAlt_QdHEmp) Then
                Return String.Empty
			End If 
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_QdHEmp,"UsrAlt_QdHEmp"))
        End Get
        Set(byval Value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_QdHEmp)
            Else
                Me.UsrAlt_QdHEmp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region	


#Region "Where Clause"
	''' <summary>
	''' Created on first read with this entity and reused, so the cached filters in WhereClause
	''' survive between reads.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Dim _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Created on first read and reused, so cached aggregates persist until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Dim _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' CreateParameters adds all ten parameters, and the loop turns each name into a bracketed
	''' column plus a ? placeholder. The text becomes INSERT INTO [QuadroHorarioEmp]
	''' ([Num_QdHEmp],...,[UsrAlt_QdHEmp]) VALUES (?,...,?) with ten of each. Num_QdHEmp is in the
	''' list, so the key value is written explicitly.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
	Dim sqlFields As StringBuilder = New StringBuilder
	Dim sqlValues As StringBuilder = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		Dim parameter  As UAUADODB.Parameter
		' Placeholders are positional, so the column order here must match the order in which
		' CreateParameters appends the parameters.
		For Each parameter In cmd.Parameters
			sqlFields.Append("[")
			sqlFields.Append(parameter.Name.Replace("@", ""))
			sqlFields.Append("],")
			sqlValues.Append("?,")
		Next
	   ' ToString(0, Length - 1) drops each list's trailing comma. CreateParameters always adds
	   ' ten parameters, so neither builder is empty at this point.
	   cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
				  Me.QuerySource, _
				  sqlFields.ToString(0, sqlFields.Length - 1), _
				  sqlValues.ToString(0, sqlValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same ten parameters in the same order as the insert; the base builds the statement
	''' text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters) 
		return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended, since the predicate from GetWherePrimaryKey names just
	''' Num_QdHEmp.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	Dim whereString As StringBuilder = New StringBuilder
	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.Num_QdHEmp)
		' The declaration text from CriaDeclaracaoParametros comes first, and the DELETE statement
		' is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' Shared by the insert and update commands. The append order sets both the insert column order
	''' and the placeholder order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)			

		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.Num_QdHEmp)
		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.NumHorTr_QdHEmp)
		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.CodEmp_QdHEmp)
		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.DataInicio_QdHEmp)
		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.DataTermino_QdHEmp)
		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.AtInat_QdHEmp)
		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.DataCad_QdHEmp)
		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.UsrCad_QdHEmp)
		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.DataAlt_QdHEmp)
		cmd.Parameters.Append(_QuadroHorarioEmp.Parameters.UsrAlt_QdHEmp)
	End Sub

	''' <summary>
	''' One key column. This matches the single argument of LoadByPrimaryKey and the single
	''' parameter of the delete command.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()
		' In VB, cols(0) declares an array with one element, index 0.
		Dim cols(0) as string
		cols(0) = ColumnNames.Num_QdHEmp
		return cols
	End Function	
	
	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward. With 5 rows, Index 3
	''' makes three MoveNext calls and lands on the fourth row. Index 0 or a negative index stays on
	''' the first row. Index 5 or more makes 4 calls, which steps to the last row.
	''' </summary>
	Sub Item(ByVal Index As Integer)
		' With no rows loaded, any Index of 0 or more takes this branch: Rewind runs and the loop
		' from 0 to -2 makes no calls.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For I As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For I As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub
	

#Region "Joins"
		''' <summary>
		''' Created on the first read of Joins and then kept for the entity's lifetime.
		''' </summary>
		Private _joins As JoinsProxy = Nothing
        ''' <summary>
        ''' The proxy is created and registered with Query.SetJoins only once, so the query holds
        ''' the same instance that later reads of Joins return.
        ''' </summary>
        Public ReadOnly Property Joins() As JoinsProxy
            Get
                If _joins Is Nothing Then
					_joins = new _QuadroHorarioEmp.JoinsProxy
					MyBase.Query.SetJoins(_joins)
			    End If
				Return _joins
            End Get
        End Property
#End Region

# region "Inserir, Deletar, Alterar"

#region "Procedimentos Privados"	
	
	''' <summary>
	''' Only the not-null checks run. The bare Throw rethrows the same exception and keeps its stack
	''' trace.
	''' </summary>
	Private Sub ValidaDados (ByVal objQuadroHorarioEmpInfo As QuadroHorarioEmpInfo)

		Try
			ValidaDadosNotNull( objQuadroHorarioEmpInfo)

		Catch Excp as Exception
			Throw 
		End Try
	
	End Sub

	Private Sub ValidaDELETE(ByVal Num_QdHEmp as Long)
			
    End Sub

	''' <summary>
	''' Collects every failing column before throwing, so a single exception reports them all.
	''' </summary>
	Private Sub ValidaDadosNotNull (ByVal objQuadroHorarioEmpInfo As QuadroHorarioEmpInfo)

		Dim strColumnsOnNull As String = ""
		     Try
                
                    ' Each check that hits appends the column name followed by a comma.
                    If objQuadroHorarioEmpInfo.DataInicio_QdHEmp = "#12:00:00 AM#" Then
                        strColumnsOnNull += "DataInicio_QdHEmp,"
                    End If
                

                    If objQuadroHorarioEmpInfo.DataCad_QdHEmp = "#12:00:00 AM#" Then
                        strColumnsOnNull += "DataCad_QdHEmp,"
                    End If
                

                    ' UsrCad_QdHEmp is tested for Nothing only; an empty string passes this check.
                    If objQuadroHorarioEmpInfo.UsrCad_QdHEmp Is Nothing Then
                        strColumnsOnNull += "UsrCad_QdHEmp,"
                    End If
                
            ' If both the start-date and the user checks hit, the list is
            ' "DataInicio_QdHEmp,UsrCad_QdHEmp," with its trailing comma, and it goes into
            ' ExceptionValoresInvalidos as is.
            If strColumnsOnNull <> "" Then
				Throw New ExceptionValoresInvalidos("" , strColumnsOnNull)
			End If
        Catch Excp As Exception
            Throw 
        End Try

	End Sub

#End Region

  ''' <summary>
  ''' Adiciona uma nova linha ao dataset acessada pela propriedade DefaultView
  ''' </summary>    
  ''' <param name="objQuadroHorarioEmpInfo"> objeto QuadroHorarioEmpInfo</param>     
    Public Overloads Sub AddNew(ByVal objQuadroHorarioEmpInfo As QuadroHorarioEmpInfo)
        
     Try

        ' Validation runs before any row is added, so a rejected info leaves the loaded set
        ' unchanged.
        ValidaDados(objQuadroHorarioEmpInfo)

        ' With rows loaded, the key from the info is searched first. If it is found, the cursor
        ' stays on that row and the assignments below overwrite it, so a duplicate key updates the
        ' row instead of adding one. If it isn't found, or nothing is loaded, a new row is added.
        If ( MyBase.RowCount ) <> 0 Then
            MyBase.FindByPrimaryKey(objQuadroHorarioEmpInfo)
            If Me.DefaultView.EOF Then
                MyBase.AddNew()
            End If
        Else
            MyBase.AddNew()
        End If
                        
				' Columns without a null test are copied as they come from the info.
				Me.Num_QdHEmp = objQuadroHorarioEmpInfo.Num_QdHEmp
				Me.NumHorTr_QdHEmp = objQuadroHorarioEmpInfo.NumHorTr_QdHEmp
				Me.CodEmp_QdHEmp = objQuadroHorarioEmpInfo.CodEmp_QdHEmp
				Me.DataInicio_QdHEmp = objQuadroHorarioEmpInfo.DataInicio_QdHEmp
                
                ' DataTermino_QdHEmp is the first of three nullable columns. A null in the info
                ' becomes an explicit null in the row rather than a copied value, and the name
                ' comes from the info's own ColumnNames().
                If objQuadroHorarioEmpInfo.IsColumnNull( objQuadroHorarioEmpInfo.ColumnNames().DataTermino_QdHEmp ) Then
                    MyBase.SetColumnNull( objQuadroHorarioEmpInfo.ColumnNames().DataTermino_QdHEmp )
                Else
				    Me.DataTermino_QdHEmp = objQuadroHorarioEmpInfo.DataTermino_QdHEmp
                End If
				Me.AtInat_QdHEmp = objQuadroHorarioEmpInfo.AtInat_QdHEmp
				Me.DataCad_QdHEmp = objQuadroHorarioEmpInfo.DataCad_QdHEmp
				Me.UsrCad_QdHEmp = objQuadroHorarioEmpInfo.UsrCad_QdHEmp
                
                    ' The same null propagation applies to DataAlt_QdHEmp.
                    If objQuadroHorarioEmpInfo.IsColumnNull( objQuadroHorarioEmpInfo.ColumnNames().DataAlt_QdHEmp ) Then
                        MyBase.SetColumnNull( objQuadroHorarioEmpInfo.ColumnNames().DataAlt_QdHEmp )
                    Else
    			        Me.DataAlt_QdHEmp = objQuadroHorarioEmpInfo.DataAlt_QdHEmp
                    End If
                
                    ' And to UsrAlt_QdHEmp, the last nullable column.
                    If objQuadroHorarioEmpInfo.IsColumnNull( objQuadroHorarioEmpInfo.ColumnNames().UsrAlt_QdHEmp ) Then
                        MyBase.SetColumnNull( objQuadroHorarioEmpInfo.ColumnNames().UsrAlt_QdHEmp )
                    Else
    			        Me.UsrAlt_QdHEmp = objQuadroHorarioEmpInfo.UsrAlt_QdHEmp
                    End If
                
	    Catch Excp As Exception
		    Throw 
	    End Try

	End Sub
	
  ''' <summary>
  ''' Insere uma linha ao banco de dados
  ''' </summary>    
  ''' <param name="objQuadroHorarioEmpInfo"> objeto QuadroHorarioEmpInfo</param>     
    Public Sub Insert(ByVal objQuadroHorarioEmpInfo As QuadroHorarioEmpInfo)
        
    Try

        ' Validates and hands the info to the base Insert; no local row is added by this method.
        ValidaDados(objQuadroHorarioEmpInfo)

        MyBase.Insert(objQuadroHorarioEmpInfo)
                        
	    Catch Excp As Exception
		    Throw 
	    End Try

	End Sub
				  
  ''' <summary>
  ''' Atualizar uma linha no banco de dados
  ''' </summary>    
  ''' <param name="objQuadroHorarioEmpInfo"> objeto QuadroHorarioEmpInfo</param>     
    Public Sub Alter(ByVal objQuadroHorarioEmpInfo As QuadroHorarioEmpInfo)
	     
     Try

	    ' Same order as Insert: the check runs first, then the base Alter receives the whole info.
	    ValidaDados(objQuadroHorarioEmpInfo)
	     
	    MyBase.Alter( objQuadroHorarioEmpInfo)
	     
     Catch Excp As Exception
	    Throw 
           
     End Try

	End Sub 

  ''' <summary>
  ''' Deleta uma linha do banco de dados
  ''' </summary>    
  ''' <param name="Num_QdHEmp">Num_QdHEmp  </param> 
    Public Sub Delete(ByVal Num_QdHEmp as Long)
    
	 Try

	ValidaDELETE( Num_QdHEmp)
	
	' An info carrying only the key is enough for the other overload, which uses nothing but
	' Num_QdHEmp.
	Dim objQuadroHorarioEmpInfo As New QuadroHorarioEmpInfo
	objQuadroHorarioEmpInfo.Num_QdHEmp = Num_QdHEmp
	Delete( objQuadroHorarioEmpInfo)

     Catch Excp As Exception
        Throw 
    End Try

	End Sub

  ''' <summary>
  ''' Deleta uma linha do banco de dados
  ''' </summary>    
  ''' <param name="objQuadroHorarioEmpInfo"> objeto QuadroHorarioEmpInfo</param> 
    Public Sub Delete( ByVal objQuadroHorarioEmpInfo As QuadroHorarioEmpInfo)
	    
	 Dim objQuadroHorarioEmp = New QuadroHorarioEmp()
	     
     Try

	    ValidaDELETE(objQuadroHorarioEmpInfo.Num_QdHEmp)
	     
         ' The database delete happens first; the loaded copy is updated only afterwards.
         MyBase.Delete(objQuadroHorarioEmpInfo)

     ' Skipped when nothing is loaded, since there is no local row to remove.
     If ( MyBase.RowCount ) <> 0 Then
        ' Saves cursor and filter because FindByPrimaryKey repositions the view;
        ' RestaurarPosicaoFiltro puts both back once the local delete is done.
        MyBase.ArmazenarPosicaoEFiltro()
        Dim filtro as New QuadroHorarioEmpInfo
        filtro.Num_QdHEmp = objQuadroHorarioEmpInfo.Num_QdHEmp
        MyBase.FindByPrimaryKey(filtro)

        ' EOF means the row isn't in the loaded set, so no local change is made.
        If Not ( Me.DefaultView.EOF) Then
            ' Removes only the current row and then accepts the change for that row alone, so no
            ' other pending edits are affected.
            Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
            Me.AcceptChanges(AffectEnum.adAffectCurrent)
        End If
	    MyBase.RestaurarPosicaoFiltro()
     End If
				 
     Catch Excp As Exception
	    Throw 
     End Try
  
	End Sub
	
	''' <summary>
	''' Copies the current row into a new info. The nullable columns DataTermino_QdHEmp,
	''' DataAlt_QdHEmp and UsrAlt_QdHEmp are skipped when null, leaving the info's own defaults in
	''' place.
	''' </summary>
	Public Function GetInfoData() As QuadroHorarioEmpInfo
	
	Dim objQuadroHorarioEmpInfo As New QuadroHorarioEmpInfo
	' The empty info is returned when the cursor is at EOF or BOF, which means there is no
	' current row.
	If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
		Return objQuadroHorarioEmpInfo
	End If
			
		 ' Columns without a null test are read directly through the typed properties.
		 objQuadroHorarioEmpInfo.Num_QdHEmp = Me.Num_QdHEmp
         objQuadroHorarioEmpInfo.NumHorTr_QdHEmp = Me.NumHorTr_QdHEmp
         objQuadroHorarioEmpInfo.CodEmp_QdHEmp = Me.CodEmp_QdHEmp
         objQuadroHorarioEmpInfo.DataInicio_QdHEmp = Me.DataInicio_QdHEmp
		
        If Not MyBase.IsColumnNull("DataTermino_QdHEmp") Then
    			objQuadroHorarioEmpInfo.DataTermino_QdHEmp = Me.DataTermino_QdHEmp
        End If
		
         objQuadroHorarioEmpInfo.AtInat_QdHEmp = Me.AtInat_QdHEmp
         objQuadroHorarioEmpInfo.DataCad_QdHEmp = Me.DataCad_QdHEmp
         objQuadroHorarioEmpInfo.UsrCad_QdHEmp = Me.UsrCad_QdHEmp
		
        If Not MyBase.IsColumnNull("DataAlt_QdHEmp") Then
    			objQuadroHorarioEmpInfo.DataAlt_QdHEmp = Me.DataAlt_QdHEmp
        End If
		
        If Not MyBase.IsColumnNull("UsrAlt_QdHEmp") Then
    			objQuadroHorarioEmpInfo.UsrAlt_QdHEmp = Me.UsrAlt_QdHEmp
        End If
		 		 
	Return objQuadroHorarioEmpInfo
	
	End Function

#end Region

''' <summary>
''' Exposed to COM and returned by ColumnNamesCOM. Each property returns a literal that must stay
''' equal to the matching ColumnNames constant.
''' </summary>
<ComClass()>
    Public Class QuadroHorarioEmpColumnNames

        Public ReadOnly Property Num_QdHEmp As String
            Get
                Return  "Num_QdHEmp"
            End Get
        End Property
        Public ReadOnly Property NumHorTr_QdHEmp As String
            Get
                Return  "NumHorTr_QdHEmp"
            End Get
        End Property
        Public ReadOnly Property CodEmp_QdHEmp As String
            Get
                Return  "CodEmp_QdHEmp"
            End Get
        End Property
        Public ReadOnly Property DataInicio_QdHEmp As String
            Get
                Return  "DataInicio_QdHEmp"
            End Get
        End Property
        Public ReadOnly Property DataTermino_QdHEmp As String
            Get
                Return  "DataTermino_QdHEmp"
            End Get
        End Property
        Public ReadOnly Property AtInat_QdHEmp As String
            Get
                Return  "AtInat_QdHEmp"
            End Get
        End Property
        Public ReadOnly Property DataCad_QdHEmp As String
            Get
                Return  "DataCad_QdHEmp"
            End Get
        End Property
        Public ReadOnly Property UsrCad_QdHEmp As String
            Get
                Return  "UsrCad_QdHEmp"
            End Get
        End Property
        Public ReadOnly Property DataAlt_QdHEmp As String
            Get
                Return  "DataAlt_QdHEmp"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_QdHEmp As String
            Get
                Return  "UsrAlt_QdHEmp"
            End Get
        End Property

    End Class

#region "JoinsProxy"
	''' <summary>
	''' Typed view over the query's join list, registered once by the entity's Joins property.
	''' </summary>
	<ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Looks up a join by alias. A known alias yields a new JoinClause wrapper on every call,
        ''' so the wrapper's caches are fresh each time, while the conditions persist in the shared
        ''' JoinParameter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing rather than an exception, so callers must
                    ' test the result before using it.
                    Return Nothing
                End If
            End Get
        End Property

    End Class	
#End region

End Class
