' Maps the UnidadeDepositario table, whose rows are identified by five key columns, onto an ADO
' recordset entity derived from SqlClientEntity, and lets callers load, read, fill and write those
' rows. Typed properties read and write the current recordset row through the base GetField, and
' the s_ variants translate between empty strings and SQL NULL. The nested WhereClause,
' AggregateClause and JoinClause objects register conditions on the entity's shared Query or on a
' JoinParameter, caching one object per column. The Info-based AddNew, Insert and Alter validate
' first and then hand off to the base, Delete also removes the row from the loaded recordset, and
' GetInfoData copies the current row back out. The command builders emit parameterised INSERT,
' UPDATE and DELETE text whose placeholders follow the order in which CreateParameters appends the
' parameters.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so only derived types are created. Every member reads and writes through
''' the base entity's current row and its Query, so the clause objects, commands and typed
''' properties all act on the same recordset position.
''' </summary>
Public MustInherit Class _UnidadeDepositario
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource doubles as the table name. GetInsertCommand, GetDeleteCommand, LoadAll and
		' LoadByPrimaryKey splice it into SQL text, and the Where tear-offs register their
		' conditions under it, so changing it retargets every statement at once.
		Me.QuerySource = "UnidadeDepositario"
	End Sub

	''' <summary>
	''' Adds a blank row through the base without touching any column. The overload that takes an
	''' UnidadeDepositarioInfo, further down, chooses between reusing a matching row and adding one,
	''' and then fills every column.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region " Class MyFields "
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot to MyBase.GetField
	''' together with the column's name, so the slot and the name used in one call must refer to the
	''' same column.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_und As Field
		Public Property Prod_und As Field
		Public Property NumPer_und As Field
		Public Property CodPesUnp_Und As Field
		Public Property CodPes_und As Field
		Public Property PorcDeposito_Und As Field
		Public Property UsrCad_und As Field
		Public Property DataCad_und As Field
		Public Property TipoRepasse_und As Field
		Public Property PagarImpostoRetidoAdmAluguel_und As Field

	End Class

	''' <summary>
	''' Created once per entity, so the Field slots live as long as the entity does.
	''' </summary>
	Private fields As New MyFields()
#End Region

#Region " Where Clause "
    ''' <summary>
    ''' Builds equality conditions on this entity's Query. Each named property caches the
    ''' WhereParameter it first gets from TearOff, so reading Where.Prod_und several times registers
    ''' one condition and returns that same object for the caller to set its value or operand.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region " TearOff's class "

        ''' <summary>
        ''' Every property read here creates a new WhereParameter with Operand.Equal and registers
        ''' it with the Query under QuerySource, with no caching. Reading TearOff.DataCad_und twice
        ''' therefore adds two conditions on DataCad_und, which lets a caller bound one column from
        ''' both sides.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_und() As WhereParameter
                Get
                    ' The column name and the typed parameter come from ColumnNames and
                    ' Parameters, so the condition carries the SQL type declared there, for
                    ' example SmallInt for Empresa_und.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_und, Parameters.Empresa_und, WhereParameter.Operand.Equal)
                    ' Registration happens on read, before any value is set, so the caller
                    ' configures the returned object afterwards.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_und() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_und, Parameters.Prod_und, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_und() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPer_und, Parameters.NumPer_und, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesUnp_Und() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesUnp_Und, Parameters.CodPesUnp_Und, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_und() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_und, Parameters.CodPes_und, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDeposito_Und() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcDeposito_Und, Parameters.PorcDeposito_Und, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_und() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_und, Parameters.UsrCad_und, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_und() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_und, Parameters.DataCad_und, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoRepasse_und() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRepasse_und, Parameters.TipoRepasse_und, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PagarImpostoRetidoAdmAluguel_und() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PagarImpostoRetidoAdmAluguel_und, Parameters.PagarImpostoRetidoAdmAluguel_und, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference to the owning WhereClause, used only to reach its _entity and that
            ''' entity's Query.
            ''' </summary>
            Private _clause as WhereClause

        End Class
#End Region	

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and reused for the life of the WhereClause. The tear-off holds no
		''' state besides the clause reference, so sharing it is harmless.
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

		''' <summary>
		''' The first read pulls a freshly registered parameter from TearOff and caches it. Later
		''' reads return the cached object until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Empresa_und() As WhereParameter 
			Get
				If _Empresa_und_W Is Nothing Then
					_Empresa_und_W = TearOff.Empresa_und
				End If 
				Return _Empresa_und_W
			End Get
		End Property

		Public ReadOnly Property Prod_und() As WhereParameter 
			Get
				If _Prod_und_W Is Nothing Then
					_Prod_und_W = TearOff.Prod_und
				End If 
				Return _Prod_und_W
			End Get
		End Property

		Public ReadOnly Property NumPer_und() As WhereParameter 
			Get
				If _NumPer_und_W Is Nothing Then
					_NumPer_und_W = TearOff.NumPer_und
				End If 
				Return _NumPer_und_W
			End Get
		End Property

		Public ReadOnly Property CodPesUnp_Und() As WhereParameter 
			Get
				If _CodPesUnp_Und_W Is Nothing Then
					_CodPesUnp_Und_W = TearOff.CodPesUnp_Und
				End If 
				Return _CodPesUnp_Und_W
			End Get
		End Property

		Public ReadOnly Property CodPes_und() As WhereParameter 
			Get
				If _CodPes_und_W Is Nothing Then
					_CodPes_und_W = TearOff.CodPes_und
				End If 
				Return _CodPes_und_W
			End Get
		End Property

		Public ReadOnly Property PorcDeposito_Und() As WhereParameter 
			Get
				If _PorcDeposito_Und_W Is Nothing Then
					_PorcDeposito_Und_W = TearOff.PorcDeposito_Und
				End If 
				Return _PorcDeposito_Und_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_und() As WhereParameter 
			Get
				If _UsrCad_und_W Is Nothing Then
					_UsrCad_und_W = TearOff.UsrCad_und
				End If 
				Return _UsrCad_und_W
			End Get
		End Property

		Public ReadOnly Property DataCad_und() As WhereParameter 
			Get
				If _DataCad_und_W Is Nothing Then
					_DataCad_und_W = TearOff.DataCad_und
				End If 
				Return _DataCad_und_W
			End Get
		End Property

		Public ReadOnly Property TipoRepasse_und() As WhereParameter 
			Get
				If _TipoRepasse_und_W Is Nothing Then
					_TipoRepasse_und_W = TearOff.TipoRepasse_und
				End If 
				Return _TipoRepasse_und_W
			End Get
		End Property

		Public ReadOnly Property PagarImpostoRetidoAdmAluguel_und() As WhereParameter 
			Get
				If _PagarImpostoRetidoAdmAluguel_und_W Is Nothing Then
					_PagarImpostoRetidoAdmAluguel_und_W = TearOff.PagarImpostoRetidoAdmAluguel_und
				End If 
				Return _PagarImpostoRetidoAdmAluguel_und_W
			End Get
		End Property

		''' <summary>
		''' Cached per-column conditions. Nothing means no condition has been registered through the
		''' named property yet.
		''' </summary>
		Private _Empresa_und_W As WhereParameter = Nothing
		Private _Prod_und_W As WhereParameter = Nothing
		Private _NumPer_und_W As WhereParameter = Nothing
		Private _CodPesUnp_Und_W As WhereParameter = Nothing
		Private _CodPes_und_W As WhereParameter = Nothing
		Private _PorcDeposito_Und_W As WhereParameter = Nothing
		Private _UsrCad_und_W As WhereParameter = Nothing
		Private _DataCad_und_W As WhereParameter = Nothing
		Private _TipoRepasse_und_W As WhereParameter = Nothing
		Private _PagarImpostoRetidoAdmAluguel_und_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave old conditions in the
		''' Query, and flushing only the Query would leave cached parameters that a later read would
		''' return without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_und_W = Nothing
		_Prod_und_W = Nothing
		_NumPer_und_W = Nothing
		_CodPesUnp_Und_W = Nothing
		_CodPes_und_W = Nothing
		_PorcDeposito_Und_W = Nothing
		_UsrCad_und_W = Nothing
		_DataCad_und_W = Nothing
		_TipoRepasse_und_W = Nothing
		_PagarImpostoRetidoAdmAluguel_und_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		End Sub
	
		''' <summary>
		''' The entity whose Query receives every condition; set once in the constructor.
		''' </summary>
		Private _entity As BusinessEntity	
	End Class
