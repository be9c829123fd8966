' Adds two kinds of per-column query helpers to the _EmpRH entity: equality filters, and cached
' aggregate parameters. Each where getter in TearOffWhereParameter builds a WhereParameter from a
' column literal and the matching Parameters member, then reaches through _clause to the entity
' and appends the filter to its Query under the current QuerySource. AggregateClause holds the
' entity passed to its constructor and creates one TearOffAggregateParameter, linked back to
' itself, the first time any aggregate property needs it. Each aggregate property takes its
' column's parameter from that shared tear-off once and keeps it in a private field. As a result,
' reading a where getter always changes the Query. Reading an aggregate property only fills this
' clause's own cache, and it needs no setup call beyond construction.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _EmpRH
    Inherits SqlClientEntity

    #Region "Where Clause"
    Partial Public Class WhereClause

        #Region "TearOff's"
        Partial Public class TearOffWhereParameter

            #Region "WhereParameter TearOff's"
                ''' <summary>
                ''' Reading this property has a side effect. Each read builds a new equality
                ''' condition and adds it to the entity's Query. Reading it twice, even from a
                ''' debugger watch, adds two conditions.
                ''' </summary>
                Public ReadOnly Property NumProcFAP_erh() As WhereParameter
                    Get
                        ' The column name is a string literal, not taken from the property name.
                        ' Renaming the property leaves the filter on the same column, and renaming
                        ' the column means editing this literal.
                        Dim where As WhereParameter = New WhereParameter("NumProcFAP_erh", Parameters.NumProcFAP_erh, WhereParameter.Operand.Equal)
                        ' The condition is registered against the entity's QuerySource before it
                        ' is returned, so the caller never adds it separately.
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                        ' The caller gets back the object that was just registered. Use this
                        ' returned object to finish the condition instead of reading the property
                        ' again.
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' This has the same side effect as the other getters: every read appends another
                ''' equality filter on NumProcRAT_erh.
                ''' </summary>
                Public ReadOnly Property NumProcRAT_erh() As WhereParameter
                    Get
                        ' Each where getter takes no arguments. Its condition is always built from
                        ' the same three inputs: the column literal, the Parameters member of the
                        ' same name, and the Equal operand. Two reads therefore build two
                        ' conditions that differ only in what that Parameters member holds at each
                        ' moment.
                        Dim where As WhereParameter = New WhereParameter("NumProcRAT_erh", Parameters.NumProcRAT_erh, WhereParameter.Operand.Equal)
                        ' The path _clause then _entity decides which entity's Query receives the
                        ' condition. QuerySource is evaluated again on every read, so the value
                        ' passed is whatever the entity holds at that moment, not a value captured
                        ' when the tear-off was made.
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                        ' Worked trace: reading NumProcRAT_erh and then CodTercsSusp_erh makes two
                        ' AddWhereParemeter calls on the same Query, first for NumProcRAT_erh and
                        ' then for CodTercsSusp_erh. Both WhereParameter objects are handed back
                        ' to the caller in that order.
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' Every read appends another equality filter on CodTercsSusp_erh.
                ''' </summary>
                Public ReadOnly Property CodTercsSusp_erh() As WhereParameter
                    Get
                        ' The operand is fixed at Equal in this constructor call. This getter can
                        ' only produce an equality condition on CodTercsSusp_erh, whatever the
                        ' caller intends to do with the result.
                        Dim where As WhereParameter = New WhereParameter("CodTercsSusp_erh", Parameters.CodTercsSusp_erh, WhereParameter.Operand.Equal)
                        ' The WhereParameter exists before this call runs. If AddWhereParemeter
                        ' throws, the Return below is never reached and the caller gets no
                        ' reference to the object that was built.
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' Every read appends another equality filter on IndContribuicao_erh.
                ''' </summary>
                Public ReadOnly Property IndContribuicao_erh() As WhereParameter
                    Get
                        ' The literal IndContribuicao_erh and Parameters.IndContribuicao_erh are
                        ' written separately. Editing one without the other would pair this column
                        ' name with a parameter taken from a different member.
                        Dim where As WhereParameter = New WhereParameter("IndContribuicao_erh", Parameters.IndContribuicao_erh, WhereParameter.Operand.Equal)
                        ' Nothing here checks the Query for an existing condition on
                        ' IndContribuicao_erh. A second read adds another one alongside the first
                        ' rather than replacing it.
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' Every read appends another equality filter on TipoLotacaoTrib_erh.
                ''' </summary>
                Public ReadOnly Property TipoLotacaoTrib_erh() As WhereParameter
                    Get
                        ' A new WhereParameter is constructed on every read. Two reads of
                        ' TipoLotacaoTrib_erh give two distinct objects, even though their column,
                        ' parameter and operand are the same.
                        Dim where As WhereParameter = New WhereParameter("TipoLotacaoTrib_erh", Parameters.TipoLotacaoTrib_erh, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' Every read appends another equality filter on DtProducaoeSocial_erh.
                ''' </summary>
                Public ReadOnly Property DtProducaoeSocial_erh() As WhereParameter
                    Get
                        ' DtProducaoeSocial_erh is built with Equal like every other getter in
                        ' this region. This property produces only an exact-match condition on the
                        ' column.
                        Dim where As WhereParameter = New WhereParameter("DtProducaoeSocial_erh", Parameters.DtProducaoeSocial_erh, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' Every read appends another equality filter on EnviarESocial_erh.
                ''' </summary>
                Public ReadOnly Property EnviarESocial_erh() As WhereParameter
                    Get
                        ' Registration runs before the getter returns, with no branch around it.
                        ' Reading EnviarESocial_erh just to look at it, for example inside a
                        ' condition, still leaves a filter on the Query.
                        Dim where As WhereParameter = New WhereParameter("EnviarESocial_erh", Parameters.EnviarESocial_erh, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' Every read appends another equality filter on TipoAmbienteES_erh.
                ''' </summary>
                Public ReadOnly Property TipoAmbienteES_erh() As WhereParameter
                    Get
                        ' TipoAmbienteES_erh follows the same build, register, return order as the
                        ' getters above. Callers cannot get the WhereParameter without the Query
                        ' having already changed.
                        Dim where As WhereParameter = New WhereParameter("TipoAmbienteES_erh", Parameters.TipoAmbienteES_erh, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' Every read appends another equality filter on DataInicio_erh.
                ''' </summary>
                Public ReadOnly Property DataInicio_erh() As WhereParameter
                    Get
                        ' DataInicio_erh is also built with Equal only, and registered before it
                        ' is returned. No read of this property leaves the entity's Query as it
                        ' was.
                        Dim where As WhereParameter = New WhereParameter("DataInicio_erh", Parameters.DataInicio_erh, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' Every read appends another equality filter on PorcContribSocialFGTS_erh.
                ''' </summary>
                Public ReadOnly Property PorcContribSocialFGTS_erh() As WhereParameter
                    Get
                        ' PorcContribSocialFGTS_erh is the last where getter in this tear-off. The
                        ' column names used by these where getters match, in the same order, the
                        ' aggregate fields declared without a property at the end of
                        ' AggregateClause.
                        Dim where As WhereParameter = New WhereParameter("PorcContribSocialFGTS_erh", Parameters.PorcContribSocialFGTS_erh, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                        Return where
                    End Get
                End Property

            #End Region

        End Class
        #End Region

    End Class
    #End Region

    #Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The entity is stored as given, and Nothing is not rejected here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Construction does nothing beyond storing the entity. The tear-off and every cached
            ' aggregate parameter start as Nothing and are only filled in by later reads.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is built on the first read and kept for the life of this clause. All
        ''' aggregate properties below share this one instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The tear-off is created lazily, so a clause that never reads an aggregate
                ' parameter never builds one.
                If _tearOff Is Nothing Then
                    ' The tear-off gets a reference back to this clause, so the two stay linked.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                ' _tearOff is only ever assigned inside the If above. Once built, the tear-off is
                ' never replaced by anything in this class, and getting a fresh one means building
                ' a new AggregateClause.
                Return _tearOff
            End Get
        End Property

        #Region "AggregateParameter's"
        ''' <summary>
        ''' Unlike the where getters, aggregate parameters are cached. The first read asks the
        ''' tear-off for the parameter and stores it. Later reads return that same instance, so
        ''' settings made on it carry over to every later read from this clause.
        ''' </summary>
        Public ReadOnly Property Empresa_erh() As AggregateParameter
            Get
                ' The cache test uses Is Nothing. If the tear-off ever returns Nothing, nothing is
                ' cached and the tear-off is asked again on the next read.
                If _Empresa_erh_W Is Nothing Then
                    ' Reading TearOff here may create the shared tear-off as a side effect.
                    _Empresa_erh_W = TearOff.Empresa_erh
                End If
                ' Worked trace on a new clause: reading Empresa_erh finds its field Nothing and
                ' reads TearOff, which creates the tear-off. It then takes the tear-off's
                ' Empresa_erh, stores it and returns it. A second read returns the stored object
                ' and never touches TearOff.
                Return _Empresa_erh_W
            End Get
        End Property

        ''' <summary>
        ''' This uses the same cache-on-first-read pattern as Empresa_erh, keyed by its own field.
        ''' </summary>
        Public ReadOnly Property NatEst_erh() As AggregateParameter
            Get
                ' If Empresa_erh was read first, the tear-off already exists. Reading NatEst_erh
                ' then reuses it through TearOff, and only _NatEst_erh_W is filled by this read.
                If _NatEst_erh_W Is Nothing Then
                    _NatEst_erh_W = TearOff.NatEst_erh
                End If
                ' The value returned is the cached field. A caller still holding the result of an
                ' earlier read and a caller reading now hold the same reference.
                Return _NatEst_erh_W
            End Get
        End Property

        Public ReadOnly Property AtvEco_erh() As AggregateParameter
            Get
                ' Each getter tests and fills only its own field. Filling _AtvEco_erh_W leaves
                ' every other field, including _CodAtvEco_erh_W, still Nothing.
                If _AtvEco_erh_W Is Nothing Then
                    _AtvEco_erh_W = TearOff.AtvEco_erh
                End If
                Return _AtvEco_erh_W
            End Get
        End Property

        Public ReadOnly Property CnaeFisc_erh() As AggregateParameter
            Get
                ' The order of first reads across properties does not matter. Whichever aggregate
                ' property is read first causes the tear-off to be created, and every later one
                ' reuses it.
                If _CnaeFisc_erh_W Is Nothing Then
                    _CnaeFisc_erh_W = TearOff.CnaeFisc_erh
                End If
                Return _CnaeFisc_erh_W
            End Get
        End Property

        Public ReadOnly Property CodGPS_erh() As AggregateParameter
            Get
                ' Unlike the where getters above, this getter makes no call to the entity's Query
                ' itself. It only reads the tear-off and writes its own field.
                If _CodGPS_erh_W Is Nothing Then
                    _CodGPS_erh_W = TearOff.CodGPS_erh
                End If
                Return _CodGPS_erh_W
            End Get
        End Property

        Public ReadOnly Property CodFPAS_erh() As AggregateParameter
            Get
                If _CodFPAS_erh_W Is Nothing Then
                    _CodFPAS_erh_W = TearOff.CodFPAS_erh
                End If
                Return _CodFPAS_erh_W
            End Get
        End Property

        Public ReadOnly Property CodTerc_erh() As AggregateParameter
            Get
                ' Reading CodTerc_erh does not fill _PorcTerc_erh_W. The two names are similar,
                ' but each has its own field and its own lookup on the tear-off.
                If _CodTerc_erh_W Is Nothing Then
                    _CodTerc_erh_W = TearOff.CodTerc_erh
                End If
                Return _CodTerc_erh_W
            End Get
        End Property

        Public ReadOnly Property CodFGTS_erh() As AggregateParameter
            Get
                ' CodFGTS_erh is cached separately from the FGTS percentage, bank and address
                ' columns below. None of their fields is touched by this read.
                If _CodFGTS_erh_W Is Nothing Then
                    _CodFGTS_erh_W = TearOff.CodFGTS_erh
                End If
                Return _CodFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property DtEncAtv_erh() As AggregateParameter
            Get
                ' Worked trace: if DtEncAtv_erh is read three times, the tear-off's DtEncAtv_erh
                ' is read once, on the first call. The second and third calls return the stored
                ' parameter straight from _DtEncAtv_erh_W.
                If _DtEncAtv_erh_W Is Nothing Then
                    _DtEncAtv_erh_W = TearOff.DtEncAtv_erh
                End If
                Return _DtEncAtv_erh_W
            End Get
        End Property

        ''' <summary>
        ''' The percentage columns from here down follow the same pattern. Each is fetched once per
        ''' clause and then reused.
        ''' </summary>
        Public ReadOnly Property PorcFGTS_erh() As AggregateParameter
            Get
                If _PorcFGTS_erh_W Is Nothing Then
                    _PorcFGTS_erh_W = TearOff.PorcFGTS_erh
                End If
                Return _PorcFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcEmp_erh() As AggregateParameter
            Get
                ' PorcEmp_erh and PorcINSSEmp_erh are separate columns with separate fields.
                ' Reading one never fills the other's cache.
                If _PorcEmp_erh_W Is Nothing Then
                    _PorcEmp_erh_W = TearOff.PorcEmp_erh
                End If
                Return _PorcEmp_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcSEBRAE_erh() As AggregateParameter
            Get
                If _PorcSEBRAE_erh_W Is Nothing Then
                    _PorcSEBRAE_erh_W = TearOff.PorcSEBRAE_erh
                End If
                Return _PorcSEBRAE_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcFAEREA_erh() As AggregateParameter
            Get
                If _PorcFAEREA_erh_W Is Nothing Then
                    _PorcFAEREA_erh_W = TearOff.PorcFAEREA_erh
                End If
                Return _PorcFAEREA_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcDPC_erh() As AggregateParameter
            Get
                ' The If only assigns; it never returns early. Every read reaches the Return below
                ' and returns _PorcDPC_erh_W as it stands after the check.
                If _PorcDPC_erh_W Is Nothing Then
                    _PorcDPC_erh_W = TearOff.PorcDPC_erh
                End If
                Return _PorcDPC_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcINCRA_erh() As AggregateParameter
            Get
                If _PorcINCRA_erh_W Is Nothing Then
                    _PorcINCRA_erh_W = TearOff.PorcINCRA_erh
                End If
                Return _PorcINCRA_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcSESI_erh() As AggregateParameter
            Get
                If _PorcSESI_erh_W Is Nothing Then
                    _PorcSESI_erh_W = TearOff.PorcSESI_erh
                End If
                Return _PorcSESI_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcSESC_erh() As AggregateParameter
            Get
                If _PorcSESC_erh_W Is Nothing Then
                    _PorcSESC_erh_W = TearOff.PorcSESC_erh
                End If
                Return _PorcSESC_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcSEST_erh() As AggregateParameter
            Get
                ' The assignment and the return are separate statements. A read returns the
                ' field's value after the If has run, whether it was set just now or on an earlier
                ' call.
                If _PorcSEST_erh_W Is Nothing Then
                    _PorcSEST_erh_W = TearOff.PorcSEST_erh
                End If
                Return _PorcSEST_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcSENAR_erh() As AggregateParameter
            Get
                If _PorcSENAR_erh_W Is Nothing Then
                    _PorcSENAR_erh_W = TearOff.PorcSENAR_erh
                End If
                Return _PorcSENAR_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcSENAI_erh() As AggregateParameter
            Get
                If _PorcSENAI_erh_W Is Nothing Then
                    _PorcSENAI_erh_W = TearOff.PorcSENAI_erh
                End If
                Return _PorcSENAI_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcSENAC_erh() As AggregateParameter
            Get
                ' If the tear-off returns Nothing for PorcSENAC_erh, this read returns Nothing.
                ' The same lookup then runs again on the next read, because the field is still
                ' Nothing.
                If _PorcSENAC_erh_W Is Nothing Then
                    _PorcSENAC_erh_W = TearOff.PorcSENAC_erh
                End If
                Return _PorcSENAC_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcSENAT_erh() As AggregateParameter
            Get
                If _PorcSENAT_erh_W Is Nothing Then
                    _PorcSENAT_erh_W = TearOff.PorcSENAT_erh
                End If
                Return _PorcSENAT_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcEDUC_erh() As AggregateParameter
            Get
                If _PorcEDUC_erh_W Is Nothing Then
                    _PorcEDUC_erh_W = TearOff.PorcEDUC_erh
                End If
                Return _PorcEDUC_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcSESCOOP_erh() As AggregateParameter
            Get
                If _PorcSESCOOP_erh_W Is Nothing Then
                    _PorcSESCOOP_erh_W = TearOff.PorcSESCOOP_erh
                End If
                Return _PorcSESCOOP_erh_W
            End Get
        End Property

        Public ReadOnly Property PartcPAT_erh() As AggregateParameter
            Get
                ' PartcPAT_erh sits between the percentage columns and the FGTS bank columns. Its
                ' access path is the same as theirs: its own field, the shared tear-off, and one
                ' fetch per clause.
                If _PartcPAT_erh_W Is Nothing Then
                    _PartcPAT_erh_W = TearOff.PartcPAT_erh
                End If
                Return _PartcPAT_erh_W
            End Get
        End Property

        ''' <summary>
        ''' The FGTS bank detail columns here and below each cache their own parameter, independent
        ''' of one another.
        ''' </summary>
        Public ReadOnly Property NumeroBancoFGTS_erh() As AggregateParameter
            Get
                ' NumeroBancoFGTS_erh and BancoFGTS_erh are different properties reading different
                ' tear-off members. Filling one leaves the other's field Nothing.
                If _NumeroBancoFGTS_erh_W Is Nothing Then
                    _NumeroBancoFGTS_erh_W = TearOff.NumeroBancoFGTS_erh
                End If
                Return _NumeroBancoFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property ContaBancoFGTS_erh() As AggregateParameter
            Get
                If _ContaBancoFGTS_erh_W Is Nothing Then
                    _ContaBancoFGTS_erh_W = TearOff.ContaBancoFGTS_erh
                End If
                Return _ContaBancoFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property BancoFGTS_erh() As AggregateParameter
            Get
                If _BancoFGTS_erh_W Is Nothing Then
                    _BancoFGTS_erh_W = TearOff.BancoFGTS_erh
                End If
                Return _BancoFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property AgenciaFGTS_erh() As AggregateParameter
            Get
                If _AgenciaFGTS_erh_W Is Nothing Then
                    _AgenciaFGTS_erh_W = TearOff.AgenciaFGTS_erh
                End If
                Return _AgenciaFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcOutros_erh() As AggregateParameter
            Get
                If _PorcOutros_erh_W Is Nothing Then
                    _PorcOutros_erh_W = TearOff.PorcOutros_erh
                End If
                Return _PorcOutros_erh_W
            End Get
        End Property

        Public ReadOnly Property PisPasep_erh() As AggregateParameter
            Get
                ' The lookup is a compiled member access on TearOffAggregateParameter, not a
                ' string. Renaming the tear-off member would stop this line compiling, unlike the
                ' column literals in the where getters, which compile whatever they hold.
                If _PisPasep_erh_W Is Nothing Then
                    _PisPasep_erh_W = TearOff.PisPasep_erh
                End If
                Return _PisPasep_erh_W
            End Get
        End Property

        Public ReadOnly Property PorteEmp_erh() As AggregateParameter
            Get
                If _PorteEmp_erh_W Is Nothing Then
                    _PorteEmp_erh_W = TearOff.PorteEmp_erh
                End If
                Return _PorteEmp_erh_W
            End Get
        End Property

        Public ReadOnly Property CodPesResp_erh() As AggregateParameter
            Get
                ' CodPesResp_erh, CodPesDir_erh and CodPesRespFolha_erh are three distinct
                ' properties, each with its own field. Reading one leaves the other two uncached.
                If _CodPesResp_erh_W Is Nothing Then
                    _CodPesResp_erh_W = TearOff.CodPesResp_erh
                End If
                Return _CodPesResp_erh_W
            End Get
        End Property

        Public ReadOnly Property CodPesDir_erh() As AggregateParameter
            Get
                If _CodPesDir_erh_W Is Nothing Then
                    _CodPesDir_erh_W = TearOff.CodPesDir_erh
                End If
                Return _CodPesDir_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcTerc_erh() As AggregateParameter
            Get
                If _PorcTerc_erh_W Is Nothing Then
                    _PorcTerc_erh_W = TearOff.PorcTerc_erh
                End If
                Return _PorcTerc_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcSAT_erh() As AggregateParameter
            Get
                If _PorcSAT_erh_W Is Nothing Then
                    _PorcSAT_erh_W = TearOff.PorcSAT_erh
                End If
                Return _PorcSAT_erh_W
            End Get
        End Property

        Public ReadOnly Property CodEmpRE_erh() As AggregateParameter
            Get
                If _CodEmpRE_erh_W Is Nothing Then
                    _CodEmpRE_erh_W = TearOff.CodEmpRE_erh
                End If
                Return _CodEmpRE_erh_W
            End Get
        End Property

        Public ReadOnly Property CodEmpSeqRE_erh() As AggregateParameter
            Get
                ' CodEmpSeqRE_erh does not reuse the parameter cached for CodEmpRE_erh. Each calls
                ' the tear-off once under its own name.
                If _CodEmpSeqRE_erh_W Is Nothing Then
                    _CodEmpSeqRE_erh_W = TearOff.CodEmpSeqRE_erh
                End If
                Return _CodEmpSeqRE_erh_W
            End Get
        End Property

        Public ReadOnly Property MesComercial_erh() As AggregateParameter
            Get
                If _MesComercial_erh_W Is Nothing Then
                    _MesComercial_erh_W = TearOff.MesComercial_erh
                End If
                Return _MesComercial_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcINSSEmp_erh() As AggregateParameter
            Get
                If _PorcINSSEmp_erh_W Is Nothing Then
                    _PorcINSSEmp_erh_W = TearOff.PorcINSSEmp_erh
                End If
                Return _PorcINSSEmp_erh_W
            End Get
        End Property

        Public ReadOnly Property MatINSS_erh() As AggregateParameter
            Get
                If _MatINSS_erh_W Is Nothing Then
                    _MatINSS_erh_W = TearOff.MatINSS_erh
                End If
                Return _MatINSS_erh_W
            End Get
        End Property

        Public ReadOnly Property PorcMultaFGTS_erh() As AggregateParameter
            Get
                If _PorcMultaFGTS_erh_W Is Nothing Then
                    _PorcMultaFGTS_erh_W = TearOff.PorcMultaFGTS_erh
                End If
                Return _PorcMultaFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property CodNatJur_erh() As AggregateParameter
            Get
                If _CodNatJur_erh_W Is Nothing Then
                    _CodNatJur_erh_W = TearOff.CodNatJur_erh
                End If
                Return _CodNatJur_erh_W
            End Get
        End Property

        Public ReadOnly Property CodAtvEco_erh() As AggregateParameter
            Get
                ' CodAtvEco_erh and AtvEco_erh are different properties with different fields.
                ' Reading both calls the tear-off twice, once for each member.
                If _CodAtvEco_erh_W Is Nothing Then
                    _CodAtvEco_erh_W = TearOff.CodAtvEco_erh
                End If
                Return _CodAtvEco_erh_W
            End Get
        End Property

        Public ReadOnly Property EmpresaMatriz_erh() As AggregateParameter
            Get
                ' EmpresaMatriz_erh and Empresa_erh do not share a cache entry. Each fills only
                ' the field that carries its own name.
                If _EmpresaMatriz_erh_W Is Nothing Then
                    _EmpresaMatriz_erh_W = TearOff.EmpresaMatriz_erh
                End If
                Return _EmpresaMatriz_erh_W
            End Get
        End Property

        Public ReadOnly Property Tipo_erh() As AggregateParameter
            Get
                If _Tipo_erh_W Is Nothing Then
                    _Tipo_erh_W = TearOff.Tipo_erh
                End If
                Return _Tipo_erh_W
            End Get
        End Property

        Public ReadOnly Property TipoContabil_erh() As AggregateParameter
            Get
                ' Tipo_erh and TipoContabil_erh are cached separately. Reading TipoContabil_erh
                ' leaves _Tipo_erh_W unchanged.
                If _TipoContabil_erh_W Is Nothing Then
                    _TipoContabil_erh_W = TearOff.TipoContabil_erh
                End If
                Return _TipoContabil_erh_W
            End Get
        End Property

        Public ReadOnly Property NomeAgFGTS_erh() As AggregateParameter
            Get
                If _NomeAgFGTS_erh_W Is Nothing Then
                    _NomeAgFGTS_erh_W = TearOff.NomeAgFGTS_erh
                End If
                Return _NomeAgFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property NumEndFGTS_erh() As AggregateParameter
            Get
                ' The FGTS address columns, NomeAgFGTS_erh through NumLogrFGTS_erh, are each
                ' fetched and cached on their own. Reading one address field does not prefetch the
                ' others.
                If _NumEndFGTS_erh_W Is Nothing Then
                    _NumEndFGTS_erh_W = TearOff.NumEndFGTS_erh
                End If
                Return _NumEndFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property NumBrrFGTS_erh() As AggregateParameter
            Get
                If _NumBrrFGTS_erh_W Is Nothing Then
                    _NumBrrFGTS_erh_W = TearOff.NumBrrFGTS_erh
                End If
                Return _NumBrrFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property NumLogrFGTS_erh() As AggregateParameter
            Get
                If _NumLogrFGTS_erh_W Is Nothing Then
                    _NumLogrFGTS_erh_W = TearOff.NumLogrFGTS_erh
                End If
                Return _NumLogrFGTS_erh_W
            End Get
        End Property

        Public ReadOnly Property NatDeclarante_erh() As AggregateParameter
            Get
                If _NatDeclarante_erh_W Is Nothing Then
                    _NatDeclarante_erh_W = TearOff.NatDeclarante_erh
                End If
                Return _NatDeclarante_erh_W
            End Get
        End Property

        Public ReadOnly Property CodPesRespFolha_erh() As AggregateParameter
            Get
                If _CodPesRespFolha_erh_W Is Nothing Then
                    _CodPesRespFolha_erh_W = TearOff.CodPesRespFolha_erh
                End If
                Return _CodPesRespFolha_erh_W
            End Get
        End Property

        Public ReadOnly Property CentralizarFGTS_erh() As AggregateParameter
            Get
                ' The getter does not check the value of the parameter it caches. Whatever the
                ' tear-off hands back, other than Nothing, is kept and returned on every later
                ' read.
                If _CentralizarFGTS_erh_W Is Nothing Then
                    _CentralizarFGTS_erh_W = TearOff.CentralizarFGTS_erh
                End If
                Return _CentralizarFGTS_erh_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last aggregate property in this file. The fields after _DataMesFolha_erh_W
        ''' get no accessor from this code.
        ''' </summary>
        Public ReadOnly Property DataMesFolha_erh() As AggregateParameter
            Get
                If _DataMesFolha_erh_W Is Nothing Then
                    _DataMesFolha_erh_W = TearOff.DataMesFolha_erh
                End If
                Return _DataMesFolha_erh_W
            End Get
        End Property
        #End Region

        #Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each field caches one column's aggregate parameter and stays Nothing until its property
        ''' is first read. Nothing in this class resets them, so a cached parameter lasts as long as
        ''' the clause.
        ''' </summary>
        Private _Empresa_erh_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The explicit Nothing matches the default for a reference field. The getters depend on
        ''' Nothing meaning that the column's parameter has not been fetched yet.
        ''' </summary>
        Private _NatEst_erh_W As AggregateParameter = Nothing
        Private _AtvEco_erh_W As AggregateParameter = Nothing
        Private _CnaeFisc_erh_W As AggregateParameter = Nothing
        Private _CodGPS_erh_W As AggregateParameter = Nothing
        Private _CodFPAS_erh_W As AggregateParameter = Nothing
        Private _CodTerc_erh_W As AggregateParameter = Nothing
        Private _CodFGTS_erh_W As AggregateParameter = Nothing
        Private _DtEncAtv_erh_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Each field name is the property name with a leading underscore and a trailing _W. The
        ''' getters pair field and property by hand, so a getter that named the wrong field would
        ''' cache and return another column's parameter.
        ''' </summary>
        Private _PorcFGTS_erh_W As AggregateParameter = Nothing
        Private _PorcEmp_erh_W As AggregateParameter = Nothing
        Private _PorcSEBRAE_erh_W As AggregateParameter = Nothing
        Private _PorcFAEREA_erh_W As AggregateParameter = Nothing
        Private _PorcDPC_erh_W As AggregateParameter = Nothing
        Private _PorcINCRA_erh_W As AggregateParameter = Nothing
        Private _PorcSESI_erh_W As AggregateParameter = Nothing
        Private _PorcSESC_erh_W As AggregateParameter = Nothing
        Private _PorcSEST_erh_W As AggregateParameter = Nothing
        Private _PorcSENAR_erh_W As AggregateParameter = Nothing
        Private _PorcSENAI_erh_W As AggregateParameter = Nothing
        Private _PorcSENAC_erh_W As AggregateParameter = Nothing
        Private _PorcSENAT_erh_W As AggregateParameter = Nothing
        Private _PorcEDUC_erh_W As AggregateParameter = Nothing
        Private _PorcSESCOOP_erh_W As AggregateParameter = Nothing
        Private _PartcPAT_erh_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The bank-related fields from here to _AgenciaFGTS_erh_W are written only by their
        ''' matching getters. No getter writes a field other than its own.
        ''' </summary>
        Private _NumeroBancoFGTS_erh_W As AggregateParameter = Nothing
        Private _ContaBancoFGTS_erh_W As AggregateParameter = Nothing
        Private _BancoFGTS_erh_W As AggregateParameter = Nothing
        Private _AgenciaFGTS_erh_W As AggregateParameter = Nothing
        Private _PorcOutros_erh_W As AggregateParameter = Nothing
        Private _PisPasep_erh_W As AggregateParameter = Nothing
        Private _PorteEmp_erh_W As AggregateParameter = Nothing
        Private _CodPesResp_erh_W As AggregateParameter = Nothing
        Private _CodPesDir_erh_W As AggregateParameter = Nothing
        Private _PorcTerc_erh_W As AggregateParameter = Nothing
        Private _PorcSAT_erh_W As AggregateParameter = Nothing
        Private _CodEmpRE_erh_W As AggregateParameter = Nothing
        Private _CodEmpSeqRE_erh_W As AggregateParameter = Nothing
        Private _MesComercial_erh_W As AggregateParameter = Nothing
        Private _PorcINSSEmp_erh_W As AggregateParameter = Nothing
        Private _MatINSS_erh_W As AggregateParameter = Nothing
        Private _PorcMultaFGTS_erh_W As AggregateParameter = Nothing
        Private _CodNatJur_erh_W As AggregateParameter = Nothing
        Private _CodAtvEco_erh_W As AggregateParameter = Nothing
        Private _EmpresaMatriz_erh_W As AggregateParameter = Nothing
        Private _Tipo_erh_W As AggregateParameter = Nothing
        Private _TipoContabil_erh_W As AggregateParameter = Nothing
        Private _NomeAgFGTS_erh_W As AggregateParameter = Nothing
        Private _NumEndFGTS_erh_W As AggregateParameter = Nothing
        Private _NumBrrFGTS_erh_W As AggregateParameter = Nothing
        Private _NumLogrFGTS_erh_W As AggregateParameter = Nothing
        Private _NatDeclarante_erh_W As AggregateParameter = Nothing
        Private _CodPesRespFolha_erh_W As AggregateParameter = Nothing
        Private _CentralizarFGTS_erh_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _DataMesFolha_erh_W is the last field in this list that a property in this class reads
        ''' or writes. DataMesFolha_erh is the only code here that assigns it.
        ''' </summary>
        Private _DataMesFolha_erh_W As AggregateParameter = Nothing
        ''' <summary>
        ''' From here down, the fields are declared without a matching property in this file. They
        ''' remain Nothing unless set elsewhere in the class.
        ''' </summary>
        Private _DataUltMes_erh_W As AggregateParameter = Nothing
        Private _UsrAprovMesFolha_erh_W As AggregateParameter = Nothing
        Private _DataAprovMesFolha_erh_W As AggregateParameter = Nothing
        Private _PorcFAP_erh_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _NumProcFAP_erh_W and the fields after it share column names with the where getters in
        ''' TearOffWhereParameter. Those getters never read or write these fields, because they
        ''' build a new WhereParameter on every read instead of caching one.
        ''' </summary>
        Private _NumProcFAP_erh_W As AggregateParameter = Nothing
        Private _NumProcRAT_erh_W As AggregateParameter = Nothing
        Private _CodTercsSusp_erh_W As AggregateParameter = Nothing
        Private _IndContribuicao_erh_W As AggregateParameter = Nothing
        Private _TipoLotacaoTrib_erh_W As AggregateParameter = Nothing
        Private _DtProducaoeSocial_erh_W As AggregateParameter = Nothing
        Private _EnviarESocial_erh_W As AggregateParameter = Nothing
        Private _TipoAmbienteES_erh_W As AggregateParameter = Nothing
        Private _DataInicio_erh_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The where getter for PorcContribSocialFGTS_erh never reads or writes this field.
        ''' Filtering on that column leaves _PorcContribSocialFGTS_erh_W as Nothing.
        ''' </summary>
        Private _PorcContribSocialFGTS_erh_W As AggregateParameter = Nothing
        #End Region

        ''' <summary>
        ''' This is the entity passed to the constructor. It is kept so the tear-off can reach it
        ''' through this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' This holds the shared tear-off. It stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

    End Class
    #End Region

End Class
