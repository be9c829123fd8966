' Gives query code one AggregateParameter per column of the _Obras entity through the nested
' AggregateClause, whose parameters all come from a single TearOffAggregateParameter built for
' that clause. A caller reads a column property, and the getter returns its cached _W field if it
' is set. Otherwise the getter reads the matching member of TearOff, which creates the tear-off on
' first use, then stores and returns the result. Each clause instance owns its tear-off and its
' cache fields, so the properties of one clause share state but separate clauses do not. No call
' order is required, and no getter writes a field back to Nothing.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _Obras
    Inherits SqlClientEntity

#Region " Where Clause "


#End Region

#Region " Aggregate Clause "



    <ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Keeps the given entity. Nothing is checked for Nothing and no parameter is built
        ''' here, so a new clause holds no column parameters until one of its properties is
        ''' read. The class is marked ComVisible(False), so COM clients do not see it even when
        ''' the assembly is COM-visible.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The constructor does no other work, so building a clause costs one field assignment
            ' however many columns are later read. The getters create every parameter object on
            ' demand.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Source of every column parameter in this clause. It is built on the first read and
        ''' kept in _tearOff, so all column properties of one clause take their parameters from
        ''' the same tear-off object.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The test and the assignment are separate steps with no lock, so the
                ' one-tear-off-per-clause rule holds only when a clause is used from one thread at
                ' a time.
                If _tearOff Is Nothing Then
                    ' Passing Me ties the tear-off to this clause rather than to the entity,
                    ' so each AggregateClause instance gets its own tear-off and its own set
                    ' of parameters.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                ' No member of this class assigns _tearOff again once it is set, so this returns
                ' the same object for the life of the clause.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every column property below follows this pattern. The first read takes the parameter
        ''' from TearOff and stores it in the matching _W field. Later reads return that stored
        ''' instance, so changes made through one read are seen through the next.
        ''' </summary>
        Public ReadOnly Property Cod_obr() As AggregateParameter
            Get
                ' A Nothing field means the column has not been requested yet. If TearOff
                ' hands back Nothing, the field stays Nothing and every later read asks
                ' TearOff again instead of reusing a value.
                If _Cod_obr_W Is Nothing Then
                    ' Going through the TearOff property, not _tearOff, also builds the
                    ' tear-off on the first column access. No column property needs TearOff to
                    ' be read beforehand.
                    _Cod_obr_W = TearOff.Cod_obr
                End If
                Return _Cod_obr_W
            End Get
        End Property

        ''' <summary>
        ''' Worked trace for a new clause c. The first read of c.Fisc_obr finds _Fisc_obr_W Nothing,
        ''' reads TearOff (which builds _tearOff), stores TearOff.Fisc_obr in the field and returns
        ''' it. A second read finds the field set and returns it without touching TearOff.
        ''' </summary>
        Public ReadOnly Property Fisc_obr() As AggregateParameter
            Get
                ' The test is on this column's field alone, not on _tearOff. A clause whose
                ' tear-off already exists because another column was read still goes to TearOff
                ' the first time this column is read.
                If _Fisc_obr_W Is Nothing Then
                    _Fisc_obr_W = TearOff.Fisc_obr
                End If
                Return _Fisc_obr_W
            End Get
        End Property

        ''' <summary>
        ''' Two clauses made for the same entity each have their own _Descr_obr_W and their own
        ''' tear-off. So c1.Descr_obr and c2.Descr_obr are fetched separately, and caching on one
        ''' clause never fills the other.
        ''' </summary>
        Public ReadOnly Property Descr_obr() As AggregateParameter
            Get
                If _Descr_obr_W Is Nothing Then
                    _Descr_obr_W = TearOff.Descr_obr
                End If
                Return _Descr_obr_W
            End Get
        End Property

        ''' <summary>
        ''' Ender_obr and EnderEntr_obr are stored in separate fields, so a parameter taken from
        ''' one has no effect on the other. The same holds for Setor, Cid, Uf and Cep and their
        ''' Entr forms.
        ''' </summary>
        Public ReadOnly Property Ender_obr() As AggregateParameter
            Get
                If _Ender_obr_W Is Nothing Then
                    _Ender_obr_W = TearOff.Ender_obr
                End If
                Return _Ender_obr_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property fills only _Setor_obr_W and leaves every other column field as it
        ''' was, so columns are fetched one at a time as callers use them.
        ''' </summary>
        Public ReadOnly Property Setor_obr() As AggregateParameter
            Get
                If _Setor_obr_W Is Nothing Then
                    _Setor_obr_W = TearOff.Setor_obr
                End If
                Return _Setor_obr_W
            End Get
        End Property

        ''' <summary>
        ''' Cid_obr and NumCid_obr read different TearOff members and store into different fields,
        ''' so neither is taken from the other here.
        ''' </summary>
        Public ReadOnly Property Cid_obr() As AggregateParameter
            Get
                If _Cid_obr_W Is Nothing Then
                    _Cid_obr_W = TearOff.Cid_obr
                End If
                Return _Cid_obr_W
            End Get
        End Property

        ''' <summary>
        ''' The getters take no arguments and do not check the entity. If reading TearOff.Uf_obr
        ''' raises an error, the assignment never runs, _Uf_obr_W stays Nothing and the next read
        ''' tries again.
        ''' </summary>
        Public ReadOnly Property Uf_obr() As AggregateParameter
            Get
                If _Uf_obr_W Is Nothing Then
                    _Uf_obr_W = TearOff.Uf_obr
                End If
                Return _Uf_obr_W
            End Get
        End Property

        Public ReadOnly Property Cep_obr() As AggregateParameter
            Get
                If _Cep_obr_W Is Nothing Then
                    _Cep_obr_W = TearOff.Cep_obr
                End If
                Return _Cep_obr_W
            End Get
        End Property

        ''' <summary>
        ''' Dtini_obr and Dtfim_obr have separate fields. Fetching the start column does not fetch
        ''' the end column, so a caller that needs both must read both.
        ''' </summary>
        Public ReadOnly Property Dtini_obr() As AggregateParameter
            Get
                If _Dtini_obr_W Is Nothing Then
                    _Dtini_obr_W = TearOff.Dtini_obr
                End If
                Return _Dtini_obr_W
            End Get
        End Property

        Public ReadOnly Property Dtfim_obr() As AggregateParameter
            Get
                If _Dtfim_obr_W Is Nothing Then
                    _Dtfim_obr_W = TearOff.Dtfim_obr
                End If
                Return _Dtfim_obr_W
            End Get
        End Property

        ''' <summary>
        ''' Because no member here resets a _W field, Status_obr cannot be refetched on an existing
        ''' clause. A new AggregateClause starts with every field Nothing.
        ''' </summary>
        Public ReadOnly Property Status_obr() As AggregateParameter
            Get
                If _Status_obr_W Is Nothing Then
                    _Status_obr_W = TearOff.Status_obr
                End If
                Return _Status_obr_W
            End Get
        End Property

        ''' <summary>
        ''' Fone_obr, Fax_obr, FoneEntr_obr and FaxEntr_obr each have their own cached
        ''' parameter, even though the names pair up.
        ''' </summary>
        Public ReadOnly Property Fone_obr() As AggregateParameter
            Get
                If _Fone_obr_W Is Nothing Then
                    _Fone_obr_W = TearOff.Fone_obr
                End If
                Return _Fone_obr_W
            End Get
        End Property

        Public ReadOnly Property Fax_obr() As AggregateParameter
            Get
                If _Fax_obr_W Is Nothing Then
                    _Fax_obr_W = TearOff.Fax_obr
                End If
                Return _Fax_obr_W
            End Get
        End Property

        ''' <summary>
        ''' CodGrupo_obr is cached apart from the _CodGrupoContabil_obr_W field declared further
        ''' down. The names share a prefix, but this getter touches only its own field.
        ''' </summary>
        Public ReadOnly Property CodGrupo_obr() As AggregateParameter
            Get
                If _CodGrupo_obr_W Is Nothing Then
                    _CodGrupo_obr_W = TearOff.CodGrupo_obr
                End If
                Return _CodGrupo_obr_W
            End Get
        End Property

        Public ReadOnly Property TipoObra_obr() As AggregateParameter
            Get
                If _TipoObra_obr_W Is Nothing Then
                    _TipoObra_obr_W = TearOff.TipoObra_obr
                End If
                Return _TipoObra_obr_W
            End Get
        End Property

        ''' <summary>
        ''' FiscRec_obr is fetched from its own TearOff member, separate from Fisc_obr. Caching
        ''' Fisc_obr leaves _FiscRec_obr_W Nothing, and the reverse also holds.
        ''' </summary>
        Public ReadOnly Property FiscRec_obr() As AggregateParameter
            Get
                If _FiscRec_obr_W Is Nothing Then
                    _FiscRec_obr_W = TearOff.FiscRec_obr
                End If
                Return _FiscRec_obr_W
            End Get
        End Property

        Public ReadOnly Property EnderEntr_obr() As AggregateParameter
            Get
                If _EnderEntr_obr_W Is Nothing Then
                    _EnderEntr_obr_W = TearOff.EnderEntr_obr
                End If
                Return _EnderEntr_obr_W
            End Get
        End Property

        Public ReadOnly Property SetorEntr_obr() As AggregateParameter
            Get
                If _SetorEntr_obr_W Is Nothing Then
                    _SetorEntr_obr_W = TearOff.SetorEntr_obr
                End If
                Return _SetorEntr_obr_W
            End Get
        End Property

        Public ReadOnly Property CidEntr_obr() As AggregateParameter
            Get
                If _CidEntr_obr_W Is Nothing Then
                    _CidEntr_obr_W = TearOff.CidEntr_obr
                End If
                Return _CidEntr_obr_W
            End Get
        End Property

        Public ReadOnly Property UfEntr_obr() As AggregateParameter
            Get
                If _UfEntr_obr_W Is Nothing Then
                    _UfEntr_obr_W = TearOff.UfEntr_obr
                End If
                Return _UfEntr_obr_W
            End Get
        End Property

        Public ReadOnly Property CepEntr_obr() As AggregateParameter
            Get
                If _CepEntr_obr_W Is Nothing Then
                    _CepEntr_obr_W = TearOff.CepEntr_obr
                End If
                Return _CepEntr_obr_W
            End Get
        End Property

        Public ReadOnly Property TipoOC_obr() As AggregateParameter
            Get
                If _TipoOC_obr_W Is Nothing Then
                    _TipoOC_obr_W = TearOff.TipoOC_obr
                End If
                Return _TipoOC_obr_W
            End Get
        End Property

        ''' <summary>
        ''' EmpPaga_obr and EmpFatura_obr each keep their own field, so a caller can hold both
        ''' parameters of one clause at once without one replacing the other.
        ''' </summary>
        Public ReadOnly Property EmpPaga_obr() As AggregateParameter
            Get
                If _EmpPaga_obr_W Is Nothing Then
                    _EmpPaga_obr_W = TearOff.EmpPaga_obr
                End If
                Return _EmpPaga_obr_W
            End Get
        End Property

        Public ReadOnly Property EmpFatura_obr() As AggregateParameter
            Get
                If _EmpFatura_obr_W Is Nothing Then
                    _EmpFatura_obr_W = TearOff.EmpFatura_obr
                End If
                Return _EmpFatura_obr_W
            End Get
        End Property

        ''' <summary>
        ''' The four Net properties from here to CodRegiaoNet_obr keep the same get-once rule, each
        ''' in its own field. None of them depends on another having been read first.
        ''' </summary>
        Public ReadOnly Property CodObrNet_obr() As AggregateParameter
            Get
                If _CodObrNet_obr_W Is Nothing Then
                    _CodObrNet_obr_W = TearOff.CodObrNet_obr
                End If
                Return _CodObrNet_obr_W
            End Get
        End Property

        Public ReadOnly Property CodCentroCustoNet_obr() As AggregateParameter
            Get
                If _CodCentroCustoNet_obr_W Is Nothing Then
                    _CodCentroCustoNet_obr_W = TearOff.CodCentroCustoNet_obr
                End If
                Return _CodCentroCustoNet_obr_W
            End Get
        End Property

        Public ReadOnly Property CodEnderEntregaNet_obr() As AggregateParameter
            Get
                If _CodEnderEntregaNet_obr_W Is Nothing Then
                    _CodEnderEntregaNet_obr_W = TearOff.CodEnderEntregaNet_obr
                End If
                Return _CodEnderEntregaNet_obr_W
            End Get
        End Property

        Public ReadOnly Property CodRegiaoNet_obr() As AggregateParameter
            Get
                If _CodRegiaoNet_obr_W Is Nothing Then
                    _CodRegiaoNet_obr_W = TearOff.CodRegiaoNet_obr
                End If
                Return _CodRegiaoNet_obr_W
            End Get
        End Property

        ''' <summary>
        ''' DataCad_obr, UsrCad_obr, DataAlt_obr and UsrAlt_obr are four independent cached
        ''' parameters. The code pairs them only by their position in the class, not by any shared
        ''' state.
        ''' </summary>
        Public ReadOnly Property DataCad_obr() As AggregateParameter
            Get
                If _DataCad_obr_W Is Nothing Then
                    _DataCad_obr_W = TearOff.DataCad_obr
                End If
                Return _DataCad_obr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_obr() As AggregateParameter
            Get
                If _UsrCad_obr_W Is Nothing Then
                    _UsrCad_obr_W = TearOff.UsrCad_obr
                End If
                Return _UsrCad_obr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_obr() As AggregateParameter
            Get
                If _DataAlt_obr_W Is Nothing Then
                    _DataAlt_obr_W = TearOff.DataAlt_obr
                End If
                Return _DataAlt_obr_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_obr() As AggregateParameter
            Get
                If _UsrAlt_obr_W Is Nothing Then
                    _UsrAlt_obr_W = TearOff.UsrAlt_obr
                End If
                Return _UsrAlt_obr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_obr() As AggregateParameter
            Get
                If _Anexos_obr_W Is Nothing Then
                    _Anexos_obr_W = TearOff.Anexos_obr
                End If
                Return _Anexos_obr_W
            End Get
        End Property

        ''' <summary>
        ''' CarenciaAtraso_obr, Multa_obr, Juros_obr, JurosContrato_obr and CorrecaoAtr_obr sit
        ''' together but share nothing except TearOff. Each is tested and stored on its own, so
        ''' reading Juros_obr never returns the JurosContrato_obr parameter.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_obr() As AggregateParameter
            Get
                If _CarenciaAtraso_obr_W Is Nothing Then
                    _CarenciaAtraso_obr_W = TearOff.CarenciaAtraso_obr
                End If
                Return _CarenciaAtraso_obr_W
            End Get
        End Property

        Public ReadOnly Property Multa_obr() As AggregateParameter
            Get
                If _Multa_obr_W Is Nothing Then
                    _Multa_obr_W = TearOff.Multa_obr
                End If
                Return _Multa_obr_W
            End Get
        End Property

        Public ReadOnly Property Juros_obr() As AggregateParameter
            Get
                If _Juros_obr_W Is Nothing Then
                    _Juros_obr_W = TearOff.Juros_obr
                End If
                Return _Juros_obr_W
            End Get
        End Property

        Public ReadOnly Property JurosContrato_obr() As AggregateParameter
            Get
                If _JurosContrato_obr_W Is Nothing Then
                    _JurosContrato_obr_W = TearOff.JurosContrato_obr
                End If
                Return _JurosContrato_obr_W
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtr_obr() As AggregateParameter
            Get
                If _CorrecaoAtr_obr_W Is Nothing Then
                    _CorrecaoAtr_obr_W = TearOff.CorrecaoAtr_obr
                End If
                Return _CorrecaoAtr_obr_W
            End Get
        End Property

        ''' <summary>
        ''' Visual Basic names are case-insensitive, so the upper-case O in TipoUtilFis_Obr and
        ''' TipoUtilFin_Obr is only spelling. Any casing resolves to the same member here and on
        ''' TearOff.
        ''' </summary>
        Public ReadOnly Property TipoUtilFis_Obr() As AggregateParameter
            Get
                If _TipoUtilFis_Obr_W Is Nothing Then
                    _TipoUtilFis_Obr_W = TearOff.TipoUtilFis_Obr
                End If
                Return _TipoUtilFis_Obr_W
            End Get
        End Property

        Public ReadOnly Property TipoUtilFin_Obr() As AggregateParameter
            Get
                If _TipoUtilFin_Obr_W Is Nothing Then
                    _TipoUtilFin_Obr_W = TearOff.TipoUtilFin_Obr
                End If
                Return _TipoUtilFin_Obr_W
            End Get
        End Property

        Public ReadOnly Property FoneEntr_obr() As AggregateParameter
            Get
                If _FoneEntr_obr_W Is Nothing Then
                    _FoneEntr_obr_W = TearOff.FoneEntr_obr
                End If
                Return _FoneEntr_obr_W
            End Get
        End Property

        Public ReadOnly Property FaxEntr_obr() As AggregateParameter
            Get
                If _FaxEntr_obr_W Is Nothing Then
                    _FaxEntr_obr_W = TearOff.FaxEntr_obr
                End If
                Return _FaxEntr_obr_W
            End Get
        End Property

        Public ReadOnly Property MesReplanejar_obr() As AggregateParameter
            Get
                If _MesReplanejar_obr_W Is Nothing Then
                    _MesReplanejar_obr_W = TearOff.MesReplanejar_obr
                End If
                Return _MesReplanejar_obr_W
            End Get
        End Property

        ''' <summary>
        ''' ContaPlc_obr is cached on its own field, apart from the ContaBanco, ContaBancoPg and
        ''' ContaBancoAdm fields.
        ''' </summary>
        Public ReadOnly Property ContaPlc_obr() As AggregateParameter
            Get
                If _ContaPlc_obr_W Is Nothing Then
                    _ContaPlc_obr_W = TearOff.ContaPlc_obr
                End If
                Return _ContaPlc_obr_W
            End Get
        End Property

        Public ReadOnly Property ContaBanco_obr() As AggregateParameter
            Get
                If _ContaBanco_obr_W Is Nothing Then
                    _ContaBanco_obr_W = TearOff.ContaBanco_obr
                End If
                Return _ContaBanco_obr_W
            End Get
        End Property

        ''' <summary>
        ''' NumeroBanco_obr, NumeroBancoPg_obr and NumeroBancoAdm_obr are cached in three
        ''' separate fields. ContaBanco_obr, ContaBancoPg_obr and ContaBancoAdm_obr are too, and
        ''' Carteira_obr is kept apart from CarteiraAdm_obr.
        ''' </summary>
        Public ReadOnly Property NumeroBanco_obr() As AggregateParameter
            Get
                If _NumeroBanco_obr_W Is Nothing Then
                    _NumeroBanco_obr_W = TearOff.NumeroBanco_obr
                End If
                Return _NumeroBanco_obr_W
            End Get
        End Property

        Public ReadOnly Property Carteira_obr() As AggregateParameter
            Get
                If _Carteira_obr_W Is Nothing Then
                    _Carteira_obr_W = TearOff.Carteira_obr
                End If
                Return _Carteira_obr_W
            End Get
        End Property

        Public ReadOnly Property LotacaoFolha_obr() As AggregateParameter
            Get
                If _LotacaoFolha_obr_W Is Nothing Then
                    _LotacaoFolha_obr_W = TearOff.LotacaoFolha_obr
                End If
                Return _LotacaoFolha_obr_W
            End Get
        End Property

        Public ReadOnly Property CEI_obr() As AggregateParameter
            Get
                If _CEI_obr_W Is Nothing Then
                    _CEI_obr_W = TearOff.CEI_obr
                End If
                Return _CEI_obr_W
            End Get
        End Property

        Public ReadOnly Property NumCid_obr() As AggregateParameter
            Get
                If _NumCid_obr_W Is Nothing Then
                    _NumCid_obr_W = TearOff.NumCid_obr
                End If
                Return _NumCid_obr_W
            End Get
        End Property

        ''' <summary>
        ''' NumCidEntr_obr follows the split used for the address columns. Its field is separate
        ''' from _NumCid_obr_W, so the two are fetched and cached apart.
        ''' </summary>
        Public ReadOnly Property NumCidEntr_obr() As AggregateParameter
            Get
                If _NumCidEntr_obr_W Is Nothing Then
                    _NumCidEntr_obr_W = TearOff.NumCidEntr_obr
                End If
                Return _NumCidEntr_obr_W
            End Get
        End Property

        Public ReadOnly Property PorcTolEntrega_obr() As AggregateParameter
            Get
                If _PorcTolEntrega_obr_W Is Nothing Then
                    _PorcTolEntrega_obr_W = TearOff.PorcTolEntrega_obr
                End If
                Return _PorcTolEntrega_obr_W
            End Get
        End Property

        Public ReadOnly Property ContaBancoPg_obr() As AggregateParameter
            Get
                If _ContaBancoPg_obr_W Is Nothing Then
                    _ContaBancoPg_obr_W = TearOff.ContaBancoPg_obr
                End If
                Return _ContaBancoPg_obr_W
            End Get
        End Property

        Public ReadOnly Property NumeroBancoPg_obr() As AggregateParameter
            Get
                If _NumeroBancoPg_obr_W Is Nothing Then
                    _NumeroBancoPg_obr_W = TearOff.NumeroBancoPg_obr
                End If
                Return _NumeroBancoPg_obr_W
            End Get
        End Property

        ''' <summary>
        ''' Empresa_obr reads its own TearOff member and is cached apart from EmpPaga_obr and
        ''' EmpFatura_obr, so no one of the three fills another.
        ''' </summary>
        Public ReadOnly Property Empresa_obr() As AggregateParameter
            Get
                If _Empresa_obr_W Is Nothing Then
                    _Empresa_obr_W = TearOff.Empresa_obr
                End If
                Return _Empresa_obr_W
            End Get
        End Property

        Public ReadOnly Property NumeroBancoAdm_obr() As AggregateParameter
            Get
                If _NumeroBancoAdm_obr_W Is Nothing Then
                    _NumeroBancoAdm_obr_W = TearOff.NumeroBancoAdm_obr
                End If
                Return _NumeroBancoAdm_obr_W
            End Get
        End Property

        Public ReadOnly Property ContaBancoAdm_obr() As AggregateParameter
            Get
                If _ContaBancoAdm_obr_W Is Nothing Then
                    _ContaBancoAdm_obr_W = TearOff.ContaBancoAdm_obr
                End If
                Return _ContaBancoAdm_obr_W
            End Get
        End Property

        Public ReadOnly Property CarteiraAdm_obr() As AggregateParameter
            Get
                If _CarteiraAdm_obr_W Is Nothing Then
                    _CarteiraAdm_obr_W = TearOff.CarteiraAdm_obr
                End If
                ' Adding a column property takes both a getter of this form and a matching _W
                ' field below. Without the field, the getter has nowhere to keep the parameter
                ' between reads.
                Return _CarteiraAdm_obr_W
            End Get
        End Property


        ''' <summary>
        ''' One field per column property, named after it with a _W suffix. The explicit "=
        ''' Nothing" matches the default for a reference type. Nothing marks a column whose
        ''' parameter has not been fetched yet.
        ''' </summary>
        Private _Cod_obr_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Each field from _Cod_obr_W to _CarteiraAdm_obr_W is written and read by exactly one
        ''' getter, the one whose name it carries.
        ''' </summary>
        Private _Fisc_obr_W As AggregateParameter = Nothing
        Private _Descr_obr_W As AggregateParameter = Nothing
        Private _Ender_obr_W As AggregateParameter = Nothing
        Private _Setor_obr_W As AggregateParameter = Nothing
        Private _Cid_obr_W As AggregateParameter = Nothing
        Private _Uf_obr_W As AggregateParameter = Nothing
        Private _Cep_obr_W As AggregateParameter = Nothing
        Private _Dtini_obr_W As AggregateParameter = Nothing
        Private _Dtfim_obr_W As AggregateParameter = Nothing
        Private _Status_obr_W As AggregateParameter = Nothing
        Private _Fone_obr_W As AggregateParameter = Nothing
        Private _Fax_obr_W As AggregateParameter = Nothing
        Private _CodGrupo_obr_W As AggregateParameter = Nothing
        Private _TipoObra_obr_W As AggregateParameter = Nothing
        Private _FiscRec_obr_W As AggregateParameter = Nothing
        Private _EnderEntr_obr_W As AggregateParameter = Nothing
        Private _SetorEntr_obr_W As AggregateParameter = Nothing
        Private _CidEntr_obr_W As AggregateParameter = Nothing
        Private _UfEntr_obr_W As AggregateParameter = Nothing
        Private _CepEntr_obr_W As AggregateParameter = Nothing
        Private _TipoOC_obr_W As AggregateParameter = Nothing
        Private _EmpPaga_obr_W As AggregateParameter = Nothing
        Private _EmpFatura_obr_W As AggregateParameter = Nothing
        Private _CodObrNet_obr_W As AggregateParameter = Nothing
        Private _CodCentroCustoNet_obr_W As AggregateParameter = Nothing
        Private _CodEnderEntregaNet_obr_W As AggregateParameter = Nothing
        Private _CodRegiaoNet_obr_W As AggregateParameter = Nothing
        Private _DataCad_obr_W As AggregateParameter = Nothing
        Private _UsrCad_obr_W As AggregateParameter = Nothing
        Private _DataAlt_obr_W As AggregateParameter = Nothing
        Private _UsrAlt_obr_W As AggregateParameter = Nothing
        Private _Anexos_obr_W As AggregateParameter = Nothing
        Private _CarenciaAtraso_obr_W As AggregateParameter = Nothing
        Private _Multa_obr_W As AggregateParameter = Nothing
        Private _Juros_obr_W As AggregateParameter = Nothing
        Private _JurosContrato_obr_W As AggregateParameter = Nothing
        Private _CorrecaoAtr_obr_W As AggregateParameter = Nothing
        Private _TipoUtilFis_Obr_W As AggregateParameter = Nothing
        Private _TipoUtilFin_Obr_W As AggregateParameter = Nothing
        Private _FoneEntr_obr_W As AggregateParameter = Nothing
        Private _FaxEntr_obr_W As AggregateParameter = Nothing
        Private _MesReplanejar_obr_W As AggregateParameter = Nothing
        Private _ContaPlc_obr_W As AggregateParameter = Nothing
        Private _ContaBanco_obr_W As AggregateParameter = Nothing
        Private _NumeroBanco_obr_W As AggregateParameter = Nothing
        Private _Carteira_obr_W As AggregateParameter = Nothing
        Private _LotacaoFolha_obr_W As AggregateParameter = Nothing
        Private _CEI_obr_W As AggregateParameter = Nothing
        Private _NumCid_obr_W As AggregateParameter = Nothing
        Private _NumCidEntr_obr_W As AggregateParameter = Nothing
        Private _PorcTolEntrega_obr_W As AggregateParameter = Nothing
        Private _ContaBancoPg_obr_W As AggregateParameter = Nothing
        Private _NumeroBancoPg_obr_W As AggregateParameter = Nothing
        Private _Empresa_obr_W As AggregateParameter = Nothing
        Private _NumeroBancoAdm_obr_W As AggregateParameter = Nothing
        Private _ContaBancoAdm_obr_W As AggregateParameter = Nothing
        Private _CarteiraAdm_obr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' These fields use the same _W naming as those above and likewise start as Nothing.
        ''' </summary>
        Private _ValidaFeriado_Obr_W As AggregateParameter = Nothing
        Private _NumSet_obr_W As AggregateParameter = Nothing
        Private _NumContEmpree_obr_W As AggregateParameter = Nothing
        Private _NumEmpree_obr_W As AggregateParameter = Nothing
        Private _ReajusteAnual_obr_W As AggregateParameter = Nothing
        Private _DataLancamento_obr_W As AggregateParameter = Nothing
        Private _NumCreci_obr_W As AggregateParameter = Nothing
        Private _TipoCreci_obr_W As AggregateParameter = Nothing
        Private _FimAnuncio_obr_W As AggregateParameter = Nothing
        Private _DiaUtil_Obr_W As AggregateParameter = Nothing
        Private _EmpresaIntermediadora_Obr_W As AggregateParameter = Nothing
        Private _EmpSet_obr_W As AggregateParameter = Nothing
        Private _CustoDesembolso_Obr_W As AggregateParameter = Nothing
        Private _DDDFone_Obr_W As AggregateParameter = Nothing
        Private _DDDFoneEntr_Obr_W As AggregateParameter = Nothing
        Private _DDDFax_Obr_W As AggregateParameter = Nothing
        Private _DDDFaxEnt_Obr_W As AggregateParameter = Nothing
        Private _BoletoDetalhado_obr_W As AggregateParameter = Nothing
        Private _PorcTxAdm_Obr_W As AggregateParameter = Nothing
        Private _FecharMesAutomatico_obr_W As AggregateParameter = Nothing
        Private _TipoCaucaoTxAdm_Obr_W As AggregateParameter = Nothing
        Private _CaucaoTxAdm_Obr_W As AggregateParameter = Nothing
        Private _ImpostosTxAdm_Obr_W As AggregateParameter = Nothing
        Private _NumPcbObra_obr_W As AggregateParameter = Nothing
        Private _NumPcbAdm_obr_W As AggregateParameter = Nothing
        Private _NumPcbAvulso_obr_W As AggregateParameter = Nothing
        Private _AtInat_obr_W As AggregateParameter = Nothing
        Private _TipoTxAdm_Obr_W As AggregateParameter = Nothing
        Private _ApropriarCustoDtPgto_Obr_W As AggregateParameter = Nothing
        Private _ProcessoPago_Obr_W As AggregateParameter = Nothing
        Private _NumeroBancoBI_obr_W As AggregateParameter = Nothing
        Private _ContaBi_obr_W As AggregateParameter = Nothing
        Private _PorcTotPrecoUnit_Obr_W As AggregateParameter = Nothing
        Private _ApontSiAplic_obr_W As AggregateParameter = Nothing
        Private _ControlaEstornoPL_obr_W As AggregateParameter = Nothing
        Private _FiscFolha_obr_W As AggregateParameter = Nothing
        Private _ParcCustaAdm_obr_W As AggregateParameter = Nothing
        Private _ConvenioBancoPg_obr_W As AggregateParameter = Nothing
        Private _ControlaValorLimite_obr_W As AggregateParameter = Nothing
        Private _PorcInadimp_obr_W As AggregateParameter = Nothing
        Private _ControleSolicitacao_obr_W As AggregateParameter = Nothing
        Private _ObraTipoDepart_Obr_W As AggregateParameter = Nothing
        Private _CodGrupoContabil_obr_W As AggregateParameter = Nothing
        Private _ControlaServExterno_obr_W As AggregateParameter = Nothing
        Private _MaxParcelamento_obr_W As AggregateParameter = Nothing
        Private _ModalidadesCartao_obr_W As AggregateParameter = Nothing
        Private _FiscControleFin_obr_W As AggregateParameter = Nothing
        Private _CodPesObra_obr_W As AggregateParameter = Nothing
        Private _PorcTotPrecoUnitReducao_Obr_W As AggregateParameter = Nothing
        Private _NumPcbAvulsoPIX_obr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The constructor sets this once and no member here reassigns it. TearOff is built from
        ''' the clause itself, Me, not from this field.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read, either directly or through any column
        ''' property.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

End Class
