' Builds filter conditions for the _HistoricoProvDescFunc entity's columns through the nested
' WhereClause class, one WhereParameter per column. A WhereClause is created with a BusinessEntity
' and, on first use, creates a single TearOffWhereParameter bound to itself. Each column property
' asks that shared tear-off for its parameter the first time it is read, keeps it in a private
' field, and returns the kept object on every later read. As a result, one WhereClause hands out
' at most one parameter object per column property and creates the tear-off only once. No order of
' calls is required, because any property can be read first and will create what it needs.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistoricoProvDescFunc
    Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' The constructor only records the entity. No tear-off or column parameter is built here,
        ''' so a new WhereClause costs nothing until one of its properties is read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Within this class, this assignment is the only place _entity is written. Passing
            ' Nothing is not checked here, so such a clause is created without error.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' This is the single source that every column property below calls into. It is created
        ''' lazily, so reading it twice on the same clause yields the same TearOffWhereParameter
        ''' rather than a fresh one.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The Nothing test makes creation happen at most once per WhereClause when it is
                ' used from one thread. After the first read, _tearOff is never set back to
                ' Nothing in this class.
                If _tearOff Is Nothing Then
                    ' The tear-off receives Me, the clause itself, not the entity. It is therefore
                    ' tied to this WhereClause, and a second WhereClause gets its own separate
                    ' tear-off.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' The same reference is returned on every call. Column parameters fetched through
                ' it therefore all come from one shared TearOffWhereParameter.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Worked trace on a fresh clause: the first read finds _Num_PDFunc_W is Nothing and calls
        ''' TearOff. TearOff finds _tearOff is Nothing, builds it with Me, and returns it. Its
        ''' Num_PDFunc result is stored and returned. A second read skips both steps and returns the
        ''' stored object directly.
        ''' </summary>
        Public ReadOnly Property Num_PDFunc() As WhereParameter
            Get
                ' The cache is keyed on Nothing. If TearOff.Num_PDFunc itself returned Nothing,
                ' this test would pass again on the next read, and the tear-off would be asked
                ' again.
                If _Num_PDFunc_W Is Nothing Then
                    _Num_PDFunc_W = TearOff.Num_PDFunc
                End If
                Return _Num_PDFunc_W
            End Get
        End Property
        ''' <summary>
        ''' Nothing here means the column has not been requested yet. Each getter depends on the
        ''' field's initial value being Nothing to trigger the first fetch.
        ''' </summary>
        Private _Num_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Reading this property makes the tear-off produce only this column's parameter.
        ''' Parameters for the other columns are not created as a side effect, so unused columns add
        ''' no objects.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PDFunc() As WhereParameter
            Get
                If _CodProvDesc_PDFunc_W Is Nothing Then
                    _CodProvDesc_PDFunc_W = TearOff.CodProvDesc_PDFunc
                End If
                Return _CodProvDesc_PDFunc_W
            End Get
        End Property
        Private _CodProvDesc_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Example: on a new clause, reading NumCapRH_PDFunc and then CodEmp_PDFunc creates one
        ''' TearOffWhereParameter and calls its column members twice, once for each property.
        ''' </summary>
        Public ReadOnly Property NumCapRH_PDFunc() As WhereParameter
            Get
                If _NumCapRH_PDFunc_W Is Nothing Then
                    _NumCapRH_PDFunc_W = TearOff.NumCapRH_PDFunc
                End If
                Return _NumCapRH_PDFunc_W
            End Get
        End Property
        Private _NumCapRH_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Because the same object is returned each time, any change a caller makes to this
        ''' parameter is visible through every later read of CodEmp_PDFunc on the same clause.
        ''' </summary>
        Public ReadOnly Property CodEmp_PDFunc() As WhereParameter
            Get
                If _CodEmp_PDFunc_W Is Nothing Then
                    _CodEmp_PDFunc_W = TearOff.CodEmp_PDFunc
                End If
                Return _CodEmp_PDFunc_W
            End Get
        End Property
        Private _CodEmp_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Same lazy pattern. Reading Descricao_PDFunc five times calls TearOff.Descricao_PDFunc
        ''' only on the first read, and the other four reads return the cached field.
        ''' </summary>
        Public ReadOnly Property Descricao_PDFunc() As WhereParameter
            Get
                If _Descricao_PDFunc_W Is Nothing Then
                    _Descricao_PDFunc_W = TearOff.Descricao_PDFunc
                End If
                Return _Descricao_PDFunc_W
            End Get
        End Property
        Private _Descricao_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Each property stores its result in its own private field, never in a shared one. Caching
        ''' Tipo_PDFunc therefore cannot overwrite or replace the parameter cached for any other
        ''' column.
        ''' </summary>
        Public ReadOnly Property Tipo_PDFunc() As WhereParameter
            Get
                If _Tipo_PDFunc_W Is Nothing Then
                    _Tipo_PDFunc_W = TearOff.Tipo_PDFunc
                End If
                Return _Tipo_PDFunc_W
            End Get
        End Property
        Private _Tipo_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property TipoCalculo_PDFunc() As WhereParameter
            Get
                If _TipoCalculo_PDFunc_W Is Nothing Then
                    _TipoCalculo_PDFunc_W = TearOff.TipoCalculo_PDFunc
                End If
                Return _TipoCalculo_PDFunc_W
            End Get
        End Property
        Private _TipoCalculo_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The getter adds no conditions of its own. It only passes along what
        ''' TearOff.QtdeValor_PDFunc returns, so any meaning or default the parameter carries comes
        ''' from the tear-off.
        ''' </summary>
        Public ReadOnly Property QtdeValor_PDFunc() As WhereParameter
            Get
                If _QtdeValor_PDFunc_W Is Nothing Then
                    _QtdeValor_PDFunc_W = TearOff.QtdeValor_PDFunc
                End If
                Return _QtdeValor_PDFunc_W
            End Get
        End Property
        Private _QtdeValor_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Porcentual_PDFunc() As WhereParameter
            Get
                If _Porcentual_PDFunc_W Is Nothing Then
                    _Porcentual_PDFunc_W = TearOff.Porcentual_PDFunc
                End If
                Return _Porcentual_PDFunc_W
            End Get
        End Property
        Private _Porcentual_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The property pulls from TearOff, not from _tearOff directly. This guarantees the
        ''' tear-off exists before its BaseCalculo_PDFunc member is called, even when this is the
        ''' first property read.
        ''' </summary>
        Public ReadOnly Property BaseCalculo_PDFunc() As WhereParameter
            Get
                If _BaseCalculo_PDFunc_W Is Nothing Then
                    _BaseCalculo_PDFunc_W = TearOff.BaseCalculo_PDFunc
                End If
                Return _BaseCalculo_PDFunc_W
            End Get
        End Property
        Private _BaseCalculo_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' When a property is first read, the cost is at most one tear-off construction, and only
        ''' if nothing else has been read yet, plus one member call. Every later read is a single
        ''' field check.
        ''' </summary>
        Public ReadOnly Property HoraExtraDSR_PDFunc() As WhereParameter
            Get
                If _HoraExtraDSR_PDFunc_W Is Nothing Then
                    _HoraExtraDSR_PDFunc_W = TearOff.HoraExtraDSR_PDFunc
                End If
                Return _HoraExtraDSR_PDFunc_W
            End Get
        End Property
        Private _HoraExtraDSR_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property PorcDSR_PDFunc() As WhereParameter
            Get
                If _PorcDSR_PDFunc_W Is Nothing Then
                    _PorcDSR_PDFunc_W = TearOff.PorcDSR_PDFunc
                End If
                Return _PorcDSR_PDFunc_W
            End Get
        End Property
        Private _PorcDSR_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The property is ReadOnly, so callers cannot swap in a different WhereParameter for this
        ''' column. They can only work with the object the tear-off supplied.
        ''' </summary>
        Public ReadOnly Property RAIS_PDFunc() As WhereParameter
            Get
                If _RAIS_PDFunc_W Is Nothing Then
                    _RAIS_PDFunc_W = TearOff.RAIS_PDFunc
                End If
                Return _RAIS_PDFunc_W
            End Get
        End Property
        Private _RAIS_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property CategDirf_PDFunc() As WhereParameter
            Get
                If _CategDirf_PDFunc_W Is Nothing Then
                    _CategDirf_PDFunc_W = TearOff.CategDirf_PDFunc
                End If
                Return _CategDirf_PDFunc_W
            End Get
        End Property
        Private _CategDirf_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Rescisao_PDFunc() As WhereParameter
            Get
                If _Rescisao_PDFunc_W Is Nothing Then
                    _Rescisao_PDFunc_W = TearOff.Rescisao_PDFunc
                End If
                Return _Rescisao_PDFunc_W
            End Get
        End Property
        Private _Rescisao_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' This property follows the same fetch-once rule as the others. Two different WhereClause
        ''' instances each fetch their own Irrf_PDFunc parameter, through their own tear-offs.
        ''' </summary>
        Public ReadOnly Property Irrf_PDFunc() As WhereParameter
            Get
                If _Irrf_PDFunc_W Is Nothing Then
                    _Irrf_PDFunc_W = TearOff.Irrf_PDFunc
                End If
                Return _Irrf_PDFunc_W
            End Get
        End Property
        Private _Irrf_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Inss_PDFunc() As WhereParameter
            Get
                If _Inss_PDFunc_W Is Nothing Then
                    _Inss_PDFunc_W = TearOff.Inss_PDFunc
                End If
                Return _Inss_PDFunc_W
            End Get
        End Property
        Private _Inss_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Fgts_PDFunc() As WhereParameter
            Get
                If _Fgts_PDFunc_W Is Nothing Then
                    _Fgts_PDFunc_W = TearOff.Fgts_PDFunc
                End If
                Return _Fgts_PDFunc_W
            End Get
        End Property
        Private _Fgts_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property DecTerceiro_PDFunc() As WhereParameter
            Get
                If _DecTerceiro_PDFunc_W Is Nothing Then
                    _DecTerceiro_PDFunc_W = TearOff.DecTerceiro_PDFunc
                End If
                Return _DecTerceiro_PDFunc_W
            End Get
        End Property
        Private _DecTerceiro_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Ferias_PDFunc() As WhereParameter
            Get
                If _Ferias_PDFunc_W Is Nothing Then
                    _Ferias_PDFunc_W = TearOff.Ferias_PDFunc
                End If
                Return _Ferias_PDFunc_W
            End Get
        End Property
        Private _Ferias_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' If the entity's column set changes, each column needs three matching pieces here: the
        ''' property, its backing field, and the tear-off member it reads. Missing any one breaks
        ''' the pattern.
        ''' </summary>
        Public ReadOnly Property PensaoAl_PDFunc() As WhereParameter
            Get
                If _PensaoAl_PDFunc_W Is Nothing Then
                    _PensaoAl_PDFunc_W = TearOff.PensaoAl_PDFunc
                End If
                Return _PensaoAl_PDFunc_W
            End Get
        End Property
        Private _PensaoAl_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property ContSindical_PDFunc() As WhereParameter
            Get
                If _ContSindical_PDFunc_W Is Nothing Then
                    _ContSindical_PDFunc_W = TearOff.ContSindical_PDFunc
                End If
                Return _ContSindical_PDFunc_W
            End Get
        End Property
        Private _ContSindical_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property BaseAdtoQuinz_PDFunc() As WhereParameter
            Get
                If _BaseAdtoQuinz_PDFunc_W Is Nothing Then
                    _BaseAdtoQuinz_PDFunc_W = TearOff.BaseAdtoQuinz_PDFunc
                End If
                Return _BaseAdtoQuinz_PDFunc_W
            End Get
        End Property
        Private _BaseAdtoQuinz_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The backing field is declared just after the getter that uses it. Field order does not
        ''' affect behaviour, since every field starts as Nothing before any getter can run.
        ''' </summary>
        Public ReadOnly Property AtInat_PDFunc() As WhereParameter
            Get
                If _AtInat_PDFunc_W Is Nothing Then
                    _AtInat_PDFunc_W = TearOff.AtInat_PDFunc
                End If
                Return _AtInat_PDFunc_W
            End Get
        End Property
        Private _AtInat_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property VerbaIrrf_PDFunc() As WhereParameter
            Get
                If _VerbaIrrf_PDFunc_W Is Nothing Then
                    _VerbaIrrf_PDFunc_W = TearOff.VerbaIrrf_PDFunc
                End If
                Return _VerbaIrrf_PDFunc_W
            End Get
        End Property
        Private _VerbaIrrf_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property VerbaDec_PDFunc() As WhereParameter
            Get
                If _VerbaDec_PDFunc_W Is Nothing Then
                    _VerbaDec_PDFunc_W = TearOff.VerbaDec_PDFunc
                End If
                Return _VerbaDec_PDFunc_W
            End Get
        End Property
        Private _VerbaDec_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property VerbaInss_PDFunc() As WhereParameter
            Get
                If _VerbaInss_PDFunc_W Is Nothing Then
                    _VerbaInss_PDFunc_W = TearOff.VerbaInss_PDFunc
                End If
                Return _VerbaInss_PDFunc_W
            End Get
        End Property
        Private _VerbaInss_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Fixo_PDFunc() As WhereParameter
            Get
                If _Fixo_PDFunc_W Is Nothing Then
                    _Fixo_PDFunc_W = TearOff.Fixo_PDFunc
                End If
                Return _Fixo_PDFunc_W
            End Get
        End Property
        Private _Fixo_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Example: after ValorLimite_PDFunc has been read once, the clause holds the tear-off plus
        ''' this one cached parameter. Reading ValorExterno_PDFunc next reuses the tear-off and adds
        ''' a second cached parameter.
        ''' </summary>
        Public ReadOnly Property ValorLimite_PDFunc() As WhereParameter
            Get
                If _ValorLimite_PDFunc_W Is Nothing Then
                    _ValorLimite_PDFunc_W = TearOff.ValorLimite_PDFunc
                End If
                Return _ValorLimite_PDFunc_W
            End Get
        End Property
        Private _ValorLimite_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property ValorExterno_PDFunc() As WhereParameter
            Get
                If _ValorExterno_PDFunc_W Is Nothing Then
                    _ValorExterno_PDFunc_W = TearOff.ValorExterno_PDFunc
                End If
                Return _ValorExterno_PDFunc_W
            End Get
        End Property
        Private _ValorExterno_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Instituto_PDFunc() As WhereParameter
            Get
                If _Instituto_PDFunc_W Is Nothing Then
                    _Instituto_PDFunc_W = TearOff.Instituto_PDFunc
                End If
                Return _Instituto_PDFunc_W
            End Get
        End Property
        Private _Instituto_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_PDFunc() As WhereParameter
            Get
                If _UsrCad_PDFunc_W Is Nothing Then
                    _UsrCad_PDFunc_W = TearOff.UsrCad_PDFunc
                End If
                Return _UsrCad_PDFunc_W
            End Get
        End Property
        Private _UsrCad_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' No value or comparison is set on the parameter here. Anything used to filter
        ''' DataCad_PDFunc must be applied by the caller to the returned object.
        ''' </summary>
        Public ReadOnly Property DataCad_PDFunc() As WhereParameter
            Get
                If _DataCad_PDFunc_W Is Nothing Then
                    _DataCad_PDFunc_W = TearOff.DataCad_PDFunc
                End If
                Return _DataCad_PDFunc_W
            End Get
        End Property
        Private _DataCad_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property CodEntidade_PDFunc() As WhereParameter
            Get
                If _CodEntidade_PDFunc_W Is Nothing Then
                    _CodEntidade_PDFunc_W = TearOff.CodEntidade_PDFunc
                End If
                Return _CodEntidade_PDFunc_W
            End Get
        End Property
        Private _CodEntidade_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Cap_PDFunc() As WhereParameter
            Get
                If _Cap_PDFunc_W Is Nothing Then
                    _Cap_PDFunc_W = TearOff.Cap_PDFunc
                End If
                Return _Cap_PDFunc_W
            End Get
        End Property
        Private _Cap_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property UsrAlt_PDFunc() As WhereParameter
            Get
                If _UsrAlt_PDFunc_W Is Nothing Then
                    _UsrAlt_PDFunc_W = TearOff.UsrAlt_PDFunc
                End If
                Return _UsrAlt_PDFunc_W
            End Get
        End Property
        Private _UsrAlt_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The check and assignment are plain field operations with no locking. Their once-only
        ''' effect described above is shown only for a single thread using the clause.
        ''' </summary>
        Public ReadOnly Property DataAlt_PDFunc() As WhereParameter
            Get
                If _DataAlt_PDFunc_W Is Nothing Then
                    _DataAlt_PDFunc_W = TearOff.DataAlt_PDFunc
                End If
                Return _DataAlt_PDFunc_W
            End Get
        End Property
        Private _DataAlt_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Retencao_PDFunc() As WhereParameter
            Get
                If _Retencao_PDFunc_W Is Nothing Then
                    _Retencao_PDFunc_W = TearOff.Retencao_PDFunc
                End If
                Return _Retencao_PDFunc_W
            End Get
        End Property
        Private _Retencao_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property CodTv_PDFunc() As WhereParameter
            Get
                If _CodTv_PDFunc_W Is Nothing Then
                    _CodTv_PDFunc_W = TearOff.CodTv_PDFunc
                End If
                Return _CodTv_PDFunc_W
            End Get
        End Property
        Private _CodTv_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property CodPesFav_PDFunc() As WhereParameter
            Get
                If _CodPesFav_PDFunc_W Is Nothing Then
                    _CodPesFav_PDFunc_W = TearOff.CodPesFav_PDFunc
                End If
                Return _CodPesFav_PDFunc_W
            End Get
        End Property
        Private _CodPesFav_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property ChequeNominal_PDFunc() As WhereParameter
            Get
                If _ChequeNominal_PDFunc_W Is Nothing Then
                    _ChequeNominal_PDFunc_W = TearOff.ChequeNominal_PDFunc
                End If
                Return _ChequeNominal_PDFunc_W
            End Get
        End Property
        Private _ChequeNominal_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Same lazy pattern as the properties above. DiasTrab_PDFunc is cached separately from the
        ''' DiasTrabDesc properties further down, even though their names start alike.
        ''' </summary>
        Public ReadOnly Property DiasTrab_PDFunc() As WhereParameter
            Get
                If _DiasTrab_PDFunc_W Is Nothing Then
                    _DiasTrab_PDFunc_W = TearOff.DiasTrab_PDFunc
                End If
                Return _DiasTrab_PDFunc_W
            End Get
        End Property
        Private _DiasTrab_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property CodEventoRes_PDFunc() As WhereParameter
            Get
                If _CodEventoRes_PDFunc_W Is Nothing Then
                    _CodEventoRes_PDFunc_W = TearOff.CodEventoRes_PDFunc
                End If
                Return _CodEventoRes_PDFunc_W
            End Get
        End Property
        Private _CodEventoRes_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property CodEventoPonto_PDFunc() As WhereParameter
            Get
                If _CodEventoPonto_PDFunc_W Is Nothing Then
                    _CodEventoPonto_PDFunc_W = TearOff.CodEventoPonto_PDFunc
                End If
                Return _CodEventoPonto_PDFunc_W
            End Get
        End Property
        Private _CodEventoPonto_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Anexos_PDFunc() As WhereParameter
            Get
                If _Anexos_PDFunc_W Is Nothing Then
                    _Anexos_PDFunc_W = TearOff.Anexos_PDFunc
                End If
                Return _Anexos_PDFunc_W
            End Get
        End Property
        Private _Anexos_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The Salario_PDFunc parameter is fetched on first use and kept for the life of this
        ''' WhereClause. Nothing in this class clears the field once it has been set.
        ''' </summary>
        Public ReadOnly Property Salario_PDFunc() As WhereParameter
            Get
                If _Salario_PDFunc_W Is Nothing Then
                    _Salario_PDFunc_W = TearOff.Salario_PDFunc
                End If
                Return _Salario_PDFunc_W
            End Get
        End Property
        Private _Salario_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Natureza_PDFunc() As WhereParameter
            Get
                If _Natureza_PDFunc_W Is Nothing Then
                    _Natureza_PDFunc_W = TearOff.Natureza_PDFunc
                End If
                Return _Natureza_PDFunc_W
            End Get
        End Property
        Private _Natureza_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property NumProcINSS_PDFunc() As WhereParameter
            Get
                If _NumProcINSS_PDFunc_W Is Nothing Then
                    _NumProcINSS_PDFunc_W = TearOff.NumProcINSS_PDFunc
                End If
                Return _NumProcINSS_PDFunc_W
            End Get
        End Property
        Private _NumProcINSS_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property NumProcIRRF_PDFunc() As WhereParameter
            Get
                If _NumProcIRRF_PDFunc_W Is Nothing Then
                    _NumProcIRRF_PDFunc_W = TearOff.NumProcIRRF_PDFunc
                End If
                Return _NumProcIRRF_PDFunc_W
            End Get
        End Property
        Private _NumProcIRRF_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The NumProc properties for INSS, IRRF and FGTS are independent. Reading one neither
        ''' creates nor caches the parameters for the other two.
        ''' </summary>
        Public ReadOnly Property NumProcFGTS_PDFunc() As WhereParameter
            Get
                If _NumProcFGTS_PDFunc_W Is Nothing Then
                    _NumProcFGTS_PDFunc_W = TearOff.NumProcFGTS_PDFunc
                End If
                Return _NumProcFGTS_PDFunc_W
            End Get
        End Property
        Private _NumProcFGTS_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property VerbaIrrfPlr_PDFunc() As WhereParameter
            Get
                If _VerbaIrrfPlr_PDFunc_W Is Nothing Then
                    _VerbaIrrfPlr_PDFunc_W = TearOff.VerbaIrrfPlr_PDFunc
                End If
                Return _VerbaIrrfPlr_PDFunc_W
            End Get
        End Property
        Private _VerbaIrrfPlr_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property DiasHoras_PDFunc() As WhereParameter
            Get
                If _DiasHoras_PDFunc_W Is Nothing Then
                    _DiasHoras_PDFunc_W = TearOff.DiasHoras_PDFunc
                End If
                Return _DiasHoras_PDFunc_W
            End Get
        End Property
        Private _DiasHoras_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property CodIncINSS_PDFunc() As WhereParameter
            Get
                If _CodIncINSS_PDFunc_W Is Nothing Then
                    _CodIncINSS_PDFunc_W = TearOff.CodIncINSS_PDFunc
                End If
                Return _CodIncINSS_PDFunc_W
            End Get
        End Property
        Private _CodIncINSS_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Same once-only caching. The CodInc properties each go through TearOff separately, so a
        ''' clause used only for CodIncIRRF_PDFunc never asks for the INSS or FGTS ones.
        ''' </summary>
        Public ReadOnly Property CodIncIRRF_PDFunc() As WhereParameter
            Get
                If _CodIncIRRF_PDFunc_W Is Nothing Then
                    _CodIncIRRF_PDFunc_W = TearOff.CodIncIRRF_PDFunc
                End If
                Return _CodIncIRRF_PDFunc_W
            End Get
        End Property
        Private _CodIncIRRF_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property CodIncFGTS_PDFunc() As WhereParameter
            Get
                If _CodIncFGTS_PDFunc_W Is Nothing Then
                    _CodIncFGTS_PDFunc_W = TearOff.CodIncFGTS_PDFunc
                End If
                Return _CodIncFGTS_PDFunc_W
            End Get
        End Property
        Private _CodIncFGTS_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property ExtensaoDecisao_PDFunc() As WhereParameter
            Get
                If _ExtensaoDecisao_PDFunc_W Is Nothing Then
                    _ExtensaoDecisao_PDFunc_W = TearOff.ExtensaoDecisao_PDFunc
                End If
                Return _ExtensaoDecisao_PDFunc_W
            End Get
        End Property
        Private _ExtensaoDecisao_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property InicioValidade_PDFunc() As WhereParameter
            Get
                If _InicioValidade_PDFunc_W Is Nothing Then
                    _InicioValidade_PDFunc_W = TearOff.InicioValidade_PDFunc
                End If
                Return _InicioValidade_PDFunc_W
            End Get
        End Property
        Private _InicioValidade_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Reading InicioValidade_PDFunc and TerminoValidade_PDFunc yields two separate cached
        ''' parameters. Any range over the two columns is formed by the caller setting both.
        ''' </summary>
        Public ReadOnly Property TerminoValidade_PDFunc() As WhereParameter
            Get
                If _TerminoValidade_PDFunc_W Is Nothing Then
                    _TerminoValidade_PDFunc_W = TearOff.TerminoValidade_PDFunc
                End If
                Return _TerminoValidade_PDFunc_W
            End Get
        End Property
        Private _TerminoValidade_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property DiasTrabDescFolha_PDFunc() As WhereParameter
            Get
                If _DiasTrabDescFolha_PDFunc_W Is Nothing Then
                    _DiasTrabDescFolha_PDFunc_W = TearOff.DiasTrabDescFolha_PDFunc
                End If
                Return _DiasTrabDescFolha_PDFunc_W
            End Get
        End Property
        Private _DiasTrabDescFolha_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As WhereParameter
            Get
                If _DiasTrabDescAdiant_PDFunc_W Is Nothing Then
                    _DiasTrabDescAdiant_PDFunc_W = TearOff.DiasTrabDescAdiant_PDFunc
                End If
                Return _DiasTrabDescAdiant_PDFunc_W
            End Get
        End Property
        Private _DiasTrabDescAdiant_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As WhereParameter
            Get
                If _DiasTrabDescRescisao_PDFunc_W Is Nothing Then
                    _DiasTrabDescRescisao_PDFunc_W = TearOff.DiasTrabDescRescisao_PDFunc
                End If
                Return _DiasTrabDescRescisao_PDFunc_W
            End Get
        End Property
        Private _DiasTrabDescRescisao_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Same lazy fetch. CapEstorno_PDFunc gets its own cache field, distinct from Cap_PDFunc's,
        ''' so each keeps its own parameter object.
        ''' </summary>
        Public ReadOnly Property CapEstorno_PDFunc() As WhereParameter
            Get
                If _CapEstorno_PDFunc_W Is Nothing Then
                    _CapEstorno_PDFunc_W = TearOff.CapEstorno_PDFunc
                End If
                Return _CapEstorno_PDFunc_W
            End Get
        End Property
        Private _CapEstorno_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property Observacao_PDFunc() As WhereParameter
            Get
                If _Observacao_PDFunc_W Is Nothing Then
                    _Observacao_PDFunc_W = TearOff.Observacao_PDFunc
                End If
                Return _Observacao_PDFunc_W
            End Get
        End Property
        Private _Observacao_PDFunc_W As WhereParameter = Nothing
        Public ReadOnly Property DataInicio_PDFunc() As WhereParameter
            Get
                If _DataInicio_PDFunc_W Is Nothing Then
                    _DataInicio_PDFunc_W = TearOff.DataInicio_PDFunc
                End If
                Return _DataInicio_PDFunc_W
            End Get
        End Property
        Private _DataInicio_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' This is the last property of the fetch-once group. It behaves like the rest: the first
        ''' read goes through TearOff, and every later read returns _DataTermino_PDFunc_W unchanged.
        ''' </summary>
        Public ReadOnly Property DataTermino_PDFunc() As WhereParameter
            Get
                If _DataTermino_PDFunc_W Is Nothing Then
                    _DataTermino_PDFunc_W = TearOff.DataTermino_PDFunc
                End If
                Return _DataTermino_PDFunc_W
            End Get
        End Property
        Private _DataTermino_PDFunc_W As WhereParameter = Nothing
        Private _Acao_PDFunc_W As WhereParameter = Nothing
        Private _CodEvento_PDFunc_W As WhereParameter = Nothing
        Private _Alocacao_PDFunc_W As WhereParameter = Nothing
        Private _AlocacaoDiasTrabDesc_PDFunc_W As WhereParameter = Nothing
        Private _TipoHistorico_PDFunc_W As WhereParameter = Nothing
        Private _IncImp_PDFunc_W As WhereParameter = Nothing
        ''' <summary>
        ''' This field holds the entity given to the constructor. Within this class it is only
        ''' assigned, in New, and is not read by any of the properties.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' This field stays Nothing until TearOff is first read, and then holds the one tear-off
        ''' shared by every column property of this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

End Class
