' Gives the nested WhereClause of the _Obras entity, which inherits
' Talledex.UAU.DAL.SqlClientEntity, one read-only WhereParameter accessor for each _obr column
' name. Every accessor follows the same lazy pattern. It tests its own backing field, fills that
' field from the same-named member of TearOff only while the field is Nothing, and then returns
' the field. So on a given WhereClause instance, each property hands back one stable
' WhereParameter object from its first non-Nothing read onward, and TearOff is not asked again for
' that property. The accessors share nothing but TearOff and never refer to one another, so they
' can be read in any order or not at all.
Partial Public MustInherit Class _Obras
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class WhereClause

#Region "Fax_obr"
        ''' <summary>
        ''' Trace of two reads: the first read of Fax_obr finds _Fax_obr_W empty, calls
        ''' TearOff.Fax_obr once and stores the result. The second read skips that call and returns
        ''' the very same reference, so any state set on the object through the first reference is
        ''' visible through the second.
        ''' </summary>
        Public ReadOnly Property Fax_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Is Nothing compares the reference, not a value, so this branch runs only while
                ' nothing has been cached. If TearOff.Fax_obr itself yields Nothing, the field
                ' stays empty and the next read calls TearOff again.
                If _Fax_obr_W Is Nothing Then
                    ' The property, its backing field (the same name with a leading underscore and
                    ' a _W suffix) and the TearOff member all carry the column name. Renaming one
                    ' without the others leaves the getter referring to a member that no longer
                    ' exists, and it stops compiling.
                    _Fax_obr_W = TearOff.Fax_obr
                End If
                ' Returning the field, rather than making a fresh TearOff call, is what gives
                ' every later read the same object.
                Return _Fax_obr_W
            End Get
        End Property
#End Region

#Region "CodGrupo_obr"
        ''' <summary>
        ''' CodGrupo_obr keeps its own field, so reading Fax_obr first leaves _CodGrupo_obr_W
        ''' untouched; each property is cached only when it is itself read.
        ''' </summary>
        Public ReadOnly Property CodGrupo_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodGrupo_obr_W Is Nothing Then
                    _CodGrupo_obr_W = TearOff.CodGrupo_obr
                End If
                Return _CodGrupo_obr_W
            End Get
        End Property
#End Region

#Region "TipoObra_obr"
        ''' <summary>
        ''' The property takes no arguments and has no Set accessor, so a caller cannot swap in a
        ''' different WhereParameter. The assignment inside this getter on the first read is its
        ''' only write to _TipoObra_obr_W.
        ''' </summary>
        Public ReadOnly Property TipoObra_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoObra_obr_W Is Nothing Then
                    _TipoObra_obr_W = TearOff.TipoObra_obr
                End If
                Return _TipoObra_obr_W
            End Get
        End Property
#End Region

#Region "FiscRec_obr"
        ''' <summary>
        ''' If TearOff.FiscRec_obr throws on the first read, the assignment never happens and
        ''' _FiscRec_obr_W stays Nothing. The next read therefore tries TearOff again instead of
        ''' returning a half-set field.
        ''' </summary>
        Public ReadOnly Property FiscRec_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _FiscRec_obr_W Is Nothing Then
                    _FiscRec_obr_W = TearOff.FiscRec_obr
                End If
                Return _FiscRec_obr_W
            End Get
        End Property
#End Region

