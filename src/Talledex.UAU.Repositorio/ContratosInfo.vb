Imports System
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' Current contract record, one field per column. The fields are Protected, so a derived class can
''' test HasValue on the nullable ones directly. The property getters cannot do that. AutoDual ties
''' the COM interface layout to member order.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ContratosInfo
  Inherits Info

  ''' <summary>
  ''' Codigo da empresa/filial do contrato.
  ''' </summary>
  Protected _Empresa_cont As Int16

  ''' <summary>
  ''' Codigo do contrato.
  ''' </summary>
  Protected _Cod_cont As Int32

  ''' <summary>
  ''' Código do cliente da obra do contrato.
  ''' </summary>
  Protected _Obra_cont As String

  ''' <summary>
  ''' Código da pessoa do Contrato.
  ''' </summary>
  Protected _CodPes_cont As Int32

  ''' <summary>
  ''' Objeto do contrato.
  ''' </summary>
  Protected _Objeto_cont As String

  ''' <summary>
  ''' Data de criação do contrato.
  ''' </summary>
  Protected _DtCriacao_cont As Nullable (Of DateTime)

  ''' <summary>
  ''' Datade inicio da vigência do contratoo.
  ''' </summary>
  Protected _DtInicio_cont As Nullable (Of DateTime)

  ''' <summary>
  ''' Data final da vigência do contrato.
  ''' </summary>
  Protected _DtFim_cont As Nullable (Of DateTime)

  ''' <summary>
  ''' Nome do usuário que emitiu o contrato.
  ''' </summary>
  Protected _Quem_cont As String

  ''' <summary>
  ''' Situação do contrato: 0 Em aberto, 1- Em trabalho, 2-Falta Token Manual, 3-Papel Encerrado.
  ''' </summary>
  Protected _Situacao_cont As Nullable (Of Byte)

  ''' <summary>
  ''' Tipo do contrato: ME - Material, SE - Serviço, EE - Estocável e AT - Ativo Imobilizado
  ''' </summary>
  Protected _Tipo_Cont As String

  ''' <summary>
  ''' Estágio do contrato.
  ''' </summary>
  Protected _Estagio_Cont As String

  ''' <summary>
  ''' Observações do contrato.
  ''' </summary>
  Protected _Obs_cont As String

  ''' <summary>
  ''' Status do contrato: 0 Enviado, 1- Não Enviado.
  ''' </summary>
  Protected _Status_cont As Nullable (Of Byte)

  ''' <summary>
  ''' Condição de pagamento do contrato.
  ''' </summary>
  Protected _CondPag_cont As String

  ''' <summary>
  ''' Endereço da pagadora.
  ''' </summary>
  Protected _EndPag_cont As String

  ''' <summary>
  ''' Condição de entrega.
  ''' </summary>
  Protected _CondEnt_cont As String

  ''' <summary>
  ''' Tipo de pagamento, texto descrevendo o pagamento.
  ''' </summary>
  Protected _TipoPgto_cont As Nullable (Of Byte)

  ''' <summary>
  ''' Valor da condição de pagamento descrita no campo CondPag_cont
  ''' </summary>
  Protected _TipoEndPag_cont As Nullable (Of Byte)

  ''' <summary>
  ''' 0 - Fomentação apartir da medição, 1 - Por Parcela
  ''' </summary>
  Protected _Anexos_Cont As Nullable (Of Byte)

  ''' <summary>
  ''' Numero sequêncial anterior.
  ''' </summary>
  Protected _Controle_cont As Byte

  ''' <summary>
  ''' 1- Casado 0- Solto
  ''' </summary>
  Protected _TipoCont_cont As Byte

  ''' <summary>
  ''' Código da empresa pagadora.
  ''' </summary>
  Protected _EmpPaga_cont As Nullable (Of Int32)

  ''' <summary>
  ''' Código da empresa de faturamento.
  ''' </summary>
  Protected _EmpFatura_cont As Nullable (Of Int32)

  ''' <summary>
  ''' Define se o contrato será para Materiais, serviço ou ambos
  ''' </summary>
  Protected _TipoServMat_Cont As Int16

  ''' <summary>
  ''' Define número de casas decimais nas cotações para contrato
  ''' </summary>
  Protected _CasaDecQtde_Cont As Byte

  ''' <summary>
  ''' Define número de casas decimais nas cotações para contrato
  ''' </summary>
  Protected _CasaDecPreco_Cont As Byte

  ''' <summary>
  ''' Motivo da alteração contratual
  ''' </summary>
  Protected _MotivoAlter_cont As String

  ''' <summary>
  ''' Carência de dias no bloqueio de prazos de medições no caso de atraso de pagamento no Módulo de Financeiro
  ''' </summary>
  Protected _CarenciaBloqueioPrazo_cont As Nullable (Of Int32)

  ''' <summary>
	''' Código de Banco.
	''' </summary>
  Protected _Banco_cont As Nullable (Of Int16)
	

  ''' <summary>
	''' Número da conta do Banco.
	''' </summary>
  Protected _Conta_cont As String

  ''' <summary>
  ''' Blocagem caos não haja grade.
  ''' </summary>
  Protected _CategMovFin_cont As String

  ''' <summary>
  ''' Plain Boolean fields: they read False until assigned, unlike the nullable advance settings
  ''' below.
  ''' </summary>
  Protected _ContratoAtual_cont As Boolean
  Protected _AdiantParcial_cont As Boolean

	''' <summary>
	''' Define se o contrato não controla o estoque dos itens adiantados
	''' </summary>
	Protected _NaoControlarEstAdiant_cont As Nullable(Of Boolean)

	''' <summary>
	''' Define se o valor limite de adiantamentos de itens deve ser calculado sobre o "VALOR" dos itens ou "VALOR + CONSUMO DE ESTOQUE" dos itens adiantados
	''' </summary>
	Protected _TipoValorLimiteAdiant_cont As Nullable(Of Boolean)

	''' <summary>
	''' Valor máximo percentual (%) que a soma do valor com estoque (ou somente valor) dos itens adiantados podem representar em relação ao valor ou valor + estoque do contrato 
	''' (depende do tipo de controle definido em TipoValorLimiteAdiant_cont)    
	''' </summary>
	Protected _ValorLimiteAdiant_cont As Nullable(Of Double)