#End Region	

#Region " Aggregate Clause "
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. The named properties cache the first
    ''' AggregateParameter for a column, TearOff creates and registers a new one on each read, and
    ''' AggregateClauseReset clears both the caches and the Query's aggregate list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region " TearOff's class "

        ''' <summary>
        ''' Unlike the Where tear-off, parameters here go to AddAggregateParameter without
        ''' QuerySource, and no operand is given.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_und() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_und, Parameters.Empresa_und)
                    ' Each read appends another aggregate on this column. Go through the cached
                    ' AggregateClause properties when duplicates are not wanted.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_und() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_und, Parameters.Prod_und)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_und() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_und, Parameters.NumPer_und)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesUnp_Und() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesUnp_Und, Parameters.CodPesUnp_Und)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_und() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_und, Parameters.CodPes_und)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDeposito_Und() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcDeposito_Und, Parameters.PorcDeposito_Und)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_und() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_und, Parameters.UsrCad_und)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_und() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_und, Parameters.DataCad_und)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoRepasse_und() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRepasse_und, Parameters.TipoRepasse_und)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PagarImpostoRetidoAdmAluguel_und() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PagarImpostoRetidoAdmAluguel_und, Parameters.PagarImpostoRetidoAdmAluguel_und)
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

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Cached in the same way as the Where properties, and cleared only by
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_und() As AggregateParameter
			Get
				If _Empresa_und_W Is Nothing Then
					_Empresa_und_W = TearOff.Empresa_und
				End If
				Return _Empresa_und_W
			End Get
		End Property

		Public ReadOnly Property Prod_und() As AggregateParameter
			Get
				If _Prod_und_W Is Nothing Then
					_Prod_und_W = TearOff.Prod_und
				End If
				Return _Prod_und_W
			End Get
		End Property

		Public ReadOnly Property NumPer_und() As AggregateParameter
			Get
				If _NumPer_und_W Is Nothing Then
					_NumPer_und_W = TearOff.NumPer_und
				End If
				Return _NumPer_und_W
			End Get
		End Property

		Public ReadOnly Property CodPesUnp_Und() As AggregateParameter
			Get
				If _CodPesUnp_Und_W Is Nothing Then
					_CodPesUnp_Und_W = TearOff.CodPesUnp_Und
				End If
				Return _CodPesUnp_Und_W
			End Get
		End Property

		Public ReadOnly Property CodPes_und() As AggregateParameter
			Get
				If _CodPes_und_W Is Nothing Then
					_CodPes_und_W = TearOff.CodPes_und
				End If
				Return _CodPes_und_W
			End Get
		End Property

		Public ReadOnly Property PorcDeposito_Und() As AggregateParameter
			Get
				If _PorcDeposito_Und_W Is Nothing Then
					_PorcDeposito_Und_W = TearOff.PorcDeposito_Und
				End If
				Return _PorcDeposito_Und_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_und() As AggregateParameter
			Get
				If _UsrCad_und_W Is Nothing Then
					_UsrCad_und_W = TearOff.UsrCad_und
				End If
				Return _UsrCad_und_W
			End Get
		End Property

		Public ReadOnly Property DataCad_und() As AggregateParameter
			Get
				If _DataCad_und_W Is Nothing Then
					_DataCad_und_W = TearOff.DataCad_und
				End If
				Return _DataCad_und_W
			End Get
		End Property

		Public ReadOnly Property TipoRepasse_und() As AggregateParameter
			Get
				If _TipoRepasse_und_W Is Nothing Then
					_TipoRepasse_und_W = TearOff.TipoRepasse_und
				End If
				Return _TipoRepasse_und_W
			End Get
		End Property

		Public ReadOnly Property PagarImpostoRetidoAdmAluguel_und() As AggregateParameter
			Get
				If _PagarImpostoRetidoAdmAluguel_und_W Is Nothing Then
					_PagarImpostoRetidoAdmAluguel_und_W = TearOff.PagarImpostoRetidoAdmAluguel_und
				End If
				Return _PagarImpostoRetidoAdmAluguel_und_W
			End Get
		End Property

		Private _Empresa_und_W As AggregateParameter = Nothing
		Private _Prod_und_W As AggregateParameter = Nothing
		Private _NumPer_und_W As AggregateParameter = Nothing
		Private _CodPesUnp_Und_W As AggregateParameter = Nothing
		Private _CodPes_und_W As AggregateParameter = Nothing
		Private _PorcDeposito_Und_W As AggregateParameter = Nothing
		Private _UsrCad_und_W As AggregateParameter = Nothing
		Private _DataCad_und_W As AggregateParameter = Nothing
		Private _TipoRepasse_und_W As AggregateParameter = Nothing
		Private _PagarImpostoRetidoAdmAluguel_und_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the ten caches and then flushes the Query's aggregate parameters, so the next
		''' property read registers a fresh aggregate instead of returning a stale one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_und_W = Nothing
		_Prod_und_W = Nothing
		_NumPer_und_W = Nothing
		_CodPesUnp_Und_W = Nothing
		_CodPes_und_W = Nothing
		_PorcDeposito_Und_W = Nothing
		_UsrCad_und_W = Nothing
		_DataCad_und_W = Nothing
		_TipoRepasse_und_W = Nothing
		_PagarImpostoRetidoAdmAluguel_und_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class