#Region "EnderEntr_obr"
        ''' <summary>
        ''' The Entr-suffixed properties (EnderEntr, SetorEntr, CidEntr, UfEntr and CepEntr here,
        ''' and FoneEntr, FaxEntr and NumCidEntr further down) each hold a separate field. A
        ''' parameter obtained from one of them is a different object from its siblings and from the
        ''' unsuffixed counterparts, such as NumCid_obr.
        ''' </summary>
        Public ReadOnly Property EnderEntr_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _EnderEntr_obr_W Is Nothing Then
                    _EnderEntr_obr_W = TearOff.EnderEntr_obr
                End If
                Return _EnderEntr_obr_W
            End Get
        End Property
#End Region

#Region "SetorEntr_obr"
        ''' <summary>
        ''' Because the property is declared with empty parentheses, it can be read as SetorEntr_obr
        ''' or SetorEntr_obr(); both forms run this same getter.
        ''' </summary>
        Public ReadOnly Property SetorEntr_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _SetorEntr_obr_W Is Nothing Then
                    _SetorEntr_obr_W = TearOff.SetorEntr_obr
                End If
                Return _SetorEntr_obr_W
            End Get
        End Property
#End Region

#Region "CidEntr_obr"
        ''' <summary>
        ''' Worked order: reading CidEntr_obr, then UfEntr_obr, then CidEntr_obr again makes two
        ''' TearOff calls in total, one per property, provided both calls return a non-Nothing
        ''' parameter. The third read is answered straight from _CidEntr_obr_W.
        ''' </summary>
        Public ReadOnly Property CidEntr_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CidEntr_obr_W Is Nothing Then
                    _CidEntr_obr_W = TearOff.CidEntr_obr
                End If
                Return _CidEntr_obr_W
            End Get
        End Property
#End Region

#Region "UfEntr_obr"
        Public ReadOnly Property UfEntr_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UfEntr_obr_W Is Nothing Then
                    _UfEntr_obr_W = TearOff.UfEntr_obr
                End If
                Return _UfEntr_obr_W
            End Get
        End Property
#End Region

#Region "CepEntr_obr"
        ''' <summary>
        ''' Each #Region carries the name of the property it wraps, so the editor outline lists one
        ''' collapsible entry per column. Regions change nothing in the compiled behaviour.
        ''' </summary>
        Public ReadOnly Property CepEntr_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CepEntr_obr_W Is Nothing Then
                    _CepEntr_obr_W = TearOff.CepEntr_obr
                End If
                Return _CepEntr_obr_W
            End Get
        End Property
#End Region

#Region "TipoOC_obr"
        ''' <summary>
        ''' The getter does not depend on any other property having been read first, so TipoOC_obr
        ''' can be the first, last or only parameter touched on a WhereClause.
        ''' </summary>
        Public ReadOnly Property TipoOC_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoOC_obr_W Is Nothing Then
                    _TipoOC_obr_W = TearOff.TipoOC_obr
                End If
                Return _TipoOC_obr_W
            End Get
        End Property
#End Region

#Region "EmpPaga_obr"
        ''' <summary>
        ''' EmpPaga_obr and the EmpFatura_obr below are unrelated caches. Obtaining one neither
        ''' creates nor resets the other, so each must be read on its own before it can be used.
        ''' </summary>
        Public ReadOnly Property EmpPaga_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _EmpPaga_obr_W Is Nothing Then
                    _EmpPaga_obr_W = TearOff.EmpPaga_obr
                End If
                Return _EmpPaga_obr_W
            End Get
        End Property
#End Region

#Region "EmpFatura_obr"
        Public ReadOnly Property EmpFatura_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _EmpFatura_obr_W Is Nothing Then
                    _EmpFatura_obr_W = TearOff.EmpFatura_obr
                End If
                Return _EmpFatura_obr_W
            End Get
        End Property
#End Region

#Region "CodObrNet_obr"
        ''' <summary>
        ''' CodObrNet_obr and the three Net-suffixed properties after it share only a naming
        ''' pattern. The code gives them no shared behaviour: each has its own field and its own
        ''' TearOff member.
        ''' </summary>
        Public ReadOnly Property CodObrNet_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodObrNet_obr_W Is Nothing Then
                    _CodObrNet_obr_W = TearOff.CodObrNet_obr
                End If
                Return _CodObrNet_obr_W
            End Get
        End Property
#End Region

#Region "CodCentroCustoNet_obr"
        Public ReadOnly Property CodCentroCustoNet_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodCentroCustoNet_obr_W Is Nothing Then
                    _CodCentroCustoNet_obr_W = TearOff.CodCentroCustoNet_obr
                End If
                Return _CodCentroCustoNet_obr_W
            End Get
        End Property
#End Region

#Region "CodEnderEntregaNet_obr"
        Public ReadOnly Property CodEnderEntregaNet_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodEnderEntregaNet_obr_W Is Nothing Then
                    _CodEnderEntregaNet_obr_W = TearOff.CodEnderEntregaNet_obr
                End If
                Return _CodEnderEntregaNet_obr_W
            End Get
        End Property
#End Region

#Region "CodRegiaoNet_obr"
        Public ReadOnly Property CodRegiaoNet_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodRegiaoNet_obr_W Is Nothing Then
                    _CodRegiaoNet_obr_W = TearOff.CodRegiaoNet_obr
                End If
                Return _CodRegiaoNet_obr_W
            End Get
        End Property
#End Region

#Region "DataCad_obr"
        ''' <summary>
        ''' The getter does no conversion or type-specific setup for the column. Whatever
        ''' DataCad_obr, UsrCad_obr, DataAlt_obr or UsrAlt_obr holds, each getter only caches and
        ''' returns the object TearOff supplies.
        ''' </summary>
        Public ReadOnly Property DataCad_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCad_obr_W Is Nothing Then
                    _DataCad_obr_W = TearOff.DataCad_obr
                End If
                Return _DataCad_obr_W
            End Get
        End Property
#End Region

#Region "UsrCad_obr"
        Public ReadOnly Property UsrCad_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrCad_obr_W Is Nothing Then
                    _UsrCad_obr_W = TearOff.UsrCad_obr
                End If
                Return _UsrCad_obr_W
            End Get
        End Property
#End Region

#Region "DataAlt_obr"
        Public ReadOnly Property DataAlt_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataAlt_obr_W Is Nothing Then
                    _DataAlt_obr_W = TearOff.DataAlt_obr
                End If
                Return _DataAlt_obr_W
            End Get
        End Property
#End Region

#Region "UsrAlt_obr"
        Public ReadOnly Property UsrAlt_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrAlt_obr_W Is Nothing Then
                    _UsrAlt_obr_W = TearOff.UsrAlt_obr
                End If
                Return _UsrAlt_obr_W
            End Get
        End Property
#End Region

#Region "Anexos_obr"
        ''' <summary>
        ''' The If has no Else, so both paths reach the single Return. In the cached case and the
        ''' freshly filled case alike, the caller gets whatever _Anexos_obr_W now holds.
        ''' </summary>
        Public ReadOnly Property Anexos_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Anexos_obr_W Is Nothing Then
                    _Anexos_obr_W = TearOff.Anexos_obr
                End If
                Return _Anexos_obr_W
            End Get
        End Property
#End Region

#Region "CarenciaAtraso_obr"
        ''' <summary>
        ''' CarenciaAtraso_obr, Multa_obr, Juros_obr, JurosContrato_obr and CorrecaoAtr_obr set no
        ''' bound, default or value on the parameter they return. Any such setting has to be made on
        ''' the returned object by the caller.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CarenciaAtraso_obr_W Is Nothing Then
                    _CarenciaAtraso_obr_W = TearOff.CarenciaAtraso_obr
                End If
                Return _CarenciaAtraso_obr_W
            End Get
        End Property
#End Region

#Region "Multa_obr"
        Public ReadOnly Property Multa_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Multa_obr_W Is Nothing Then
                    _Multa_obr_W = TearOff.Multa_obr
                End If
                Return _Multa_obr_W
            End Get
        End Property
#End Region

#Region "Juros_obr"
        Public ReadOnly Property Juros_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Juros_obr_W Is Nothing Then
                    _Juros_obr_W = TearOff.Juros_obr
                End If
                Return _Juros_obr_W
            End Get
        End Property
#End Region

#Region "JurosContrato_obr"
        Public ReadOnly Property JurosContrato_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _JurosContrato_obr_W Is Nothing Then
                    _JurosContrato_obr_W = TearOff.JurosContrato_obr
                End If
                Return _JurosContrato_obr_W
            End Get
        End Property
#End Region

#Region "CorrecaoAtr_obr"
        Public ReadOnly Property CorrecaoAtr_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CorrecaoAtr_obr_W Is Nothing Then
                    _CorrecaoAtr_obr_W = TearOff.CorrecaoAtr_obr
                End If
                Return _CorrecaoAtr_obr_W
            End Get
        End Property
#End Region

#Region "TipoUtilFis_Obr"
        ''' <summary>
        ''' The _Obr ending differs from _obr only in case, and Visual Basic identifiers ignore
        ''' case. A new property whose name matched an existing one except for case, for example
        ''' TipoUtilFis_obr, would clash with this one rather than add a second column.
        ''' </summary>
        Public ReadOnly Property TipoUtilFis_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoUtilFis_Obr_W Is Nothing Then
                    _TipoUtilFis_Obr_W = TearOff.TipoUtilFis_Obr
                End If
                Return _TipoUtilFis_Obr_W
            End Get
        End Property
#End Region

#Region "TipoUtilFin_Obr"
        Public ReadOnly Property TipoUtilFin_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoUtilFin_Obr_W Is Nothing Then
                    _TipoUtilFin_Obr_W = TearOff.TipoUtilFin_Obr
                End If
                Return _TipoUtilFin_Obr_W
            End Get
        End Property
#End Region

#Region "FoneEntr_obr"
        ''' <summary>
        ''' FoneEntr_obr and the later DDDFoneEntr_Obr each have their own field. Reading one leaves
        ''' the other's field Nothing until that property is read too.
        ''' </summary>
        Public ReadOnly Property FoneEntr_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _FoneEntr_obr_W Is Nothing Then
                    _FoneEntr_obr_W = TearOff.FoneEntr_obr
                End If
                Return _FoneEntr_obr_W
            End Get
        End Property
#End Region

#Region "FaxEntr_obr"
        Public ReadOnly Property FaxEntr_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _FaxEntr_obr_W Is Nothing Then
                    _FaxEntr_obr_W = TearOff.FaxEntr_obr
                End If
                Return _FaxEntr_obr_W
            End Get
        End Property
#End Region

#Region "MesReplanejar_obr"
        ''' <summary>
        ''' After the first read, each further read costs only one Is Nothing test and a return.
        ''' Callers can therefore read MesReplanejar_obr repeatedly, even inside a loop, and still
        ''' get the one cached object each time.
        ''' </summary>
        Public ReadOnly Property MesReplanejar_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _MesReplanejar_obr_W Is Nothing Then
                    _MesReplanejar_obr_W = TearOff.MesReplanejar_obr
                End If
                Return _MesReplanejar_obr_W
            End Get
        End Property
#End Region

#Region "ContaPlc_obr"
        Public ReadOnly Property ContaPlc_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ContaPlc_obr_W Is Nothing Then
                    _ContaPlc_obr_W = TearOff.ContaPlc_obr
                End If
                Return _ContaPlc_obr_W
            End Get
        End Property
#End Region

#Region "ContaBanco_obr"
        ''' <summary>
        ''' ContaBanco_obr, NumeroBanco_obr and Carteira_obr are the unsuffixed members of the name
        ''' families that reappear below with Pg, Adm and BI or Bi endings. Each name maps to its
        ''' own field and TearOff member, and none falls back to another when empty.
        ''' </summary>
        Public ReadOnly Property ContaBanco_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ContaBanco_obr_W Is Nothing Then
                    _ContaBanco_obr_W = TearOff.ContaBanco_obr
                End If
                Return _ContaBanco_obr_W
            End Get
        End Property
#End Region

#Region "NumeroBanco_obr"
        Public ReadOnly Property NumeroBanco_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumeroBanco_obr_W Is Nothing Then
                    _NumeroBanco_obr_W = TearOff.NumeroBanco_obr
                End If
                Return _NumeroBanco_obr_W
            End Get
        End Property
#End Region

#Region "Carteira_obr"
        Public ReadOnly Property Carteira_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Carteira_obr_W Is Nothing Then
                    _Carteira_obr_W = TearOff.Carteira_obr
                End If
                Return _Carteira_obr_W
            End Get
        End Property
#End Region

#Region "LotacaoFolha_obr"
        Public ReadOnly Property LotacaoFolha_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _LotacaoFolha_obr_W Is Nothing Then
                    _LotacaoFolha_obr_W = TearOff.LotacaoFolha_obr
                End If
                Return _LotacaoFolha_obr_W
            End Get
        End Property
#End Region

#Region "CEI_obr"
        ''' <summary>
        ''' CEI_obr follows the same contract as the rest of the file: a field filled on the first
        ''' read that returns non-Nothing, then reused. The getter does nothing else, such as
        ''' validating or formatting the column.
        ''' </summary>
        Public ReadOnly Property CEI_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CEI_obr_W Is Nothing Then
                    _CEI_obr_W = TearOff.CEI_obr
                End If
                Return _CEI_obr_W
            End Get
        End Property
#End Region

#Region "NumCid_obr"
        Public ReadOnly Property NumCid_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCid_obr_W Is Nothing Then
                    _NumCid_obr_W = TearOff.NumCid_obr
                End If
                Return _NumCid_obr_W
            End Get
        End Property
#End Region

#Region "NumCidEntr_obr"
        Public ReadOnly Property NumCidEntr_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCidEntr_obr_W Is Nothing Then
                    _NumCidEntr_obr_W = TearOff.NumCidEntr_obr
                End If
                Return _NumCidEntr_obr_W
            End Get
        End Property
#End Region

#Region "PorcTolEntrega_obr"
        Public ReadOnly Property PorcTolEntrega_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcTolEntrega_obr_W Is Nothing Then
                    _PorcTolEntrega_obr_W = TearOff.PorcTolEntrega_obr
                End If
                Return _PorcTolEntrega_obr_W
            End Get
        End Property
#End Region

#Region "ContaBancoPg_obr"
        Public ReadOnly Property ContaBancoPg_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ContaBancoPg_obr_W Is Nothing Then
                    _ContaBancoPg_obr_W = TearOff.ContaBancoPg_obr
                End If
                Return _ContaBancoPg_obr_W
            End Get
        End Property
#End Region

#Region "NumeroBancoPg_obr"
        Public ReadOnly Property NumeroBancoPg_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumeroBancoPg_obr_W Is Nothing Then
                    _NumeroBancoPg_obr_W = TearOff.NumeroBancoPg_obr
                End If
                Return _NumeroBancoPg_obr_W
            End Get
        End Property
#End Region

#Region "Empresa_obr"
        ''' <summary>
        ''' A WhereClause whose caller never reads Empresa_obr never calls TearOff.Empresa_obr. An
        ''' unread column leaves only an empty field behind.
        ''' </summary>
        Public ReadOnly Property Empresa_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Empresa_obr_W Is Nothing Then
                    _Empresa_obr_W = TearOff.Empresa_obr
                End If
                Return _Empresa_obr_W
            End Get
        End Property
#End Region

#Region "NumeroBancoAdm_obr"
        ''' <summary>
        ''' NumeroBancoAdm_obr is declared before ContaBancoAdm_obr, the reverse of the unsuffixed
        ''' pair above. Declaration order has no effect at run time, because each parameter is built
        ''' in whatever order callers read the properties.
        ''' </summary>
        Public ReadOnly Property NumeroBancoAdm_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumeroBancoAdm_obr_W Is Nothing Then
                    _NumeroBancoAdm_obr_W = TearOff.NumeroBancoAdm_obr
                End If
                Return _NumeroBancoAdm_obr_W
            End Get
        End Property
#End Region

#Region "ContaBancoAdm_obr"
        Public ReadOnly Property ContaBancoAdm_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ContaBancoAdm_obr_W Is Nothing Then
                    _ContaBancoAdm_obr_W = TearOff.ContaBancoAdm_obr
                End If
                Return _ContaBancoAdm_obr_W
            End Get
        End Property
#End Region

#Region "CarteiraAdm_obr"
        Public ReadOnly Property CarteiraAdm_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CarteiraAdm_obr_W Is Nothing Then
                    _CarteiraAdm_obr_W = TearOff.CarteiraAdm_obr
                End If
                Return _CarteiraAdm_obr_W
            End Get
        End Property
#End Region

#Region "ValidaFeriado_Obr"
        Public ReadOnly Property ValidaFeriado_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValidaFeriado_Obr_W Is Nothing Then
                    _ValidaFeriado_Obr_W = TearOff.ValidaFeriado_Obr
                End If
                Return _ValidaFeriado_Obr_W
            End Get
        End Property
#End Region

#Region "NumSet_obr"
        Public ReadOnly Property NumSet_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumSet_obr_W Is Nothing Then
                    _NumSet_obr_W = TearOff.NumSet_obr
                End If
                Return _NumSet_obr_W
            End Get
        End Property
#End Region

#Region "NumContEmpree_obr"
        Public ReadOnly Property NumContEmpree_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumContEmpree_obr_W Is Nothing Then
                    _NumContEmpree_obr_W = TearOff.NumContEmpree_obr
                End If
                Return _NumContEmpree_obr_W
            End Get
        End Property
#End Region

#Region "NumEmpree_obr"
        Public ReadOnly Property NumEmpree_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumEmpree_obr_W Is Nothing Then
                    _NumEmpree_obr_W = TearOff.NumEmpree_obr
                End If
                Return _NumEmpree_obr_W
            End Get
        End Property
#End Region

#Region "ReajusteAnual_obr"
        ''' <summary>
        ''' ReajusteAnual_obr can be read at any point in the life of the WhereClause. Its getter
        ''' keeps no state apart from _ReajusteAnual_obr_W, so a read in between other reads changes
        ''' nothing about them.
        ''' </summary>
        Public ReadOnly Property ReajusteAnual_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ReajusteAnual_obr_W Is Nothing Then
                    _ReajusteAnual_obr_W = TearOff.ReajusteAnual_obr
                End If
                Return _ReajusteAnual_obr_W
            End Get
        End Property
#End Region

#Region "DataLancamento_obr"
        Public ReadOnly Property DataLancamento_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataLancamento_obr_W Is Nothing Then
                    _DataLancamento_obr_W = TearOff.DataLancamento_obr
                End If
                Return _DataLancamento_obr_W
            End Get
        End Property
#End Region

#Region "NumCreci_obr"
        Public ReadOnly Property NumCreci_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCreci_obr_W Is Nothing Then
                    _NumCreci_obr_W = TearOff.NumCreci_obr
                End If
                Return _NumCreci_obr_W
            End Get
        End Property
#End Region

#Region "TipoCreci_obr"
        Public ReadOnly Property TipoCreci_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoCreci_obr_W Is Nothing Then
                    _TipoCreci_obr_W = TearOff.TipoCreci_obr
                End If
                Return _TipoCreci_obr_W
            End Get
        End Property
#End Region

#Region "FimAnuncio_obr"
        Public ReadOnly Property FimAnuncio_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _FimAnuncio_obr_W Is Nothing Then
                    _FimAnuncio_obr_W = TearOff.FimAnuncio_obr
                End If
                Return _FimAnuncio_obr_W
            End Get
        End Property
#End Region

#Region "DiaUtil_Obr"
        Public ReadOnly Property DiaUtil_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DiaUtil_Obr_W Is Nothing Then
                    _DiaUtil_Obr_W = TearOff.DiaUtil_Obr
                End If
                Return _DiaUtil_Obr_W
            End Get
        End Property
#End Region

#Region "EmpresaIntermediadora_Obr"
        Public ReadOnly Property EmpresaIntermediadora_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _EmpresaIntermediadora_Obr_W Is Nothing Then
                    _EmpresaIntermediadora_Obr_W = TearOff.EmpresaIntermediadora_Obr
                End If
                Return _EmpresaIntermediadora_Obr_W
            End Get
        End Property
#End Region

#Region "EmpSet_obr"
        Public ReadOnly Property EmpSet_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _EmpSet_obr_W Is Nothing Then
                    _EmpSet_obr_W = TearOff.EmpSet_obr
                End If
                Return _EmpSet_obr_W
            End Get
        End Property
#End Region

#Region "CustoDesembolso_Obr"
        Public ReadOnly Property CustoDesembolso_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CustoDesembolso_Obr_W Is Nothing Then
                    _CustoDesembolso_Obr_W = TearOff.CustoDesembolso_Obr
                End If
                Return _CustoDesembolso_Obr_W
            End Get
        End Property
#End Region

#Region "DDDFone_Obr"
        ''' <summary>
        ''' The four DDD properties mix the Entr and Ent endings (DDDFoneEntr_Obr, DDDFaxEnt_Obr).
        ''' Each getter passes its name to TearOff exactly as written, so bringing DDDFaxEnt_Obr in
        ''' line with its siblings means renaming the TearOff member and the backing field in the
        ''' same change.
        ''' </summary>
        Public ReadOnly Property DDDFone_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DDDFone_Obr_W Is Nothing Then
                    _DDDFone_Obr_W = TearOff.DDDFone_Obr
                End If
                Return _DDDFone_Obr_W
            End Get
        End Property
#End Region

#Region "DDDFoneEntr_Obr"
        Public ReadOnly Property DDDFoneEntr_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DDDFoneEntr_Obr_W Is Nothing Then
                    _DDDFoneEntr_Obr_W = TearOff.DDDFoneEntr_Obr
                End If
                Return _DDDFoneEntr_Obr_W
            End Get
        End Property
#End Region

#Region "DDDFax_Obr"
        Public ReadOnly Property DDDFax_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DDDFax_Obr_W Is Nothing Then
                    _DDDFax_Obr_W = TearOff.DDDFax_Obr
                End If
                Return _DDDFax_Obr_W
            End Get
        End Property
#End Region

#Region "DDDFaxEnt_Obr"
        Public ReadOnly Property DDDFaxEnt_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DDDFaxEnt_Obr_W Is Nothing Then
                    _DDDFaxEnt_Obr_W = TearOff.DDDFaxEnt_Obr
                End If
                Return _DDDFaxEnt_Obr_W
            End Get
        End Property
#End Region

#Region "BoletoDetalhado_obr"
        Public ReadOnly Property BoletoDetalhado_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _BoletoDetalhado_obr_W Is Nothing Then
                    _BoletoDetalhado_obr_W = TearOff.BoletoDetalhado_obr
                End If
                Return _BoletoDetalhado_obr_W
            End Get
        End Property
#End Region

#Region "PorcTxAdm_Obr"
        ''' <summary>
        ''' PorcTxAdm_Obr, TipoCaucaoTxAdm_Obr, CaucaoTxAdm_Obr, ImpostosTxAdm_Obr and the later
        ''' TipoTxAdm_Obr are not declared next to one another. Moving their regions together would
        ''' change nothing at run time, since no getter refers to another.
        ''' </summary>
        Public ReadOnly Property PorcTxAdm_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcTxAdm_Obr_W Is Nothing Then
                    _PorcTxAdm_Obr_W = TearOff.PorcTxAdm_Obr
                End If
                Return _PorcTxAdm_Obr_W
            End Get
        End Property
#End Region

#Region "FecharMesAutomatico_obr"
        Public ReadOnly Property FecharMesAutomatico_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _FecharMesAutomatico_obr_W Is Nothing Then
                    _FecharMesAutomatico_obr_W = TearOff.FecharMesAutomatico_obr
                End If
                Return _FecharMesAutomatico_obr_W
            End Get
        End Property
#End Region

#Region "TipoCaucaoTxAdm_Obr"
        Public ReadOnly Property TipoCaucaoTxAdm_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoCaucaoTxAdm_Obr_W Is Nothing Then
                    _TipoCaucaoTxAdm_Obr_W = TearOff.TipoCaucaoTxAdm_Obr
                End If
                Return _TipoCaucaoTxAdm_Obr_W
            End Get
        End Property
#End Region

#Region "CaucaoTxAdm_Obr"
        Public ReadOnly Property CaucaoTxAdm_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CaucaoTxAdm_Obr_W Is Nothing Then
                    _CaucaoTxAdm_Obr_W = TearOff.CaucaoTxAdm_Obr
                End If
                Return _CaucaoTxAdm_Obr_W
            End Get
        End Property
#End Region

#Region "ImpostosTxAdm_Obr"
        Public ReadOnly Property ImpostosTxAdm_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ImpostosTxAdm_Obr_W Is Nothing Then
                    _ImpostosTxAdm_Obr_W = TearOff.ImpostosTxAdm_Obr
                End If
                Return _ImpostosTxAdm_Obr_W
            End Get
        End Property
#End Region

#Region "NumPcbObra_obr"
        ''' <summary>
        ''' NumPcbObra_obr, NumPcbAdm_obr, NumPcbAvulso_obr and, at the end, NumPcbAvulsoPIX_obr
        ''' each cache on their own. Reading NumPcbAvulso_obr does not prepare NumPcbAvulsoPIX_obr,
        ''' even though one name extends the other.
        ''' </summary>
        Public ReadOnly Property NumPcbObra_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumPcbObra_obr_W Is Nothing Then
                    _NumPcbObra_obr_W = TearOff.NumPcbObra_obr
                End If
                Return _NumPcbObra_obr_W
            End Get
        End Property
#End Region

#Region "NumPcbAdm_obr"
        Public ReadOnly Property NumPcbAdm_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumPcbAdm_obr_W Is Nothing Then
                    _NumPcbAdm_obr_W = TearOff.NumPcbAdm_obr
                End If
                Return _NumPcbAdm_obr_W
            End Get
        End Property
#End Region

#Region "NumPcbAvulso_obr"
        Public ReadOnly Property NumPcbAvulso_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumPcbAvulso_obr_W Is Nothing Then
                    _NumPcbAvulso_obr_W = TearOff.NumPcbAvulso_obr
                End If
                Return _NumPcbAvulso_obr_W
            End Get
        End Property
#End Region

#Region "AtInat_obr"
        Public ReadOnly Property AtInat_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AtInat_obr_W Is Nothing Then
                    _AtInat_obr_W = TearOff.AtInat_obr
                End If
                Return _AtInat_obr_W
            End Get
        End Property
#End Region

#Region "TipoTxAdm_Obr"
        Public ReadOnly Property TipoTxAdm_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoTxAdm_Obr_W Is Nothing Then
                    _TipoTxAdm_Obr_W = TearOff.TipoTxAdm_Obr
                End If
                Return _TipoTxAdm_Obr_W
            End Get
        End Property
#End Region

#Region "ApropriarCustoDtPgto_Obr"
        Public ReadOnly Property ApropriarCustoDtPgto_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ApropriarCustoDtPgto_Obr_W Is Nothing Then
                    _ApropriarCustoDtPgto_Obr_W = TearOff.ApropriarCustoDtPgto_Obr
                End If
                Return _ApropriarCustoDtPgto_Obr_W
            End Get
        End Property
#End Region

#Region "ProcessoPago_Obr"
        Public ReadOnly Property ProcessoPago_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ProcessoPago_Obr_W Is Nothing Then
                    _ProcessoPago_Obr_W = TearOff.ProcessoPago_Obr
                End If
                Return _ProcessoPago_Obr_W
            End Get
        End Property
#End Region

#Region "NumeroBancoBI_obr"
        ''' <summary>
        ''' NumeroBancoBI_obr ends in BI while its partner ContaBi_obr ends in Bi. Case does not
        ''' matter to the compiler, but the two names differ before that ending, so their fields and
        ''' TearOff members stay distinct.
        ''' </summary>
        Public ReadOnly Property NumeroBancoBI_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumeroBancoBI_obr_W Is Nothing Then
                    _NumeroBancoBI_obr_W = TearOff.NumeroBancoBI_obr
                End If
                Return _NumeroBancoBI_obr_W
            End Get
        End Property
#End Region

#Region "ContaBi_obr"
        Public ReadOnly Property ContaBi_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ContaBi_obr_W Is Nothing Then
                    _ContaBi_obr_W = TearOff.ContaBi_obr
                End If
                Return _ContaBi_obr_W
            End Get
        End Property
#End Region

#Region "PorcTotPrecoUnit_Obr"
        Public ReadOnly Property PorcTotPrecoUnit_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcTotPrecoUnit_Obr_W Is Nothing Then
                    _PorcTotPrecoUnit_Obr_W = TearOff.PorcTotPrecoUnit_Obr
                End If
                Return _PorcTotPrecoUnit_Obr_W
            End Get
        End Property
#End Region

#Region "ApontSiAplic_obr"
        Public ReadOnly Property ApontSiAplic_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ApontSiAplic_obr_W Is Nothing Then
                    _ApontSiAplic_obr_W = TearOff.ApontSiAplic_obr
                End If
                Return _ApontSiAplic_obr_W
            End Get
        End Property
#End Region

#Region "ControlaEstornoPL_obr"
        Public ReadOnly Property ControlaEstornoPL_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ControlaEstornoPL_obr_W Is Nothing Then
                    _ControlaEstornoPL_obr_W = TearOff.ControlaEstornoPL_obr
                End If
                Return _ControlaEstornoPL_obr_W
            End Get
        End Property
#End Region

#Region "FiscFolha_obr"
        Public ReadOnly Property FiscFolha_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _FiscFolha_obr_W Is Nothing Then
                    _FiscFolha_obr_W = TearOff.FiscFolha_obr
                End If
                Return _FiscFolha_obr_W
            End Get
        End Property
#End Region

#Region "ParcCustaAdm_obr"
        Public ReadOnly Property ParcCustaAdm_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ParcCustaAdm_obr_W Is Nothing Then
                    _ParcCustaAdm_obr_W = TearOff.ParcCustaAdm_obr
                End If
                Return _ParcCustaAdm_obr_W
            End Get
        End Property
#End Region

#Region "ConvenioBancoPg_obr"
        ''' <summary>
        ''' ConvenioBancoPg_obr belongs by name with ContaBancoPg_obr and NumeroBancoPg_obr, yet it
        ''' is declared far from them. Its getter uses only its own field, so reading it has no
        ''' effect on the other two.
        ''' </summary>
        Public ReadOnly Property ConvenioBancoPg_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ConvenioBancoPg_obr_W Is Nothing Then
                    _ConvenioBancoPg_obr_W = TearOff.ConvenioBancoPg_obr
                End If
                Return _ConvenioBancoPg_obr_W
            End Get
        End Property
#End Region

#Region "ControlaValorLimite_obr"
        Public ReadOnly Property ControlaValorLimite_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ControlaValorLimite_obr_W Is Nothing Then
                    _ControlaValorLimite_obr_W = TearOff.ControlaValorLimite_obr
                End If
                Return _ControlaValorLimite_obr_W
            End Get
        End Property
#End Region

#Region "PorcInadimp_obr"
        Public ReadOnly Property PorcInadimp_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcInadimp_obr_W Is Nothing Then
                    _PorcInadimp_obr_W = TearOff.PorcInadimp_obr
                End If
                Return _PorcInadimp_obr_W
            End Get
        End Property
#End Region

#Region "ControleSolicitacao_obr"
        Public ReadOnly Property ControleSolicitacao_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ControleSolicitacao_obr_W Is Nothing Then
                    _ControleSolicitacao_obr_W = TearOff.ControleSolicitacao_obr
                End If
                Return _ControleSolicitacao_obr_W
            End Get
        End Property
#End Region

#Region "ObraTipoDepart_Obr"
        Public ReadOnly Property ObraTipoDepart_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ObraTipoDepart_Obr_W Is Nothing Then
                    _ObraTipoDepart_Obr_W = TearOff.ObraTipoDepart_Obr
                End If
                Return _ObraTipoDepart_Obr_W
            End Get
        End Property
#End Region

#Region "CodGrupoContabil_obr"
        Public ReadOnly Property CodGrupoContabil_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodGrupoContabil_obr_W Is Nothing Then
                    _CodGrupoContabil_obr_W = TearOff.CodGrupoContabil_obr
                End If
                Return _CodGrupoContabil_obr_W
            End Get
        End Property
#End Region

#Region "ControlaServExterno_obr"
        Public ReadOnly Property ControlaServExterno_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ControlaServExterno_obr_W Is Nothing Then
                    _ControlaServExterno_obr_W = TearOff.ControlaServExterno_obr
                End If
                Return _ControlaServExterno_obr_W
            End Get
        End Property
#End Region

#Region "MaxParcelamento_obr"
        ''' <summary>
        ''' Every caller that reads MaxParcelamento_obr on the same WhereClause receives one shared
        ''' object, not a copy. Two pieces of code working through the same instance therefore act
        ''' on the same parameter.
        ''' </summary>
        Public ReadOnly Property MaxParcelamento_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _MaxParcelamento_obr_W Is Nothing Then
                    _MaxParcelamento_obr_W = TearOff.MaxParcelamento_obr
                End If
                Return _MaxParcelamento_obr_W
            End Get
        End Property
#End Region

#Region "ModalidadesCartao_obr"
        Public ReadOnly Property ModalidadesCartao_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ModalidadesCartao_obr_W Is Nothing Then
                    _ModalidadesCartao_obr_W = TearOff.ModalidadesCartao_obr
                End If
                Return _ModalidadesCartao_obr_W
            End Get
        End Property
#End Region

#Region "FiscControleFin_obr"
        Public ReadOnly Property FiscControleFin_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _FiscControleFin_obr_W Is Nothing Then
                    _FiscControleFin_obr_W = TearOff.FiscControleFin_obr
                End If
                Return _FiscControleFin_obr_W
            End Get
        End Property
#End Region

#Region "CodPesObra_obr"
        Public ReadOnly Property CodPesObra_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodPesObra_obr_W Is Nothing Then
                    _CodPesObra_obr_W = TearOff.CodPesObra_obr
                End If
                Return _CodPesObra_obr_W
            End Get
        End Property
#End Region

#Region "PorcTotPrecoUnitReducao_Obr"
        ''' <summary>
        ''' PorcTotPrecoUnitReducao_Obr is fetched from TearOff under its own full name. To this
        ''' code it is no variant of PorcTotPrecoUnit_Obr, and reading either one leaves the other's
        ''' field as it was.
        ''' </summary>
        Public ReadOnly Property PorcTotPrecoUnitReducao_Obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcTotPrecoUnitReducao_Obr_W Is Nothing Then
                    _PorcTotPrecoUnitReducao_Obr_W = TearOff.PorcTotPrecoUnitReducao_Obr
                End If
                Return _PorcTotPrecoUnitReducao_Obr_W
            End Get
        End Property
#End Region

#Region "NumPcbAvulsoPIX_obr"
        ''' <summary>
        ''' To add a column, repeat this shape exactly: a #Region named for the column, a ReadOnly
        ''' property of type Talledex.UAU.DAL.WhereParameter, a backing field named with a leading
        ''' underscore and a _W suffix, and a TearOff member with the same name. Keep the Is Nothing
        ''' test before the assignment, or every read will call TearOff and return a different
        ''' object.
        ''' </summary>
        Public ReadOnly Property NumPcbAvulsoPIX_obr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumPcbAvulsoPIX_obr_W Is Nothing Then
                    _NumPcbAvulsoPIX_obr_W = TearOff.NumPcbAvulsoPIX_obr
                End If
                Return _NumPcbAvulsoPIX_obr_W
            End Get
        End Property
#End Region

    End Class
End Class
