' Adds a reset routine and a tear-off of column filters to the entity's nested WhereClause,
' sharing one piece of state: the entity's Query. A caller reads a property on
' TearOffWhereParameter. The getter builds a WhereParameter from a column-name literal, the
' matching Parameters member and Operand.Equal, registers it with the entity's Query against the
' current QuerySource, and returns it. WhereClauseReset nulls the clause's per-column _W fields
' and then calls FlushWhereParameters on that same Query. Filters therefore pile up across reads
' until a reset, so a reset is the step to take between unrelated queries built from one entity.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _EmpRH
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "WhereClauseReset"
        ''' <summary>
        ''' Clears every column filter kept by this clause, then drops the parameters already
        ''' registered on the entity's query, so the next query built from this entity starts
        ''' with no where conditions. Both steps are needed: the tear-off getters register
        ''' parameters directly with Query, so nulling these fields alone would leave those
        ''' conditions in place. Any column that gets a new _W field must also be cleared here,
        ''' or its filter will survive a reset.
        ''' </summary>
        Public Sub WhereClauseReset()
        
            ' Empresa_erh
            _Empresa_erh_W = Nothing
            ' NatEst_erh
            _NatEst_erh_W = Nothing
            ' AtvEco_erh
            _AtvEco_erh_W = Nothing
            ' CnaeFisc_erh
            _CnaeFisc_erh_W = Nothing
            ' CodGPS_erh
            _CodGPS_erh_W = Nothing
            ' CodFPAS_erh
            _CodFPAS_erh_W = Nothing
            ' CodTerc_erh
            _CodTerc_erh_W = Nothing
            ' CodFGTS_erh
            _CodFGTS_erh_W = Nothing
            ' DtEncAtv_erh
            _DtEncAtv_erh_W = Nothing
            ' PorcFGTS_erh
            _PorcFGTS_erh_W = Nothing
            ' PorcEmp_erh
            _PorcEmp_erh_W = Nothing
            ' PorcSEBRAE_erh
            _PorcSEBRAE_erh_W = Nothing
            ' PorcFAEREA_erh
            _PorcFAEREA_erh_W = Nothing
            ' PorcDPC_erh
            _PorcDPC_erh_W = Nothing
            ' PorcINCRA_erh
            _PorcINCRA_erh_W = Nothing
            ' PorcSESI_erh
            _PorcSESI_erh_W = Nothing
            ' PorcSESC_erh
            _PorcSESC_erh_W = Nothing
            ' PorcSEST_erh
            _PorcSEST_erh_W = Nothing
            ' PorcSENAR_erh
            _PorcSENAR_erh_W = Nothing
            ' PorcSENAI_erh
            _PorcSENAI_erh_W = Nothing
            ' PorcSENAC_erh
            _PorcSENAC_erh_W = Nothing
            ' PorcSENAT_erh
            _PorcSENAT_erh_W = Nothing
            ' PorcEDUC_erh
            _PorcEDUC_erh_W = Nothing
            ' PorcSESCOOP_erh
            _PorcSESCOOP_erh_W = Nothing
            ' PartcPAT_erh
            _PartcPAT_erh_W = Nothing
            ' NumeroBancoFGTS_erh
            _NumeroBancoFGTS_erh_W = Nothing
            ' ContaBancoFGTS_erh
            _ContaBancoFGTS_erh_W = Nothing
            ' BancoFGTS_erh
            _BancoFGTS_erh_W = Nothing
            ' AgenciaFGTS_erh
            _AgenciaFGTS_erh_W = Nothing
            ' PorcOutros_erh
            _PorcOutros_erh_W = Nothing
            ' PisPasep_erh
            _PisPasep_erh_W = Nothing
            ' PorteEmp_erh
            _PorteEmp_erh_W = Nothing
            ' CodPesResp_erh
            _CodPesResp_erh_W = Nothing
            ' CodPesDir_erh
            _CodPesDir_erh_W = Nothing
            ' PorcTerc_erh
            _PorcTerc_erh_W = Nothing
            ' PorcSAT_erh
            _PorcSAT_erh_W = Nothing
            ' CodEmpRE_erh
            _CodEmpRE_erh_W = Nothing
            ' CodEmpSeqRE_erh
            _CodEmpSeqRE_erh_W = Nothing
            ' MesComercial_erh
            _MesComercial_erh_W = Nothing
            ' PorcINSSEmp_erh
            _PorcINSSEmp_erh_W = Nothing
            ' MatINSS_erh
            _MatINSS_erh_W = Nothing
            ' PorcMultaFGTS_erh
            _PorcMultaFGTS_erh_W = Nothing
            ' CodNatJur_erh
            _CodNatJur_erh_W = Nothing
            ' CodAtvEco_erh
            _CodAtvEco_erh_W = Nothing
            ' EmpresaMatriz_erh
            _EmpresaMatriz_erh_W = Nothing
            ' Tipo_erh
            _Tipo_erh_W = Nothing
            ' TipoContabil_erh
            _TipoContabil_erh_W = Nothing
            ' NomeAgFGTS_erh
            _NomeAgFGTS_erh_W = Nothing
            ' NumEndFGTS_erh
            _NumEndFGTS_erh_W = Nothing
            ' NumBrrFGTS_erh
            _NumBrrFGTS_erh_W = Nothing
            ' NumLogrFGTS_erh
            _NumLogrFGTS_erh_W = Nothing
            ' NatDeclarante_erh
            _NatDeclarante_erh_W = Nothing
            ' CodPesRespFolha_erh
            _CodPesRespFolha_erh_W = Nothing
            ' CentralizarFGTS_erh
            _CentralizarFGTS_erh_W = Nothing
            ' DataMesFolha_erh
            _DataMesFolha_erh_W = Nothing
            ' DataUltMes_erh
            _DataUltMes_erh_W = Nothing
            ' UsrAprovMesFolha_erh
            _UsrAprovMesFolha_erh_W = Nothing
            ' DataAprovMesFolha_erh
            _DataAprovMesFolha_erh_W = Nothing
            ' PorcFAP_erh
            _PorcFAP_erh_W = Nothing
            ' NumProcFAP_erh
            _NumProcFAP_erh_W = Nothing
            ' NumProcRAT_erh
            _NumProcRAT_erh_W = Nothing
            ' CodTercsSusp_erh
            _CodTercsSusp_erh_W = Nothing
            ' IndContribuicao_erh
            _IndContribuicao_erh_W = Nothing
            ' TipoLotacaoTrib_erh
            _TipoLotacaoTrib_erh_W = Nothing
            ' DtProducaoeSocial_erh
            _DtProducaoeSocial_erh_W = Nothing
            ' EnviarESocial_erh
            _EnviarESocial_erh_W = Nothing
            ' TipoAmbienteES_erh
            _TipoAmbienteES_erh_W = Nothing
            ' DataInicio_erh
            _DataInicio_erh_W = Nothing
            ' PorcContribSocialFGTS_erh
            _PorcContribSocialFGTS_erh_W = Nothing
            ' This runs only after every field is set to Nothing, and it goes through _entity.
            ' If _entity is Nothing, this line throws after the fields are already cleared, so
            ' the clause ends up reset even though the call fails.
            Me._entity.Query.FlushWhereParameters()
        
        End Sub