#End Region	

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and adds join conditions to it. Conditions are
    ''' keyed by column string inside JoinConditions, so each key gets at most one condition per
    ''' join, whether it is reached through the cached properties, TearOff or AddJoinCondition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

#Region " TearOff's class "

        ''' <summary>
        ''' Built over the JoinParameter itself rather than over the JoinClause. It therefore sees
        ''' the same JoinConditions dictionary even when the JoinClause wrapper is a new instance.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        

            Public ReadOnly Property Empresa_und() As JoinCondition
                Get
                    ' Reuse check: when a condition for Empresa_und already exists on this join,
                    ' that object is returned and nothing is added, so repeated reads do not pile
                    ' up conditions.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_und) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_und)
                    End If

                    ' New conditions default to Operand.Equal with an empty third argument and
                    ' False, and name UnidadeDepositario as the last argument.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_und, Parameters.Empresa_und, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDepositario")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_und() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_und) Then
                        Return _clause.JoinConditions(ColumnNames.Prod_und)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Prod_und, Parameters.Prod_und, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDepositario")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_und() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPer_und) Then
                        Return _clause.JoinConditions(ColumnNames.NumPer_und)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumPer_und, Parameters.NumPer_und, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDepositario")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesUnp_Und() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesUnp_Und) Then
                        Return _clause.JoinConditions(ColumnNames.CodPesUnp_Und)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CodPesUnp_Und, Parameters.CodPesUnp_Und, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDepositario")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_und() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_und) Then
                        Return _clause.JoinConditions(ColumnNames.CodPes_und)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CodPes_und, Parameters.CodPes_und, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDepositario")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDeposito_Und() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PorcDeposito_Und) Then
                        Return _clause.JoinConditions(ColumnNames.PorcDeposito_Und)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.PorcDeposito_Und, Parameters.PorcDeposito_Und, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDepositario")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_und() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_und) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_und)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_und, Parameters.UsrCad_und, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDepositario")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_und() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_und) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_und)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_und, Parameters.DataCad_und, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDepositario")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoRepasse_und() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoRepasse_und) Then
                        Return _clause.JoinConditions(ColumnNames.TipoRepasse_und)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoRepasse_und, Parameters.TipoRepasse_und, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDepositario")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PagarImpostoRetidoAdmAluguel_und() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PagarImpostoRetidoAdmAluguel_und) Then
                        Return _clause.JoinConditions(ColumnNames.PagarImpostoRetidoAdmAluguel_und)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.PagarImpostoRetidoAdmAluguel_und, Parameters.PagarImpostoRetidoAdmAluguel_und, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDepositario")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Keeps the JoinParameter shared with the Joins list. This wrapper only adds caching and
        ''' typed access on top of it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause wrapper, from the same JoinParameter passed to the
        ''' constructor.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Delegates straight to the JoinParameter, as ClearResultColumn does.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached _J fields together. Clearing only the dictionary
        ''' would leave caches pointing at conditions no longer in the join, and later reads would
        ''' return them without adding them back.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_und_J = Nothing
            Me._Prod_und_J = Nothing
            Me._NumPer_und_J = Nothing
            Me._CodPesUnp_Und_J = Nothing
            Me._CodPes_und_J = Nothing
            Me._PorcDeposito_Und_J = Nothing
            Me._UsrCad_und_J = Nothing
            Me._DataCad_und_J = Nothing
            Me._TipoRepasse_und_J = Nothing
            Me._PagarImpostoRetidoAdmAluguel_und_J = Nothing
        End Sub

		''' <summary>
		''' Adds a condition, or reuses an existing one, whose column is named after
		''' ColumnParameter. Without FromJoinClause the key is the bare name. With one, the key is
		''' qualified by that clause's alias, so the same column taken from two joined aliases gives
		''' two separate conditions.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim joinCondition As JoinCondition

			' Example: ColumnParameter @Prod_und and a FromJoinClause whose JoinedAlias is P give
			' [P].[Prod_und]. With FromJoinClause Nothing the key is Prod_und, the same key the
			' Prod_und property uses.
			Dim strColumnName As String = If(FromJoinClause Is Nothing, ColumnParameter.Name.Replace("@",""), "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]")

			' The existing key wins. The Operand passed in is not applied, and the stored
			' condition is returned unchanged.
			If Me._joinparameter.JoinConditions.ContainsKey(strColumnName) = True Then

				joinCondition = Me._joinparameter.JoinConditions(strColumnName)

			Else

				' Unlike the tear-off conditions, these pass Nothing as the last argument instead
				' of the table name.
				joinCondition = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinCondition)

			End If

			Return joinCondition

        End Function

		''' <summary>
		''' Caches belong to one JoinClause instance. Because Joins(alias) builds a new wrapper on
		''' each access, the cache helps only when a caller keeps the same wrapper, while the
		''' dictionary lookup in TearOff still prevents duplicates.
		''' </summary>
		Public ReadOnly Property Empresa_und() As JoinCondition
			Get
				If _Empresa_und_J Is Nothing Then
					_Empresa_und_J = TearOff.Empresa_und
				End If
				Return _Empresa_und_J
			End Get
		End Property

		Public ReadOnly Property Prod_und() As JoinCondition
			Get
				If _Prod_und_J Is Nothing Then
					_Prod_und_J = TearOff.Prod_und
				End If
				Return _Prod_und_J
			End Get
		End Property

		Public ReadOnly Property NumPer_und() As JoinCondition
			Get
				If _NumPer_und_J Is Nothing Then
					_NumPer_und_J = TearOff.NumPer_und
				End If
				Return _NumPer_und_J
			End Get
		End Property

		Public ReadOnly Property CodPesUnp_Und() As JoinCondition
			Get
				If _CodPesUnp_Und_J Is Nothing Then
					_CodPesUnp_Und_J = TearOff.CodPesUnp_Und
				End If
				Return _CodPesUnp_Und_J
			End Get
		End Property

		Public ReadOnly Property CodPes_und() As JoinCondition
			Get
				If _CodPes_und_J Is Nothing Then
					_CodPes_und_J = TearOff.CodPes_und
				End If
				Return _CodPes_und_J
			End Get
		End Property

		Public ReadOnly Property PorcDeposito_Und() As JoinCondition
			Get
				If _PorcDeposito_Und_J Is Nothing Then
					_PorcDeposito_Und_J = TearOff.PorcDeposito_Und
				End If
				Return _PorcDeposito_Und_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_und() As JoinCondition
			Get
				If _UsrCad_und_J Is Nothing Then
					_UsrCad_und_J = TearOff.UsrCad_und
				End If
				Return _UsrCad_und_J
			End Get
		End Property

		Public ReadOnly Property DataCad_und() As JoinCondition
			Get
				If _DataCad_und_J Is Nothing Then
					_DataCad_und_J = TearOff.DataCad_und
				End If
				Return _DataCad_und_J
			End Get
		End Property

		Public ReadOnly Property TipoRepasse_und() As JoinCondition
			Get
				If _TipoRepasse_und_J Is Nothing Then
					_TipoRepasse_und_J = TearOff.TipoRepasse_und
				End If
				Return _TipoRepasse_und_J
			End Get
		End Property

		Public ReadOnly Property PagarImpostoRetidoAdmAluguel_und() As JoinCondition
			Get
				If _PagarImpostoRetidoAdmAluguel_und_J Is Nothing Then
					_PagarImpostoRetidoAdmAluguel_und_J = TearOff.PagarImpostoRetidoAdmAluguel_und
				End If
				Return _PagarImpostoRetidoAdmAluguel_und_J
			End Get
		End Property

		''' <summary>
		''' Cached conditions, cleared only by ClearJoinConditions.
		''' </summary>
		Private _Empresa_und_J As JoinCondition = Nothing
		Private _Prod_und_J As JoinCondition = Nothing
		Private _NumPer_und_J As JoinCondition = Nothing
		Private _CodPesUnp_Und_J As JoinCondition = Nothing
		Private _CodPes_und_J As JoinCondition = Nothing
		Private _PorcDeposito_Und_J As JoinCondition = Nothing
		Private _UsrCad_und_J As JoinCondition = Nothing
		Private _DataCad_und_J As JoinCondition = Nothing
		Private _TipoRepasse_und_J As JoinCondition = Nothing
		Private _PagarImpostoRetidoAdmAluguel_und_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

    End Class