#Region "Construtores"

  ''' <summary>
  ''' Leaves the nullable fields empty. Their getters throw InvalidOperationException until
  ''' assigned. That covers the dates, situation, status, payment type, payment address type and
  ''' annex mode. It also covers paying and billing company, grace days, bank, stock control for
  ''' advances, limit basis and limit value.
  ''' </summary>
  Public Sub New ()
    ' Do nothing!
  End Sub

  ''' <summary>
  ''' All 37 arguments are required and non-nullable. Once this constructor runs, every nullable
  ''' field holds a value and every getter can be read.
  ''' </summary>
  Public Sub New (ByVal Empresa_cont As Int16, _
                  ByVal Cod_cont As Int32, _
                  ByVal Obra_cont As String, _
                  ByVal CodPes_cont As Int32, _
                  ByVal Objeto_cont As String, _
                  ByVal DtCriacao_cont As DateTime, _
                  ByVal DtInicio_cont As DateTime, _
                  ByVal DtFim_cont As DateTime, _
                  ByVal Quem_cont As String, _
                  ByVal Situacao_cont As Byte, _
                  ByVal Tipo_Cont As String, _
                  ByVal Estagio_Cont As String, _
                  ByVal Obs_cont As String, _
                  ByVal Status_cont As Byte, _
                  ByVal CondPag_cont As String, _
                  ByVal EndPag_cont As String, _
                  ByVal CondEnt_cont As String, _
                  ByVal TipoPgto_cont As Byte, _
                  ByVal TipoEndPag_cont As Byte, _
                  ByVal Anexos_Cont As Byte, _
                  ByVal Controle_cont As Byte, _
                  ByVal TipoCont_cont As Byte, _
                  ByVal EmpPaga_cont As Int32, _
                  ByVal EmpFatura_cont As Int32, _
                  ByVal TipoServMat_Cont As Int16, _
                  ByVal CasaDecQtde_Cont As Byte, _
                  ByVal CasaDecPreco_Cont As Byte, _
                  ByVal MotivoAlter_cont As String, _
                  ByVal CarenciaBloqueioPrazo_cont As Int32, _
                  ByVal Banco_cont As Int16, _
                  ByVal Conta_cont As String, _
                  ByVal CategMovFin_cont As String, _
                  ByVal ContratoAtual_cont As Boolean, _
                  ByVal AdiantParcial_cont As Boolean, _
									ByVal NaoControlarEstAdiant_cont As Boolean, _
									ByVal TipoValorLimiteAdiant_cont As Boolean, _
									ByVal ValorLimiteAdiant_cont As Double)
    ' Me. selects the property, because each parameter shares its name. Assigning through
    ' Overridable properties runs derived overrides before the derived constructor body.
    Me.Empresa_cont = Empresa_cont
    Me.Cod_cont = Cod_cont
    Me.Obra_cont = Obra_cont
    Me.CodPes_cont = CodPes_cont
    Me.Objeto_cont = Objeto_cont
    Me.DtCriacao_cont = DtCriacao_cont
    Me.DtInicio_cont = DtInicio_cont
    Me.DtFim_cont = DtFim_cont
    Me.Quem_cont = Quem_cont
    Me.Situacao_cont = Situacao_cont
    Me.Tipo_Cont = Tipo_Cont
    Me.Estagio_Cont = Estagio_Cont
    Me.Obs_cont = Obs_cont
    Me.Status_cont = Status_cont
    Me.CondPag_cont = CondPag_cont
    Me.EndPag_cont = EndPag_cont
    Me.CondEnt_cont = CondEnt_cont
    Me.TipoPgto_cont = TipoPgto_cont
    Me.TipoEndPag_cont = TipoEndPag_cont
    Me.Anexos_Cont = Anexos_Cont
    ' Controle_cont is a Byte and holds only 0–255.
    Me.Controle_cont = Controle_cont
    Me.TipoCont_cont = TipoCont_cont
    Me.EmpPaga_cont = EmpPaga_cont
    Me.EmpFatura_cont = EmpFatura_cont
    Me.TipoServMat_Cont = TipoServMat_Cont
    Me.CasaDecQtde_Cont = CasaDecQtde_Cont
    Me.CasaDecPreco_Cont = CasaDecPreco_Cont
    Me.MotivoAlter_cont = MotivoAlter_cont
    Me.CarenciaBloqueioPrazo_cont = CarenciaBloqueioPrazo_cont
    ' Bank code is an Int16, range -32768 to 32767.
    Me.Banco_cont = Banco_cont
	  Me.Conta_cont = Conta_cont
    Me.CategMovFin_cont = CategMovFin_cont
    Me.ContratoAtual_cont = ContratoAtual_cont
    Me.AdiantParcial_cont = AdiantParcial_cont
    ' A Boolean passed here fills the nullable field, so False becomes indistinguishable from
    ' "never configured" when read through the property. Only the protected field can still tell
    ' them apart, and only before any assignment.
    Me.NaoControlarEstAdiant_cont = NaoControlarEstAdiant_cont
		Me.TipoValorLimiteAdiant_cont = TipoValorLimiteAdiant_cont
		Me.ValorLimiteAdiant_cont = ValorLimiteAdiant_cont
  End Sub

