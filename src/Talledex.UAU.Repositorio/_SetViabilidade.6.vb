' Builds equality filters on the _SetViabilidade entity's query, one per column, through two
' layers. The inner TearOffWhereParameter creates a new WhereParameter every time one of its
' properties is read. It tags the parameter with the column name, the matching Parameters entry
' and the Equal operand, and registers it at once with the owning entity's Query against its
' QuerySource. The WhereClause properties sit in front of it and keep the first parameter they get
' in a per-column _W field, so reading one of them many times registers it only once.
' WhereClauseReset empties those fields and then flushes the query's where parameters, so the next
' read starts a new filter set.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _SetViabilidade
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' The owning WhereClause, reached through its _entity for the Query and QuerySource
            ''' that every getter registers with. Only the constructor sets it, so every parameter
            ''' this object builds goes to that one entity's query.
            ''' </summary>
            Private _clause As WhereClause

            ''' <summary>
            ''' Takes the clause whose entity will receive the parameters. The getters dereference
            ''' clause._entity on each read, so a Nothing clause fails with a NullReferenceException
            ''' on the first property read, not here.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds and registers one more parameter. Reading Num_Set twice on the same
            ''' tear-off adds two Equal conditions on Num_Set to the query. A caller that wants a
            ''' single condition should keep the returned object or use a caching WhereClause
            ''' property.
            ''' </summary>
            Public ReadOnly Property Num_Set() As WhereParameter
                Get
                    ' The string names the column the condition targets and is paired with the
                    ' Parameters member beside it. Both must name the same column, or the query
                    ' receives one column's name with another column's parameter definition.
                    Dim where As WhereParameter = New WhereParameter("Num_Set", Parameters.Num_Set, WhereParameter.Operand.Equal)
                    ' Registration happens before the caller gets the object, so the condition is
                    ' in the query whether or not the caller does anything more with it. The same
                    ' entity's QuerySource is passed with it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets the very instance that was just registered, not a copy made
                    ' for it, so later changes through this reference are on the object the query
                    ' holds.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same body as Num_Set. Only the column string and the Parameters member differ, and a
            ''' column rename has to change both together.
            ''' </summary>
            Public ReadOnly Property NumContEmpree_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumContEmpree_Set", Parameters.NumContEmpree_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The instance is never stored on the tear-off. Once returned, only the query and the
            ''' caller hold it, and a second read of CodEmpree_Set cannot find it again.
            ''' </summary>
            Public ReadOnly Property CodEmpree_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodEmpree_Set", Parameters.CodEmpree_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter has side effects, so a debugger watch or a log statement that reads
            ''' Emp_Set adds an extra condition to the query.
            ''' </summary>
            Public ReadOnly Property Emp_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Emp_Set", Parameters.Emp_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every getter in this class hard-codes WhereParameter.Operand.Equal. None of them
            ''' builds any other comparison.
            ''' </summary>
            Public ReadOnly Property Status_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Status_Set", Parameters.Status_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for DataCad_Set. The Equal operand is fixed here as for every other
            ''' column, whatever the column's type.
            ''' </summary>
            Public ReadOnly Property DataCad_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_Set", Parameters.DataCad_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Paired with UsrCad_Set's Parameters entry. Each getter reads Parameters afresh on
            ''' every call; none of them keeps it in a field.
            ''' </summary>
            Public ReadOnly Property UsrCad_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_Set", Parameters.UsrCad_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for DataAprov_Set. Each read produces a separate registered condition.
            ''' </summary>
            Public ReadOnly Property DataAprov_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAprov_Set", Parameters.DataAprov_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAprov_Set", Parameters.UsrAprov_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtInicio_Set and DtFim_Set below are separate columns with separate parameters.
            ''' Reading one never registers the other, so a range over both needs two reads.
            ''' </summary>
            Public ReadOnly Property DtInicio_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtInicio_Set", Parameters.DtInicio_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFim_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtFim_Set", Parameters.DtFim_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for Anexos_Set. The column name string is matched exactly as written
            ''' here.
            ''' </summary>
            Public ReadOnly Property Anexos_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_Set", Parameters.Anexos_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VB identifiers ignore case, so the lower-case "set" makes no difference to the
            ''' property name or to Parameters.PorcPerm_set. The column string, however, is passed
            ''' exactly as written, in lower case.
            ''' </summary>
            Public ReadOnly Property PorcPerm_set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcPerm_set", Parameters.PorcPerm_set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VGV_Set and VGVLiq_Set are separate columns. The WhereClause properties below cache
            ''' each one in its own _W field.
            ''' </summary>
            Public ReadOnly Property VGV_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VGV_Set", Parameters.VGV_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VGVLiq_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VGVLiq_Set", Parameters.VGVLiq_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Tir_Set, MTir_Set, TirAno_Set and MTirAno_Set are four separate columns. Each getter
            ''' registers only its own column.
            ''' </summary>
            Public ReadOnly Property Tir_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tir_Set", Parameters.Tir_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MTir_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MTir_Set", Parameters.MTir_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for TxAtratividade_Set. The WhereClause property of the same name
            ''' caches this result after the first read.
            ''' </summary>
            Public ReadOnly Property TxAtratividade_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TxAtratividade_Set", Parameters.TxAtratividade_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TxReinvestimento_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TxReinvestimento_Set", Parameters.TxReinvestimento_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' MargemLiq_Set is distinct from ValMargemLiq_Set, MargemLiqCustoTotal_Set and
            ''' MargemLiqVGVLiq_Set further down. The similar names do not share a parameter.
            ''' </summary>
            Public ReadOnly Property MargemLiq_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MargemLiq_Set", Parameters.MargemLiq_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ExpMax_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ExpMax_Set", Parameters.ExpMax_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for VPL_Set. The registration runs every time, even when an equal
            ''' condition is already in the query.
            ''' </summary>
            Public ReadOnly Property VPL_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VPL_Set", Parameters.VPL_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PayBack_Set and PayBackMes_Set are separate columns, each with its own Parameters
            ''' member.
            ''' </summary>
            Public ReadOnly Property PayBack_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PayBack_Set", Parameters.PayBack_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayBackMes_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PayBackMes_Set", Parameters.PayBackMes_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMargemLiq_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValMargemLiq_Set", Parameters.ValMargemLiq_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TirAno_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TirAno_Set", Parameters.TirAno_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MTirAno_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MTirAno_Set", Parameters.MTirAno_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column string must match the Parameters member in full. The long name here is
            ''' passed as written.
            ''' </summary>
            Public ReadOnly Property MargemLiqCustoTotal_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MargemLiqCustoTotal_Set", Parameters.MargemLiqCustoTotal_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MargemLiqVGVLiq_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MargemLiqVGVLiq_Set", Parameters.MargemLiqVGVLiq_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for TxFinanciamento_Set. One read adds exactly one WhereParameter to
            ''' the query.
            ''' </summary>
            Public ReadOnly Property TxFinanciamento_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TxFinanciamento_Set", Parameters.TxFinanciamento_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TxInadimplencia_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TxInadimplencia_Set", Parameters.TxInadimplencia_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for NumMesRecup_Set. The caching WhereClause property of the same name
            ''' goes through this getter only when its field is Nothing.
            ''' </summary>
            Public ReadOnly Property NumMesRecup_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumMesRecup_Set", Parameters.NumMesRecup_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategRecInad_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CategRecInad_Set", Parameters.CategRecInad_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CategRecInad_Set, CategDespInad_Set and ModVendaInad_Set are three separate columns.
            ''' Each read registers only the one it names.
            ''' </summary>
            Public ReadOnly Property CategDespInad_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CategDespInad_Set", Parameters.CategDespInad_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModVendaInad_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ModVendaInad_Set", Parameters.ModVendaInad_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CategPermuta_Set begins a run of columns with Permuta in their names. Each is still
            ''' an independent Equal condition.
            ''' </summary>
            Public ReadOnly Property CategPermuta_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CategPermuta_Set", Parameters.CategPermuta_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BasCalcPermuta_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BasCalcPermuta_Set", Parameters.BasCalcPermuta_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LimitePermuta_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("LimitePermuta_Set", Parameters.LimitePermuta_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for MesInicioPermuta_Set. The condition is registered on the query
            ''' before the getter returns.
            ''' </summary>
            Public ReadOnly Property MesInicioPermuta_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MesInicioPermuta_Set", Parameters.MesInicioPermuta_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioPermPayBack_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("InicioPermPayBack_Set", Parameters.InicioPermPayBack_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last getter here. A new column needs a getter with this same three-line body. If
            ''' caching is wanted, it also needs a WhereClause property, a _W field and a line in
            ''' WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property NumParcPermuta_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumParcPermuta_Set", Parameters.NumParcPermuta_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class
#End Region  'TearOff's

        ''' <summary>
        ''' Returns the clause to an empty state. Every cached parameter is dropped, and the
        ''' entity's query is flushed of its where parameters.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The fields are cleared before the flush so that a later read of a WhereClause
            ' property builds and registers a new parameter. Without this, the property would hand
            ' back a parameter the flush has just taken out of the query, and that condition would
            ' silently stop applying.
            _Num_Set_W = Nothing
            _NumContEmpree_Set_W = Nothing
            _CodEmpree_Set_W = Nothing
            _Emp_Set_W = Nothing
            _Status_Set_W = Nothing
            _DataCad_Set_W = Nothing
            _UsrCad_Set_W = Nothing
            _DataAprov_Set_W = Nothing
            _UsrAprov_Set_W = Nothing
            _DtInicio_Set_W = Nothing
            _DtFim_Set_W = Nothing
            _Anexos_Set_W = Nothing
            ' The field keeps the lower-case "set" of its column. Identifiers ignore case, so it
            ' refers to the same field whatever its spelling elsewhere.
            _PorcPerm_set_W = Nothing
            _VGV_Set_W = Nothing
            _VGVLiq_Set_W = Nothing
            _Tir_Set_W = Nothing
            _MTir_Set_W = Nothing
            _TxAtratividade_Set_W = Nothing
            _TxReinvestimento_Set_W = Nothing
            _MargemLiq_Set_W = Nothing
            _ExpMax_Set_W = Nothing
            _VPL_Set_W = Nothing
            _PayBack_Set_W = Nothing
            _PayBackMes_Set_W = Nothing
            _ValMargemLiq_Set_W = Nothing
            _TirAno_Set_W = Nothing
            _MTirAno_Set_W = Nothing
            _MargemLiqCustoTotal_Set_W = Nothing
            _MargemLiqVGVLiq_Set_W = Nothing
            _TxFinanciamento_Set_W = Nothing
            _TxInadimplencia_Set_W = Nothing
            _NumMesRecup_Set_W = Nothing
            _CategRecInad_Set_W = Nothing
            _CategDespInad_Set_W = Nothing
            _ModVendaInad_Set_W = Nothing
            _CategPermuta_Set_W = Nothing
            _BasCalcPermuta_Set_W = Nothing
            _LimitePermuta_Set_W = Nothing
            _MesInicioPermuta_Set_W = Nothing
            _InicioPermPayBack_Set_W = Nothing
            _NumParcPermuta_Set_W = Nothing
            ' These last four fields are cleared like the rest, so their properties also rebuild
            ' on their next read.
            _BCalcPermInicioPagto_Set_W = Nothing
            _TaxaAdmPerFisica_Set_W = Nothing
            _CategPerFisica_Set_W = Nothing
            _CategAdmPerFisica_Set_W = Nothing

            ' Runs on the entity's query, not on the cached fields. It is the only step here that
            ' reaches parameters registered directly through the tear-off, because those were
            ' never held in a _W field.
            Me._entity.Query.FlushWhereParameters()

        End Sub

