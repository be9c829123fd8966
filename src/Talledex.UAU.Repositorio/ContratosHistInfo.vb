Imports System
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' Contract revision snapshot, one field per column. AutoDual exposes a COM class interface whose
''' layout follows the order of public members. Inserting or reordering members therefore changes
''' what early-bound COM clients see. Several columns are kept in nullable fields but exposed as
''' plain values.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ContratosHistInfo
  Inherits Info

  ''' <summary>
  ''' Codigo da empresa/filial do contrato.
  ''' </summary>
  Private _Empresa_ContHist As Int16

  ''' <summary>
  ''' Codigo do contrato.
  ''' </summary>
  Private _Cod_ContHist As Int32

  ''' <summary>
  ''' Código do cliente da obra do contrato.
  ''' </summary>
  Private _Obra_ContHist As String

  ''' <summary>
  ''' Código da pessoa do Contrato.
  ''' </summary>
  Private _CodPes_ContHist As Int32

  ''' <summary>
  ''' Objeto do contrato.
  ''' </summary>
  Private _Objeto_ContHist As String

  ''' <summary>
  ''' Data de criação do contrato.
  ''' </summary>
  Private _DtCriacao_ContHist As Nullable (Of DateTime)

  ''' <summary>
  ''' Datade inicio da vigência do contratoo.
  ''' </summary>
  Private _DtInicio_ContHist As Nullable (Of DateTime)

  ''' <summary>
  ''' Data final da vigência do contrato.
  ''' </summary>
  Private _DtFim_ContHist As Nullable (Of DateTime)

  ''' <summary>
  ''' Nome do usuário que emitiu o contrato.
  ''' </summary>
  Private _Quem_ContHist As String

  ''' <summary>
  ''' Situação do contrato: 0 Em aberto, 1- Em trabalho, 2-Falta Token Manual, 3-Papel Encerrado.
  ''' </summary>
  Private _Situacao_ContHist As Nullable (Of Byte)

  ''' <summary>
  ''' Tipo do contrato: ME - Material, SE - Serviço, EE - Estocável e AT - Ativo Imobilizado
  ''' </summary>
  Private _Tipo_ContHist As String

  ''' <summary>
  ''' Estágio do contrato.
  ''' </summary>
  Private _Estagio_ContHist As String

  ''' <summary>
  ''' Observações do contrato.
  ''' </summary>
  Private _Obs_ContHist As String

  ''' <summary>
  ''' Status do contrato: 0 Enviado, 1- Não Enviado.
  ''' </summary>
  Private _Status_ContHist As Nullable (Of Byte)

  ''' <summary>
  ''' Condição de pagamento do contrato.
  ''' </summary>
  Private _CondPag_ContHist As String

  ''' <summary>
  ''' Endereço da pagadora.
  ''' </summary>
  Private _EndPag_ContHist As String

  ''' <summary>
  ''' Condição de entrega.
  ''' </summary>
  Private _CondEnt_ContHist As String

  ''' <summary>
  ''' Tipo de pagamento, texto descrevendo o pagamento.
  ''' </summary>
  Private _TipoPgto_ContHist As Nullable (Of Byte)

  ''' <summary>
  ''' Valor da condição de pagamento descrita no campo CondPag_ContHist
  ''' </summary>
  Private _TipoEndPag_ContHist As Nullable (Of Byte)

  ''' <summary>
  ''' Numero sequêncial anterior.
  ''' </summary>
  Private _Num_conthist As Int32

  ''' <summary>
  ''' 1- Casado 0- Solto
  ''' </summary>
  Private _TipoCont_ContHist As Byte

  ''' <summary>
  ''' Código da empresa pagadora.
  ''' </summary>
  Private _EmpPaga_ContHist As Nullable (Of Int32)

  ''' <summary>
  ''' Código da empresa de faturamento.
  ''' </summary>
  Private _EmpFatura_ContHist As Nullable (Of Int32)

  ''' <summary>
  ''' Total reajustado nos aditivos.
  ''' </summary>
  Private _TotalReaj_ContHist As Nullable (Of Double)

  ''' <summary>
  ''' Define se o contrato será para Materiais, serviço ou ambos
  ''' </summary>
  Private _TipoServMat_ContHist As Int16

  ''' <summary>
  ''' Define número de casas decimais nas cotações para os itens do contrato
  ''' </summary>
  Private _CasaDecQtde_ContHist As Byte

  ''' <summary>
  ''' Define número de casas decimais nas cotações para os itens do contrato
  ''' </summary>
  Private _CasaDecPreco_ContHist As Byte

  ''' <summary>
  ''' Motivo da alteração contratual
  ''' </summary>
  Private _MotivoAlter_contHist As String

  ''' <summary>
  ''' Carência de dias no bloqueio de prazos de medições no caso de atraso de pagamento no Módulo de Financeiro
  ''' </summary>
  Private _CarenciaBloqueioPrazo_conthist As Nullable (Of Int32)

  ''' <summary>
  ''' Define se o contrato poderá ter adiantamentos parciais
  ''' </summary>
  Private _AdiantParcial_contHist As Boolean

  #Region "Construtores"

  ''' <summary>
  ''' Leaves every nullable field empty. Until they are assigned, reading the creation, start or end
  ''' date raises InvalidOperationException. The same applies to situation, status, payment type,
  ''' payment address type, paying or billing company, adjusted total and grace days. Other value
  ''' fields start at 0 or False, and strings at Nothing.
  ''' </summary>
  Public Sub New ()
    ' Do nothing!
  End Sub

  ''' <summary>
  ''' Every argument is non-nullable, so after this constructor every getter can be read. There is
  ''' no way to pass "no value" through it.
  ''' </summary>
  Public Sub New (ByVal Empresa_ContHist As Int16, _
                  ByVal Cod_ContHist As Int32, _
                  ByVal Obra_ContHist As String, _
                  ByVal CodPes_ContHist As Int32, _
                  ByVal Objeto_ContHist As String, _
                  ByVal DtCriacao_ContHist As DateTime, _
                  ByVal DtInicio_ContHist As DateTime, _
                  ByVal DtFim_ContHist As DateTime, _
                  ByVal Quem_ContHist As String, _
                  ByVal Situacao_ContHist As Byte, _
                  ByVal Tipo_ContHist As String, _
                  ByVal Estagio_ContHist As String, _
                  ByVal Obs_ContHist As String, _
                  ByVal Status_ContHist As Byte, _
                  ByVal CondPag_ContHist As String, _
                  ByVal EndPag_ContHist As String, _
                  ByVal CondEnt_ContHist As String, _
                  ByVal TipoPgto_ContHist As Byte, _
                  ByVal TipoEndPag_ContHist As Byte, _
                  ByVal Num_conthist As Int32, _
                  ByVal TipoCont_ContHist As Byte, _
                  ByVal EmpPaga_ContHist As Int32, _
                  ByVal EmpFatura_ContHist As Int32, _
                  ByVal TotalReaj_ContHist As Double, _
                  ByVal TipoServMat_ContHist As Int16, _
                  ByVal CasaDecQtde_ContHist As Byte, _
                  ByVal CasaDecPreco_ContHist As Byte, _
                  ByVal MotivoAlter_contHist As String, _
                  ByVal CarenciaBloqueioPrazo_conthist As Int32, _
                  ByVal AdiantParcial_contHist As Boolean)

  ' Me. is needed because each parameter has the same name as its property; without it the
  ' parameter would be assigned to itself. The assignment goes through an Overridable property, so
  ' a derived override runs here, before the derived constructor body.
  Me.Empresa_ContHist = Empresa_ContHist
  Me.Cod_ContHist = Cod_ContHist
  Me.Obra_ContHist = Obra_ContHist
  Me.CodPes_ContHist = CodPes_ContHist
  Me.Objeto_ContHist = Objeto_ContHist
  Me.DtCriacao_ContHist = DtCriacao_ContHist
  Me.DtInicio_ContHist = DtInicio_ContHist
  Me.DtFim_ContHist = DtFim_ContHist
  Me.Quem_ContHist = Quem_ContHist
  Me.Situacao_ContHist = Situacao_ContHist
  Me.Tipo_ContHist = Tipo_ContHist
  Me.Estagio_ContHist = Estagio_ContHist
  Me.Obs_ContHist = Obs_ContHist
  Me.Status_ContHist = Status_ContHist
  Me.CondPag_ContHist = CondPag_ContHist
  Me.EndPag_ContHist = EndPag_ContHist
  Me.CondEnt_ContHist = CondEnt_ContHist
  Me.TipoPgto_ContHist = TipoPgto_ContHist
  Me.TipoEndPag_ContHist = TipoEndPag_ContHist
  Me.Num_conthist = Num_conthist
  Me.TipoCont_ContHist = TipoCont_ContHist
  Me.EmpPaga_ContHist = EmpPaga_ContHist
  Me.EmpFatura_ContHist = EmpFatura_ContHist
  Me.TotalReaj_ContHist = TotalReaj_ContHist
  Me.TipoServMat_ContHist = TipoServMat_ContHist
  Me.CasaDecQtde_ContHist = CasaDecQtde_ContHist
  Me.CasaDecPreco_ContHist = CasaDecPreco_ContHist
  Me.MotivoAlter_contHist = MotivoAlter_contHist
  Me.CarenciaBloqueioPrazo_conthist = CarenciaBloqueioPrazo_conthist
  Me.AdiantParcial_contHist = AdiantParcial_contHist

  End Sub
#End Region

#Region "Propriedades"

  Public Overridable Property Empresa_ContHist () As Int16
    Get
      Empresa_ContHist = Me._Empresa_ContHist
    End Get
    Set 
      Me._Empresa_ContHist = Value
    End Set
  End Property

  Public Overridable Property Cod_ContHist () As Int32
    Get
      Cod_ContHist = Me._Cod_ContHist
    End Get
    Set 
      Me._Cod_ContHist = Value
    End Set
  End Property

  Public Overridable Property Obra_ContHist () As String
    Get
      Obra_ContHist = Me._Obra_ContHist
    End Get
    Set 
      Me._Obra_ContHist = Value
    End Set
  End Property

  Public Overridable Property CodPes_ContHist () As Int32
    Get
      CodPes_ContHist = Me._CodPes_ContHist
    End Get
    Set 
      Me._CodPes_ContHist = Value
    End Set
  End Property

  Public Overridable Property Objeto_ContHist () As String
    Get
      Objeto_ContHist = Me._Objeto_ContHist
    End Get
    Set 
      Me._Objeto_ContHist = Value
    End Set
  End Property

  ''' <summary>
  ''' Throws InvalidOperationException when the field was never set. The field is private and the
  ''' property is not nullable, so outside code cannot test for absence first.
  ''' </summary>
  Public Overridable Property DtCriacao_ContHist () As DateTime
    Get
      DtCriacao_ContHist = Me._DtCriacao_ContHist.Value
    End Get
    Set 
      ' The DateTime is widened to Nullable here, so once assigned this field cannot be made empty
      ' again through the property.
      Me._DtCriacao_ContHist = Value
    End Set
  End Property

  Public Overridable Property DtInicio_ContHist () As DateTime
    Get
      DtInicio_ContHist = Me._DtInicio_ContHist.Value
    End Get
    Set 
      Me._DtInicio_ContHist = Value
    End Set
  End Property

  Public Overridable Property DtFim_ContHist () As DateTime
    Get
      DtFim_ContHist = Me._DtFim_ContHist.Value
    End Get
    Set 
      Me._DtFim_ContHist = Value
    End Set
  End Property

  Public Overridable Property Quem_ContHist () As String
    Get
      Quem_ContHist = Me._Quem_ContHist
    End Get
    Set 
      Me._Quem_ContHist = Value
    End Set
  End Property

  Public Overridable Property Situacao_ContHist () As Byte
    Get
      ' Throws when unset, like the date getters. An unset situation is not the same as 0.
      Situacao_ContHist = Me._Situacao_ContHist.Value
    End Get
    Set 
      Me._Situacao_ContHist = Value
    End Set
  End Property

  Public Overridable Property Tipo_ContHist () As String
    Get
      Tipo_ContHist = Me._Tipo_ContHist
    End Get
    Set 
      Me._Tipo_ContHist = Value
    End Set
  End Property

  Public Overridable Property Estagio_ContHist () As String
    Get
      Estagio_ContHist = Me._Estagio_ContHist
    End Get
    Set 
      Me._Estagio_ContHist = Value
    End Set
  End Property

  Public Overridable Property Obs_ContHist () As String
    Get
      Obs_ContHist = Me._Obs_ContHist
    End Get
    Set 
      Me._Obs_ContHist = Value
    End Set
  End Property

  Public Overridable Property Status_ContHist () As Byte
    Get
      Status_ContHist = Me._Status_ContHist.Value
    End Get
    Set 
      Me._Status_ContHist = Value
    End Set
  End Property

  Public Overridable Property CondPag_ContHist () As String
    Get
      CondPag_ContHist = Me._CondPag_ContHist
    End Get
    Set 
      Me._CondPag_ContHist = Value
    End Set
  End Property

  Public Overridable Property EndPag_ContHist () As String
    Get
      EndPag_ContHist = Me._EndPag_ContHist
    End Get
    Set 
      Me._EndPag_ContHist = Value
    End Set
  End Property

  Public Overridable Property CondEnt_ContHist () As String
    Get
      CondEnt_ContHist = Me._CondEnt_ContHist
    End Get
    Set 
      Me._CondEnt_ContHist = Value
    End Set
  End Property

  Public Overridable Property TipoPgto_ContHist () As Byte
    Get
      TipoPgto_ContHist = Me._TipoPgto_ContHist.Value
    End Get
    Set 
      Me._TipoPgto_ContHist = Value
    End Set
  End Property

  Public Overridable Property TipoEndPag_ContHist () As Byte
    Get
      TipoEndPag_ContHist = Me._TipoEndPag_ContHist.Value
    End Get
    Set 
      Me._TipoEndPag_ContHist = Value
    End Set
  End Property

  Public Overridable Property Num_conthist () As Int32
    Get
      Num_conthist = Me._Num_conthist
    End Get
    Set 
      Me._Num_conthist = Value
    End Set
  End Property

  ''' <summary>
  ''' Plain Byte, so an unset value reads 0 rather than failing.
  ''' </summary>
  Public Overridable Property TipoCont_ContHist () As Byte
    Get
      TipoCont_ContHist = Me._TipoCont_ContHist
    End Get
    Set 
      Me._TipoCont_ContHist = Value
    End Set
  End Property

  Public Overridable Property EmpPaga_ContHist () As Int32
    Get
      ' Throws when no paying company was assigned. The billing company getter below behaves the
      ' same way.
      EmpPaga_ContHist = Me._EmpPaga_ContHist.Value
    End Get
    Set 
      Me._EmpPaga_ContHist = Value
    End Set
  End Property

  Public Overridable Property EmpFatura_ContHist () As Int32
    Get
      EmpFatura_ContHist = Me._EmpFatura_ContHist.Value
    End Get
    Set 
      Me._EmpFatura_ContHist = Value
    End Set
  End Property

  Public Overridable Property TotalReaj_ContHist () As Double
    Get
      TotalReaj_ContHist = Me._TotalReaj_ContHist.Value
    End Get
    Set 
      Me._TotalReaj_ContHist = Value
    End Set
  End Property

  Public Overridable Property TipoServMat_ContHist () As Int16
    Get
      TipoServMat_ContHist = Me._TipoServMat_ContHist
    End Get
    Set 
      Me._TipoServMat_ContHist = Value
    End Set
  End Property

  ''' <summary>
  ''' Byte limits the decimal places to 0–255. The value is stored as given. The price setting below
  ''' has the same range.
  ''' </summary>
  Public Overridable Property CasaDecQtde_ContHist () As Byte
    Get
      CasaDecQtde_ContHist = Me._CasaDecQtde_ContHist
    End Get
    Set 
      Me._CasaDecQtde_ContHist = Value
    End Set
  End Property

  Public Overridable Property CasaDecPreco_ContHist () As Byte
    Get
      CasaDecPreco_ContHist = Me._CasaDecPreco_ContHist
    End Get
    Set 
      Me._CasaDecPreco_ContHist = Value
    End Set
  End Property

  Public Overridable Property MotivoAlter_contHist () As String
    Get
      MotivoAlter_contHist = Me._MotivoAlter_contHist
    End Get
    Set 
      Me._MotivoAlter_contHist = Value
    End Set
  End Property

  Public Overridable Property CarenciaBloqueioPrazo_conthist () As Int32
    Get
      ' Grace days are nullable; reading before assignment throws.
      CarenciaBloqueioPrazo_conthist = Me._CarenciaBloqueioPrazo_conthist.Value
    End Get
    Set 
      Me._CarenciaBloqueioPrazo_conthist = Value
    End Set
  End Property

  ''' <summary>
  ''' Plain Boolean, so it reads False until set.
  ''' </summary>
  Public Overridable Property AdiantParcial_contHist () As Boolean
    Get
      AdiantParcial_contHist = Me._AdiantParcial_contHist
    End Get
    Set 
      Me._AdiantParcial_contHist = Value
    End Set
  End Property
#End Region

#Region "Property for Columns Names"

  Private _columnNames As _ContratosHist.ContratosHistColumnNames

  ''' <summary>
  ''' Created on the first call and reused for the life of this instance. Each instance holds its
  ''' own copy.
  ''' </summary>
  Public Function ColumnNames () As _ContratosHist.ContratosHistColumnNames
    If _columnNames Is Nothing Then
      _columnNames = New _ContratosHist.ContratosHistColumnNames
    End If

    Return _columnNames
  End Function

#End Region

End Class