#End Region

#Region "Propriedades"

	Public Overridable Property Empresa_cont() As Int16
		Get
			Empresa_cont = Me._Empresa_cont
		End Get
		Set(Value As Int16)
			Me._Empresa_cont = Value
		End Set
	End Property

	Public Overridable Property Cod_cont() As Int32
		Get
			Cod_cont = Me._Cod_cont
		End Get
		Set(Value As Int32)
			Me._Cod_cont = Value
		End Set
	End Property

	Public Overridable Property Obra_cont() As String
		Get
			Obra_cont = Me._Obra_cont
		End Get
		Set(Value As String)
			Me._Obra_cont = Value
		End Set
	End Property

	Public Overridable Property CodPes_cont() As Int32
		Get
			CodPes_cont = Me._CodPes_cont
		End Get
		Set(Value As Int32)
			Me._CodPes_cont = Value
		End Set
	End Property

	Public Overridable Property Objeto_cont() As String
		Get
			Objeto_cont = Me._Objeto_cont
		End Get
		Set(Value As String)
			Me._Objeto_cont = Value
		End Set
	End Property

	Public Overridable Property DtCriacao_cont() As DateTime
		Get
			' Throws InvalidOperationException when the field is empty. Derived classes can check
			' _DtCriacao_cont.HasValue first.
			DtCriacao_cont = Me._DtCriacao_cont.Value
		End Get
		Set(Value As DateTime)
			Me._DtCriacao_cont = Value
		End Set
	End Property

	Public Overridable Property DtInicio_cont() As DateTime
		Get
			DtInicio_cont = Me._DtInicio_cont.Value
		End Get
		Set(Value As DateTime)
			Me._DtInicio_cont = Value
		End Set
	End Property

	Public Overridable Property DtFim_cont() As DateTime
		Get
			DtFim_cont = Me._DtFim_cont.Value
		End Get
		Set(Value As DateTime)
			Me._DtFim_cont = Value
		End Set
	End Property

	Public Overridable Property Quem_cont() As String
		Get
			Quem_cont = Me._Quem_cont
		End Get
		Set(Value As String)
			Me._Quem_cont = Value
		End Set
	End Property

	Public Overridable Property Situacao_cont() As Byte
		Get
			Situacao_cont = Me._Situacao_cont.Value
		End Get
		Set(Value As Byte)
			Me._Situacao_cont = Value
		End Set
	End Property

	Public Overridable Property Tipo_Cont() As String
		Get
			Tipo_Cont = Me._Tipo_Cont
		End Get
		Set(Value As String)
			Me._Tipo_Cont = Value
		End Set
	End Property

	Public Overridable Property Estagio_Cont() As String
		Get
			Estagio_Cont = Me._Estagio_Cont
		End Get
		Set(Value As String)
			Me._Estagio_Cont = Value
		End Set
	End Property

	Public Overridable Property Obs_cont() As String
		Get
			Obs_cont = Me._Obs_cont
		End Get
		Set(Value As String)
			Me._Obs_cont = Value
		End Set
	End Property

	Public Overridable Property Status_cont() As Byte
		Get
			Status_cont = Me._Status_cont.Value
		End Get
		Set(Value As Byte)
			Me._Status_cont = Value
		End Set
	End Property

	Public Overridable Property CondPag_cont() As String
		Get
			CondPag_cont = Me._CondPag_cont
		End Get
		Set(Value As String)
			Me._CondPag_cont = Value
		End Set
	End Property

	Public Overridable Property EndPag_cont() As String
		Get
			EndPag_cont = Me._EndPag_cont
		End Get
		Set(Value As String)
			Me._EndPag_cont = Value
		End Set
	End Property

	Public Overridable Property CondEnt_cont() As String
		Get
			CondEnt_cont = Me._CondEnt_cont
		End Get
		Set(Value As String)
			Me._CondEnt_cont = Value
		End Set
	End Property

	Public Overridable Property TipoPgto_cont() As Byte
		Get
			TipoPgto_cont = Me._TipoPgto_cont.Value
		End Get
		Set(Value As Byte)
			Me._TipoPgto_cont = Value
		End Set
	End Property

	Public Overridable Property TipoEndPag_cont() As Byte
		Get
			TipoEndPag_cont = Me._TipoEndPag_cont.Value
		End Get
		Set(Value As Byte)
			Me._TipoEndPag_cont = Value
		End Set
	End Property

	Public Overridable Property Anexos_Cont() As Byte
		Get
			' Annex mode is stored as nullable but returned as Byte. Reading it before assignment
			' throws.
			Anexos_Cont = Me._Anexos_Cont.Value
		End Get
		Set(Value As Byte)
			Me._Anexos_Cont = Value
		End Set
	End Property

	Public Overridable Property Controle_cont() As Byte
		Get
			Controle_cont = Me._Controle_cont
		End Get
		Set(Value As Byte)
			Me._Controle_cont = Value
		End Set
	End Property

	Public Overridable Property TipoCont_cont() As Byte
		Get
			TipoCont_cont = Me._TipoCont_cont
		End Get
		Set(Value As Byte)
			Me._TipoCont_cont = Value
		End Set
	End Property

	Public Overridable Property EmpPaga_cont() As Int32
		Get
			EmpPaga_cont = Me._EmpPaga_cont.Value
		End Get
		Set(Value As Int32)
			Me._EmpPaga_cont = Value
		End Set
	End Property

	Public Overridable Property EmpFatura_cont() As Int32
		Get
			EmpFatura_cont = Me._EmpFatura_cont.Value
		End Get
		Set(Value As Int32)
			Me._EmpFatura_cont = Value
		End Set
	End Property

	Public Overridable Property TipoServMat_Cont() As Int16
		Get
			TipoServMat_Cont = Me._TipoServMat_Cont
		End Get
		Set(Value As Int16)
			Me._TipoServMat_Cont = Value
		End Set
	End Property

	Public Overridable Property CasaDecQtde_Cont() As Byte
		Get
			CasaDecQtde_Cont = Me._CasaDecQtde_Cont
		End Get
		Set(Value As Byte)
			Me._CasaDecQtde_Cont = Value
		End Set
	End Property

	Public Overridable Property CasaDecPreco_Cont() As Byte
		Get
			CasaDecPreco_Cont = Me._CasaDecPreco_Cont
		End Get
		Set(Value As Byte)
			Me._CasaDecPreco_Cont = Value
		End Set
	End Property

	Public Overridable Property MotivoAlter_cont() As String
		Get
			MotivoAlter_cont = Me._MotivoAlter_cont
		End Get
		Set(Value As String)
			Me._MotivoAlter_cont = Value
		End Set
	End Property

	Public Overridable Property CarenciaBloqueioPrazo_cont() As Int32
		Get
			CarenciaBloqueioPrazo_cont = Me._CarenciaBloqueioPrazo_cont.Value
		End Get
		Set(Value As Int32)
			Me._CarenciaBloqueioPrazo_cont = Value
		End Set
	End Property

	Public Overridable Property Banco_cont() As Int16
		Get
			' Throws when no bank was assigned.
			Banco_cont = Me._Banco_cont.Value
		End Get
		Set(Value As Int16)
			Me._Banco_cont = Value
		End Set
	End Property

	Public Overridable Property Conta_cont() As String
		Get
			Conta_cont = Me._Conta_cont
		End Get
		Set(Value As String)
			Me._Conta_cont = Value
		End Set
	End Property

	Public Overridable Property CategMovFin_cont() As String
		Get
			CategMovFin_cont = Me._CategMovFin_cont
		End Get
		Set(Value As String)
			Me._CategMovFin_cont = Value
		End Set
	End Property

	Public Overridable Property ContratoAtual_cont() As Boolean
		Get
			ContratoAtual_cont = Me._ContratoAtual_cont
		End Get
		Set(Value As Boolean)
			Me._ContratoAtual_cont = Value
		End Set
	End Property

	Public Overridable Property AdiantParcial_cont() As Boolean
		Get
			AdiantParcial_cont = Me._AdiantParcial_cont
		End Get
		Set(Value As Boolean)
			Me._AdiantParcial_cont = Value
		End Set
	End Property

	''' <summary>
	''' The field is Nullable(Of Boolean), but the property returns Boolean. Reading it unset throws
	''' instead of returning False.
	''' </summary>
	Public Overridable Property NaoControlarEstAdiant_cont() As Boolean
		Get
			NaoControlarEstAdiant_cont = Me._NaoControlarEstAdiant_cont.Value
		End Get
		Set(Value As Boolean)
			Me._NaoControlarEstAdiant_cont = Value
		End Set
	End Property

	''' <summary>
	''' True or False selects the basis for the advance limit, as described on the field. Reading it
	''' unset throws.
	''' </summary>
	Public Overridable Property TipoValorLimiteAdiant_cont() As Boolean
		Get
			TipoValorLimiteAdiant_cont = Me._TipoValorLimiteAdiant_cont.Value
		End Get
		Set(Value As Boolean)
			Me._TipoValorLimiteAdiant_cont = Value
		End Set
	End Property

	''' <summary>
	''' The percentage is stored exactly as given, with no range applied here. Reading it unset
	''' throws.
	''' </summary>
	Public Overridable Property ValorLimiteAdiant_cont() As Double
		Get
			ValorLimiteAdiant_cont = Me._ValorLimiteAdiant_cont.Value
		End Get
		Set(Value As Double)
			Me._ValorLimiteAdiant_cont = Value
		End Set
	End Property
#End Region

#Region "Property for Columns Names"

	Private _columnNames As _Contratos.ContratosColumnNames

	''' <summary>
	''' Lazily created once per instance and then returned on every call.
	''' </summary>
	Public Function ColumnNames() As _Contratos.ContratosColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _Contratos.ContratosColumnNames
		End If

		Return _columnNames
	End Function

#End Region

End Class