#Region "Where Clause Properties"

        ''' <summary>
        ''' Creates the VGV_Set condition on the first read and keeps it. Two reads return the same
        ''' object and add one condition to the query, not two, until WhereClauseReset clears the
        ''' field.
        ''' </summary>
        Public ReadOnly Property VGV_Set() As WhereParameter
            Get
                ' Nothing means the condition has not been requested since the last reset.
                ' TearOff.VGV_Set both builds and registers, so it must run only on this branch.
                If _VGV_Set_W Is Nothing Then
                    _VGV_Set_W = TearOff.VGV_Set
                End If
                ' Every read after the first returns this cached object, and the query is not
                ' touched again.
                Return _VGV_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for VGVLiq_Set. Each column's cache is independent, so reading this
        ''' does not create the VGV_Set condition.
        ''' </summary>
        Public ReadOnly Property VGVLiq_Set() As WhereParameter
            Get
                If _VGVLiq_Set_W Is Nothing Then
                    _VGVLiq_Set_W = TearOff.VGVLiq_Set
                End If
                Return _VGVLiq_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading Tir_Set three times calls TearOff.Tir_Set once, so the query holds a
        ''' single Tir_Set condition.
        ''' </summary>
        Public ReadOnly Property Tir_Set() As WhereParameter
            Get
                If _Tir_Set_W Is Nothing Then
                    _Tir_Set_W = TearOff.Tir_Set
                End If
                Return _Tir_Set_W
            End Get
        End Property

        Public ReadOnly Property MTir_Set() As WhereParameter
            Get
                If _MTir_Set_W Is Nothing Then
                    _MTir_Set_W = TearOff.MTir_Set
                End If
                Return _MTir_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading TxAtratividade_Set, then calling WhereClauseReset, then reading it
        ''' again gives two different objects. After the flush, only the second one is in the query.
        ''' </summary>
        Public ReadOnly Property TxAtratividade_Set() As WhereParameter
            Get
                If _TxAtratividade_Set_W Is Nothing Then
                    _TxAtratividade_Set_W = TearOff.TxAtratividade_Set
                End If
                Return _TxAtratividade_Set_W
            End Get
        End Property

        Public ReadOnly Property TxReinvestimento_Set() As WhereParameter
            Get
                If _TxReinvestimento_Set_W Is Nothing Then
                    _TxReinvestimento_Set_W = TearOff.TxReinvestimento_Set
                End If
                Return _TxReinvestimento_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for MargemLiq_Set. The field stays set until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property MargemLiq_Set() As WhereParameter
            Get
                If _MargemLiq_Set_W Is Nothing Then
                    _MargemLiq_Set_W = TearOff.MargemLiq_Set
                End If
                Return _MargemLiq_Set_W
            End Get
        End Property

        Public ReadOnly Property ExpMax_Set() As WhereParameter
            Get
                If _ExpMax_Set_W Is Nothing Then
                    _ExpMax_Set_W = TearOff.ExpMax_Set
                End If
                Return _ExpMax_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for VPL_Set. The cache holds only after the first read, so a read that
        ''' never happens adds no condition at all.
        ''' </summary>
        Public ReadOnly Property VPL_Set() As WhereParameter
            Get
                If _VPL_Set_W Is Nothing Then
                    _VPL_Set_W = TearOff.VPL_Set
                End If
                Return _VPL_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for PayBack_Set. Mixing this property with direct reads of
        ''' TearOff.PayBack_Set still yields one extra condition per direct read.
        ''' </summary>
        Public ReadOnly Property PayBack_Set() As WhereParameter
            Get
                If _PayBack_Set_W Is Nothing Then
                    _PayBack_Set_W = TearOff.PayBack_Set
                End If
                Return _PayBack_Set_W
            End Get
        End Property

        Public ReadOnly Property PayBackMes_Set() As WhereParameter
            Get
                If _PayBackMes_Set_W Is Nothing Then
                    _PayBackMes_Set_W = TearOff.PayBackMes_Set
                End If
                Return _PayBackMes_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for ValMargemLiq_Set, cached in _ValMargemLiq_Set_W, which
        ''' WhereClauseReset clears.
        ''' </summary>
        Public ReadOnly Property ValMargemLiq_Set() As WhereParameter
            Get
                If _ValMargemLiq_Set_W Is Nothing Then
                    _ValMargemLiq_Set_W = TearOff.ValMargemLiq_Set
                End If
                Return _ValMargemLiq_Set_W
            End Get
        End Property

        Public ReadOnly Property TirAno_Set() As WhereParameter
            Get
                If _TirAno_Set_W Is Nothing Then
                    _TirAno_Set_W = TearOff.TirAno_Set
                End If
                Return _TirAno_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for MTirAno_Set. Its cache is separate from TirAno_Set's above.
        ''' </summary>
        Public ReadOnly Property MTirAno_Set() As WhereParameter
            Get
                If _MTirAno_Set_W Is Nothing Then
                    _MTirAno_Set_W = TearOff.MTirAno_Set
                End If
                Return _MTirAno_Set_W
            End Get
        End Property

        Public ReadOnly Property MargemLiqCustoTotal_Set() As WhereParameter
            Get
                If _MargemLiqCustoTotal_Set_W Is Nothing Then
                    _MargemLiqCustoTotal_Set_W = TearOff.MargemLiqCustoTotal_Set
                End If
                Return _MargemLiqCustoTotal_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for MargemLiqVGVLiq_Set. A condition created here stays in the query
        ''' until the flush in WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property MargemLiqVGVLiq_Set() As WhereParameter
            Get
                If _MargemLiqVGVLiq_Set_W Is Nothing Then
                    _MargemLiqVGVLiq_Set_W = TearOff.MargemLiqVGVLiq_Set
                End If
                Return _MargemLiqVGVLiq_Set_W
            End Get
        End Property

        Public ReadOnly Property TxFinanciamento_Set() As WhereParameter
            Get
                If _TxFinanciamento_Set_W Is Nothing Then
                    _TxFinanciamento_Set_W = TearOff.TxFinanciamento_Set
                End If
                Return _TxFinanciamento_Set_W
            End Get
        End Property

        ''' <summary>
        ''' The check and the assignment are two steps. A second read is served from the field only
        ''' after the first read has stored its result there.
        ''' </summary>
        Public ReadOnly Property TxInadimplencia_Set() As WhereParameter
            Get
                If _TxInadimplencia_Set_W Is Nothing Then
                    _TxInadimplencia_Set_W = TearOff.TxInadimplencia_Set
                End If
                Return _TxInadimplencia_Set_W
            End Get
        End Property

        Public ReadOnly Property NumMesRecup_Set() As WhereParameter
            Get
                If _NumMesRecup_Set_W Is Nothing Then
                    _NumMesRecup_Set_W = TearOff.NumMesRecup_Set
                End If
                Return _NumMesRecup_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for CategRecInad_Set. It is reset together with the other category
        ''' columns in WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property CategRecInad_Set() As WhereParameter
            Get
                If _CategRecInad_Set_W Is Nothing Then
                    _CategRecInad_Set_W = TearOff.CategRecInad_Set
                End If
                Return _CategRecInad_Set_W
            End Get
        End Property

        Public ReadOnly Property CategDespInad_Set() As WhereParameter
            Get
                If _CategDespInad_Set_W Is Nothing Then
                    _CategDespInad_Set_W = TearOff.CategDespInad_Set
                End If
                Return _CategDespInad_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for ModVendaInad_Set, which caches the condition the tear-off built
        ''' and registered.
        ''' </summary>
        Public ReadOnly Property ModVendaInad_Set() As WhereParameter
            Get
                If _ModVendaInad_Set_W Is Nothing Then
                    _ModVendaInad_Set_W = TearOff.ModVendaInad_Set
                End If
                Return _ModVendaInad_Set_W
            End Get
        End Property

        Public ReadOnly Property CategPermuta_Set() As WhereParameter
            Get
                If _CategPermuta_Set_W Is Nothing Then
                    _CategPermuta_Set_W = TearOff.CategPermuta_Set
                End If
                Return _CategPermuta_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for BasCalcPermuta_Set. The first read is the one that adds the
        ''' condition to the query.
        ''' </summary>
        Public ReadOnly Property BasCalcPermuta_Set() As WhereParameter
            Get
                If _BasCalcPermuta_Set_W Is Nothing Then
                    _BasCalcPermuta_Set_W = TearOff.BasCalcPermuta_Set
                End If
                Return _BasCalcPermuta_Set_W
            End Get
        End Property

        Public ReadOnly Property LimitePermuta_Set() As WhereParameter
            Get
                If _LimitePermuta_Set_W Is Nothing Then
                    _LimitePermuta_Set_W = TearOff.LimitePermuta_Set
                End If
                Return _LimitePermuta_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for MesInicioPermuta_Set. Later reads return the stored object without
        ''' calling the tear-off again.
        ''' </summary>
        Public ReadOnly Property MesInicioPermuta_Set() As WhereParameter
            Get
                If _MesInicioPermuta_Set_W Is Nothing Then
                    _MesInicioPermuta_Set_W = TearOff.MesInicioPermuta_Set
                End If
                Return _MesInicioPermuta_Set_W
            End Get
        End Property

        Public ReadOnly Property InicioPermPayBack_Set() As WhereParameter
            Get
                If _InicioPermPayBack_Set_W Is Nothing Then
                    _InicioPermPayBack_Set_W = TearOff.InicioPermPayBack_Set
                End If
                Return _InicioPermPayBack_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for NumParcPermuta_Set, the last tear-off getter in the
        ''' TearOffWhereParameter class.
        ''' </summary>
        Public ReadOnly Property NumParcPermuta_Set() As WhereParameter
            Get
                If _NumParcPermuta_Set_W Is Nothing Then
                    _NumParcPermuta_Set_W = TearOff.NumParcPermuta_Set
                End If
                Return _NumParcPermuta_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for BCalcPermInicioPagto_Set. Its field is one of the four cleared
        ''' last in WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property BCalcPermInicioPagto_Set() As WhereParameter
            Get
                If _BCalcPermInicioPagto_Set_W Is Nothing Then
                    _BCalcPermInicioPagto_Set_W = TearOff.BCalcPermInicioPagto_Set
                End If
                Return _BCalcPermInicioPagto_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for TaxaAdmPerFisica_Set. The object returned here is the one
        ''' registered when the field was first filled.
        ''' </summary>
        Public ReadOnly Property TaxaAdmPerFisica_Set() As WhereParameter
            Get
                If _TaxaAdmPerFisica_Set_W Is Nothing Then
                    _TaxaAdmPerFisica_Set_W = TearOff.TaxaAdmPerFisica_Set
                End If
                Return _TaxaAdmPerFisica_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for CategPerFisica_Set. It is cached separately from
        ''' CategAdmPerFisica_Set below.
        ''' </summary>
        Public ReadOnly Property CategPerFisica_Set() As WhereParameter
            Get
                If _CategPerFisica_Set_W Is Nothing Then
                    _CategPerFisica_Set_W = TearOff.CategPerFisica_Set
                End If
                Return _CategPerFisica_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Last cached property. Like all the others, it registers at most one condition between
        ''' two calls to WhereClauseReset, as long as the tear-off is not also read directly.
        ''' </summary>
        Public ReadOnly Property CategAdmPerFisica_Set() As WhereParameter
            Get
                If _CategAdmPerFisica_Set_W Is Nothing Then
                    _CategAdmPerFisica_Set_W = TearOff.CategAdmPerFisica_Set
                End If
                Return _CategAdmPerFisica_Set_W
            End Get
        End Property

#End Region  'Where Clause Properties

    End Class

#End Region

End Class
