' Builds the join and aggregate pieces of a query for the _ParametroCobranca entity. A JoinClause
' wraps one JoinParameter handed to its constructor. Its column properties get JoinConditions
' through a lazily built tear-off and keep them in per-column fields, while AddJoinCondition files
' conditions under a column key and reuses any it already holds. An AggregateClause keeps
' AggregateParameters in per-column fields, which it takes from TearOffAggregateParameter, whose
' getters create and register a new parameter on the entity's Query on every read. The shared
' state is the JoinParameter for joins and the entity's Query for aggregates. To start a different
' aggregate set, call AggregateClauseReset before reading the column properties again.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ParametroCobranca
    Inherits SqlClientEntity


#Region "Where Clause"
    <ComVisible(False)>
    Partial Public Class JoinClause

#Region "WhereParameter TearOff"
        ''' <summary>
        ''' The tear-off is built once per JoinClause over the same JoinParameter. Conditions
        ''' created through it and through AddJoinCondition therefore end up in the same
        ''' collection.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off is made on first access, not in the constructor. A plain test
                ' against Nothing is enough because this getter is the only place that assigns
                ' _tearOff.
                If _tearOff Is Nothing Then
                    ' It is given the current value of _joinparameter. Since that field is set
                    ' only by the constructor, the tear-off and this clause work against the same
                    ' JoinParameter.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                ' Every later read returns this one instance. ClearJoinConditions does not reset
                ' _tearOff, so the same tear-off is reused after a clear.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