#Region " Parameters class "
    ''' <summary>
    ''' Each property calls UAUADODBUtil.CriaADODBAParameter on every access rather than storing the
    ''' result. Names carry the @ prefix, which GetInsertCommand and AddJoinCondition strip to get
    ''' column names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_und() As Parameter
            Get
				' Size 0 is passed for the fixed-size types. Only UsrCad_und passes a length, and
				' only PorcDeposito_Und passes extra arguments.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_und", SqlDbType.SmallInt, 0)
            End Get
        End Property	

        Public Shared ReadOnly Property Prod_und() As Parameter
            Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_und", SqlDbType.Int, 0)
            End Get
        End Property	

        Public Shared ReadOnly Property NumPer_und() As Parameter
            Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPer_und", SqlDbType.Int, 0)
            End Get
        End Property	

        Public Shared ReadOnly Property CodPesUnp_Und() As Parameter
            Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesUnp_Und", SqlDbType.Int, 0)
            End Get
        End Property	

        Public Shared ReadOnly Property CodPes_und() As Parameter
            Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_und", SqlDbType.Int, 0)
            End Get
        End Property	

        Public Shared ReadOnly Property PorcDeposito_Und() As Parameter
            Get
				' Unlike the others, this one uses ADO's DataTypeEnum.adDouble, with 18 and 6S as
				' further arguments. The typed property reads and writes it as Double.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcDeposito_Und", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property	

        Public Shared ReadOnly Property UsrCad_und() As Parameter
            Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_und", SqlDbType.VarChar, 8)
            End Get
        End Property	

        Public Shared ReadOnly Property DataCad_und() As Parameter
            Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_und", SqlDbType.DateTime, 0)
            End Get
        End Property	

        Public Shared ReadOnly Property TipoRepasse_und() As Parameter
            Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoRepasse_und", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Bit parameter, paired with the Boolean PagarImpostoRetidoAdmAluguel_und property.
        ''' </summary>
        Public Shared ReadOnly Property PagarImpostoRetidoAdmAluguel_und() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PagarImpostoRetidoAdmAluguel_und", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Positions the cursor by walking from the first row, so the cost grows with Index. Index is
    ''' zero based: Index 2 makes two MoveNext calls and lands on the third row. Index at or past
    ''' RowCount walks RowCount - 1 steps, so with 5 rows, Index 7 ends on the last row. Zero or a
    ''' negative Index rewinds to the first row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0, any Index of zero or more takes this branch, and the range 0 To -2
            ' is empty, so only Rewind runs. With exactly one row the range is also empty.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If

        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()

        ' Walks Index steps from the first row; for example, Index 1 makes one MoveNext and lands
        ' on the second row.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

#End Region