#End Region	

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off turns a property read into a filter registered on the clause's
            ''' entity query. Its only state is the clause it was built with.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' The clause is not checked here. A Nothing clause fails only on the first
                ' property read, when _clause._entity is dereferenced.
                Me._clause = clause
            End Sub
    	
            ''' <summary>
            ''' Each read of this property creates a new equality filter and appends it to the
            ''' query. Reading it twice registers two conditions on Empresa_erh, and a debugger
            ''' watch that evaluates the property registers one too. WhereClauseReset is the way
            ''' to drop them.
            ''' </summary>
            Public ReadOnly Property Empresa_erh() As WhereParameter
                Get
                    ' The column name literal, the Parameters member and the property name
                    ' must all refer to the same column. Every property below keeps the same
                    ' pairing, so renaming a column means changing both the literal and the
                    ' Parameters member.
                    Dim where As WhereParameter = New WhereParameter("Empresa_erh", Parameters.Empresa_erh, WhereParameter.Operand.Equal)
                    ' The filter is registered against the entity's QuerySource as read at
                    ' this moment, not against anything held by the tear-off.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' This runs only after AddWhereParemeter has run, so a caller that discards
                    ' the result has still added the condition to the query. No path through this
                    ' getter returns a WhereParameter without registering it.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing is cached on the tear-off. Two reads of NatEst_erh build two separate
            ''' WhereParameter objects, and both are passed to the query.
            ''' </summary>
            Public ReadOnly Property NatEst_erh() As WhereParameter
                Get
                    ' The WhereParameter is built before the entity is touched. If its constructor
                    ' throws, the query gains no condition for this column.
                    Dim where As WhereParameter = New WhereParameter("NatEst_erh", Parameters.NatEst_erh, WhereParameter.Operand.Equal)
                    ' If _clause._entity or its Query is Nothing, this call throws a
                    ' NullReferenceException after construction. The caller then gets neither a
                    ' return value nor a registered filter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AtvEco_erh and CodAtvEco_erh are separate properties with separate column literals,
            ''' so a filter on one puts no condition on the other.
            ''' </summary>
            Public ReadOnly Property AtvEco_erh() As WhereParameter
                Get
                    ' The two literals differ only by the Cod prefix. Copying this line into the
                    ' CodAtvEco_erh property without editing both the string and the Parameters
                    ' member would filter the wrong column.
                    Dim where As WhereParameter = New WhereParameter("AtvEco_erh", Parameters.AtvEco_erh, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both reached through Me._clause._entity at call
                    ' time. If the clause's entity were reassigned between reads, later filters
                    ' would go to the new entity's query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Only equality is offered. Testing several values of this column means one read per
            ''' value, each adding another equality condition, and how those conditions combine is
            ''' decided by the Query, not by this getter.
            ''' </summary>
            Public ReadOnly Property CnaeFisc_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CnaeFisc_erh", Parameters.CnaeFisc_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter takes no argument and assigns no comparison value. The WhereParameter is
            ''' built only from the column literal, the Parameters member and Operand.Equal, so the
            ''' value to compare against does not come from here.
            ''' </summary>
            Public ReadOnly Property CodGPS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodGPS_erh", Parameters.CodGPS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property inside a loop registers one condition per iteration. Only a
            ''' WhereClauseReset removes them.
            ''' </summary>
            Public ReadOnly Property CodFPAS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodFPAS_erh", Parameters.CodFPAS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodTerc_erh and PorcTerc_erh are distinct literals, so filtering one has no effect
            ''' on the other. WhereClauseReset also clears a separate _CodTercsSusp_erh_W field,
            ''' which this property never touches.
            ''' </summary>
            Public ReadOnly Property CodTerc_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodTerc_erh", Parameters.CodTerc_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading CodFGTS_erh and then PorcFGTS_erh leaves two new conditions on the
            ''' query, one per column literal. A single WhereClauseReset removes both through
            ''' FlushWhereParameters.
            ''' </summary>
            Public ReadOnly Property CodFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodFGTS_erh", Parameters.CodFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The comparison is equality, as for every column here. If this column keeps a
            ''' time part, a value carrying only a date matches only rows stored at exactly that
            ''' instant.
            ''' </summary>
            Public ReadOnly Property DtEncAtv_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtEncAtv_erh", Parameters.DtEncAtv_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Operand.Equal gives no range or tolerance, so a filter on this column matches
            ''' only rows whose stored value equals the given one exactly.
            ''' </summary>
            Public ReadOnly Property PorcFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcFGTS_erh", Parameters.PorcFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcEmp_erh and PorcINSSEmp_erh are separate columns with separate literals, so a
            ''' filter here does not constrain PorcINSSEmp_erh.
            ''' </summary>
            Public ReadOnly Property PorcEmp_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcEmp_erh", Parameters.PorcEmp_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Porc getters share no state with one another. Which columns end up filtered
            ''' depends only on which properties are read and how often, not on the order of the
            ''' reads.
            ''' </summary>
            Public ReadOnly Property PorcSEBRAE_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSEBRAE_erh", Parameters.PorcSEBRAE_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Any exception thrown by the WhereParameter constructor or by AddWhereParemeter
            ''' propagates unchanged, because no getter in this class catches or wraps errors.
            ''' </summary>
            Public ReadOnly Property PorcFAEREA_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcFAEREA_erh", Parameters.PorcFAEREA_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' WhereParameter.Operand.Equal is a literal argument in each getter. No shared helper
            ''' builds these filters, so changing the operand for one column means editing only that
            ''' property's constructor call.
            ''' </summary>
            Public ReadOnly Property PorcDPC_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcDPC_erh", Parameters.PorcDPC_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A throw here leaves in place the conditions registered by earlier reads of other
            ''' properties. Nothing rolls back registrations made before a failing read.
            ''' </summary>
            Public ReadOnly Property PorcINCRA_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcINCRA_erh", Parameters.PorcINCRA_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading PorcSESI_erh, then PorcSESC_erh, then PorcSESI_erh again registers
            ''' three conditions, two of them on the PorcSESI_erh literal.
            ''' </summary>
            Public ReadOnly Property PorcSESI_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSESI_erh", Parameters.PorcSESI_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcSESC_erh, PorcSEST_erh and PorcSESCOOP_erh have literals that start alike. Each
            ''' property passes its own full literal and Parameters member, so the shared prefix has
            ''' no effect on which column is filtered.
            ''' </summary>
            Public ReadOnly Property PorcSESC_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSESC_erh", Parameters.PorcSESC_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The entity is read through _clause on every call rather than cached in the tear-off.
            ''' Nothing here has to be refreshed when the entity's QuerySource changes.
            ''' </summary>
            Public ReadOnly Property PorcSEST_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSEST_erh", Parameters.PorcSEST_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No validation runs before registration. This getter cannot refuse a read; it can
            ''' only fail through a Nothing reference or through an exception from the constructor
            ''' or method it calls.
            ''' </summary>
            Public ReadOnly Property PorcSENAR_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSENAR_erh", Parameters.PorcSENAR_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcSENAI_erh, PorcSENAC_erh and PorcSENAT_erh differ by one letter, in both the
            ''' literal and the Parameters member. The two must change together, or a filter would
            ''' pair one column's name with another column's parameter.
            ''' </summary>
            Public ReadOnly Property PorcSENAI_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSENAI_erh", Parameters.PorcSENAI_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcSENAC_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSENAC_erh", Parameters.PorcSENAC_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcSENAT_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSENAT_erh", Parameters.PorcSENAT_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property is the only way this class adds a PorcEDUC_erh filter. There
            ''' is no setter and no method that takes a value.
            ''' </summary>
            Public ReadOnly Property PorcEDUC_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcEDUC_erh", Parameters.PorcEDUC_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read costs one WhereParameter allocation and one AddWhereParemeter call, so a
            ''' query with many filters pays once for each property read.
            ''' </summary>
            Public ReadOnly Property PorcSESCOOP_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSESCOOP_erh", Parameters.PorcSESCOOP_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like the other getters here, this one supports Operand.Equal and no other operand.
            ''' </summary>
            Public ReadOnly Property PartcPAT_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PartcPAT_erh", Parameters.PartcPAT_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumeroBancoFGTS_erh and BancoFGTS_erh are distinct literals. A filter on one leaves
            ''' the other unconstrained, so filtering both adds two conditions.
            ''' </summary>
            Public ReadOnly Property NumeroBancoFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumeroBancoFGTS_erh", Parameters.NumeroBancoFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ContaBancoFGTS_erh, BancoFGTS_erh and AgenciaFGTS_erh are filtered independently.
            ''' Reading all three registers three equality conditions, in the order the properties
            ''' are read.
            ''' </summary>
            Public ReadOnly Property ContaBancoFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaBancoFGTS_erh", Parameters.ContaBancoFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BancoFGTS_erh", Parameters.BancoFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AgenciaFGTS_erh and NomeAgFGTS_erh are separate properties, and this one uses only
            ''' the AgenciaFGTS_erh literal.
            ''' </summary>
            Public ReadOnly Property AgenciaFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AgenciaFGTS_erh", Parameters.AgenciaFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No getter inspects QuerySource before using it. Whatever the entity reports at read
            ''' time, Nothing included, is passed straight to AddWhereParemeter.
            ''' </summary>
            Public ReadOnly Property PorcOutros_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcOutros_erh", Parameters.PorcOutros_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Parameters.PisPasep_erh is evaluated as a constructor argument, so it is read before
            ''' the WhereParameter exists and before the query is touched.
            ''' </summary>
            Public ReadOnly Property PisPasep_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PisPasep_erh", Parameters.PisPasep_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorteEmp_erh starts like PorcEmp_erh, but the two literals name different columns
            ''' and are not interchangeable.
            ''' </summary>
            Public ReadOnly Property PorteEmp_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorteEmp_erh", Parameters.PorteEmp_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodPesResp_erh and CodPesRespFolha_erh are separate properties. This literal lacks
            ''' the Folha suffix, so it filters only the CodPesResp_erh column.
            ''' </summary>
            Public ReadOnly Property CodPesResp_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPesResp_erh", Parameters.CodPesResp_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading CodPesResp_erh and then CodPesDir_erh registers two conditions on
            ''' two columns, and a single WhereClauseReset clears both.
            ''' </summary>
            Public ReadOnly Property CodPesDir_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPesDir_erh", Parameters.CodPesDir_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTerc_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcTerc_erh", Parameters.PorcTerc_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Me._clause._entity is evaluated twice in the registration line, once for Query and
            ''' once for QuerySource. Both come from the entity reference held at that moment.
            ''' </summary>
            Public ReadOnly Property PorcSAT_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSAT_erh", Parameters.PorcSAT_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodEmpRE_erh and CodEmpSeqRE_erh are separate columns. Filtering both registers two
            ''' conditions, and neither one implies the other.
            ''' </summary>
            Public ReadOnly Property CodEmpRE_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodEmpRE_erh", Parameters.CodEmpRE_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmpSeqRE_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodEmpSeqRE_erh", Parameters.CodEmpSeqRE_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter offers no range operand, only Operand.Equal.
            ''' </summary>
            Public ReadOnly Property MesComercial_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MesComercial_erh", Parameters.MesComercial_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcINSSEmp_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcINSSEmp_erh", Parameters.PorcINSSEmp_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A read after WhereClauseReset registers the condition again. The reset does not
            ''' disable the tear-off; it only empties the query's where parameters and the clause's
            ''' fields.
            ''' </summary>
            Public ReadOnly Property MatINSS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MatINSS_erh", Parameters.MatINSS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcMultaFGTS_erh is a different literal from PorcFGTS_erh, so a filter here places
            ''' no condition on PorcFGTS_erh.
            ''' </summary>
            Public ReadOnly Property PorcMultaFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcMultaFGTS_erh", Parameters.PorcMultaFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNatJur_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodNatJur_erh", Parameters.CodNatJur_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the counterpart of AtvEco_erh. Its literal carries the Cod prefix and pairs
            ''' with Parameters.CodAtvEco_erh.
            ''' </summary>
            Public ReadOnly Property CodAtvEco_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodAtvEco_erh", Parameters.CodAtvEco_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading Empresa_erh and then EmpresaMatriz_erh registers one condition on
            ''' each literal, and each column is compared separately by equality.
            ''' </summary>
            Public ReadOnly Property EmpresaMatriz_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpresaMatriz_erh", Parameters.EmpresaMatriz_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Tipo_erh is a prefix of TipoContabil_erh. Each property passes its complete literal,
            ''' so the shared prefix does not widen this filter.
            ''' </summary>
            Public ReadOnly Property Tipo_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tipo_erh", Parameters.Tipo_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoContabil_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoContabil_erh", Parameters.TipoContabil_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeAgFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NomeAgFGTS_erh", Parameters.NomeAgFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumEndFGTS_erh, NumBrrFGTS_erh and NumLogrFGTS_erh each have their own property and
            ''' literal. Reading all three adds three independent equality conditions.
            ''' </summary>
            Public ReadOnly Property NumEndFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumEndFGTS_erh", Parameters.NumEndFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBrrFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumBrrFGTS_erh", Parameters.NumBrrFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLogrFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumLogrFGTS_erh", Parameters.NumLogrFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NatDeclarante_erh and NatEst_erh start alike but use separate literals and separate
            ''' Parameters members.
            ''' </summary>
            Public ReadOnly Property NatDeclarante_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NatDeclarante_erh", Parameters.NatDeclarante_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesRespFolha_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPesRespFolha_erh", Parameters.CodPesRespFolha_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Whatever the column's type, this getter treats it like the others: the same operand,
            ''' the same registration and no conversion.
            ''' </summary>
            Public ReadOnly Property CentralizarFGTS_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CentralizarFGTS_erh", Parameters.CentralizarFGTS_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If this column stores a time part, the exact-match caveat noted on DtEncAtv_erh
            ''' applies here too, since the operand is Operand.Equal.
            ''' </summary>
            Public ReadOnly Property DataMesFolha_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataMesFolha_erh", Parameters.DataMesFolha_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataUltMes_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataUltMes_erh", Parameters.DataUltMes_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrAprovMesFolha_erh and DataAprovMesFolha_erh are independent filters, so reading
            ''' one does not register the other.
            ''' </summary>
            Public ReadOnly Property UsrAprovMesFolha_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAprovMesFolha_erh", Parameters.UsrAprovMesFolha_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprovMesFolha_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAprovMesFolha_erh", Parameters.DataAprovMesFolha_erh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: the sequence PorcFAP_erh, WhereClauseReset, PorcFAP_erh leaves exactly one
            ''' PorcFAP_erh condition on the query, the one registered after the flush.
            ''' </summary>
            Public ReadOnly Property PorcFAP_erh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcFAP_erh", Parameters.PorcFAP_erh, WhereParameter.Operand.Equal)
                    ' The entity path is evaluated fresh on each read, so a read that follows a
                    ' reset adds to the flushed query, not to the conditions that were dropped.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Assigned in the constructor; every property reaches the entity query through
            ''' this field.
            ''' </summary>
            Private _clause As WhereClause
        End Class

#End Region	

    End Class
#End Region	

End Class