#End Region

        ''' <summary>
        ''' Result columns are stored on the JoinParameter passed to the constructor, so any
        ''' other holder of that same JoinParameter sees the same list.
        ''' </summary>
        Public Sub AddResultColumn(Byval ColumnName As String)
            ' The name is passed on unchanged. Unlike the keys built in AddJoinCondition, no "@"
            ' is stripped here, so the caller must pass the form the JoinParameter expects.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns of the joined table; join conditions are left in
        ''' place.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The cached column conditions and the tear-off are left as they are, so column
            ' properties read after this still return the conditions they returned before.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears every condition on the shared JoinParameter, including those added through
        ''' AddJoinCondition and the column properties.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Emptying the collection alone would leave the cached fields below pointing at
            ' conditions no longer held in JoinConditions. Resetting the fields makes the next
            ' property read go back through the tear-off for a condition.
            Me._joinparameter.JoinConditions.Clear()
            ' Every _J field declared in this class is reset in this list. A field left out would
            ' keep returning its old, unregistered condition after a clear, and settings made on
            ' it would no longer be part of the join.
            Me._Empresa_pcb_J = Nothing
            Me._Num_pcb_J = Nothing
            Me._Anexos_pcb_J = Nothing
            Me._Descr_pcb_J = Nothing
            Me._NumeroBanco_pcb_J = Nothing
            Me._ContaBanco_pcb_J = Nothing
            Me._AtInat_pcb_J = Nothing
            Me._BancoCbc_pcb_J = Nothing
            Me._TipoCobrancaCbc_pcb_J = Nothing
            Me._CarteiraCbc_pcb_J = Nothing
            Me._UsrCad_pcb_J = Nothing
            Me._DataCad_pcb_J = Nothing
            Me._CobCompartilhada_pcb_J = Nothing
            Me._Config01_pcb_J = Nothing
            Me._Config02_pcb_J = Nothing
            Me._Config03_pcb_J = Nothing
            Me._Config04_pcb_J = Nothing
            Me._Config05_pcb_J = Nothing
            Me._Config06_pcb_J = Nothing
            Me._Config07_pcb_J = Nothing
            Me._Config08_pcb_J = Nothing
            ' The fields from _GeraArqAux_pcb_J onward are cleared the same way as the earlier
            ' ones, even though nothing here reads them through a column property.
            Me._GeraArqAux_pcb_J = Nothing
            Me._ImprimirBoleto_pcb_J = Nothing
            Me._NumMensMbl_pcb_J = Nothing
            Me._NumMensImpMbl_pcb_J = Nothing
            Me._EmpAlterRemessa_pcb_J = Nothing
            Me._CedenteRemessa_pcb_J = Nothing
            Me._Config09_pcb_J = Nothing
            Me._Config10_pcb_J = Nothing
            Me._Config11_pcb_J = Nothing
            Me._Config12_pcb_J = Nothing
            Me._UsarIntermediarioDigital_pcb_J = Nothing
            ' Last reset. The _tearOff field is deliberately not touched, so the next column read
            ' reuses the same tear-off over the same JoinParameter.
            Me._BoletoHibrido_pcb_J = Nothing
        End Sub

        ''' <summary>
        ''' Each column property asks the tear-off once and caches the result. Repeated reads of
        ''' the same property return one JoinCondition object, so settings made on it persist
        ''' for the whole query.
        ''' </summary>
        Public ReadOnly Property Empresa_pcb As JoinCondition
            Get
                ' The tear-off is asked only while the field is Nothing. After that, the cached
                ' object is returned without consulting the tear-off again.
                If Me._Empresa_pcb_J Is Nothing Then
                    ' On the first column access of a clause, reading TearOff here also creates
                    ' the tear-off itself.
                    Me._Empresa_pcb_J = TearOff.Empresa_pcb
                End If
                ' If the tear-off yielded Nothing, the field stays Nothing and the next read asks
                ' again, so a Nothing result is never cached.
                Return Me._Empresa_pcb_J
            End Get
        End Property

        ''' <summary>
        ''' The same ask-once-then-cache pattern as Empresa_pcb, backed by its own field, so reading
        ''' this property does not fill any other column's cache.
        ''' </summary>
        Public ReadOnly Property Num_pcb As JoinCondition
            Get
                If Me._Num_pcb_J Is Nothing Then
                    Me._Num_pcb_J = TearOff.Num_pcb
                End If
                Return Me._Num_pcb_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern, using _Anexos_pcb_J. After ClearJoinConditions, the next read fetches a
        ''' fresh condition from the tear-off.
        ''' </summary>
        Public ReadOnly Property Anexos_pcb As JoinCondition
            Get
                If Me._Anexos_pcb_J Is Nothing Then
                    Me._Anexos_pcb_J = TearOff.Anexos_pcb
                End If
                Return Me._Anexos_pcb_J
            End Get
        End Property

        Public ReadOnly Property Descr_pcb As JoinCondition
            Get
                If Me._Descr_pcb_J Is Nothing Then
                    Me._Descr_pcb_J = TearOff.Descr_pcb
                End If
                Return Me._Descr_pcb_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern, using _NumeroBanco_pcb_J. Any setting made on the returned condition
        ''' persists across reads until ClearJoinConditions resets the field.
        ''' </summary>
        Public ReadOnly Property NumeroBanco_pcb As JoinCondition
            Get
                If Me._NumeroBanco_pcb_J Is Nothing Then
                    Me._NumeroBanco_pcb_J = TearOff.NumeroBanco_pcb
                End If
                Return Me._NumeroBanco_pcb_J
            End Get
        End Property

        Public ReadOnly Property ContaBanco_pcb As JoinCondition
            Get
                If Me._ContaBanco_pcb_J Is Nothing Then
                    Me._ContaBanco_pcb_J = TearOff.ContaBanco_pcb
                End If
                Return Me._ContaBanco_pcb_J
            End Get
        End Property

        Public ReadOnly Property AtInat_pcb As JoinCondition
            Get
                If Me._AtInat_pcb_J Is Nothing Then
                    Me._AtInat_pcb_J = TearOff.AtInat_pcb
                End If
                Return Me._AtInat_pcb_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern, using _BancoCbc_pcb_J.
        ''' </summary>
        Public ReadOnly Property BancoCbc_pcb As JoinCondition
            Get
                If Me._BancoCbc_pcb_J Is Nothing Then
                    Me._BancoCbc_pcb_J = TearOff.BancoCbc_pcb
                End If
                Return Me._BancoCbc_pcb_J
            End Get
        End Property

        Public ReadOnly Property TipoCobrancaCbc_pcb As JoinCondition
            Get
                If Me._TipoCobrancaCbc_pcb_J Is Nothing Then
                    Me._TipoCobrancaCbc_pcb_J = TearOff.TipoCobrancaCbc_pcb
                End If
                Return Me._TipoCobrancaCbc_pcb_J
            End Get
        End Property

        Public ReadOnly Property CarteiraCbc_pcb As JoinCondition
            Get
                If Me._CarteiraCbc_pcb_J Is Nothing Then
                    Me._CarteiraCbc_pcb_J = TearOff.CarteiraCbc_pcb
                End If
                Return Me._CarteiraCbc_pcb_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern, using _UsrCad_pcb_J. Each column keeps an independent cache, so clearing
        ''' or filling one does not affect the others.
        ''' </summary>
        Public ReadOnly Property UsrCad_pcb As JoinCondition
            Get
                If Me._UsrCad_pcb_J Is Nothing Then
                    Me._UsrCad_pcb_J = TearOff.UsrCad_pcb
                End If
                Return Me._UsrCad_pcb_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pcb As JoinCondition
            Get
                If Me._DataCad_pcb_J Is Nothing Then
                    Me._DataCad_pcb_J = TearOff.DataCad_pcb
                End If
                Return Me._DataCad_pcb_J
            End Get
        End Property

        Public ReadOnly Property CobCompartilhada_pcb As JoinCondition
            Get
                If Me._CobCompartilhada_pcb_J Is Nothing Then
                    Me._CobCompartilhada_pcb_J = TearOff.CobCompartilhada_pcb
                End If
                Return Me._CobCompartilhada_pcb_J
            End Get
        End Property

        ''' <summary>
        ''' Config01_pcb through Config06_pcb repeat the pattern. Each reads the tear-off member of
        ''' the same name and keeps the result in its own field.
        ''' </summary>
        Public ReadOnly Property Config01_pcb As JoinCondition
            Get
                If Me._Config01_pcb_J Is Nothing Then
                    Me._Config01_pcb_J = TearOff.Config01_pcb
                End If
                Return Me._Config01_pcb_J
            End Get
        End Property

        Public ReadOnly Property Config02_pcb As JoinCondition
            Get
                If Me._Config02_pcb_J Is Nothing Then
                    Me._Config02_pcb_J = TearOff.Config02_pcb
                End If
                Return Me._Config02_pcb_J
            End Get
        End Property

        Public ReadOnly Property Config03_pcb As JoinCondition
            Get
                If Me._Config03_pcb_J Is Nothing Then
                    Me._Config03_pcb_J = TearOff.Config03_pcb
                End If
                Return Me._Config03_pcb_J
            End Get
        End Property

        Public ReadOnly Property Config04_pcb As JoinCondition
            Get
                If Me._Config04_pcb_J Is Nothing Then
                    Me._Config04_pcb_J = TearOff.Config04_pcb
                End If
                Return Me._Config04_pcb_J
            End Get
        End Property

        Public ReadOnly Property Config05_pcb As JoinCondition
            Get
                If Me._Config05_pcb_J Is Nothing Then
                    Me._Config05_pcb_J = TearOff.Config05_pcb
                End If
                Return Me._Config05_pcb_J
            End Get
        End Property

        ''' <summary>
        ''' Last column property in this class. Its field _Config06_pcb_J is reset with the rest in
        ''' ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Config06_pcb As JoinCondition
            Get
                If Me._Config06_pcb_J Is Nothing Then
                    Me._Config06_pcb_J = TearOff.Config06_pcb
                End If
                Return Me._Config06_pcb_J
            End Get
        End Property

        ''' <summary>
        ''' Each cache starts as Nothing and is filled on the first read of its property.
        ''' </summary>
        Private _Empresa_pcb_J As JoinCondition = Nothing
        ''' <summary>
        ''' Like the field above, this one pairs with the column property of the same stem and is
        ''' set back to Nothing by ClearJoinConditions.
        ''' </summary>
        Private _Num_pcb_J As JoinCondition = Nothing
        Private _Anexos_pcb_J As JoinCondition = Nothing
        Private _Descr_pcb_J As JoinCondition = Nothing
        Private _NumeroBanco_pcb_J As JoinCondition = Nothing
        Private _ContaBanco_pcb_J As JoinCondition = Nothing
        Private _AtInat_pcb_J As JoinCondition = Nothing
        Private _BancoCbc_pcb_J As JoinCondition = Nothing
        Private _TipoCobrancaCbc_pcb_J As JoinCondition = Nothing
        Private _CarteiraCbc_pcb_J As JoinCondition = Nothing
        Private _UsrCad_pcb_J As JoinCondition = Nothing
        Private _DataCad_pcb_J As JoinCondition = Nothing
        Private _CobCompartilhada_pcb_J As JoinCondition = Nothing
        Private _Config01_pcb_J As JoinCondition = Nothing
        Private _Config02_pcb_J As JoinCondition = Nothing
        Private _Config03_pcb_J As JoinCondition = Nothing
        Private _Config04_pcb_J As JoinCondition = Nothing
        Private _Config05_pcb_J As JoinCondition = Nothing
        Private _Config06_pcb_J As JoinCondition = Nothing
        ''' <summary>
        ''' _Config07_pcb_J through _BoletoHibrido_pcb_J are declared here and reset by
        ''' ClearJoinConditions, just like the fields that back a property.
        ''' </summary>
        Private _Config07_pcb_J As JoinCondition = Nothing
        Private _Config08_pcb_J As JoinCondition = Nothing
        Private _GeraArqAux_pcb_J As JoinCondition = Nothing
        Private _ImprimirBoleto_pcb_J As JoinCondition = Nothing
        Private _NumMensMbl_pcb_J As JoinCondition = Nothing
        Private _NumMensImpMbl_pcb_J As JoinCondition = Nothing
        Private _EmpAlterRemessa_pcb_J As JoinCondition = Nothing
        Private _CedenteRemessa_pcb_J As JoinCondition = Nothing
        Private _Config09_pcb_J As JoinCondition = Nothing
        Private _Config10_pcb_J As JoinCondition = Nothing
        Private _Config11_pcb_J As JoinCondition = Nothing
        Private _Config12_pcb_J As JoinCondition = Nothing
        Private _UsarIntermediarioDigital_pcb_J As JoinCondition = Nothing
        Private _BoletoHibrido_pcb_J As JoinCondition = Nothing

        ''' <summary>
        ''' Returns the join condition for one column. It is created and registered on the
        ''' shared JoinParameter only the first time its key is seen. Later calls with the same
        ''' key return that same object, so anything set on it earlier is kept.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Ends up holding either the condition already filed under the key or a newly created
            ' one. It is Nothing on return only if the collection itself stored Nothing under that
            ' key.
            Dim j As JoinCondition

            ' The same string serves as the lookup key and as the first argument of a new
            ' JoinCondition, so a condition carries the exact key it is filed under.
            Dim key As String

            ' With no source clause the key is the bare column name. With one, the key is
            ' qualified by that clause's joined alias, so the same column taken from two
            ' joined tables gets two distinct keys. Example: a parameter named "@Num_pcb"
            ' gives "Num_pcb" here, or "[p2].[Num_pcb]" when the source alias is "p2".
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not just a leading one.
                ' ColumnParameter must not be Nothing, since its Name is read on both paths.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' The other clause's private field is readable here because both objects are
                ' JoinClause instances. A JoinedAlias of Nothing is treated as an empty string by
                ' &, giving "[].[Num_pcb]" for "@Num_pcb".
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' This lookup is the only thing that keeps duplicates out of JoinConditions.
            ' Building the key differently anywhere else would let the same column be added
            ' twice under two keys.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                ' On this path the Operand argument is ignored. Calling again for the same key
                ' with a different operand returns the existing condition with its original
                ' operand unchanged.
                j = Me._joinparameter.JoinConditions(key)
            Else
                ' A new condition is created only on this path and is added to the shared
                ' JoinParameter before it is returned, so the caller always gets an object
                ' that is already registered.
                j = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The duplicate check above depends on the JoinParameter storing the condition
                ' under this same key string. Otherwise the next call with this key would create
                ' and add a second condition.
                Me._joinparameter.AddJoinCondition(j)
            End If

            ' The object returned is the one held in JoinConditions, so options the caller sets on
            ' it take effect on the join without another call.
            Return j
        End Function

        ''' <summary>
        ''' Assigned only in the constructor and never reassigned afterward, so a clause stays bound
        ''' to one JoinParameter for its lifetime, and clears act on that object.
        ''' </summary>
        Private _joinparameter As JoinParameter
        
        ''' <summary>
        ''' Every condition and result column added through this clause is stored in JParameter,
        ''' and this clause keeps no copy. JParameter must not be Nothing, since every member
        ''' dereferences it.
        ''' </summary>
        Public Sub New (JParameter As JoinParameter)
            ' No Nothing check is made. A Nothing argument is accepted here, and the failure
            ' appears only when a member first dereferences the field.
            Me._joinparameter = JParameter
        End Sub

    End Class
#End Region

#Region "Aggregate Clause"

    Partial Public Class AggregateClause
        
        ''' <summary>
        ''' Each column getter caches the parameter from the tear-off on first read. This
        ''' matters because the tear-off getters below build a new AggregateParameter and add it
        ''' to the query on every read. Without the cache, each access would add another
        ''' aggregate for the same column. The cache holds until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Config03_pcb() As AggregateParameter
            Get
                ' The tear-off getter registers the parameter with the query as it builds it, so
                ' filling this field on the first read is what prevents a second registration on
                ' later reads.
                If (_Config03_pcb_W Is Nothing)
                    _Config03_pcb_W = TearOff.Config03_pcb
                End If
                ' Later reads return this same registered parameter. Options set on it therefore
                ' apply to the single aggregate the query holds for this column.
                Return _Config03_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache pattern, backed by _Config04_pcb_W. Reading it repeatedly adds only one
        ''' aggregate until AggregateClauseReset clears the field.
        ''' </summary>
        Public ReadOnly Property Config04_pcb() As AggregateParameter
            Get
                If (_Config04_pcb_W Is Nothing)
                    _Config04_pcb_W = TearOff.Config04_pcb
                End If
                Return _Config04_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache pattern, backed by _Config05_pcb_W.
        ''' </summary>
        Public ReadOnly Property Config05_pcb() As AggregateParameter
            Get
                If (_Config05_pcb_W Is Nothing)
                    _Config05_pcb_W = TearOff.Config05_pcb
                End If
                Return _Config05_pcb_W
            End Get
        End Property

        Public ReadOnly Property Config06_pcb() As AggregateParameter
            Get
                If (_Config06_pcb_W Is Nothing)
                    _Config06_pcb_W = TearOff.Config06_pcb
                End If
                Return _Config06_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache pattern, backed by _Config07_pcb_W. Unlike the JoinClause column properties,
        ''' this set continues past Config06 through BoletoHibrido.
        ''' </summary>
        Public ReadOnly Property Config07_pcb() As AggregateParameter
            Get
                If (_Config07_pcb_W Is Nothing)
                    _Config07_pcb_W = TearOff.Config07_pcb
                End If
                Return _Config07_pcb_W
            End Get
        End Property

        Public ReadOnly Property Config08_pcb() As AggregateParameter
            Get
                If (_Config08_pcb_W Is Nothing)
                    _Config08_pcb_W = TearOff.Config08_pcb
                End If
                Return _Config08_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache pattern, backed by _GeraArqAux_pcb_W. The first read changes the query,
        ''' because the tear-off getter registers the new parameter.
        ''' </summary>
        Public ReadOnly Property GeraArqAux_pcb() As AggregateParameter
            Get
                If (_GeraArqAux_pcb_W Is Nothing)
                    _GeraArqAux_pcb_W = TearOff.GeraArqAux_pcb
                End If
                Return _GeraArqAux_pcb_W
            End Get
        End Property

        Public ReadOnly Property ImprimirBoleto_pcb() As AggregateParameter
            Get
                If (_ImprimirBoleto_pcb_W Is Nothing)
                    _ImprimirBoleto_pcb_W = TearOff.ImprimirBoleto_pcb
                End If
                Return _ImprimirBoleto_pcb_W
            End Get
        End Property

        Public ReadOnly Property NumMensMbl_pcb() As AggregateParameter
            Get
                If (_NumMensMbl_pcb_W Is Nothing)
                    _NumMensMbl_pcb_W = TearOff.NumMensMbl_pcb
                End If
                Return _NumMensMbl_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache pattern, backed by _NumMensImpMbl_pcb_W.
        ''' </summary>
        Public ReadOnly Property NumMensImpMbl_pcb() As AggregateParameter
            Get
                If (_NumMensImpMbl_pcb_W Is Nothing)
                    _NumMensImpMbl_pcb_W = TearOff.NumMensImpMbl_pcb
                End If
                Return _NumMensImpMbl_pcb_W
            End Get
        End Property

        Public ReadOnly Property EmpAlterRemessa_pcb() As AggregateParameter
            Get
                If (_EmpAlterRemessa_pcb_W Is Nothing)
                    _EmpAlterRemessa_pcb_W = TearOff.EmpAlterRemessa_pcb
                End If
                Return _EmpAlterRemessa_pcb_W
            End Get
        End Property

        Public ReadOnly Property CedenteRemessa_pcb() As AggregateParameter
            Get
                If (_CedenteRemessa_pcb_W Is Nothing)
                    _CedenteRemessa_pcb_W = TearOff.CedenteRemessa_pcb
                End If
                Return _CedenteRemessa_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache pattern, backed by _Config09_pcb_W. Config09 through Config12 follow the same
        ''' order as their fields and tear-off getters.
        ''' </summary>
        Public ReadOnly Property Config09_pcb() As AggregateParameter
            Get
                If (_Config09_pcb_W Is Nothing)
                    _Config09_pcb_W = TearOff.Config09_pcb
                End If
                Return _Config09_pcb_W
            End Get
        End Property

        Public ReadOnly Property Config10_pcb() As AggregateParameter
            Get
                If (_Config10_pcb_W Is Nothing)
                    _Config10_pcb_W = TearOff.Config10_pcb
                End If
                Return _Config10_pcb_W
            End Get
        End Property

        Public ReadOnly Property Config11_pcb() As AggregateParameter
            Get
                If (_Config11_pcb_W Is Nothing)
                    _Config11_pcb_W = TearOff.Config11_pcb
                End If
                Return _Config11_pcb_W
            End Get
        End Property

        Public ReadOnly Property Config12_pcb() As AggregateParameter
            Get
                If (_Config12_pcb_W Is Nothing)
                    _Config12_pcb_W = TearOff.Config12_pcb
                End If
                Return _Config12_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache pattern, backed by _UsarIntermediarioDigital_pcb_W.
        ''' </summary>
        Public ReadOnly Property UsarIntermediarioDigital_pcb() As AggregateParameter
            Get
                If (_UsarIntermediarioDigital_pcb_W Is Nothing)
                    _UsarIntermediarioDigital_pcb_W = TearOff.UsarIntermediarioDigital_pcb
                End If
                Return _UsarIntermediarioDigital_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Last caching property. After AggregateClauseReset, its first read registers a fresh
        ''' parameter with the query.
        ''' </summary>
        Public ReadOnly Property BoletoHibrido_pcb() As AggregateParameter
            Get
                If (_BoletoHibrido_pcb_W Is Nothing)
                    _BoletoHibrido_pcb_W = TearOff.BoletoHibrido_pcb
                End If
                Return _BoletoHibrido_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Starts a fresh aggregate: forgets every cached column parameter and removes all
        ''' aggregate parameters from the entity's query. Call it between queries that use
        ''' different aggregates, so columns from the earlier one are not carried over.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' This list must name every _W field. A field left out would keep returning a
            ' parameter that the flush below has removed from the query, and that column would
            ' silently drop out of the next aggregate.
            _Empresa_pcb_W = Nothing
            ' From here on, each line releases one cached parameter. After the reset, the next
            ' read of that column property goes back to the tear-off and registers a new
            ' parameter.
            _Num_pcb_W = Nothing
            _Anexos_pcb_W = Nothing
            _Descr_pcb_W = Nothing
            _NumeroBanco_pcb_W = Nothing
            _ContaBanco_pcb_W = Nothing
            _AtInat_pcb_W = Nothing
            _BancoCbc_pcb_W = Nothing
            _TipoCobrancaCbc_pcb_W = Nothing
            _CarteiraCbc_pcb_W = Nothing
            _UsrCad_pcb_W = Nothing
            _DataCad_pcb_W = Nothing
            _CobCompartilhada_pcb_W = Nothing
            _Config01_pcb_W = Nothing
            _Config02_pcb_W = Nothing
            _Config03_pcb_W = Nothing
            _Config04_pcb_W = Nothing
            _Config05_pcb_W = Nothing
            _Config06_pcb_W = Nothing
            _Config07_pcb_W = Nothing
            _Config08_pcb_W = Nothing
            _GeraArqAux_pcb_W = Nothing
            _ImprimirBoleto_pcb_W = Nothing
            _NumMensMbl_pcb_W = Nothing
            _NumMensImpMbl_pcb_W = Nothing
            _EmpAlterRemessa_pcb_W = Nothing
            _CedenteRemessa_pcb_W = Nothing
            _Config09_pcb_W = Nothing
            _Config10_pcb_W = Nothing
            _Config11_pcb_W = Nothing
            _Config12_pcb_W = Nothing
            _UsarIntermediarioDigital_pcb_W = Nothing
            ' Last cached field. At this point every column getter of the clause will build and
            ' register a new parameter on its next read.
            _BoletoHibrido_pcb_W = Nothing

            ' Clearing the cached fields alone would leave the old parameters registered in
            ' the query. Flushing alone would leave the fields pointing at parameters the
            ' query no longer holds, and later reads would return them without registering
            ' them again. Both steps are needed, and in either order the end state is the
            ' same.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Builds one AggregateParameter per property read and registers it with the owning
        ''' clause's entity query. It keeps no state of its own, so reading the same property
        ''' twice adds two parameters. Go through the caching properties of AggregateClause
        ''' rather than reading these repeatedly.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The clause is kept only to reach its entity's query. It must not be Nothing by
            ''' the time any property is read, since every getter dereferences it.
            ''' </summary>
            Public Sub New(Byval clause As AggregateClause)
               ' Only the reference is stored. The query is not touched until one of the
               ' properties is read.
               Me._clause = clause
            End Sub
        
    
            ''' <summary>
            ''' Each read builds the parameter from the column name and its Parameters entry, then
            ''' registers it. The returned object is the registered one, so changes made to it show
            ''' up in the query.
            ''' </summary>
            Public ReadOnly Property Empresa_pcb() As AggregateParameter
                Get
                    ' The name string must match the column that Parameters.Empresa_pcb
                    ' describes. Every property below follows the same pattern with its own
                    ' column name and matching Parameters entry.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_pcb", Parameters.Empresa_pcb)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the query; a debugger watch or a second read has the same
                    ' effect.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The parameter is registered before it is returned, so even a caller that
                    ' discards the result has still added an aggregate to the query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-register-return steps for Num_pcb. Two reads add two separate parameters
            ''' for the same column.
            ''' </summary>
            Public ReadOnly Property Num_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Num_pcb", Parameters.Num_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_pcb", Parameters.Anexos_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Descr_pcb", Parameters.Descr_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumeroBanco_pcb", Parameters.NumeroBanco_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ContaBanco_pcb, with its own name string and Parameters entry.
            ''' </summary>
            Public ReadOnly Property ContaBanco_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ContaBanco_pcb", Parameters.ContaBanco_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AtInat_pcb", Parameters.AtInat_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoCbc_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BancoCbc_pcb", Parameters.BancoCbc_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCobrancaCbc_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoCobrancaCbc_pcb", Parameters.TipoCobrancaCbc_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarteiraCbc_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CarteiraCbc_pcb", Parameters.CarteiraCbc_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_pcb", Parameters.UsrCad_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for DataCad_pcb. No caching happens at this level, so repeated reads add
            ''' duplicate aggregates.
            ''' </summary>
            Public ReadOnly Property DataCad_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_pcb", Parameters.DataCad_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobCompartilhada_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CobCompartilhada_pcb", Parameters.CobCompartilhada_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config01_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config01_pcb", Parameters.Config01_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config02_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config02_pcb", Parameters.Config02_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AggregateClause.Config03_pcb reads this getter once and keeps the result in
            ''' _Config03_pcb_W. Reading this property directly bypasses that cache and adds another
            ''' aggregate.
            ''' </summary>
            Public ReadOnly Property Config03_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config03_pcb", Parameters.Config03_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config04_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config04_pcb", Parameters.Config04_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config05_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config05_pcb", Parameters.Config05_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config06_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config06_pcb", Parameters.Config06_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config07_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config07_pcb", Parameters.Config07_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config08_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config08_pcb", Parameters.Config08_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for GeraArqAux_pcb. The string and the Parameters member must name the
            ''' same column.
            ''' </summary>
            Public ReadOnly Property GeraArqAux_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("GeraArqAux_pcb", Parameters.GeraArqAux_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ImprimirBoleto_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ImprimirBoleto_pcb", Parameters.ImprimirBoleto_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMensMbl_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumMensMbl_pcb", Parameters.NumMensMbl_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMensImpMbl_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumMensImpMbl_pcb", Parameters.NumMensImpMbl_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpAlterRemessa_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EmpAlterRemessa_pcb", Parameters.EmpAlterRemessa_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CedenteRemessa_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CedenteRemessa_pcb", Parameters.CedenteRemessa_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for Config09_pcb.
            ''' </summary>
            Public ReadOnly Property Config09_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config09_pcb", Parameters.Config09_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config10_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config10_pcb", Parameters.Config10_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config11_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config11_pcb", Parameters.Config11_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config12_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Config12_pcb", Parameters.Config12_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for UsarIntermediarioDigital_pcb. Its result is cached by the matching
            ''' AggregateClause property.
            ''' </summary>
            Public ReadOnly Property UsarIntermediarioDigital_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsarIntermediarioDigital_pcb", Parameters.UsarIntermediarioDigital_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BoletoHibrido_pcb() As AggregateParameter
                Get
                    ' Like every getter here, renaming the column requires changing both the
                    ' string literal and the Parameters member together.
                    Dim where As AggregateParameter = New AggregateParameter("BoletoHibrido_pcb", Parameters.BoletoHibrido_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only by the constructor. It is the only route to _entity.Query, which receives
            ''' every parameter these getters create.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region

    End Class
#End Region
    
End Class