#Region " Joins Implementation "
    ''' <summary>
    ''' Created on first read and handed to Query.SetJoins only once, so the Query and the callers
    ''' share one list. Assigning a different list to _joins elsewhere would detach it from the
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
	
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter on each access, or Nothing when
        ''' the alias is not in the list, so callers must check for Nothing before using the result.
        ''' </summary>
        Default Public ReadOnly Property JArgs(byval JoinedAlias as String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    
	
    End Class

    Private _joins As JoinsProxy = Nothing

#End Region 'End Region For Joins

#Region " Validações Add e AddNew "
    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter. Catch with a bare Throw rethrows
    ''' without changing the stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objUnidadeDepositarioInfo As UnidadeDepositarioInfo)
        Try
            ValidaDadosNotNull(objUnidadeDepositarioInfo)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPesUnp_Und As Int32, ByVal CodPes_und As Int32, ByVal Empresa_und As Int16, ByVal NumPer_und As Int32, ByVal Prod_und As Int32)
    End Sub

    ''' <summary>
    ''' Raises ExceptionValoresInvalidos carrying strErros only when that text is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objUnidadeDepositarioInfo As UnidadeDepositarioInfo)
        Dim strErros As String = String.Empty
        Try
            If strErros <> "" Then
                Throw New ExceptionValoresInvalidos("", strErros)
            End If
        Catch Ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Acts as an upsert on the loaded recordset. When rows are loaded, FindByPrimaryKey searches
    ''' for the five key values, and a row is added only on EOF; otherwise the found row becomes
    ''' current and is overwritten. With no rows loaded, a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objUnidadeDepositarioInfo As UnidadeDepositarioInfo)

        Try
          
            ValidaDados(objUnidadeDepositarioInfo)

            ' RowCount is tested as a condition, so any nonzero count means rows are loaded.
            If Me.RowCount Then
                Me.FindByPrimaryKey(objUnidadeDepositarioInfo)

                ' EOF after the search means no loaded row carries these key values.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The five key columns and the last two columns are copied as they are. The three
            ' columns in between are written as NULL when the Info marks them null, so a null in
            ' the Info does not turn into a default value in the row.
            Empresa_und = objUnidadeDepositarioInfo.Empresa_und
            Prod_und = objUnidadeDepositarioInfo.Prod_und
            NumPer_und = objUnidadeDepositarioInfo.NumPer_und
            CodPesUnp_Und = objUnidadeDepositarioInfo.CodPesUnp_Und
            CodPes_und = objUnidadeDepositarioInfo.CodPes_und

            If objUnidadeDepositarioInfo.IsColumnNull(objUnidadeDepositarioInfo.ColumnNames.PorcDeposito_Und) Then
                Me.SetColumnNull(objUnidadeDepositarioInfo.ColumnNames.PorcDeposito_Und)
            Else
                PorcDeposito_Und = objUnidadeDepositarioInfo.PorcDeposito_Und
            End If

            If objUnidadeDepositarioInfo.IsColumnNull(objUnidadeDepositarioInfo.ColumnNames.UsrCad_und) Then
                Me.SetColumnNull(objUnidadeDepositarioInfo.ColumnNames.UsrCad_und)
            Else
                UsrCad_und = objUnidadeDepositarioInfo.UsrCad_und
            End If

            If objUnidadeDepositarioInfo.IsColumnNull(objUnidadeDepositarioInfo.ColumnNames.DataCad_und) Then
                Me.SetColumnNull(objUnidadeDepositarioInfo.ColumnNames.DataCad_und)
            Else
                DataCad_und = objUnidadeDepositarioInfo.DataCad_und
            End If

            TipoRepasse_und = objUnidadeDepositarioInfo.TipoRepasse_und
            PagarImpostoRetidoAdmAluguel_und = objUnidadeDepositarioInfo.PagarImpostoRetidoAdmAluguel_und

        Catch Ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
	''' <summary>
	''' Validates, then leaves the write to the base Insert, which receives the Info as given.
	''' </summary>
	Public Overloads Sub Insert(ByVal objUnidadeDepositarioInfo As UnidadeDepositarioInfo)

		Try

            ValidaDados(objUnidadeDepositarioInfo)

            MyBase.Insert(objUnidadeDepositarioInfo)

		Catch Ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Alter"
	''' <summary>
	''' Same pattern as Insert: validation failures surface as exceptions before the base Alter
	''' runs.
	''' </summary>
	Public Overloads Sub Alter(ByVal objUnidadeDepositarioInfo As UnidadeDepositarioInfo)

		Try

            ValidaDados(objUnidadeDepositarioInfo)

            MyBase.Alter(objUnidadeDepositarioInfo)

		Catch Ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Builds an Info carrying only the five key values and delegates to the Info overload, so both
    ''' entry points share the same in-memory cleanup. The argument order matches
    ''' GetPrimaryKeyFields (CodPesUnp_Und, CodPes_und, Empresa_und, NumPer_und, Prod_und), not the
    ''' column order used in Parameters.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodPesUnp_Und As Int32, ByVal CodPes_und As Int32, ByVal Empresa_und As Int16, ByVal NumPer_und As Int32, ByVal Prod_und As Int32)

        Try

            ValidaDELETE(CodPesUnp_Und, CodPes_und, Empresa_und, NumPer_und, Prod_und)

            Dim objUnidadeDepositarioInfo As UnidadeDepositarioInfo = New UnidadeDepositarioInfo()

            objUnidadeDepositarioInfo.Empresa_und = Empresa_und
            objUnidadeDepositarioInfo.Prod_und = Prod_und
            objUnidadeDepositarioInfo.NumPer_und = NumPer_und
            objUnidadeDepositarioInfo.CodPesUnp_Und = CodPesUnp_Und
            objUnidadeDepositarioInfo.CodPes_und = CodPes_und

            Me.Delete(objUnidadeDepositarioInfo)

        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, the matching row is also removed from the loaded recordset so the
    ''' entity stops showing it. The saved position and filter are restored afterwards.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objUnidadeDepositarioInfo As UnidadeDepositarioInfo)
        Dim objEntidade As UnidadeDepositario = New UnidadeDepositario()

        Try
            ValidaDELETE(objUnidadeDepositarioInfo.CodPesUnp_Und, objUnidadeDepositarioInfo.CodPes_und, objUnidadeDepositarioInfo.Empresa_und, objUnidadeDepositarioInfo.NumPer_und, objUnidadeDepositarioInfo.Prod_und)
            MyBase.Delete(objUnidadeDepositarioInfo)

            ' The local cleanup runs only when rows are loaded. With an empty entity, the base
            ' Delete alone does the work.
            If Me.RowCount Then
                'Armazena posicao do registro que foi dado Next
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh Info holding only the key fields is used for the lookup, so non-key
                ' values in the caller's Info play no part in finding the row.
                Dim objFind As UnidadeDepositarioInfo = New UnidadeDepositarioInfo()

                objFind.Empresa_und = objUnidadeDepositarioInfo.Empresa_und
                objFind.Prod_und = objUnidadeDepositarioInfo.Prod_und
                objFind.NumPer_und = objUnidadeDepositarioInfo.NumPer_und
                objFind.CodPesUnp_Und = objUnidadeDepositarioInfo.CodPesUnp_Und
                objFind.CodPes_und = objUnidadeDepositarioInfo.CodPes_und
                Me.FindByPrimaryKey(objFind)

                ' Deleting and accepting with adAffectCurrent limits both steps to the row the
                ' search landed on. When nothing matched, the recordset is left untouched.
                If (CType(Me.DefaultView, RecordsetClass).EOF = False) Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Pairs with ArmazenarPosicaoEFiltro above. It runs whether or not a matching row
                ' was found, bringing back what was stored before FindByPrimaryKey moved the
                ' cursor.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch Ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ToObject"
    Public Function GetInfoData() As UnidadeDepositarioInfo
        Dim objUnidadeDepositarioInfo As UnidadeDepositarioInfo = New UnidadeDepositarioInfo()

        'Só haverá infodata() se o recordset estiver posicionado em um registro.
        'Sem registro corrente não prosseguirá, sendo substituído por um novo objeto com valores padrões da classe.
        If CType(Me.DefaultView, RecordsetClass).EOF = False AndAlso CType(Me.DefaultView, RecordsetClass).BOF = False Then
						
			objUnidadeDepositarioInfo.Empresa_und = Empresa_und
			objUnidadeDepositarioInfo.Prod_und = Prod_und
			objUnidadeDepositarioInfo.NumPer_und = NumPer_und
			objUnidadeDepositarioInfo.CodPesUnp_Und = CodPesUnp_Und
			objUnidadeDepositarioInfo.CodPes_und = CodPes_und
			' Null columns are skipped, leaving the Info's own defaults in place. TipoRepasse_und
			' and PagarImpostoRetidoAdmAluguel_und are copied without a null check.
			If Not IsColumnNull(ColumnNames.PorcDeposito_Und) Then
					objUnidadeDepositarioInfo.PorcDeposito_Und = PorcDeposito_Und
			End If
			If Not IsColumnNull(ColumnNames.UsrCad_und) Then
					objUnidadeDepositarioInfo.UsrCad_und = UsrCad_und
			End If
			If Not IsColumnNull(ColumnNames.DataCad_und) Then
					objUnidadeDepositarioInfo.DataCad_und = DataCad_und
			End If
			objUnidadeDepositarioInfo.TipoRepasse_und = TipoRepasse_und
            objUnidadeDepositarioInfo.PagarImpostoRetidoAdmAluguel_und = PagarImpostoRetidoAdmAluguel_und

        End If

        Return objUnidadeDepositarioInfo

    End Function
#End Region

#Region " Command Methods "

    ''' <summary>
    ''' The column list and the placeholders are produced in the same parameter loop, so the n-th
    ''' column always lines up with the n-th ? and with the n-th bound parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()

        Dim strFieldsList As New StringBuilder
        Dim strParameterList As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Column names are taken from the parameters themselves, so the column list cannot drift
        ' from the values being bound.
        For Each param As Parameter In cmd.Parameters
            strFieldsList.Append("[")
            ' Example: parameter @Empresa_und becomes [Empresa_und], and the trailing comma after
            ' the last item is trimmed in the String.Format below.
            strFieldsList.Append(param.Name.Replace("@",""))
            strFieldsList.Append("],")

            strParameterList.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma. With the ten parameters from
        ' CreateParameters, this gives ten bracketed columns and ten ? marks. Neither builder is
        ' ever empty here, because CreateParameters always appends ten parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFieldsList.ToString(0, strFieldsList.Length - 1), strParameterList.ToString(0, strParameterList.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Reuses CreateParameters, so the UPDATE binds the same ten parameters in the same order as
    ''' the INSERT. The SQL text itself comes from the base GetSQLUpdate, which receives that
    ''' parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function    'UpdateCommand

    ''' <summary>
    ''' Binds only the five key parameters. The text begins with the declaration text that
    ''' CriaDeclaracaoParametros builds for them, followed by the DELETE whose WHERE comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strWhere As StringBuilder = New StringBuilder()

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appended in column order: Empresa_und, Prod_und, NumPer_und, CodPesUnp_Und, CodPes_und.
        ' This differs from the order GetPrimaryKeyFields returns.
        cmd.Parameters.Append(Parameters.Empresa_und)
        cmd.Parameters.Append(Parameters.Prod_und)
        cmd.Parameters.Append(Parameters.NumPer_und)
        cmd.Parameters.Append(Parameters.CodPesUnp_Und)
        cmd.Parameters.Append(Parameters.CodPes_und)

        ' CommandText is assigned here rather than appended, so the declarations come first and
        ' the DELETE is added after them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function    'DeleteCommand

    ''' <summary>
    ''' Sets the parameter order shared by the insert and update commands. Adding a column means
    ''' appending its parameter here, in the position its placeholder should take.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_und)
        cmd.Parameters.Append(Parameters.Prod_und)
        cmd.Parameters.Append(Parameters.NumPer_und)
        cmd.Parameters.Append(Parameters.CodPesUnp_Und)
        cmd.Parameters.Append(Parameters.CodPes_und)
        cmd.Parameters.Append(Parameters.PorcDeposito_Und)
        cmd.Parameters.Append(Parameters.UsrCad_und)
        cmd.Parameters.Append(Parameters.DataCad_und)
        cmd.Parameters.Append(Parameters.TipoRepasse_und)
        cmd.Parameters.Append(Parameters.PagarImpostoRetidoAdmAluguel_und)

    End Sub	

    ''' <summary>
    ''' The five key column names, the same five that Delete, LoadByPrimaryKey and the delete
    ''' command bind.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodPesUnp_Und", "CodPes_und", "Empresa_und", "NumPer_und", "Prod_und"}
    End Function

#End Region

    ''' <summary>
    ''' COM-exposed twin of ColumnNames, whose instance properties return the same strings, since
    ''' ColumnNames is marked ComVisible(False).
    ''' </summary>
    <ComClass()> _
    Public Class UnidadeDepositarioColumnNames

        Public ReadOnly Property Empresa_und() As String
            Get
                Return "Empresa_und"
            End Get
        End Property

        Public ReadOnly Property Prod_und() As String
            Get
                Return "Prod_und"
            End Get
        End Property

        Public ReadOnly Property NumPer_und() As String
            Get
                Return "NumPer_und"
            End Get
        End Property

        Public ReadOnly Property CodPesUnp_Und() As String
            Get
                Return "CodPesUnp_Und"
            End Get
        End Property

        Public ReadOnly Property CodPes_und() As String
            Get
                Return "CodPes_und"
            End Get
        End Property

        Public ReadOnly Property PorcDeposito_Und() As String
            Get
                Return "PorcDeposito_Und"
            End Get
        End Property

        Public ReadOnly Property UsrCad_und() As String
            Get
                Return "UsrCad_und"
            End Get
        End Property

        Public ReadOnly Property DataCad_und() As String
            Get
                Return "DataCad_und"
            End Get
        End Property

        Public ReadOnly Property TipoRepasse_und() As String
            Get
                Return "TipoRepasse_und"
            End Get
        End Property

        Public ReadOnly Property PagarImpostoRetidoAdmAluguel_und() As String
            Get
                Return "PagarImpostoRetidoAdmAluguel_und"
            End Get
        End Property

    End Class

	''' <summary>
	''' Created on the first ColumnNamesCOM call and reused afterwards.
	''' </summary>
	Private ats As UnidadeDepositarioColumnNames

    Public Function ColumnNamesCOM() As UnidadeDepositarioColumnNames

        If ats Is Nothing Then
            ats = New UnidadeDepositarioColumnNames()
        End If

        Return ats
    End Function

    ''' <summary>
    ''' Constants used by the clause builders and as JoinConditions keys. They must equal the real
    ''' column names, because they also become SQL identifiers and dictionary keys.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_und As String = "Empresa_und"
        Public Const Prod_und As String = "Prod_und"
        Public Const NumPer_und As String = "NumPer_und"
        Public Const CodPesUnp_Und As String = "CodPesUnp_Und"
        Public Const CodPes_und As String = "CodPes_und"
        Public Const PorcDeposito_Und As String = "PorcDeposito_Und"
        Public Const UsrCad_und As String = "UsrCad_und"
        Public Const DataCad_und As String = "DataCad_und"
        Public Const TipoRepasse_und As String = "TipoRepasse_und"
        Public Const PagarImpostoRetidoAdmAluguel_und As String = "PagarImpostoRetidoAdmAluguel_und"

    End Class

    ''' <summary>
    ''' Reads and writes the current row through GetField and the Short helpers. Int16 matches the
    ''' SmallInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property Empresa_und As Int16
        Get
			Return GetShort(MyBase.GetField(fields.Empresa_und,"Empresa_und"))
        End Get
        Set(value As Int16)
			SetShort(MyBase.GetField(fields.Empresa_und,"Empresa_und"), value)
        End Set
    End Property
    Public Overridable Property Prod_und As Int32
        Get
			Return GetInteger(MyBase.GetField(fields.Prod_und,"Prod_und"))
        End Get
        Set(value As Int32)
			SetInteger(MyBase.GetField(fields.Prod_und,"Prod_und"), value)
        End Set
    End Property
    Public Overridable Property NumPer_und As Int32
        Get
			Return GetInteger(MyBase.GetField(fields.NumPer_und,"NumPer_und"))
        End Get
        Set(value As Int32)
			SetInteger(MyBase.GetField(fields.NumPer_und,"NumPer_und"), value)
        End Set
    End Property
    Public Overridable Property CodPesUnp_Und As Int32
        Get
			Return GetInteger(MyBase.GetField(fields.CodPesUnp_Und,"CodPesUnp_Und"))
        End Get
        Set(value As Int32)
			SetInteger(MyBase.GetField(fields.CodPesUnp_Und,"CodPesUnp_Und"), value)
        End Set
    End Property
    Public Overridable Property CodPes_und As Int32
        Get
			Return GetInteger(MyBase.GetField(fields.CodPes_und,"CodPes_und"))
        End Get
        Set(value As Int32)
			SetInteger(MyBase.GetField(fields.CodPes_und,"CodPes_und"), value)
        End Set
    End Property
    ''' <summary>
    ''' Double on the .NET side, matching the adDouble parameter.
    ''' </summary>
    Public Overridable Property PorcDeposito_Und As Double
        Get
			Return GetDouble(MyBase.GetField(fields.PorcDeposito_Und,"PorcDeposito_Und"))
        End Get
        Set(value As Double)
			SetDouble(MyBase.GetField(fields.PorcDeposito_Und,"PorcDeposito_Und"), value)
        End Set
    End Property
    Public Overridable Property UsrCad_und As String
        Get
			Return GetString(MyBase.GetField(fields.UsrCad_und,"UsrCad_und"))
        End Get
        Set(value As String)
			SetString(MyBase.GetField(fields.UsrCad_und,"UsrCad_und"), value)
        End Set
    End Property
    Public Overridable Property DataCad_und As DateTime
        Get
			Return GetDateTime(MyBase.GetField(fields.DataCad_und,"DataCad_und"))
        End Get
        Set(value As DateTime)
			SetDateTime(MyBase.GetField(fields.DataCad_und,"DataCad_und"), value)
        End Set
    End Property
    ''' <summary>
    ''' Byte matches the TinyInt parameter, so the type itself limits values to 0 through 255.
    ''' </summary>
    Public Overridable Property TipoRepasse_und As Byte
        Get
            Return GetByte(MyBase.GetField(fields.TipoRepasse_und, "TipoRepasse_und"))
        End Get
        Set(value As Byte)
            SetByte(MyBase.GetField(fields.TipoRepasse_und, "TipoRepasse_und"), value)
        End Set
    End Property

    Public Overridable Property PagarImpostoRetidoAdmAluguel_und As Boolean
        Get
            Return GetBoolean(MyBase.GetField(fields.PagarImpostoRetidoAdmAluguel_und, "PagarImpostoRetidoAdmAluguel_und"))
        End Get
        Set(value As Boolean)
            SetBoolean(MyBase.GetField(fields.PagarImpostoRetidoAdmAluguel_und, "PagarImpostoRetidoAdmAluguel_und"), value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Empresa_und: NULL reads as an empty string, and an empty string writes NULL.
    ''' Other text is converted by SetShortAsString and stored through the Overridable Empresa_und
    ''' property, so a derived override of the typed property also sees string writes.
    ''' </summary>
    Public Overridable Property s_Empresa_und As String
        Get
			If MyBase.IsColumnNull("Empresa_und") Then
				Return String.Empty
			Else					
				Return GetShortAsString(MyBase.GetField(fields.Empresa_und,"Empresa_und"))
			End If
        End Get
        Set(value As String)
            ' Because VB's = operator treats Nothing as an empty string, assigning Nothing also
            ' writes NULL. Text made only of spaces goes to the conversion instead.
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_und")
            Else					
				Empresa_und = SetShortAsString(value)
			End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL and empty-string mapping. For example, setting "42" stores 42 through Prod_und,
    ''' and reading back returns GetIntegerAsString of that stored value.
    ''' </summary>
    Public Overridable Property s_Prod_und As String
        Get
			If MyBase.IsColumnNull("Prod_und") Then
				Return String.Empty
			Else					
				Return GetIntegerAsString(MyBase.GetField(fields.Prod_und,"Prod_und"))
			End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Prod_und")
            Else					
				Prod_und = SetIntegerAsString(value)
			End If
        End Set
    End Property

    Public Overridable Property s_NumPer_und As String
        Get
			If MyBase.IsColumnNull("NumPer_und") Then
				Return String.Empty
			Else					
				Return GetIntegerAsString(MyBase.GetField(fields.NumPer_und,"NumPer_und"))
			End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumPer_und")
            Else					
				NumPer_und = SetIntegerAsString(value)
			End If
        End Set
    End Property

    Public Overridable Property s_CodPesUnp_Und As String
        Get
			If MyBase.IsColumnNull("CodPesUnp_Und") Then
				Return String.Empty
			Else					
				Return GetIntegerAsString(MyBase.GetField(fields.CodPesUnp_Und,"CodPesUnp_Und"))
			End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodPesUnp_Und")
            Else					
				CodPesUnp_Und = SetIntegerAsString(value)
			End If
        End Set
    End Property

    Public Overridable Property s_CodPes_und As String
        Get
			If MyBase.IsColumnNull("CodPes_und") Then
				Return String.Empty
			Else					
				Return GetIntegerAsString(MyBase.GetField(fields.CodPes_und,"CodPes_und"))
			End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodPes_und")
            Else					
				CodPes_und = SetIntegerAsString(value)
			End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is parsed by SetDoubleAsString before reaching the Double property.
    ''' </summary>
    Public Overridable Property s_PorcDeposito_Und As String
        Get
			If MyBase.IsColumnNull("PorcDeposito_Und") Then
				Return String.Empty
			Else					
				Return GetDoubleAsString(MyBase.GetField(fields.PorcDeposito_Und,"PorcDeposito_Und"))
			End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("PorcDeposito_Und")
            Else					
				PorcDeposito_Und = SetDoubleAsString(value)
			End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text passes through SetStringAsString and then UsrCad_und. An empty string can
    ''' only be stored as NULL through this property, never as an empty value.
    ''' </summary>
    Public Overridable Property s_UsrCad_und As String
        Get
			If MyBase.IsColumnNull("UsrCad_und") Then
				Return String.Empty
			Else					
				Return GetStringAsString(MyBase.GetField(fields.UsrCad_und,"UsrCad_und"))
			End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_und")
            Else					
				UsrCad_und = SetStringAsString(value)
			End If
        End Set
    End Property

    ''' <summary>
    ''' Dates go through SetDateTimeAsString and GetDateTimeAsString, so the text format is whatever
    ''' those helpers use.
    ''' </summary>
    Public Overridable Property s_DataCad_und As String
        Get
			If MyBase.IsColumnNull("DataCad_und") Then
				Return String.Empty
			Else					
				Return GetDateTimeAsString(MyBase.GetField(fields.DataCad_und,"DataCad_und"))
			End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCad_und")
            Else					
				DataCad_und = SetDateTimeAsString(value)
			End If
        End Set
    End Property

    Public Overridable Property s_TipoRepasse_und As String
        Get
            If MyBase.IsColumnNull("TipoRepasse_und") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(fields.TipoRepasse_und, "TipoRepasse_und"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoRepasse_und")
            Else
                TipoRepasse_und = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text goes through SetBooleanAsString. NULL and the empty string map to each other as
    ''' they do for the other columns.
    ''' </summary>
    Public Overridable Property s_PagarImpostoRetidoAdmAluguel_und As String
        Get
            If MyBase.IsColumnNull("PagarImpostoRetidoAdmAluguel_und") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(MyBase.GetField(fields.PagarImpostoRetidoAdmAluguel_und, "PagarImpostoRetidoAdmAluguel_und"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("PagarImpostoRetidoAdmAluguel_und")
            Else
                PagarImpostoRetidoAdmAluguel_und = SetBooleanAsString(value)
            End If
        End Set
    End Property

#Region " Where Clause "
    ''' <summary>
    ''' Built on first read, once per entity. The same WhereClause, with its cached parameters, is
    ''' returned from then on.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
      
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	

#Region " Aggregate Clause "

    ''' <summary>
    ''' Built on first read, like Where, so the aggregate caches persist across reads.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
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
    ''' Loads every row of the table. parms is Nothing because the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms)
        
    End Function

	''' <summary>
	''' The arguments follow GetPrimaryKeyFields order, but the parameter dictionary is filled in
	''' column order, with Empresa_und first.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal CodPesUnp_Und As Int32, ByVal CodPes_und As Int32, ByVal Empresa_und As Int16, ByVal NumPer_und As Int32, ByVal Prod_und As Int32) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        parms.Add(Parameters.Empresa_und, Empresa_und)
        parms.Add(Parameters.Prod_und, Prod_und)
        parms.Add(Parameters.NumPer_und, NumPer_und)
        parms.Add(Parameters.CodPesUnp_Und, CodPesUnp_Und)
        parms.Add(Parameters.CodPes_und, CodPes_und)

        ' The declaration text for the five parameters comes first, then the SELECT, which at this
        ' point ends in WHERE with nothing after it.
        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        sqlAccess &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' The key predicate is computed only now, after the line above concatenated the
        ' still-empty strWhere. It enters the SQL through sqlAccess + strWhere in the return line,
        ' so without this assignment the statement would end in a bare WHERE.
        strWhere = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlAccess + strWhere, parms)
		
    End Function

End Class
