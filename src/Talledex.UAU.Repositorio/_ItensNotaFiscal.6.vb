' Builds the aggregate and join parts of queries over the _ItensNotaFiscal columns, for a partial
' entity class that derives from SqlClientEntity. Inside AggregateClause, a tear-off class creates
' an AggregateParameter for a column each time one of its properties is read, and adds it to the
' owning entity's Query. The clause's own properties keep each such parameter in a per-column
' field, so repeated reads reuse one object. AggregateClauseReset empties those fields and flushes
' the query's aggregate list in the same call. JoinClause wraps one JoinParameter: it builds a
' join tear-off lazily, keeps one JoinCondition per column, and stores conditions in the
' JoinParameter keyed by column name.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscal
    Inherits SqlClientEntity

#Region "Aggregate Clause"
        Partial Public Class AggregateClause

	#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each property read makes a new AggregateParameter and appends it to the entity's Query
		''' through the owning clause, with no caching here. ComVisible(false) hides this helper
		''' type from COM clients.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class TearOffAggregateParameter

        ''' <summary>
        ''' Reading this property twice adds two aggregate parameters for EmpresaNf_inf to the
        ''' query. The cached properties of AggregateClause read a tear-off member only while their
        ''' field is Nothing, which keeps it to one per reset.
        ''' </summary>
        Public ReadOnly Property EmpresaNf_inf() As AggregateParameter
            Get
                ' The string is the column name and Parameters.EmpresaNf_inf is that column's
                ' parameter. The two arguments must name the same column in every property below.
                Dim where As AggregateParameter = New AggregateParameter("EmpresaNf_inf", Parameters.EmpresaNf_inf)
                ' The parameter is added to the query before it is returned, so it is already part
                ' of the aggregate even if the caller ignores the returned object.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Num_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("Num_inf", Parameters.Num_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Unid_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("Unid_inf", Parameters.Unid_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' The order of these properties has no effect on the query, because a parameter joins the
        ''' aggregate list only when its property is read. The list therefore follows the caller's
        ''' read order.
        ''' </summary>
        Public ReadOnly Property Qtde_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("Qtde_inf", Parameters.Qtde_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Desc_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("Desc_inf", Parameters.Desc_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumNf_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("NumNf_inf", Parameters.NumNf_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumServ_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("NumServ_inf", Parameters.NumServ_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DescrServ_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("DescrServ_inf", Parameters.DescrServ_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValTotServ_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValTotServ_inf", Parameters.ValTotServ_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CalcImposto_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("CalcImposto_inf", Parameters.CalcImposto_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Adding a column to the aggregate side takes three pieces kept in step: a property here,
        ''' a cached field with its property in AggregateClause, and a line in AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CFOP_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("CFOP_inf", Parameters.CFOP_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValUnit_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValUnit_inf", Parameters.ValUnit_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Tipo_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("Tipo_inf", Parameters.Tipo_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumSTPis_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("NumSTPis_inf", Parameters.NumSTPis_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumSTCofins_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("NumSTCofins_inf", Parameters.NumSTCofins_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same create-then-register steps. The only per-column inputs are the name string and the
        ''' Parameters member.
        ''' </summary>
        Public ReadOnly Property ValBasePisDebito_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValBasePisDebito_inf", Parameters.ValBasePisDebito_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcPisDebito_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("PorcPisDebito_inf", Parameters.PorcPisDebito_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValPisDebito_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValPisDebito_inf", Parameters.ValPisDebito_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValBaseCofinsDebito_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValBaseCofinsDebito_inf", Parameters.ValBaseCofinsDebito_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcCofinsDebito_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("PorcCofinsDebito_inf", Parameters.PorcCofinsDebito_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValCofinsDebito_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValCofinsDebito_inf", Parameters.ValCofinsDebito_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property STPis_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("STPis_inf", Parameters.STPis_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property STCofins_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("STCofins_inf", Parameters.STCofins_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValDesconto_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValDesconto_inf", Parameters.ValDesconto_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoISS_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoISS_inf", Parameters.ValBaseCalculoISS_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcISS_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("PorcISS_inf", Parameters.PorcISS_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValISS_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValISS_inf", Parameters.ValISS_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcISSRetido_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("PorcISSRetido_inf", Parameters.PorcISSRetido_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValISSRetido_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValISSRetido_inf", Parameters.ValISSRetido_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumApi_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("NumApi_inf", Parameters.NumApi_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("NumMscPlc_inf", Parameters.NumMscPlc_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property AnoPlc_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("AnoPlc_inf", Parameters.AnoPlc_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' ContaPlc_inf is the last tear-off column. Its cached counterpart is the last property in
        ''' AggregateClause and the last line of AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property ContaPlc_inf() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ContaPlc_inf", Parameters.ContaPlc_inf)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


		''' <summary>
		''' Every tear-off getter reaches the query through _clause._entity.Query. A tear-off built
		''' with a Nothing clause therefore fails on its first property read, not in this
		''' constructor.
		''' </summary>
		Private _clause as AggregateClause
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

	End Class
	#End Region

''' <summary>
''' Lazily fetches the ValBaseCofinsDebito_inf aggregate from the tear-off and keeps it in
''' _ValBaseCofinsDebito_inf_W. The parameter is created and added to the query once, and later
''' reads return the same object. Once AggregateClauseReset sets the field back to Nothing, the next
''' read creates and adds a new one.
''' </summary>
Public ReadOnly Property ValBaseCofinsDebito_inf() As AggregateParameter
	Get
		' Nothing is the only "not yet created" marker. Within this code only AggregateClauseReset
		' sets these fields back to Nothing.
		If _ValBaseCofinsDebito_inf_W Is Nothing Then
			_ValBaseCofinsDebito_inf_W = TearOff.ValBaseCofinsDebito_inf
		End If
		Return _ValBaseCofinsDebito_inf_W
    End Get
End Property
Public ReadOnly Property PorcCofinsDebito_inf() As AggregateParameter
	Get
		If _PorcCofinsDebito_inf_W Is Nothing Then
			_PorcCofinsDebito_inf_W = TearOff.PorcCofinsDebito_inf
		End If
		Return _PorcCofinsDebito_inf_W
    End Get
End Property
Public ReadOnly Property ValCofinsDebito_inf() As AggregateParameter
	Get
		If _ValCofinsDebito_inf_W Is Nothing Then
			_ValCofinsDebito_inf_W = TearOff.ValCofinsDebito_inf
		End If
		Return _ValCofinsDebito_inf_W
    End Get
End Property
''' <summary>
''' Same caching pattern. Reading the property is what puts STPis_inf into the aggregate, so even a
''' read done only to inspect the parameter changes the query.
''' </summary>
Public ReadOnly Property STPis_inf() As AggregateParameter
	Get
		If _STPis_inf_W Is Nothing Then
			_STPis_inf_W = TearOff.STPis_inf
		End If
		Return _STPis_inf_W
    End Get
End Property
Public ReadOnly Property STCofins_inf() As AggregateParameter
	Get
		If _STCofins_inf_W Is Nothing Then
			_STCofins_inf_W = TearOff.STCofins_inf
		End If
		Return _STCofins_inf_W
    End Get
End Property
Public ReadOnly Property ValDesconto_inf() As AggregateParameter
	Get
		If _ValDesconto_inf_W Is Nothing Then
			_ValDesconto_inf_W = TearOff.ValDesconto_inf
		End If
		Return _ValDesconto_inf_W
    End Get
End Property
Public ReadOnly Property ValBaseCalculoISS_inf() As AggregateParameter
	Get
		If _ValBaseCalculoISS_inf_W Is Nothing Then
			_ValBaseCalculoISS_inf_W = TearOff.ValBaseCalculoISS_inf
		End If
		Return _ValBaseCalculoISS_inf_W
    End Get
End Property
''' <summary>
''' Each cached property pairs with one _W field and one line in AggregateClauseReset. A property
''' added without its reset line would keep returning its parameter after the query's aggregates
''' were flushed.
''' </summary>
Public ReadOnly Property PorcISS_inf() As AggregateParameter
	Get
		If _PorcISS_inf_W Is Nothing Then
			_PorcISS_inf_W = TearOff.PorcISS_inf
		End If
		Return _PorcISS_inf_W
    End Get
End Property
Public ReadOnly Property ValISS_inf() As AggregateParameter
	Get
		If _ValISS_inf_W Is Nothing Then
			_ValISS_inf_W = TearOff.ValISS_inf
		End If
		Return _ValISS_inf_W
    End Get
End Property
Public ReadOnly Property PorcISSRetido_inf() As AggregateParameter
	Get
		If _PorcISSRetido_inf_W Is Nothing Then
			_PorcISSRetido_inf_W = TearOff.PorcISSRetido_inf
		End If
		Return _PorcISSRetido_inf_W
    End Get
End Property
Public ReadOnly Property ValISSRetido_inf() As AggregateParameter
	Get
		If _ValISSRetido_inf_W Is Nothing Then
			_ValISSRetido_inf_W = TearOff.ValISSRetido_inf
		End If
		Return _ValISSRetido_inf_W
    End Get
End Property
''' <summary>
''' Cached the same way. The first read goes through TearOff, so the tear-off's clause must already
''' be set by then.
''' </summary>
Public ReadOnly Property NumApi_inf() As AggregateParameter
	Get
		If _NumApi_inf_W Is Nothing Then
			_NumApi_inf_W = TearOff.NumApi_inf
		End If
		Return _NumApi_inf_W
    End Get
End Property
Public ReadOnly Property NumMscPlc_inf() As AggregateParameter
	Get
		If _NumMscPlc_inf_W Is Nothing Then
			_NumMscPlc_inf_W = TearOff.NumMscPlc_inf
		End If
		Return _NumMscPlc_inf_W
    End Get
End Property
Public ReadOnly Property AnoPlc_inf() As AggregateParameter
	Get
		If _AnoPlc_inf_W Is Nothing Then
			_AnoPlc_inf_W = TearOff.AnoPlc_inf
		End If
		Return _AnoPlc_inf_W
    End Get
End Property
''' <summary>
''' Last cached column. Like the others, it returns the same object on every read until a reset.
''' </summary>
Public ReadOnly Property ContaPlc_inf() As AggregateParameter
	Get
		If _ContaPlc_inf_W Is Nothing Then
			_ContaPlc_inf_W = TearOff.ContaPlc_inf
		End If
		Return _ContaPlc_inf_W
    End Get
End Property


        ''' <summary>
        ''' Returns the aggregate clause to an empty state. Both halves are needed. Flushing alone
        ''' would leave the cached properties returning parameters that are no longer in the query.
        ''' Clearing the fields alone would let the next read add a second parameter beside the old
        ''' one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Every cached field is cleared, including those for columns whose properties were
            ' never read, so a reset is safe to call on an unused clause.
            _EmpresaNf_inf_W = Nothing
            _Num_inf_W = Nothing
            _Unid_inf_W = Nothing
            _Qtde_inf_W = Nothing
            _Desc_inf_W = Nothing
            _NumNf_inf_W = Nothing
            _NumServ_inf_W = Nothing
            _DescrServ_inf_W = Nothing
            _ValTotServ_inf_W = Nothing
            _CalcImposto_inf_W = Nothing
            _CFOP_inf_W = Nothing
            _ValUnit_inf_W = Nothing
            _Tipo_inf_W = Nothing
            _NumSTPis_inf_W = Nothing
            _NumSTCofins_inf_W = Nothing
            _ValBasePisDebito_inf_W = Nothing
            _PorcPisDebito_inf_W = Nothing
            _ValPisDebito_inf_W = Nothing
            _ValBaseCofinsDebito_inf_W = Nothing
            _PorcCofinsDebito_inf_W = Nothing
            _ValCofinsDebito_inf_W = Nothing
            _STPis_inf_W = Nothing
            _STCofins_inf_W = Nothing
            _ValDesconto_inf_W = Nothing
            _ValBaseCalculoISS_inf_W = Nothing
            _PorcISS_inf_W = Nothing
            _ValISS_inf_W = Nothing
            _PorcISSRetido_inf_W = Nothing
            _ValISSRetido_inf_W = Nothing
            _NumApi_inf_W = Nothing
            _NumMscPlc_inf_W = Nothing
            _AnoPlc_inf_W = Nothing
            _ContaPlc_inf_W = Nothing
            ' The flush goes through Me._entity.Query, the same Query object the tear-off getters
            ' append to, so it acts on the list those getters filled.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

	End Class
#End Region

#Region "Join Clause"
	<System.Runtime.InteropServices.ComVisible(false)> _
Partial Public Class JoinClause
        ''' <summary>
        ''' One cached JoinCondition per column. A field is filled on the first read of the matching
        ''' Join property and reset to Nothing by ClearJoinConditions, and Nothing means not yet
        ''' fetched.
        ''' </summary>
        Private _EmpresaNf_inf_J As JoinCondition = Nothing
        Private _Num_inf_J As JoinCondition = Nothing
        Private _Unid_inf_J As JoinCondition = Nothing
        Private _Qtde_inf_J As JoinCondition = Nothing
        Private _Desc_inf_J As JoinCondition = Nothing
        Private _NumNf_inf_J As JoinCondition = Nothing
        Private _NumServ_inf_J As JoinCondition = Nothing
        Private _DescrServ_inf_J As JoinCondition = Nothing
        Private _ValTotServ_inf_J As JoinCondition = Nothing
        Private _CalcImposto_inf_J As JoinCondition = Nothing
        Private _CFOP_inf_J As JoinCondition = Nothing
        Private _ValUnit_inf_J As JoinCondition = Nothing
        Private _Tipo_inf_J As JoinCondition = Nothing
        Private _NumSTPis_inf_J As JoinCondition = Nothing
        Private _NumSTCofins_inf_J As JoinCondition = Nothing
        Private _ValBasePisDebito_inf_J As JoinCondition = Nothing
        Private _PorcPisDebito_inf_J As JoinCondition = Nothing
        Private _ValPisDebito_inf_J As JoinCondition = Nothing
        Private _ValBaseCofinsDebito_inf_J As JoinCondition = Nothing
        Private _PorcCofinsDebito_inf_J As JoinCondition = Nothing
        Private _ValCofinsDebito_inf_J As JoinCondition = Nothing
        Private _STPis_inf_J As JoinCondition = Nothing
        Private _STCofins_inf_J As JoinCondition = Nothing
        Private _ValDesconto_inf_J As JoinCondition = Nothing
        Private _ValBaseCalculoISS_inf_J As JoinCondition = Nothing
        Private _PorcISS_inf_J As JoinCondition = Nothing
        Private _ValISS_inf_J As JoinCondition = Nothing
        Private _PorcISSRetido_inf_J As JoinCondition = Nothing
        Private _ValISSRetido_inf_J As JoinCondition = Nothing
        Private _NumApi_inf_J As JoinCondition = Nothing
        Private _NumMscPlc_inf_J As JoinCondition = Nothing
        Private _AnoPlc_inf_J As JoinCondition = Nothing
        Private _ContaPlc_inf_J As JoinCondition = Nothing
        ''' <summary>
        ''' _joinparameter holds this clause's join state: the join conditions keyed by column name,
        ''' the result columns from the joined table, and the joined alias that other clauses read
        ''' in AddJoinCondition.
        ''' </summary>
        Private _joinparameter As JoinParameter
	    ''' <summary>
	    ''' The JoinParameter passed in is stored once and never replaced, so the tear-off, the
	    ''' conditions and the result columns all work on that one object.
	    ''' </summary>
	    Public Sub New ( _
            ByVal JParameter As JoinParameter)

            _joinparameter = JParameter
	    End Sub
        ''' <summary>
        ''' _tearOff is built on first use of TearOff and reused afterwards, so every Join property
        ''' draws its condition from one TearOffJoinParameter over the same _joinparameter.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Built lazily, so a JoinClause that never reads a Join property never creates a
                ' tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff

            End Get
        End Property

#Region "Join Methods"
		''' <summary>
		''' The column name is passed straight through to the JoinParameter and is not checked
		''' against this entity's columns here.
		''' </summary>
		Public Sub AddResultColumn(columnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(columnName)
        End Sub

		''' <summary>
		''' Only the result-column list is cleared; join conditions and the cached Join fields are
		''' left as they are.
		''' </summary>
		Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

	    ''' <summary>
	    ''' Protected, so only this class and its subclasses can call it. The dictionary and the
	    ''' cached fields must be cleared together. If the fields kept their old values, the Join
	    ''' properties would hand back conditions that are no longer in JoinConditions.
	    ''' </summary>
	    Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _EmpresaNf_inf_J = Nothing
            _Num_inf_J = Nothing
            _Unid_inf_J = Nothing
            _Qtde_inf_J = Nothing
            _Desc_inf_J = Nothing
            _NumNf_inf_J = Nothing
            _NumServ_inf_J = Nothing
            _DescrServ_inf_J = Nothing
            _ValTotServ_inf_J = Nothing
            _CalcImposto_inf_J = Nothing
            _CFOP_inf_J = Nothing
            _ValUnit_inf_J = Nothing
            _Tipo_inf_J = Nothing
            _NumSTPis_inf_J = Nothing
            _NumSTCofins_inf_J = Nothing
            _ValBasePisDebito_inf_J = Nothing
            _PorcPisDebito_inf_J = Nothing
            _ValPisDebito_inf_J = Nothing
            _ValBaseCofinsDebito_inf_J = Nothing
            _PorcCofinsDebito_inf_J = Nothing
            _ValCofinsDebito_inf_J = Nothing
            _STPis_inf_J = Nothing
            _STCofins_inf_J = Nothing
            _ValDesconto_inf_J = Nothing
            _ValBaseCalculoISS_inf_J = Nothing
            _PorcISS_inf_J = Nothing
            _ValISS_inf_J = Nothing
            _PorcISSRetido_inf_J = Nothing
            _ValISSRetido_inf_J = Nothing
            _NumApi_inf_J = Nothing
            _NumMscPlc_inf_J = Nothing
            _AnoPlc_inf_J = Nothing
            _ContaPlc_inf_J = Nothing
        End Sub

		''' <summary>
		''' Finds or creates a condition on this clause's JoinParameter for ColumnParameter, keyed
		''' by column name. When a source clause is given, the key carries that clause's alias, so
		''' the same column joined from two clauses gets two entries. The operand matters only when
		''' the condition is created. A later call with the same key returns the stored condition
		''' unchanged, whatever operand it passes.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String
            ' With no source clause the key is the bare column name. For example, a parameter
            ' named @Num_inf gives the key Num_inf.
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Every '@' is removed from the parameter name before the alias and name are
                ' bracketed. For example, alias inf2 with parameter @Num_inf gives
                ' [inf2].[Num_inf].
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim Condition As JoinCondition
            ' Checking the key first avoids adding a second condition under the same key. Two
            ' calls for one column and source clause return the same object.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Condition = _joinparameter.JoinConditions(ColumnName)
            Else
                ' A new condition takes the built key and the operand from this call. The
                ' remaining constructor arguments are the same on every call.
                Condition = New JoinCondition(ColumnName, ColumnParameter, "", operand, False, Nothing, Nothing)
                ' The condition is added to _joinparameter before it is returned, so the caller
                ' always receives a condition that is already part of the join.
                _joinparameter.AddJoinCondition(Condition)
            End If

            Return Condition

        End Function
#End Region

#Region "Join Properties"
        ''' <summary>
        ''' Caches the tear-off's EmpresaNf_inf condition in _EmpresaNf_inf_J. The first read
        ''' fetches it through the lazily built TearOff, and later reads return the same object
        ''' until ClearJoinConditions resets the field.
        ''' </summary>
        Public ReadOnly Property EmpresaNf_inf() As JoinCondition
            Get
                If _EmpresaNf_inf_J Is Nothing Then
                    _EmpresaNf_inf_J = TearOff.EmpresaNf_inf
                End If
                Return _EmpresaNf_inf_J
            End Get
        End Property

        Public ReadOnly Property Num_inf() As JoinCondition
            Get
                If _Num_inf_J Is Nothing Then
                    _Num_inf_J = TearOff.Num_inf
                End If
                Return _Num_inf_J
            End Get
        End Property

        Public ReadOnly Property Unid_inf() As JoinCondition
            Get
                If _Unid_inf_J Is Nothing Then
                    _Unid_inf_J = TearOff.Unid_inf
                End If
                Return _Unid_inf_J
            End Get
        End Property

        Public ReadOnly Property Qtde_inf() As JoinCondition
            Get
                If _Qtde_inf_J Is Nothing Then
                    _Qtde_inf_J = TearOff.Qtde_inf
                End If
                Return _Qtde_inf_J
            End Get
        End Property

        Public ReadOnly Property Desc_inf() As JoinCondition
            Get
                If _Desc_inf_J Is Nothing Then
                    _Desc_inf_J = TearOff.Desc_inf
                End If
                Return _Desc_inf_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy fetch. Because the cached object is reused, every read of NumNf_inf between
        ''' two clears refers to one condition.
        ''' </summary>
        Public ReadOnly Property NumNf_inf() As JoinCondition
            Get
                If _NumNf_inf_J Is Nothing Then
                    _NumNf_inf_J = TearOff.NumNf_inf
                End If
                Return _NumNf_inf_J
            End Get
        End Property

        Public ReadOnly Property NumServ_inf() As JoinCondition
            Get
                If _NumServ_inf_J Is Nothing Then
                    _NumServ_inf_J = TearOff.NumServ_inf
                End If
                Return _NumServ_inf_J
            End Get
        End Property

        Public ReadOnly Property DescrServ_inf() As JoinCondition
            Get
                If _DescrServ_inf_J Is Nothing Then
                    _DescrServ_inf_J = TearOff.DescrServ_inf
                End If
                Return _DescrServ_inf_J
            End Get
        End Property

        Public ReadOnly Property ValTotServ_inf() As JoinCondition
            Get
                If _ValTotServ_inf_J Is Nothing Then
                    _ValTotServ_inf_J = TearOff.ValTotServ_inf
                End If
                Return _ValTotServ_inf_J
            End Get
        End Property

        Public ReadOnly Property CalcImposto_inf() As JoinCondition
            Get
                If _CalcImposto_inf_J Is Nothing Then
                    _CalcImposto_inf_J = TearOff.CalcImposto_inf
                End If
                Return _CalcImposto_inf_J
            End Get
        End Property

        Public ReadOnly Property CFOP_inf() As JoinCondition
            Get
                If _CFOP_inf_J Is Nothing Then
                    _CFOP_inf_J = TearOff.CFOP_inf
                End If
                Return _CFOP_inf_J
            End Get
        End Property

        Public ReadOnly Property ValUnit_inf() As JoinCondition
            Get
                If _ValUnit_inf_J Is Nothing Then
                    _ValUnit_inf_J = TearOff.ValUnit_inf
                End If
                Return _ValUnit_inf_J
            End Get
        End Property

        ''' <summary>
        ''' Each Join property's field is also listed in ClearJoinConditions, and a new column needs
        ''' both a property here and a line there.
        ''' </summary>
        Public ReadOnly Property Tipo_inf() As JoinCondition
            Get
                If _Tipo_inf_J Is Nothing Then
                    _Tipo_inf_J = TearOff.Tipo_inf
                End If
                Return _Tipo_inf_J
            End Get
        End Property

        Public ReadOnly Property NumSTPis_inf() As JoinCondition
            Get
                If _NumSTPis_inf_J Is Nothing Then
                    _NumSTPis_inf_J = TearOff.NumSTPis_inf
                End If
                Return _NumSTPis_inf_J
            End Get
        End Property

        Public ReadOnly Property NumSTCofins_inf() As JoinCondition
            Get
                If _NumSTCofins_inf_J Is Nothing Then
                    _NumSTCofins_inf_J = TearOff.NumSTCofins_inf
                End If
                Return _NumSTCofins_inf_J
            End Get
        End Property

        Public ReadOnly Property ValBasePisDebito_inf() As JoinCondition
            Get
                If _ValBasePisDebito_inf_J Is Nothing Then
                    _ValBasePisDebito_inf_J = TearOff.ValBasePisDebito_inf
                End If
                Return _ValBasePisDebito_inf_J
            End Get
        End Property

        Public ReadOnly Property PorcPisDebito_inf() As JoinCondition
            Get
                If _PorcPisDebito_inf_J Is Nothing Then
                    _PorcPisDebito_inf_J = TearOff.PorcPisDebito_inf
                End If
                Return _PorcPisDebito_inf_J
            End Get
        End Property

        Public ReadOnly Property ValPisDebito_inf() As JoinCondition
            Get
                If _ValPisDebito_inf_J Is Nothing Then
                    _ValPisDebito_inf_J = TearOff.ValPisDebito_inf
                End If
                Return _ValPisDebito_inf_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern. The field starts as Nothing from its declaration, so the first read after
        ''' construction and the first read after a clear behave alike.
        ''' </summary>
        Public ReadOnly Property ValBaseCofinsDebito_inf() As JoinCondition
            Get
                If _ValBaseCofinsDebito_inf_J Is Nothing Then
                    _ValBaseCofinsDebito_inf_J = TearOff.ValBaseCofinsDebito_inf
                End If
                Return _ValBaseCofinsDebito_inf_J
            End Get
        End Property

        Public ReadOnly Property PorcCofinsDebito_inf() As JoinCondition
            Get
                If _PorcCofinsDebito_inf_J Is Nothing Then
                    _PorcCofinsDebito_inf_J = TearOff.PorcCofinsDebito_inf
                End If
                Return _PorcCofinsDebito_inf_J
            End Get
        End Property

        Public ReadOnly Property ValCofinsDebito_inf() As JoinCondition
            Get
                If _ValCofinsDebito_inf_J Is Nothing Then
                    _ValCofinsDebito_inf_J = TearOff.ValCofinsDebito_inf
                End If
                Return _ValCofinsDebito_inf_J
            End Get
        End Property

        ''' <summary>
        ''' STPis_inf goes through the same lazy path, and its field is reset with the others when
        ''' ClearJoinConditions runs.
        ''' </summary>
        Public ReadOnly Property STPis_inf() As JoinCondition
            Get
                If _STPis_inf_J Is Nothing Then
                    _STPis_inf_J = TearOff.STPis_inf
                End If
                Return _STPis_inf_J
            End Get
        End Property
#End Region

	End Class
#End Region

End Class
