' Holds the values of one Obras entry as an in-memory object built on Info, with one read/write
' property per value and a lazily created ObrasColumnNames helper. Values arrive either through
' the long constructor, which routes every argument through the matching property setter, or
' through the parameterless constructor followed by individual property assignments; nothing in
' this class reads or writes a database itself. Every property keeps its value in a Protected
' backing field, so a subclass can override the property or reach the field directly. Several
' backing fields are Nullable while their properties are not, which makes "set before read" a rule
' for those values after the parameterless constructor. ColumnNames returns one cached helper per
' instance.
#Region " Importações Padrão "

Imports System
Imports System.Data.SqlTypes
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Util
Imports System.Runtime.InteropServices

#End Region

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM clients can
''' call the constructors' properties and ColumnNames through both early and late binding; adding,
''' removing or reordering public members changes that generated interface for those clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ObrasInfo: Inherits Info
	
	#Region " Construtores "
	
	''' <summary>
	''' Leaves every backing field at its type default: Nothing for strings, 0 for plain numerics,
	''' False for plain Booleans, DateTime.MinValue for plain dates, and no value at all for the
	''' Nullable-backed fields, which must be assigned before their getters are used.
	''' </summary>
	Public Sub New()
		' Info's construction runs before any field of this class is touched, so anything the base
		' sets up is already in place when callers start assigning properties.
		Call MyBase.New()
		
	End Sub
	
	''' <summary>
	''' Takes every value as a plain, non-nullable type, so after this constructor each Nullable
	''' backing field holds a value and no getter in the class can fail for lack of one; the
	''' argument order here is the contract any caller must follow, and inserting a parameter
	''' anywhere but the end shifts every positional call.
	''' </summary>
	Public Sub New( ByVal Cod_obr as String, ByVal Fisc_obr as String, ByVal Descr_obr as String, ByVal Ender_obr as String, ByVal Setor_obr as String, ByVal Cid_obr as String, ByVal Uf_obr as String, ByVal Cep_obr as String, ByVal Dtini_obr as DateTime, ByVal Dtfim_obr as DateTime, ByVal Status_obr as Byte, ByVal Fone_obr as String, ByVal Fax_obr as String, ByVal CodGrupo_obr as String, ByVal TipoObra_obr as Byte, ByVal FiscRec_obr as String, ByVal EnderEntr_obr as String, ByVal SetorEntr_obr as String, ByVal CidEntr_obr as String, ByVal UfEntr_obr as String, ByVal CepEntr_obr as String, ByVal TipoOC_obr as Byte, ByVal EmpPaga_obr as Integer, ByVal EmpFatura_obr as Integer, ByVal CodObrNet_obr as String, ByVal CodCentroCustoNet_obr as String, ByVal CodEnderEntregaNet_obr as String, ByVal CodRegiaoNet_obr as String, ByVal DataCad_obr as DateTime, ByVal UsrCad_obr as String, ByVal DataAlt_obr as DateTime, ByVal UsrAlt_obr as String, ByVal Anexos_obr as Byte, ByVal CarenciaAtraso_obr as Byte, ByVal Multa_obr as Double, ByVal Juros_obr as Double, ByVal JurosContrato_obr as Byte, ByVal CorrecaoAtr_obr as Byte, ByVal TipoUtilFis_Obr as Byte, ByVal TipoUtilFin_Obr as Byte, ByVal FoneEntr_obr as String, ByVal FaxEntr_obr as String, ByVal MesReplanejar_obr as DateTime, ByVal ContaPlc_obr as String, ByVal ContaBanco_obr as String, ByVal NumeroBanco_obr as Int16, ByVal Carteira_obr as String, ByVal LotacaoFolha_obr as String, ByVal CEI_obr as String, ByVal NumCid_obr as Integer, ByVal NumCidEntr_obr as Integer, ByVal PorcTolEntrega_obr as Double, ByVal ContaBancoPg_obr as String, ByVal NumeroBancoPg_obr as Int16, ByVal Empresa_obr as Int16, ByVal NumeroBancoAdm_obr as Int16, ByVal ContaBancoAdm_obr as String, ByVal CarteiraAdm_obr as String, ByVal ValidaFeriado_Obr as Byte, ByVal NumSet_obr as Int16, ByVal NumContEmpree_obr as String, ByVal NumEmpree_obr as String, ByVal ReajusteAnual_obr as Byte, ByVal DataLancamento_obr as DateTime, ByVal NumCreci_obr as Integer, ByVal TipoCreci_obr as String, ByVal FimAnuncio_obr as String, ByVal DiaUtil_Obr as Boolean, ByVal EmpresaIntermediadora_Obr as Int16, ByVal EmpSet_obr as Int16, ByVal CustoDesembolso_Obr as Boolean, ByVal DDDFone_Obr as String, ByVal DDDFoneEntr_Obr as String, ByVal DDDFax_Obr as String, ByVal DDDFaxEnt_Obr as String, ByVal BoletoDetalhado_obr as Boolean, ByVal PorcTxAdm_Obr as Double, ByVal FecharMesAutomatico_obr as Boolean, ByVal TipoCaucaoTxAdm_Obr as Boolean, ByVal CaucaoTxAdm_Obr as Double, ByVal ImpostosTxAdm_Obr as Double, ByVal NumPcbObra_obr as Integer, ByVal NumPcbAdm_obr as Integer, ByVal NumPcbAvulso_obr as Integer, ByVal AtInat_obr as Boolean, ByVal TipoTxAdm_Obr as Boolean, ByVal ApropriarCustoDtPgto_Obr as Boolean, ByVal ProcessoPago_Obr as Boolean, ByVal NumeroBancoBI_obr as Int16, ByVal ContaBi_obr as String, ByVal PorcTotPrecoUnit_Obr as Double, ByVal ApontSiAplic_obr as Boolean, ByVal ControlaEstornoPL_obr as Boolean, ByVal FiscFolha_obr as String, ByVal ParcCustaAdm_obr as Boolean, ByVal ConvenioBancoPg_obr as String, ByVal ControlaValorLimite_obr as Boolean, ByVal PorcInadimp_obr as Double, ByVal ControleSolicitacao_obr as Boolean, ByVal ObraTipoDepart_Obr as Boolean, ByVal CodGrupoContabil_obr as String, ByVal ControlaServExterno_obr as Byte, ByVal MaxParcelamento_obr as Int16, ByVal ModalidadesCartao_obr as String, ByVal FiscControleFin_obr as String, ByVal CodPesObra_obr as Integer, ByVal PorcTotPrecoUnitReducao_Obr as Double, ByVal NumPcbAvulsoPIX_obr as Integer)
		' The base constructor runs first, before any of the property assignments below.
		Call MyBase.New()
		' Assigning through Me.Property rather than the field means the setter runs; because the
		' properties are Overridable, a subclass override of a setter executes here, before that
		' subclass's own constructor body has run, so such an override cannot rely on state the
		' subclass initialises later.
		Me.Cod_obr = Cod_obr
		Me.Fisc_obr = Fisc_obr
		Me.Descr_obr = Descr_obr
		Me.Ender_obr = Ender_obr
		Me.Setor_obr = Setor_obr
		Me.Cid_obr = Cid_obr
		Me.Uf_obr = Uf_obr
		Me.Cep_obr = Cep_obr
		' Dtini_obr and Dtfim_obr are plain DateTime all the way through, so there is no way to
		' record an absent date; callers wanting "no date" must pick a value such as
		' DateTime.MinValue themselves.
		Me.Dtini_obr = Dtini_obr
		Me.Dtfim_obr = Dtfim_obr
		Me.Status_obr = Status_obr
		Me.Fone_obr = Fone_obr
		Me.Fax_obr = Fax_obr
		Me.CodGrupo_obr = CodGrupo_obr
		Me.TipoObra_obr = TipoObra_obr
		Me.FiscRec_obr = FiscRec_obr
		Me.EnderEntr_obr = EnderEntr_obr
		Me.SetorEntr_obr = SetorEntr_obr
		Me.CidEntr_obr = CidEntr_obr
		Me.UfEntr_obr = UfEntr_obr
		Me.CepEntr_obr = CepEntr_obr
		' From here on, several arguments land in Nullable fields; the plain argument is wrapped,
		' so for example passing 3 for TipoOC_obr stores a Byte? whose HasValue is True and whose
		' getter then returns 3.
		Me.TipoOC_obr = TipoOC_obr
		Me.EmpPaga_obr = EmpPaga_obr
		Me.EmpFatura_obr = EmpFatura_obr
		Me.CodObrNet_obr = CodObrNet_obr
		Me.CodCentroCustoNet_obr = CodCentroCustoNet_obr
		Me.CodEnderEntregaNet_obr = CodEnderEntregaNet_obr
		Me.CodRegiaoNet_obr = CodRegiaoNet_obr
		' DataCad_obr and DataAlt_obr go into DateTime? fields, unlike Dtini_obr and Dtfim_obr
		' above, yet both pairs are exposed as plain DateTime properties.
		Me.DataCad_obr = DataCad_obr
		Me.UsrCad_obr = UsrCad_obr
		Me.DataAlt_obr = DataAlt_obr
		Me.UsrAlt_obr = UsrAlt_obr
		Me.Anexos_obr = Anexos_obr
		Me.CarenciaAtraso_obr = CarenciaAtraso_obr
		Me.Multa_obr = Multa_obr
		Me.Juros_obr = Juros_obr
		Me.JurosContrato_obr = JurosContrato_obr
		Me.CorrecaoAtr_obr = CorrecaoAtr_obr
		Me.TipoUtilFis_Obr = TipoUtilFis_Obr
		Me.TipoUtilFin_Obr = TipoUtilFin_Obr
		Me.FoneEntr_obr = FoneEntr_obr
		Me.FaxEntr_obr = FaxEntr_obr
		Me.MesReplanejar_obr = MesReplanejar_obr
		Me.ContaPlc_obr = ContaPlc_obr
		Me.ContaBanco_obr = ContaBanco_obr
		Me.NumeroBanco_obr = NumeroBanco_obr
		Me.Carteira_obr = Carteira_obr
		Me.LotacaoFolha_obr = LotacaoFolha_obr
		Me.CEI_obr = CEI_obr
		Me.NumCid_obr = NumCid_obr
		Me.NumCidEntr_obr = NumCidEntr_obr
		Me.PorcTolEntrega_obr = PorcTolEntrega_obr
		Me.ContaBancoPg_obr = ContaBancoPg_obr
		Me.NumeroBancoPg_obr = NumeroBancoPg_obr
		Me.Empresa_obr = Empresa_obr
		Me.NumeroBancoAdm_obr = NumeroBancoAdm_obr
		Me.ContaBancoAdm_obr = ContaBancoAdm_obr
		Me.CarteiraAdm_obr = CarteiraAdm_obr
		Me.ValidaFeriado_Obr = ValidaFeriado_Obr
		Me.NumSet_obr = NumSet_obr
		Me.NumContEmpree_obr = NumContEmpree_obr
		Me.NumEmpree_obr = NumEmpree_obr
		Me.ReajusteAnual_obr = ReajusteAnual_obr
		Me.DataLancamento_obr = DataLancamento_obr
		Me.NumCreci_obr = NumCreci_obr
		Me.TipoCreci_obr = TipoCreci_obr
		Me.FimAnuncio_obr = FimAnuncio_obr
		Me.DiaUtil_Obr = DiaUtil_Obr
		Me.EmpresaIntermediadora_Obr = EmpresaIntermediadora_Obr
		Me.EmpSet_obr = EmpSet_obr
		Me.CustoDesembolso_Obr = CustoDesembolso_Obr
		Me.DDDFone_Obr = DDDFone_Obr
		Me.DDDFoneEntr_Obr = DDDFoneEntr_Obr
		Me.DDDFax_Obr = DDDFax_Obr
		Me.DDDFaxEnt_Obr = DDDFaxEnt_Obr
		Me.BoletoDetalhado_obr = BoletoDetalhado_obr
		Me.PorcTxAdm_Obr = PorcTxAdm_Obr
		Me.FecharMesAutomatico_obr = FecharMesAutomatico_obr
		Me.TipoCaucaoTxAdm_Obr = TipoCaucaoTxAdm_Obr
		Me.CaucaoTxAdm_Obr = CaucaoTxAdm_Obr
		Me.ImpostosTxAdm_Obr = ImpostosTxAdm_Obr
		Me.NumPcbObra_obr = NumPcbObra_obr
		Me.NumPcbAdm_obr = NumPcbAdm_obr
		Me.NumPcbAvulso_obr = NumPcbAvulso_obr
		Me.AtInat_obr = AtInat_obr
		Me.TipoTxAdm_Obr = TipoTxAdm_Obr
		Me.ApropriarCustoDtPgto_Obr = ApropriarCustoDtPgto_Obr
		Me.ProcessoPago_Obr = ProcessoPago_Obr
		Me.NumeroBancoBI_obr = NumeroBancoBI_obr
		Me.ContaBi_obr = ContaBi_obr
		Me.PorcTotPrecoUnit_Obr = PorcTotPrecoUnit_Obr
		Me.ApontSiAplic_obr = ApontSiAplic_obr
		Me.ControlaEstornoPL_obr = ControlaEstornoPL_obr
		Me.FiscFolha_obr = FiscFolha_obr
		Me.ParcCustaAdm_obr = ParcCustaAdm_obr
		Me.ConvenioBancoPg_obr = ConvenioBancoPg_obr
		Me.ControlaValorLimite_obr = ControlaValorLimite_obr
		Me.PorcInadimp_obr = PorcInadimp_obr
		Me.ControleSolicitacao_obr = ControleSolicitacao_obr
		Me.ObraTipoDepart_Obr = ObraTipoDepart_Obr
		Me.CodGrupoContabil_obr = CodGrupoContabil_obr
		Me.ControlaServExterno_obr = ControlaServExterno_obr
		Me.MaxParcelamento_obr = MaxParcelamento_obr
		Me.ModalidadesCartao_obr = ModalidadesCartao_obr
		Me.FiscControleFin_obr = FiscControleFin_obr
		Me.CodPesObra_obr = CodPesObra_obr
		Me.PorcTotPrecoUnitReducao_Obr = PorcTotPrecoUnitReducao_Obr
		Me.NumPcbAvulsoPIX_obr = NumPcbAvulsoPIX_obr
	End Sub
	
	#End Region
	
	#Region "Propriedades"
	
	''' <summary>
	''' Protected rather than Private, so derived classes may read or write the stored value without
	''' going through the Overridable property.
	''' </summary>
	Protected _Cod_obr as String
	''' <summary>
	''' Every property in this class follows this shape: a Protected field plus an Overridable
	''' property whose getter and setter do nothing but copy the value, with no validation, trimming
	''' or null checks, so empty or Nothing strings are stored as given.
	''' </summary>
	Public Overridable Property Cod_obr() As String
		Get
			Return Me._Cod_obr
		End Get
		Set
			Me._Cod_obr = value
		End Set
	End Property

	Protected _Fisc_obr as String
	Public Overridable Property Fisc_obr() As String
		Get
			Return Me._Fisc_obr
		End Get
		Set
			Me._Fisc_obr = value
		End Set
	End Property

	Protected _Descr_obr as String
	Public Overridable Property Descr_obr() As String
		Get
			Return Me._Descr_obr
		End Get
		Set
			Me._Descr_obr = value
		End Set
	End Property

	Protected _Ender_obr as String
	Public Overridable Property Ender_obr() As String
		Get
			Return Me._Ender_obr
		End Get
		Set
			Me._Ender_obr = value
		End Set
	End Property

	Protected _Setor_obr as String
	Public Overridable Property Setor_obr() As String
		Get
			Return Me._Setor_obr
		End Get
		Set
			Me._Setor_obr = value
		End Set
	End Property

	Protected _Cid_obr as String
	Public Overridable Property Cid_obr() As String
		Get
			Return Me._Cid_obr
		End Get
		Set
			Me._Cid_obr = value
		End Set
	End Property

	Protected _Uf_obr as String
	Public Overridable Property Uf_obr() As String
		Get
			Return Me._Uf_obr
		End Get
		Set
			Me._Uf_obr = value
		End Set
	End Property

	Protected _Cep_obr as String
	Public Overridable Property Cep_obr() As String
		Get
			Return Me._Cep_obr
		End Get
		Set
			Me._Cep_obr = value
		End Set
	End Property

	''' <summary>
	''' Plain DateTime, so after the parameterless constructor this reads DateTime.MinValue instead
	''' of failing.
	''' </summary>
	Protected _Dtini_obr as DateTime
	Public Overridable Property Dtini_obr() As DateTime
		Get
			Return Me._Dtini_obr
		End Get
		Set
			Me._Dtini_obr = value
		End Set
	End Property

	Protected _Dtfim_obr as DateTime
	Public Overridable Property Dtfim_obr() As DateTime
		Get
			Return Me._Dtfim_obr
		End Get
		Set
			Me._Dtfim_obr = value
		End Set
	End Property

	''' <summary>
	''' A Byte accepts only 0 through 255; a caller passing a wider integer gets an overflow at the
	''' conversion before the setter is reached.
	''' </summary>
	Protected _Status_obr as Byte
	Public Overridable Property Status_obr() As Byte
		Get
			Return Me._Status_obr
		End Get
		Set
			Me._Status_obr = value
		End Set
	End Property

	Protected _Fone_obr as String
	Public Overridable Property Fone_obr() As String
		Get
			Return Me._Fone_obr
		End Get
		Set
			Me._Fone_obr = value
		End Set
	End Property

	Protected _Fax_obr as String
	Public Overridable Property Fax_obr() As String
		Get
			Return Me._Fax_obr
		End Get
		Set
			Me._Fax_obr = value
		End Set
	End Property

	Protected _CodGrupo_obr as String
	Public Overridable Property CodGrupo_obr() As String
		Get
			Return Me._CodGrupo_obr
		End Get
		Set
			Me._CodGrupo_obr = value
		End Set
	End Property

	Protected _TipoObra_obr as Byte
	Public Overridable Property TipoObra_obr() As Byte
		Get
			Return Me._TipoObra_obr
		End Get
		Set
			Me._TipoObra_obr = value
		End Set
	End Property

	Protected _FiscRec_obr as String
	Public Overridable Property FiscRec_obr() As String
		Get
			Return Me._FiscRec_obr
		End Get
		Set
			Me._FiscRec_obr = value
		End Set
	End Property

	Protected _EnderEntr_obr as String
	Public Overridable Property EnderEntr_obr() As String
		Get
			Return Me._EnderEntr_obr
		End Get
		Set
			Me._EnderEntr_obr = value
		End Set
	End Property

	Protected _SetorEntr_obr as String
	Public Overridable Property SetorEntr_obr() As String
		Get
			Return Me._SetorEntr_obr
		End Get
		Set
			Me._SetorEntr_obr = value
		End Set
	End Property

	Protected _CidEntr_obr as String
	Public Overridable Property CidEntr_obr() As String
		Get
			Return Me._CidEntr_obr
		End Get
		Set
			Me._CidEntr_obr = value
		End Set
	End Property

	Protected _UfEntr_obr as String
	Public Overridable Property UfEntr_obr() As String
		Get
			Return Me._UfEntr_obr
		End Get
		Set
			Me._UfEntr_obr = value
		End Set
	End Property

	Protected _CepEntr_obr as String
	Public Overridable Property CepEntr_obr() As String
		Get
			Return Me._CepEntr_obr
		End Get
		Set
			Me._CepEntr_obr = value
		End Set
	End Property

	''' <summary>
	''' The field is Byte? but the property is Byte, so the value is wrapped on the way in and
	''' unwrapped on the way out.
	''' </summary>
	Protected _TipoOC_obr as Byte?
	Public Overridable Property TipoOC_obr() As Byte
		Get
			' Unwrapping converts Byte? to Byte, which in Visual Basic raises
			' InvalidOperationException when the field has no value, so after the parameterless
			' constructor this getter must not be called before the setter.
			Return Me._TipoOC_obr
		End Get
		Set
			' A plain Byte is always wrapped into a Byte? that has a value, so once set through
			' the property the field can only be emptied by code writing Nothing straight into the
			' Protected field.
			Me._TipoOC_obr = value
		End Set
	End Property

	''' <summary>
	''' Same wrap/unwrap pattern as TipoOC_obr but with Integer: a fresh instance made by the
	''' parameterless constructor raises InvalidOperationException here, whereas after EmpPaga_obr =
	''' 42 the getter returns 42.
	''' </summary>
	Protected _EmpPaga_obr as Integer?
	Public Overridable Property EmpPaga_obr() As Integer
		Get
			Return Me._EmpPaga_obr
		End Get
		Set
			Me._EmpPaga_obr = value
		End Set
	End Property

	Protected _EmpFatura_obr as Integer?
	Public Overridable Property EmpFatura_obr() As Integer
		Get
			Return Me._EmpFatura_obr
		End Get
		Set
			Me._EmpFatura_obr = value
		End Set
	End Property

	Protected _CodObrNet_obr as String
	Public Overridable Property CodObrNet_obr() As String
		Get
			Return Me._CodObrNet_obr
		End Get
		Set
			Me._CodObrNet_obr = value
		End Set
	End Property

	Protected _CodCentroCustoNet_obr as String
	Public Overridable Property CodCentroCustoNet_obr() As String
		Get
			Return Me._CodCentroCustoNet_obr
		End Get
		Set
			Me._CodCentroCustoNet_obr = value
		End Set
	End Property

	Protected _CodEnderEntregaNet_obr as String
	Public Overridable Property CodEnderEntregaNet_obr() As String
		Get
			Return Me._CodEnderEntregaNet_obr
		End Get
		Set
			Me._CodEnderEntregaNet_obr = value
		End Set
	End Property

	Protected _CodRegiaoNet_obr as String
	Public Overridable Property CodRegiaoNet_obr() As String
		Get
			Return Me._CodRegiaoNet_obr
		End Get
		Set
			Me._CodRegiaoNet_obr = value
		End Set
	End Property

	''' <summary>
	''' DateTime? behind a plain DateTime property: unlike Dtini_obr, reading this on a fresh
	''' parameterless instance fails instead of returning DateTime.MinValue.
	''' </summary>
	Protected _DataCad_obr as DateTime?
	Public Overridable Property DataCad_obr() As DateTime
		Get
			Return Me._DataCad_obr
		End Get
		Set
			Me._DataCad_obr = value
		End Set
	End Property

	Protected _UsrCad_obr as String
	Public Overridable Property UsrCad_obr() As String
		Get
			Return Me._UsrCad_obr
		End Get
		Set
			Me._UsrCad_obr = value
		End Set
	End Property

	Protected _DataAlt_obr as DateTime?
	Public Overridable Property DataAlt_obr() As DateTime
		Get
			Return Me._DataAlt_obr
		End Get
		Set
			Me._DataAlt_obr = value
		End Set
	End Property

	Protected _UsrAlt_obr as String
	Public Overridable Property UsrAlt_obr() As String
		Get
			Return Me._UsrAlt_obr
		End Get
		Set
			Me._UsrAlt_obr = value
		End Set
	End Property

	''' <summary>
	''' Anexos_obr and CarenciaAtraso_obr are Byte? fields, so each needs an assignment before its
	''' first read on an instance built without arguments.
	''' </summary>
	Protected _Anexos_obr as Byte?
	Public Overridable Property Anexos_obr() As Byte
		Get
			Return Me._Anexos_obr
		End Get
		Set
			Me._Anexos_obr = value
		End Set
	End Property

	Protected _CarenciaAtraso_obr as Byte?
	Public Overridable Property CarenciaAtraso_obr() As Byte
		Get
			Return Me._CarenciaAtraso_obr
		End Get
		Set
			Me._CarenciaAtraso_obr = value
		End Set
	End Property

	''' <summary>
	''' Multa_obr and Juros_obr keep Double? fields; a stored value such as 2.5 comes back
	''' unchanged, but an unset one fails on read rather than returning 0.
	''' </summary>
	Protected _Multa_obr as Double?
	Public Overridable Property Multa_obr() As Double
		Get
			Return Me._Multa_obr
		End Get
		Set
			Me._Multa_obr = value
		End Set
	End Property

	Protected _Juros_obr as Double?
	Public Overridable Property Juros_obr() As Double
		Get
			Return Me._Juros_obr
		End Get
		Set
			Me._Juros_obr = value
		End Set
	End Property

	''' <summary>
	''' Plain Byte field, in contrast with the Nullable ones above: an unset JurosContrato_obr
	''' simply reads 0.
	''' </summary>
	Protected _JurosContrato_obr as Byte
	Public Overridable Property JurosContrato_obr() As Byte
		Get
			Return Me._JurosContrato_obr
		End Get
		Set
			Me._JurosContrato_obr = value
		End Set
	End Property

	Protected _CorrecaoAtr_obr as Byte
	Public Overridable Property CorrecaoAtr_obr() As Byte
		Get
			Return Me._CorrecaoAtr_obr
		End Get
		Set
			Me._CorrecaoAtr_obr = value
		End Set
	End Property

	Protected _TipoUtilFis_Obr as Byte
	Public Overridable Property TipoUtilFis_Obr() As Byte
		Get
			Return Me._TipoUtilFis_Obr
		End Get
		Set
			Me._TipoUtilFis_Obr = value
		End Set
	End Property

	Protected _TipoUtilFin_Obr as Byte
	Public Overridable Property TipoUtilFin_Obr() As Byte
		Get
			Return Me._TipoUtilFin_Obr
		End Get
		Set
			Me._TipoUtilFin_Obr = value
		End Set
	End Property

	Protected _FoneEntr_obr as String
	Public Overridable Property FoneEntr_obr() As String
		Get
			Return Me._FoneEntr_obr
		End Get
		Set
			Me._FoneEntr_obr = value
		End Set
	End Property

	Protected _FaxEntr_obr as String
	Public Overridable Property FaxEntr_obr() As String
		Get
			Return Me._FaxEntr_obr
		End Get
		Set
			Me._FaxEntr_obr = value
		End Set
	End Property

	''' <summary>
	''' Another DateTime? field under a plain DateTime property, with the same set-before-read
	''' requirement as DataCad_obr.
	''' </summary>
	Protected _MesReplanejar_obr as DateTime?
	Public Overridable Property MesReplanejar_obr() As DateTime
		Get
			Return Me._MesReplanejar_obr
		End Get
		Set
			Me._MesReplanejar_obr = value
		End Set
	End Property

	Protected _ContaPlc_obr as String
	Public Overridable Property ContaPlc_obr() As String
		Get
			Return Me._ContaPlc_obr
		End Get
		Set
			Me._ContaPlc_obr = value
		End Set
	End Property

	Protected _ContaBanco_obr as String
	Public Overridable Property ContaBanco_obr() As String
		Get
			Return Me._ContaBanco_obr
		End Get
		Set
			Me._ContaBanco_obr = value
		End Set
	End Property

	''' <summary>
	''' Int16? covers -32768 through 32767; the same Nullable pattern applies to NumeroBancoPg_obr,
	''' NumeroBancoAdm_obr, NumSet_obr and NumeroBancoBI_obr further down.
	''' </summary>
	Protected _NumeroBanco_obr as Int16?
	Public Overridable Property NumeroBanco_obr() As Int16
		Get
			Return Me._NumeroBanco_obr
		End Get
		Set
			Me._NumeroBanco_obr = value
		End Set
	End Property

	Protected _Carteira_obr as String
	Public Overridable Property Carteira_obr() As String
		Get
			Return Me._Carteira_obr
		End Get
		Set
			Me._Carteira_obr = value
		End Set
	End Property

	Protected _LotacaoFolha_obr as String
	Public Overridable Property LotacaoFolha_obr() As String
		Get
			Return Me._LotacaoFolha_obr
		End Get
		Set
			Me._LotacaoFolha_obr = value
		End Set
	End Property

	Protected _CEI_obr as String
	Public Overridable Property CEI_obr() As String
		Get
			Return Me._CEI_obr
		End Get
		Set
			Me._CEI_obr = value
		End Set
	End Property

	''' <summary>
	''' NumCid_obr and NumCidEntr_obr are Integer? fields, so each must be set on its own before
	''' being read on a parameterless instance.
	''' </summary>
	Protected _NumCid_obr as Integer?
	Public Overridable Property NumCid_obr() As Integer
		Get
			Return Me._NumCid_obr
		End Get
		Set
			Me._NumCid_obr = value
		End Set
	End Property

	Protected _NumCidEntr_obr as Integer?
	Public Overridable Property NumCidEntr_obr() As Integer
		Get
			Return Me._NumCidEntr_obr
		End Get
		Set
			Me._NumCidEntr_obr = value
		End Set
	End Property

	Protected _PorcTolEntrega_obr as Double?
	Public Overridable Property PorcTolEntrega_obr() As Double
		Get
			Return Me._PorcTolEntrega_obr
		End Get
		Set
			Me._PorcTolEntrega_obr = value
		End Set
	End Property

	Protected _ContaBancoPg_obr as String
	Public Overridable Property ContaBancoPg_obr() As String
		Get
			Return Me._ContaBancoPg_obr
		End Get
		Set
			Me._ContaBancoPg_obr = value
		End Set
	End Property

	Protected _NumeroBancoPg_obr as Int16?
	Public Overridable Property NumeroBancoPg_obr() As Int16
		Get
			Return Me._NumeroBancoPg_obr
		End Get
		Set
			Me._NumeroBancoPg_obr = value
		End Set
	End Property

	''' <summary>
	''' Empresa_obr is a plain Int16, so unlike the bank-number values near it an unset instance
	''' reads 0 here.
	''' </summary>
	Protected _Empresa_obr as Int16
	Public Overridable Property Empresa_obr() As Int16
		Get
			Return Me._Empresa_obr
		End Get
		Set
			Me._Empresa_obr = value
		End Set
	End Property

	Protected _NumeroBancoAdm_obr as Int16?
	Public Overridable Property NumeroBancoAdm_obr() As Int16
		Get
			Return Me._NumeroBancoAdm_obr
		End Get
		Set
			Me._NumeroBancoAdm_obr = value
		End Set
	End Property

	Protected _ContaBancoAdm_obr as String
	Public Overridable Property ContaBancoAdm_obr() As String
		Get
			Return Me._ContaBancoAdm_obr
		End Get
		Set
			Me._ContaBancoAdm_obr = value
		End Set
	End Property

	Protected _CarteiraAdm_obr as String
	Public Overridable Property CarteiraAdm_obr() As String
		Get
			Return Me._CarteiraAdm_obr
		End Get
		Set
			Me._CarteiraAdm_obr = value
		End Set
	End Property

	Protected _ValidaFeriado_Obr as Byte
	Public Overridable Property ValidaFeriado_Obr() As Byte
		Get
			Return Me._ValidaFeriado_Obr
		End Get
		Set
			Me._ValidaFeriado_Obr = value
		End Set
	End Property

	Protected _NumSet_obr as Int16?
	Public Overridable Property NumSet_obr() As Int16
		Get
			Return Me._NumSet_obr
		End Get
		Set
			Me._NumSet_obr = value
		End Set
	End Property

	Protected _NumContEmpree_obr as String
	Public Overridable Property NumContEmpree_obr() As String
		Get
			Return Me._NumContEmpree_obr
		End Get
		Set
			Me._NumContEmpree_obr = value
		End Set
	End Property

	Protected _NumEmpree_obr as String
	Public Overridable Property NumEmpree_obr() As String
		Get
			Return Me._NumEmpree_obr
		End Get
		Set
			Me._NumEmpree_obr = value
		End Set
	End Property

	Protected _ReajusteAnual_obr as Byte
	Public Overridable Property ReajusteAnual_obr() As Byte
		Get
			Return Me._ReajusteAnual_obr
		End Get
		Set
			Me._ReajusteAnual_obr = value
		End Set
	End Property

	''' <summary>
	''' DataLancamento_obr follows the DateTime? pattern, while NumCreci_obr just below follows the
	''' Integer? pattern.
	''' </summary>
	Protected _DataLancamento_obr as DateTime?
	Public Overridable Property DataLancamento_obr() As DateTime
		Get
			Return Me._DataLancamento_obr
		End Get
		Set
			Me._DataLancamento_obr = value
		End Set
	End Property

	Protected _NumCreci_obr as Integer?
	Public Overridable Property NumCreci_obr() As Integer
		Get
			Return Me._NumCreci_obr
		End Get
		Set
			Me._NumCreci_obr = value
		End Set
	End Property

	Protected _TipoCreci_obr as String
	Public Overridable Property TipoCreci_obr() As String
		Get
			Return Me._TipoCreci_obr
		End Get
		Set
			Me._TipoCreci_obr = value
		End Set
	End Property

	Protected _FimAnuncio_obr as String
	Public Overridable Property FimAnuncio_obr() As String
		Get
			Return Me._FimAnuncio_obr
		End Get
		Set
			Me._FimAnuncio_obr = value
		End Set
	End Property

	''' <summary>
	''' Plain Boolean, so an unset instance reads False without error.
	''' </summary>
	Protected _DiaUtil_Obr as Boolean
	Public Overridable Property DiaUtil_Obr() As Boolean
		Get
			Return Me._DiaUtil_Obr
		End Get
		Set
			Me._DiaUtil_Obr = value
		End Set
	End Property

	''' <summary>
	''' EmpresaIntermediadora_Obr and EmpSet_obr both sit on Int16? fields despite their Int16
	''' properties.
	''' </summary>
	Protected _EmpresaIntermediadora_Obr as Int16?
	Public Overridable Property EmpresaIntermediadora_Obr() As Int16
		Get
			Return Me._EmpresaIntermediadora_Obr
		End Get
		Set
			Me._EmpresaIntermediadora_Obr = value
		End Set
	End Property

	Protected _EmpSet_obr as Int16?
	Public Overridable Property EmpSet_obr() As Int16
		Get
			Return Me._EmpSet_obr
		End Get
		Set
			Me._EmpSet_obr = value
		End Set
	End Property

	Protected _CustoDesembolso_Obr as Boolean
	Public Overridable Property CustoDesembolso_Obr() As Boolean
		Get
			Return Me._CustoDesembolso_Obr
		End Get
		Set
			Me._CustoDesembolso_Obr = value
		End Set
	End Property

	Protected _DDDFone_Obr as String
	Public Overridable Property DDDFone_Obr() As String
		Get
			Return Me._DDDFone_Obr
		End Get
		Set
			Me._DDDFone_Obr = value
		End Set
	End Property

	Protected _DDDFoneEntr_Obr as String
	Public Overridable Property DDDFoneEntr_Obr() As String
		Get
			Return Me._DDDFoneEntr_Obr
		End Get
		Set
			Me._DDDFoneEntr_Obr = value
		End Set
	End Property

	Protected _DDDFax_Obr as String
	Public Overridable Property DDDFax_Obr() As String
		Get
			Return Me._DDDFax_Obr
		End Get
		Set
			Me._DDDFax_Obr = value
		End Set
	End Property

	Protected _DDDFaxEnt_Obr as String
	Public Overridable Property DDDFaxEnt_Obr() As String
		Get
			Return Me._DDDFaxEnt_Obr
		End Get
		Set
			Me._DDDFaxEnt_Obr = value
		End Set
	End Property

	Protected _BoletoDetalhado_obr as Boolean
	Public Overridable Property BoletoDetalhado_obr() As Boolean
		Get
			Return Me._BoletoDetalhado_obr
		End Get
		Set
			Me._BoletoDetalhado_obr = value
		End Set
	End Property

	''' <summary>
	''' PorcTxAdm_Obr has a Double? field, while CaucaoTxAdm_Obr and ImpostosTxAdm_Obr further down
	''' keep plain Double fields that read 0 when unset.
	''' </summary>
	Protected _PorcTxAdm_Obr as Double?
	Public Overridable Property PorcTxAdm_Obr() As Double
		Get
			Return Me._PorcTxAdm_Obr
		End Get
		Set
			Me._PorcTxAdm_Obr = value
		End Set
	End Property

	Protected _FecharMesAutomatico_obr as Boolean
	Public Overridable Property FecharMesAutomatico_obr() As Boolean
		Get
			Return Me._FecharMesAutomatico_obr
		End Get
		Set
			Me._FecharMesAutomatico_obr = value
		End Set
	End Property

	''' <summary>
	''' Boolean? behind a Boolean property: an unset value does not read as False but fails on
	''' unwrapping, which differs from the plain Boolean properties around it.
	''' </summary>
	Protected _TipoCaucaoTxAdm_Obr as Boolean?
	Public Overridable Property TipoCaucaoTxAdm_Obr() As Boolean
		Get
			Return Me._TipoCaucaoTxAdm_Obr
		End Get
		Set
			Me._TipoCaucaoTxAdm_Obr = value
		End Set
	End Property

	''' <summary>
	''' Plain Double, so no set-before-read requirement here.
	''' </summary>
	Protected _CaucaoTxAdm_Obr as Double
	Public Overridable Property CaucaoTxAdm_Obr() As Double
		Get
			Return Me._CaucaoTxAdm_Obr
		End Get
		Set
			Me._CaucaoTxAdm_Obr = value
		End Set
	End Property

	Protected _ImpostosTxAdm_Obr as Double
	Public Overridable Property ImpostosTxAdm_Obr() As Double
		Get
			Return Me._ImpostosTxAdm_Obr
		End Get
		Set
			Me._ImpostosTxAdm_Obr = value
		End Set
	End Property

	''' <summary>
	''' NumPcbObra_obr, NumPcbAdm_obr and NumPcbAvulso_obr all use Integer? fields with the same
	''' unwrap-on-read behaviour.
	''' </summary>
	Protected _NumPcbObra_obr as Integer?
	Public Overridable Property NumPcbObra_obr() As Integer
		Get
			Return Me._NumPcbObra_obr
		End Get
		Set
			Me._NumPcbObra_obr = value
		End Set
	End Property

	Protected _NumPcbAdm_obr as Integer?
	Public Overridable Property NumPcbAdm_obr() As Integer
		Get
			Return Me._NumPcbAdm_obr
		End Get
		Set
			Me._NumPcbAdm_obr = value
		End Set
	End Property

	Protected _NumPcbAvulso_obr as Integer?
	Public Overridable Property NumPcbAvulso_obr() As Integer
		Get
			Return Me._NumPcbAvulso_obr
		End Get
		Set
			Me._NumPcbAvulso_obr = value
		End Set
	End Property

	Protected _AtInat_obr as Boolean
	Public Overridable Property AtInat_obr() As Boolean
		Get
			Return Me._AtInat_obr
		End Get
		Set
			Me._AtInat_obr = value
		End Set
	End Property

	''' <summary>
	''' Another Boolean? field, like TipoCaucaoTxAdm_Obr, so it must be assigned before the getter
	''' is called on a parameterless instance.
	''' </summary>
	Protected _TipoTxAdm_Obr as Boolean?
	Public Overridable Property TipoTxAdm_Obr() As Boolean
		Get
			Return Me._TipoTxAdm_Obr
		End Get
		Set
			Me._TipoTxAdm_Obr = value
		End Set
	End Property

	Protected _ApropriarCustoDtPgto_Obr as Boolean
	Public Overridable Property ApropriarCustoDtPgto_Obr() As Boolean
		Get
			Return Me._ApropriarCustoDtPgto_Obr
		End Get
		Set
			Me._ApropriarCustoDtPgto_Obr = value
		End Set
	End Property

	Protected _ProcessoPago_Obr as Boolean
	Public Overridable Property ProcessoPago_Obr() As Boolean
		Get
			Return Me._ProcessoPago_Obr
		End Get
		Set
			Me._ProcessoPago_Obr = value
		End Set
	End Property

	Protected _NumeroBancoBI_obr as Int16?
	Public Overridable Property NumeroBancoBI_obr() As Int16
		Get
			Return Me._NumeroBancoBI_obr
		End Get
		Set
			Me._NumeroBancoBI_obr = value
		End Set
	End Property

	Protected _ContaBi_obr as String
	Public Overridable Property ContaBi_obr() As String
		Get
			Return Me._ContaBi_obr
		End Get
		Set
			Me._ContaBi_obr = value
		End Set
	End Property

	''' <summary>
	''' Double? field; PorcTotPrecoUnitReducao_Obr near the end of the class uses the same pattern.
	''' </summary>
	Protected _PorcTotPrecoUnit_Obr as Double?
	Public Overridable Property PorcTotPrecoUnit_Obr() As Double
		Get
			Return Me._PorcTotPrecoUnit_Obr
		End Get
		Set
			Me._PorcTotPrecoUnit_Obr = value
		End Set
	End Property

	Protected _ApontSiAplic_obr as Boolean
	Public Overridable Property ApontSiAplic_obr() As Boolean
		Get
			Return Me._ApontSiAplic_obr
		End Get
		Set
			Me._ApontSiAplic_obr = value
		End Set
	End Property

	Protected _ControlaEstornoPL_obr as Boolean
	Public Overridable Property ControlaEstornoPL_obr() As Boolean
		Get
			Return Me._ControlaEstornoPL_obr
		End Get
		Set
			Me._ControlaEstornoPL_obr = value
		End Set
	End Property

	Protected _FiscFolha_obr as String
	Public Overridable Property FiscFolha_obr() As String
		Get
			Return Me._FiscFolha_obr
		End Get
		Set
			Me._FiscFolha_obr = value
		End Set
	End Property

	''' <summary>
	''' Boolean? field behind a Boolean property, with the same unwrap rule as TipoTxAdm_Obr.
	''' </summary>
	Protected _ParcCustaAdm_obr as Boolean?
	Public Overridable Property ParcCustaAdm_obr() As Boolean
		Get
			Return Me._ParcCustaAdm_obr
		End Get
		Set
			Me._ParcCustaAdm_obr = value
		End Set
	End Property

	Protected _ConvenioBancoPg_obr as String
	Public Overridable Property ConvenioBancoPg_obr() As String
		Get
			Return Me._ConvenioBancoPg_obr
		End Get
		Set
			Me._ConvenioBancoPg_obr = value
		End Set
	End Property

	Protected _ControlaValorLimite_obr as Boolean
	Public Overridable Property ControlaValorLimite_obr() As Boolean
		Get
			Return Me._ControlaValorLimite_obr
		End Get
		Set
			Me._ControlaValorLimite_obr = value
		End Set
	End Property

	''' <summary>
	''' PorcInadimp_obr stores a Double? and reads back exactly what was set, for example 0.75
	''' returns 0.75.
	''' </summary>
	Protected _PorcInadimp_obr as Double?
	Public Overridable Property PorcInadimp_obr() As Double
		Get
			Return Me._PorcInadimp_obr
		End Get
		Set
			Me._PorcInadimp_obr = value
		End Set
	End Property

	Protected _ControleSolicitacao_obr as Boolean
	Public Overridable Property ControleSolicitacao_obr() As Boolean
		Get
			Return Me._ControleSolicitacao_obr
		End Get
		Set
			Me._ControleSolicitacao_obr = value
		End Set
	End Property

	Protected _ObraTipoDepart_Obr as Boolean
	Public Overridable Property ObraTipoDepart_Obr() As Boolean
		Get
			Return Me._ObraTipoDepart_Obr
		End Get
		Set
			Me._ObraTipoDepart_Obr = value
		End Set
	End Property

	Protected _CodGrupoContabil_obr as String
	Public Overridable Property CodGrupoContabil_obr() As String
		Get
			Return Me._CodGrupoContabil_obr
		End Get
		Set
			Me._CodGrupoContabil_obr = value
		End Set
	End Property

	''' <summary>
	''' Plain Byte field, limited to 0 through 255 and reading 0 when unset.
	''' </summary>
	Protected _ControlaServExterno_obr as Byte
	Public Overridable Property ControlaServExterno_obr() As Byte
		Get
			Return Me._ControlaServExterno_obr
		End Get
		Set
			Me._ControlaServExterno_obr = value
		End Set
	End Property

	''' <summary>
	''' Int16? field, so an unset MaxParcelamento_obr fails on read instead of reporting 0.
	''' </summary>
	Protected _MaxParcelamento_obr as Int16?
	Public Overridable Property MaxParcelamento_obr() As Int16
		Get
			Return Me._MaxParcelamento_obr
		End Get
		Set
			Me._MaxParcelamento_obr = value
		End Set
	End Property

	Protected _ModalidadesCartao_obr as String
	Public Overridable Property ModalidadesCartao_obr() As String
		Get
			Return Me._ModalidadesCartao_obr
		End Get
		Set
			Me._ModalidadesCartao_obr = value
		End Set
	End Property

	Protected _FiscControleFin_obr as String
	Public Overridable Property FiscControleFin_obr() As String
		Get
			Return Me._FiscControleFin_obr
		End Get
		Set
			Me._FiscControleFin_obr = value
		End Set
	End Property

	''' <summary>
	''' CodPesObra_obr uses an Integer? field, so it needs a value before reading.
	''' </summary>
	Protected _CodPesObra_obr as Integer?
	Public Overridable Property CodPesObra_obr() As Integer
		Get
			Return Me._CodPesObra_obr
		End Get
		Set
			Me._CodPesObra_obr = value
		End Set
	End Property

	Protected _PorcTotPrecoUnitReducao_Obr as Double?
	Public Overridable Property PorcTotPrecoUnitReducao_Obr() As Double
		Get
			Return Me._PorcTotPrecoUnitReducao_Obr
		End Get
		Set
			Me._PorcTotPrecoUnitReducao_Obr = value
		End Set
	End Property

	''' <summary>
	''' Last Nullable-backed value in the class; like the other Integer? fields it is filled by the
	''' long constructor but must be set explicitly after the parameterless one.
	''' </summary>
	Protected _NumPcbAvulsoPIX_obr as Integer?
	Public Overridable Property NumPcbAvulsoPIX_obr() As Integer
		Get
			Return Me._NumPcbAvulsoPIX_obr
		End Get
		Set
			Me._NumPcbAvulsoPIX_obr = value
		End Set
	End Property

	#End Region

	''' <summary>
	''' Per-instance cache for the column-name helper; starts as Nothing and is filled only by
	''' ColumnNames.
	''' </summary>
	Private cdn as _Obras.ObrasColumnNames
	''' <summary>
	''' Returns the same ObrasColumnNames object on every call for a given ObrasInfo, so callers
	''' sharing one instance also share that helper.
	''' </summary>
	Public Function ColumnNames() as _Obras.ObrasColumnNames
		' Creation is deferred to the first call, so an instance that never asks for column names
		' never allocates the helper.
		If cdn Is Nothing Then
			cdn = New _Obras.ObrasColumnNames
		End If
		' After the first call cdn is never reset in this class, so later calls skip the creation
		' branch.
		Return cdn
	End Function


End Class
