' Builds query pieces for the _SetViabilidade entity through two nested helpers.
' AggregateClause.TearOffAggregateParameter has one read-only property per column. Each read
' builds an AggregateParameter from the column name and its Parameters entry, registers it on the
' owning entity's Query, and returns it to the caller for further setup. JoinClause wraps a single
' JoinParameter. Its column properties each cache one JoinCondition, obtained once through a
' TearOffJoinParameter that is created when first needed. AddJoinCondition builds or reuses
' conditions keyed by column name in the JoinParameter's JoinConditions dictionary. Reading an
' aggregate property therefore always has a side effect on the query.
Imports UAUADODB

Partial Public MustInherit Class _SetViabilidade
    Inherits Talledex.UAU.DAL.SqlClientEntity


    #Region "Aggregate Clause"

    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Every read of this getter runs all three steps again. A fresh AggregateParameter
            ''' named ExpMax_Set is built and passed to AddAggregateParameter, so reading the
            ''' property twice hands two separate objects to the query. Read it once per intended
            ''' aggregate. A debugger watch or a logging call that evaluates the property also
            ''' causes a registration.
            ''' </summary>
            Public ReadOnly Property ExpMax_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The first argument is a plain string literal and the second comes from the
                    ' Parameters member with the same name. The compiler does not link the two, so
                    ' renaming the property or the Parameters member leaves this string unchanged.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ExpMax_Set", Parameters.ExpMax_Set)
                    ' The parameter is registered before the caller gets it back. Nothing here
                    ' removes it again if the caller discards the return value.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The local is named where although it holds an aggregate parameter. Returning
                    ' it lets the caller configure the same object that was just passed to
                    ' AddAggregateParameter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same three steps as ExpMax_Set, with the name VPL_Set. Every getter in this class
            ''' follows this pattern and differs only in the literal and in the Parameters member it
            ''' reads.
            ''' </summary>
            Public ReadOnly Property VPL_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("VPL_Set", Parameters.VPL_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayBack_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PayBack_Set", Parameters.PayBack_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PayBack_Set and PayBackMes_Set are separate columns with separate parameters.
            ''' Reading one registers nothing for the other.
            ''' </summary>
            Public ReadOnly Property PayBackMes_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PayBackMes_Set", Parameters.PayBackMes_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMargemLiq_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValMargemLiq_Set", Parameters.ValMargemLiq_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The annual rate getters, TirAno_Set here and MTirAno_Set next, each register only
            ''' their own column name.
            ''' </summary>
            Public ReadOnly Property TirAno_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TirAno_Set", Parameters.TirAno_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MTirAno_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("MTirAno_Set", Parameters.MTirAno_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literals name the column without any @ prefix, brackets or alias. Compare
            ''' AddJoinCondition below, which strips @ from parameter names and may add a bracketed
            ''' alias to build its keys.
            ''' </summary>
            Public ReadOnly Property MargemLiqCustoTotal_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("MargemLiqCustoTotal_Set", Parameters.MargemLiqCustoTotal_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MargemLiqVGVLiq_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("MargemLiqVGVLiq_Set", Parameters.MargemLiqVGVLiq_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TxFinanciamento_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TxFinanciamento_Set", Parameters.TxFinanciamento_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TxInadimplencia_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TxInadimplencia_Set", Parameters.TxInadimplencia_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMesRecup_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumMesRecup_Set", Parameters.NumMesRecup_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' _clause._entity.Query is evaluated on every read, so the parameter goes to whatever
            ''' Query object the entity exposes at that moment.
            ''' </summary>
            Public ReadOnly Property CategRecInad_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CategRecInad_Set", Parameters.CategRecInad_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategDespInad_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CategDespInad_Set", Parameters.CategDespInad_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModVendaInad_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ModVendaInad_Set", Parameters.ModVendaInad_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategPermuta_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CategPermuta_Set", Parameters.CategPermuta_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BasCalcPermuta_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("BasCalcPermuta_Set", Parameters.BasCalcPermuta_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The order in which a caller reads these getters is the order in which
            ''' AddAggregateParameter receives their parameters. Each read is independent of the
            ''' others as far as this code goes.
            ''' </summary>
            Public ReadOnly Property LimitePermuta_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("LimitePermuta_Set", Parameters.LimitePermuta_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesInicioPermuta_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("MesInicioPermuta_Set", Parameters.MesInicioPermuta_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioPermPayBack_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("InicioPermPayBack_Set", Parameters.InicioPermPayBack_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcPermuta_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumParcPermuta_Set", Parameters.NumParcPermuta_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BCalcPermInicioPagto_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("BCalcPermInicioPagto_Set", Parameters.BCalcPermInicioPagto_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TaxaAdmPerFisica_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TaxaAdmPerFisica_Set", Parameters.TaxaAdmPerFisica_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategPerFisica_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CategPerFisica_Set", Parameters.CategPerFisica_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last aggregate getter. A new column needs several matching changes: a getter here
            ''' with the same three lines, a cache field in JoinClause, its reset in
            ''' ClearJoinConditions, and a JoinClause property.
            ''' </summary>
            Public ReadOnly Property CategAdmPerFisica_Set() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CategAdmPerFisica_Set", Parameters.CategAdmPerFisica_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class

    End Class

    #End Region

#Region "JoinClause"

    ''' <summary>
    ''' Use o objeto JoinClause para especificar a entidade relacionada com qual einndade a query irá relacionar. 
    ''' O exemplo abaixo mostra uma consulta retornando todos os registros onde CodTabFrete da entidade origem é igual ao
    ''' CodTabFrete da entidade relacionada especificada em MyOtherEntity
    ''' <example>
    ''' MyEntity obj = new MyEntity(); 
    ''' obj.Query.Join(obj.MyOtherEntity, obj.MyOtherEntity.CodTabFrete.Equal(obj.CodTabFrete));
    ''' </example>
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause
        ''' <summary>
        ''' One cache slot per column, each Nothing until its property is first read.
        ''' ClearJoinConditions sets every one back to Nothing. The list also covers columns such as
        ''' Num_Set through MargemLiq_Set that have no aggregate getter above.
        ''' </summary>
        Private _Num_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumContEmpree_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodEmpree_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Emp_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Status_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAprov_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrAprov_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DtInicio_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DtFim_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Anexos_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' The field and its property keep the lowercase set suffix (PorcPerm_set). VB names are
        ''' case-insensitive, so the difference matters only to case-sensitive text searches.
        ''' </summary>
        Private _PorcPerm_set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _VGV_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _VGVLiq_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Tir_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _MTir_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TxAtratividade_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TxReinvestimento_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _MargemLiq_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ExpMax_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _VPL_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PayBack_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PayBackMes_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValMargemLiq_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TirAno_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _MTirAno_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _MargemLiqCustoTotal_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _MargemLiqVGVLiq_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TxFinanciamento_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TxInadimplencia_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumMesRecup_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CategRecInad_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CategDespInad_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ModVendaInad_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CategPermuta_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _BasCalcPermuta_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _LimitePermuta_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _MesInicioPermuta_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _InicioPermPayBack_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumParcPermuta_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _BCalcPermInicioPagto_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TaxaAdmPerFisica_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CategPerFisica_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CategAdmPerFisica_Set_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' Every condition that AddJoinCondition returns is looked up in, or added to, this
        ''' JoinParameter. The same object is handed to the tear-off, so the clause and the tear-off
        ''' work against one shared JoinParameter.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' Created on first use by the TearOff property and then kept for the life of this clause.
        ''' ClearJoinConditions does not reset it.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' JParameter is stored without a check. If it is Nothing, the first call that dereferences
        ''' _joinparameter throws NullReferenceException: AddResultColumn, ClearResultColumn,
        ''' ClearJoinConditions or AddJoinCondition.
        ''' </summary>
        Public Sub New(Byval JParameter As Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' Because creation is lazy, a clause used only through AddJoinCondition or the
                ' result-column calls never allocates a tear-off.
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                ' Every later read returns the same instance, so all column properties of this
                ' clause share one tear-off.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards the name unchanged to the JoinParameter. No brackets or alias are added here,
        ''' unlike the keys that AddJoinCondition builds.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns. Join conditions and the cached fields stay as they are;
        ''' ClearJoinConditions is the separate reset for those.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This empties the condition dictionary on the JoinParameter. The cached fields in
        ''' this clause are set back to Nothing, so the column properties register new
        ''' condition objects on their next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            ' This list must name every _J field declared above. A field left out here would keep
            ' returning a condition that is no longer in the cleared dictionary.
            _Num_Set_J = Nothing
            _NumContEmpree_Set_J = Nothing
            _CodEmpree_Set_J = Nothing
            _Emp_Set_J = Nothing
            _Status_Set_J = Nothing
            _DataCad_Set_J = Nothing
            _UsrCad_Set_J = Nothing
            _DataAprov_Set_J = Nothing
            _UsrAprov_Set_J = Nothing
            _DtInicio_Set_J = Nothing
            _DtFim_Set_J = Nothing
            _Anexos_Set_J = Nothing
            _PorcPerm_set_J = Nothing
            _VGV_Set_J = Nothing
            _VGVLiq_Set_J = Nothing
            _Tir_Set_J = Nothing
            _MTir_Set_J = Nothing
            _TxAtratividade_Set_J = Nothing
            _TxReinvestimento_Set_J = Nothing
            _MargemLiq_Set_J = Nothing
            _ExpMax_Set_J = Nothing
            _VPL_Set_J = Nothing
            _PayBack_Set_J = Nothing
            _PayBackMes_Set_J = Nothing
            _ValMargemLiq_Set_J = Nothing
            _TirAno_Set_J = Nothing
            _MTirAno_Set_J = Nothing
            _MargemLiqCustoTotal_Set_J = Nothing
            _MargemLiqVGVLiq_Set_J = Nothing
            _TxFinanciamento_Set_J = Nothing
            _TxInadimplencia_Set_J = Nothing
            _NumMesRecup_Set_J = Nothing
            _CategRecInad_Set_J = Nothing
            _CategDespInad_Set_J = Nothing
            _ModVendaInad_Set_J = Nothing
            _CategPermuta_Set_J = Nothing
            _BasCalcPermuta_Set_J = Nothing
            _LimitePermuta_Set_J = Nothing
            _MesInicioPermuta_Set_J = Nothing
            _InicioPermPayBack_Set_J = Nothing
            _NumParcPermuta_Set_J = Nothing
            _BCalcPermInicioPagto_Set_J = Nothing
            _TaxaAdmPerFisica_Set_J = Nothing
            _CategPerFisica_Set_J = Nothing
            _CategAdmPerFisica_Set_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the JoinCondition stored under a key derived from ColumnParameter, and creates
        ''' and registers one only when that key is absent. FromJoinClause chooses between a bare
        ''' column key and a key qualified by that other clause's joined alias. The same column can
        ''' therefore be joined through two different clauses under distinct keys. ColumnParameter
        ''' must not be Nothing, because its Name is read on both branches.
        ''' </summary>
        Public Function AddJoinCondition(Byval FromJoinClause As JoinClause, Byval ColumnParameter As Parameter, Optional byval Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim whereClause As Talledex.UAU.DAL.JoinCondition
            
            Dim columnKey As String
            ' Example: a ColumnParameter named "@VPL_Set" with FromJoinClause Nothing gives the
            ' key VPL_Set. Replace removes every @ in the name, not only a leading one.
            if (FromJoinClause is Nothing) then
                columnKey = ColumnParameter.Name.Replace("@", "")
            else
                ' Example: if FromJoinClause's JoinedAlias is V and the name is "@Num_Set", the
                ' key is [V].[Num_Set]. This reads FromJoinClause's own _joinparameter, so that
                ' clause must also have been built with a non-Nothing JoinParameter.
                columnKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            end if
            
            ' On a repeated key the existing condition is returned as it is and the Operand
            ' argument is ignored. Calling again with a different operand does not change the
            ' stored condition.
            If _joinparameter.JoinConditions.ContainsKey(columnKey) Then
                whereClause = _joinparameter.JoinConditions(columnKey)
            Else
                ' A new condition is built with the given operand, no value and the flag
                ' set to False, then registered under columnKey.
                whereClause = New Talledex.UAU.DAL.JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' This call is what stores the condition. The ContainsKey lookup above finds it on
                ' later calls only if it is filed under the same columnKey that was passed to the
                ' constructor.
                _joinparameter.AddJoinCondition(whereClause)
            End If            

            ' Callers get the same object for a repeated key, so changes they make to it affect
            ' the single registered condition.
            Return whereClause
        End Function
        
        ''' <summary>
        ''' Each column property caches the first JoinCondition that TearOff returns for its column.
        ''' It hands back that same object until ClearJoinConditions resets the field. These
        ''' properties do not call AddJoinCondition themselves, so this cache is separate from the
        ''' key lookup there.
        ''' </summary>
        Public ReadOnly Property Num_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_Num_Set_J is Nothing) Then
                    ' TearOff is read here, so the first column property read on a clause also
                    ' creates the tear-off.
                    _Num_Set_J = TearOff.Num_Set
                End If
                Return _Num_Set_J
            End Get
        End Property
        
        ''' <summary>
        ''' Same caching pattern as Num_Set. A Nothing result from TearOff is not held: the field
        ''' stays Nothing and the tear-off is asked again on the next read.
        ''' </summary>
        Public ReadOnly Property NumContEmpree_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_NumContEmpree_Set_J is Nothing) Then
                    _NumContEmpree_Set_J = TearOff.NumContEmpree_Set
                End If
                Return _NumContEmpree_Set_J
            End Get
        End Property
        
        Public ReadOnly Property CodEmpree_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_CodEmpree_Set_J is Nothing) Then
                    _CodEmpree_Set_J = TearOff.CodEmpree_Set
                End If
                Return _CodEmpree_Set_J
            End Get
        End Property
        
        Public ReadOnly Property Emp_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_Emp_Set_J is Nothing) Then
                    _Emp_Set_J = TearOff.Emp_Set
                End If
                Return _Emp_Set_J
            End Get
        End Property

        ''' <summary>
        ''' Once cached, later reads return the stored object until ClearJoinConditions runs, even
        ''' if other code has since changed the JoinParameter's dictionary directly.
        ''' </summary>
        Public ReadOnly Property Status_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_Status_Set_J is Nothing) Then
                    _Status_Set_J = TearOff.Status_Set
                End If
                Return _Status_Set_J
            End Get
        End Property
        
        Public ReadOnly Property DataCad_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_DataCad_Set_J is Nothing) Then
                    _DataCad_Set_J = TearOff.DataCad_Set
                End If
                Return _DataCad_Set_J
            End Get
        End Property
        
        Public ReadOnly Property UsrCad_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_UsrCad_Set_J is Nothing) Then
                    _UsrCad_Set_J = TearOff.UsrCad_Set
                End If
                Return _UsrCad_Set_J
            End Get
        End Property
        
        ''' <summary>
        ''' DataAprov_Set and UsrAprov_Set below cache independently. Reading one does not fill the
        ''' other.
        ''' </summary>
        Public ReadOnly Property DataAprov_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_DataAprov_Set_J is Nothing) Then
                    _DataAprov_Set_J = TearOff.DataAprov_Set
                End If
                Return _DataAprov_Set_J
            End Get
        End Property
        
        Public ReadOnly Property UsrAprov_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_UsrAprov_Set_J is Nothing) Then
                    _UsrAprov_Set_J = TearOff.UsrAprov_Set
                End If
                Return _UsrAprov_Set_J
            End Get
        End Property
        
        Public ReadOnly Property DtInicio_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_DtInicio_Set_J is Nothing) Then
                    _DtInicio_Set_J = TearOff.DtInicio_Set
                End If
                Return _DtInicio_Set_J
            End Get
        End Property
        
        ''' <summary>
        ''' These properties are read-only. The only way to replace a cached condition is
        ''' ClearJoinConditions, which is Protected and so callable only from JoinClause or a class
        ''' derived from it.
        ''' </summary>
        Public ReadOnly Property DtFim_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_DtFim_Set_J is Nothing) Then
                    _DtFim_Set_J = TearOff.DtFim_Set
                End If
                Return _DtFim_Set_J
            End Get
        End Property
        
        Public ReadOnly Property Anexos_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_Anexos_Set_J is Nothing) Then
                    _Anexos_Set_J = TearOff.Anexos_Set
                End If
                Return _Anexos_Set_J
            End Get
        End Property
        
        Public ReadOnly Property PorcPerm_set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_PorcPerm_set_J is Nothing) Then
                    _PorcPerm_set_J = TearOff.PorcPerm_set
                End If
                Return _PorcPerm_set_J
            End Get
        End Property

        ''' <summary>
        ''' VGV_Set and VGVLiq_Set use separate fields and therefore hold separate conditions.
        ''' </summary>
        Public ReadOnly Property VGV_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_VGV_Set_J is Nothing) Then
                    _VGV_Set_J = TearOff.VGV_Set
                End If
                Return _VGV_Set_J
            End Get
        End Property
        
        Public ReadOnly Property VGVLiq_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_VGVLiq_Set_J is Nothing) Then
                    _VGVLiq_Set_J = TearOff.VGVLiq_Set
                End If
                Return _VGVLiq_Set_J
            End Get
        End Property
        
        Public ReadOnly Property Tir_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_Tir_Set_J is Nothing) Then
                    _Tir_Set_J = TearOff.Tir_Set
                End If
                Return _Tir_Set_J
            End Get
        End Property
        
        ''' <summary>
        ''' MTir_Set and Tir_Set above are distinct columns with distinct cache slots, unlike the
        ''' annual pair TirAno_Set and MTirAno_Set further down.
        ''' </summary>
        Public ReadOnly Property MTir_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_MTir_Set_J is Nothing) Then
                    _MTir_Set_J = TearOff.MTir_Set
                End If
                Return _MTir_Set_J
            End Get
        End Property
        
        Public ReadOnly Property TxAtratividade_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_TxAtratividade_Set_J is Nothing) Then
                    _TxAtratividade_Set_J = TearOff.TxAtratividade_Set
                End If
                Return _TxAtratividade_Set_J
            End Get
        End Property
    
        Public ReadOnly Property TxReinvestimento_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_TxReinvestimento_Set_J is Nothing) Then
                    _TxReinvestimento_Set_J = TearOff.TxReinvestimento_Set
                End If
                Return _TxReinvestimento_Set_J
            End Get
        End Property
        
        Public ReadOnly Property MargemLiq_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_MargemLiq_Set_J is Nothing) Then
                    _MargemLiq_Set_J = TearOff.MargemLiq_Set
                End If
                Return _MargemLiq_Set_J
            End Get
        End Property
        
        ''' <summary>
        ''' From ExpMax_Set onward, the join properties cover the same columns as the aggregate
        ''' getters above and in the same order.
        ''' </summary>
        Public ReadOnly Property ExpMax_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_ExpMax_Set_J is Nothing) Then
                    _ExpMax_Set_J = TearOff.ExpMax_Set
                End If
                Return _ExpMax_Set_J
            End Get
        End Property
        
        Public ReadOnly Property VPL_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_VPL_Set_J is Nothing) Then
                    _VPL_Set_J = TearOff.VPL_Set
                End If
                Return _VPL_Set_J
            End Get
        End Property
        
        Public ReadOnly Property PayBack_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_PayBack_Set_J is Nothing) Then
                    _PayBack_Set_J = TearOff.PayBack_Set
                End If
                Return _PayBack_Set_J
            End Get
        End Property
        
        Public ReadOnly Property PayBackMes_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_PayBackMes_Set_J is Nothing) Then
                    _PayBackMes_Set_J = TearOff.PayBackMes_Set
                End If
                Return _PayBackMes_Set_J
            End Get
        End Property
        
        ''' <summary>
        ''' ValMargemLiq_Set is a separate column from MargemLiq_Set, and each keeps its own cached
        ''' condition.
        ''' </summary>
        Public ReadOnly Property ValMargemLiq_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_ValMargemLiq_Set_J is Nothing) Then
                    _ValMargemLiq_Set_J = TearOff.ValMargemLiq_Set
                End If
                Return _ValMargemLiq_Set_J
            End Get
        End Property
        
        Public ReadOnly Property TirAno_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_TirAno_Set_J is Nothing) Then
                    _TirAno_Set_J = TearOff.TirAno_Set
                End If
                Return _TirAno_Set_J
            End Get
        End Property
        
        Public ReadOnly Property MTirAno_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_MTirAno_Set_J is Nothing) Then
                    _MTirAno_Set_J = TearOff.MTirAno_Set
                End If
                Return _MTirAno_Set_J
            End Get
        End Property
        
        Public ReadOnly Property MargemLiqCustoTotal_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_MargemLiqCustoTotal_Set_J is Nothing) Then
                    _MargemLiqCustoTotal_Set_J = TearOff.MargemLiqCustoTotal_Set
                End If
                Return _MargemLiqCustoTotal_Set_J
            End Get
        End Property
        
        ''' <summary>
        ''' The two margin variants, MargemLiqCustoTotal_Set above and this one, are cached
        ''' separately even though their names share a prefix.
        ''' </summary>
        Public ReadOnly Property MargemLiqVGVLiq_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_MargemLiqVGVLiq_Set_J is Nothing) Then
                    _MargemLiqVGVLiq_Set_J = TearOff.MargemLiqVGVLiq_Set
                End If
                Return _MargemLiqVGVLiq_Set_J
            End Get
        End Property
        
        Public ReadOnly Property TxFinanciamento_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_TxFinanciamento_Set_J is Nothing) Then
                    _TxFinanciamento_Set_J = TearOff.TxFinanciamento_Set
                End If
                Return _TxFinanciamento_Set_J
            End Get
        End Property

        Public ReadOnly Property TxInadimplencia_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_TxInadimplencia_Set_J is Nothing) Then
                    _TxInadimplencia_Set_J = TearOff.TxInadimplencia_Set
                End If
                Return _TxInadimplencia_Set_J
            End Get
        End Property
        
        Public ReadOnly Property NumMesRecup_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_NumMesRecup_Set_J is Nothing) Then
                    _NumMesRecup_Set_J = TearOff.NumMesRecup_Set
                End If
                Return _NumMesRecup_Set_J
            End Get
        End Property
        
        ''' <summary>
        ''' The category properties that follow each hold one condition per column. Clearing resets
        ''' all of them together, never one at a time.
        ''' </summary>
        Public ReadOnly Property CategRecInad_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_CategRecInad_Set_J is Nothing) Then
                    _CategRecInad_Set_J = TearOff.CategRecInad_Set
                End If
                Return _CategRecInad_Set_J
            End Get
        End Property
        
        Public ReadOnly Property CategDespInad_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_CategDespInad_Set_J is Nothing) Then
                    _CategDespInad_Set_J = TearOff.CategDespInad_Set
                End If
                Return _CategDespInad_Set_J
            End Get
        End Property
        
        Public ReadOnly Property ModVendaInad_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_ModVendaInad_Set_J is Nothing) Then
                    _ModVendaInad_Set_J = TearOff.ModVendaInad_Set
                End If
                Return _ModVendaInad_Set_J
            End Get
        End Property
        
        Public ReadOnly Property CategPermuta_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_CategPermuta_Set_J is Nothing) Then
                    _CategPermuta_Set_J = TearOff.CategPermuta_Set
                End If
                Return _CategPermuta_Set_J
            End Get
        End Property
        
        ''' <summary>
        ''' BasCalcPermuta_Set and BCalcPermInicioPagto_Set are different columns with different
        ''' fields, despite their similar abbreviations.
        ''' </summary>
        Public ReadOnly Property BasCalcPermuta_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_BasCalcPermuta_Set_J is Nothing) Then
                    _BasCalcPermuta_Set_J = TearOff.BasCalcPermuta_Set
                End If
                Return _BasCalcPermuta_Set_J
            End Get
        End Property
        
        Public ReadOnly Property LimitePermuta_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_LimitePermuta_Set_J is Nothing) Then
                    _LimitePermuta_Set_J = TearOff.LimitePermuta_Set
                End If
                Return _LimitePermuta_Set_J
            End Get
        End Property
        
        Public ReadOnly Property MesInicioPermuta_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_MesInicioPermuta_Set_J is Nothing) Then
                    _MesInicioPermuta_Set_J = TearOff.MesInicioPermuta_Set
                End If
                Return _MesInicioPermuta_Set_J
            End Get
        End Property

        Public ReadOnly Property InicioPermPayBack_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_InicioPermPayBack_Set_J is Nothing) Then
                    _InicioPermPayBack_Set_J = TearOff.InicioPermPayBack_Set
                End If
                Return _InicioPermPayBack_Set_J
            End Get
        End Property

        ''' <summary>
        ''' NumParcPermuta_Set follows the same pattern: the first read fills _NumParcPermuta_Set_J
        ''' from TearOff, and later reads reuse it.
        ''' </summary>
        Public ReadOnly Property NumParcPermuta_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_NumParcPermuta_Set_J is Nothing) Then
                    _NumParcPermuta_Set_J = TearOff.NumParcPermuta_Set
                End If
                Return _NumParcPermuta_Set_J
            End Get
        End Property
        
        Public ReadOnly Property BCalcPermInicioPagto_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_BCalcPermInicioPagto_Set_J is Nothing) Then
                    _BCalcPermInicioPagto_Set_J = TearOff.BCalcPermInicioPagto_Set
                End If
                Return _BCalcPermInicioPagto_Set_J
            End Get
        End Property
        
        Public ReadOnly Property TaxaAdmPerFisica_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_TaxaAdmPerFisica_Set_J is Nothing) Then
                    _TaxaAdmPerFisica_Set_J = TearOff.TaxaAdmPerFisica_Set
                End If
                Return _TaxaAdmPerFisica_Set_J
            End Get
        End Property
        
        Public ReadOnly Property CategPerFisica_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_CategPerFisica_Set_J is Nothing) Then
                    _CategPerFisica_Set_J = TearOff.CategPerFisica_Set
                End If
                Return _CategPerFisica_Set_J
            End Get
        End Property
        
        ''' <summary>
        ''' Last column property. Its field is also the last one reset in ClearJoinConditions. The
        ''' declarations, the resets and these properties are kept in the same order, which makes a
        ''' missing entry easy to spot.
        ''' </summary>
        Public ReadOnly Property CategAdmPerFisica_Set As Talledex.UAU.DAL.JoinCondition
            Get
                If(_CategAdmPerFisica_Set_J is Nothing) Then
                    _CategAdmPerFisica_Set_J = TearOff.CategAdmPerFisica_Set
                End If
                Return _CategAdmPerFisica_Set_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter
        
            ''' <summary>
            ''' Receives the same JoinParameter held by the enclosing JoinClause, passed in from its
            ''' TearOff property. The tear-off and the clause therefore operate on one shared
            ''' object.
            ''' </summary>
            public Sub New(ByVal clause as Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
        
            
            ''' <summary>
            ''' Holds the JoinParameter given to the constructor. The field is private, so code
            ''' outside this nested class cannot swap it.
            ''' </summary>
            private _clause as Talledex.UAU.DAL.JoinParameter
        End Class

    End Class


#End Region

End Class
