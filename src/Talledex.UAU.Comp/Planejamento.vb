' Carries one planning record keyed by Empresa, Obra, Produto, Contrato, Item, Servico, Insumo and
' Mes, with quantity and price, and exposes it to COM through ComClass. The constructors and the
' two Iniciar methods fill the keys, and each builds three forms of the month from one Date: the
' converted text in Mes, a fixed-pattern string from FormatarData in MesFormatado, and the Date
' itself in MesDate. The constructors copy quantity and price into QtdeOriginal and PrecoOriginal,
' which the Qtde and Preco setters never update. AddCompins builds a nested Compins from the
' current keys. ServicoPlanejamento and Compins hang optional detail off the record through
' ServicoPL and InsumoPL.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class Planejamento
   Inherits Talledex.UAU.DAL.Info

   Private _empresa As Integer
   Private _obra As String
   Private _produto As Integer
   Private _contrato As Integer
   Private _item As String
   Private _servico As String
   Private _insumo As String
   ''' <summary>
   ''' Holds the month as a String; every initialiser assigns a Date to it, which VB converts with
   ''' the current culture's rules, so its text can differ from MesFormatado.
   ''' </summary>
   Private _mes As String
   Private _mesFormatado As String
   Private _MesDate As Date
   Private _qtde As Double
   ''' <summary>
   ''' Keeps the quantity given at construction; setting Qtde leaves it unchanged.
   ''' </summary>
   Private _qtdeOriginal As Double
   ''' <summary>
   ''' Nullable: the quantity-only constructor and Sub New() leave it without a value, while the
   ''' full constructor always gives it one.
   ''' </summary>
   Private _Preco As [Nullable](Of Double)
   Private _g1g2 As Byte 'Campo não armazenado na tabela
   Private _PrecoOriginal As Double
   Private _NumSolicitacao As Integer
   Private _NumItemSolicitacao As Integer
   Private _PlanejamentoControlado As Byte 'Campo não armazenado na tabela

   ''' <summary>
   ''' Backing storage reached only through the private _Compins and _ServicoPL properties below.
   ''' </summary>
   Private __Compins As Compins
   Private __ServicoPL As ServicoPlanejamento

   Private _sequencia As String

   Private _QtdeTotalDistribuidoPl As Double

   Private _unidade As String
   Private _valorAlterado As Double

   ''' <summary>
   ''' Replaces InsumoPL with a new Compins whose Insumo carries the current key values, so call it
   ''' after those keys are set because they are read once here. InsumoMes, TipoInsumo, Encargo,
   ''' G1G2 and the other Compins members stay at their defaults, so Compins.G1G2 is 0 whatever this
   ''' record's G1G2 holds.
   ''' </summary>
   Public Sub AddCompins()
      Me._Compins = New Compins With {
         .Insumo = New Repositorio.CompInsInfo With {
            .Empresa_cins = Me.Empresa,
            .Obra_cins = Me.Obra,
            .Prod_cins = Me.Produto,
            .Contrato_cins = Me.Contrato,
            .Item_cins = Me.Item,
            .Comp_cins = Me.Servico,
            .Ins_cins = Me.Insumo
         }
      }

   End Sub

   ''' <summary>
   ''' Full constructor: sets every key including Insumo, plus quantity and price, and copies both
   ''' into the Original fields; G1G2 becomes 2 when the caller omits it.
   ''' </summary>
   Sub New(empresa As Integer, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, _
           insumo As String, mes As Date, qtde As Double, preco As Double, Optional G1G2 As Byte = 2)

      _empresa = empresa
      _obra = obra
      _produto = produto
      _contrato = contrato
      _item = item
      _servico = servico
      _insumo = insumo
      _mes = mes
      ' FormatarData returns an empty string for the default Date, so an unset mes gives
      ' MesFormatado = "" while Mes still holds the converted default value.
      _mesFormatado = FormatarData(mes, False)
      _MesDate = mes
      _qtde = qtde
      ' Assigning the Double wraps it in the Nullable, so Preco.HasValue is True after this
      ' constructor even when preco is 0.
      _Preco = preco
      _qtdeOriginal = qtde
      _PrecoOriginal = preco
      _g1g2 = G1G2

   End Sub

   ''' <summary>
   ''' Quantity-only constructor: leaves Insumo as Nothing, Preco without a value, PrecoOriginal at
   ''' 0 and G1G2 at 0, not the 2 the full constructor supplies by default.
   ''' </summary>
   Sub New(empresa As Integer, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, _
           mes As Date, qtde As Double)

      _empresa = empresa
      _obra = obra
      _produto = produto
      _contrato = contrato
      _item = item
      _servico = servico
      _mes = mes
      _mesFormatado = FormatarData(mes, False)
      _MesDate = mes
      _qtde = qtde
      _qtdeOriginal = qtde

   End Sub


   ''' <summary>
   ''' Leaves every field at its default. ComClass needs a public parameterless constructor so COM
   ''' clients can create the object; the Iniciar methods or the setters then fill it.
   ''' </summary>
   Sub New()

   End Sub

   ''' <summary>
   ''' Sets only Empresa, Obra and the three month fields; Produto, Contrato, Item, Servico, Insumo,
   ''' quantities and prices keep whatever they held. empresa arrives as Short and widens to Integer
   ''' without loss.
   ''' </summary>
   Public Sub IniciarPlanInsumoBasico(ByVal empresa As Short, _
                                      ByVal obra As String, _
                                      ByVal mes As Date)
      Try
         _empresa = empresa
         _obra = obra
         _mes = mes
         _mesFormatado = FormatarData(mes, False)
         _MesDate = mes

      Catch ex As Exception
         Throw

      End Try
      
   End Sub

   ''' <summary>
   ''' Sets all eight keys and the month fields. Unlike the full constructor it touches neither
   ''' quantity nor price nor their Original copies, so reinitialising an existing instance keeps
   ''' its Qtde and Preco.
   ''' </summary>
   Public Sub IniciarPlanInsumoCompleto(ByVal empresa As Integer, _
                                          ByVal obra As String, _
                                          ByVal produto As Integer, _
                                          ByVal contrato As Integer, _
                                          ByVal item As String, _
                                          ByVal servico As String, _
                                          ByVal insumo As String, _
                                          ByVal mes As Date)
      Try
         _empresa = empresa
         _obra = obra
         _produto = produto
         _contrato = contrato
         _item = item
         _servico = servico
         _insumo = insumo
         _mes = mes
         _mesFormatado = FormatarData(mes, False)
         _MesDate = mes

      Catch ex As Exception
         Throw

      End Try
   End Sub

   Public Property Empresa As Integer
      Get
         Return _empresa
      End Get
      Set(ByVal Value As Integer)
         _empresa = Value
      End Set
   End Property

   Public Property Obra As String
      Get
         Return _obra
      End Get
      Set(ByVal Value As String)
         _obra = Value
      End Set
   End Property

   Public Property Produto As Integer
      Get
         Return _produto
      End Get
      Set(ByVal Value As Integer)
         _produto = Value
      End Set
   End Property

   Public Property Contrato As Integer
      Get
         Return _contrato
      End Get
      Set(ByVal Value As Integer)
         _contrato = Value
      End Set
   End Property

   Public Property Item As String
      Get
         Return _item
      End Get
      Set(ByVal Value As String)
         _item = Value
      End Set
   End Property

   Public Property Servico As String
      Get
         Return _servico
      End Get
      Set(ByVal Value As String)
         _servico = Value
      End Set
   End Property

   Public Property Insumo As String
      Get
         Return _insumo
      End Get
      Set(ByVal Value As String)
         _insumo = Value
      End Set
   End Property

   Public Property Mes As String
      Get
         Return _mes
      End Get
      Set(ByVal Value As String)
         _mes = Value
      End Set
   End Property

   ''' <summary>
   ''' Settable on its own; nothing keeps MesFormatado, Mes and MesDate in step after
   ''' initialisation.
   ''' </summary>
   Public Property MesFormatado As String
      Get
         Return _mesFormatado
      End Get
      Set(ByVal Value As String)
         _mesFormatado = Value
      End Set
   End Property

   Public Property MesDate As Date
      Get
         Return _MesDate
      End Get
      Set(ByVal Value As Date)
         _MesDate = Value
      End Set
   End Property

   Public Property Qtde As Double
      Get
         Return _qtde
      End Get
      Set(ByVal Value As Double)
         _qtde = Value
      End Set
   End Property

   Public Property QtdeOriginal As Double
      Get
         Return _qtdeOriginal
      End Get
      Set(ByVal Value As Double)
         _qtdeOriginal = Value
      End Set
   End Property

   ''' <summary>
   ''' Callers must check HasValue first, because reading .Value of an unset Nullable throws
   ''' InvalidOperationException.
   ''' </summary>
   Public Property Preco As [Nullable](Of Double)
      Get
         Return _Preco
      End Get
      Set(ByVal Value As [Nullable](Of Double))
         _Preco = Value
      End Set
   End Property

   Public Property G1G2() As [Byte]
      Get
         Return _g1g2
      End Get

      Set(ByVal Value As [Byte])
         _g1g2 = Value
      End Set
   End Property

   Public Property PrecoOriginal() As Double
      Get
         Return _PrecoOriginal
      End Get
      Set(ByVal Value As Double)
         _PrecoOriginal = Value
      End Set
   End Property

   Public Property NumSolicitacao As Integer
      Get
         Return _NumSolicitacao
      End Get
      Set(ByVal Value As Integer)
         _NumSolicitacao = Value
      End Set
   End Property

   Public Property NumItemSolicitacao As Integer
      Get
         Return _NumItemSolicitacao
      End Get
      Set(ByVal Value As Integer)
         _NumItemSolicitacao = Value
      End Set
   End Property

   Public Property PlanejamentoControlado As Byte
      Get
         Return _PlanejamentoControlado
      End Get
      Set(ByVal Value As Byte)
         _PlanejamentoControlado = Value
      End Set
   End Property

   ''' <summary>
   ''' Private wrapper over __Compins; both InsumoPL and AddCompins go through it, so logic added to
   ''' this setter applies to both paths.
   ''' </summary>
   Private Property _Compins As Compins
      Get
         Return Me.__Compins
      End Get
      Set(value As Compins)
         Me.__Compins = value
      End Set
   End Property

   Public Property InsumoPL As Compins
      Get
         Return Me._Compins
      End Get
      Set(value As Compins)
         Me._Compins = value
      End Set
   End Property
   ''' <summary>
   ''' Private wrapper over __ServicoPL, used by ServicoPL.
   ''' </summary>
   Private Property _ServicoPL As ServicoPlanejamento
      Get
         Return Me.__ServicoPL
      End Get
      Set(value As ServicoPlanejamento)
         Me.__ServicoPL = value
      End Set
   End Property
   ''' <summary>
   ''' Stays Nothing until a caller assigns it; no method here creates a ServicoPlanejamento.
   ''' </summary>
   Public Property ServicoPL As ServicoPlanejamento
      Get
         Return Me._ServicoPL
      End Get
      Set(value As ServicoPlanejamento)
         Me._ServicoPL = value
      End Set
   End Property

   Public Property Sequencia As String
      Get
         Return Me._sequencia
      End Get
      Set(value As String)
         Me._sequencia = value
      End Set
   End Property

   Public Property QtdeTotalDistribuidoPl As Double
      Get
         Return Me._QtdeTotalDistribuidoPl
      End Get
      Set(value As Double)
         Me._QtdeTotalDistribuidoPl = value
      End Set
   End Property

   ''' <summary>
   ''' Unidade do serviço 
   ''' </summary>
   Public Property Unidade As String
      Get
         Return Me._unidade
      End Get
      Set(value As String)
         Me._unidade = value
      End Set
   End Property

   ''' <summary>
   ''' Propriedade utilizada para armazenar temporariamente o valor alterado.
   ''' </summary>
   Public Property ValorAlterado As Double
      Get
         Return Me._valorAlterado
      End Get
      Set(value As Double)
         Me._valorAlterado = value
      End Set
   End Property

   ''' <summary>
   ''' Variavel de estado utilizada nas telas de alteração
   ''' </summary>
   Public Property TipoAlteracao As EnumTipoAlteracaoPlanejamento
      Get
         Return _tipoAlteracao
      End Get
      Set(value As EnumTipoAlteracaoPlanejamento)
         _tipoAlteracao = value
      End Set
   End Property
   ''' <summary>
   ''' Backing field declared after its property; it holds the enum's underlying value 0 until
   ''' TipoAlteracao is set.
   ''' </summary>
   Private _tipoAlteracao As EnumTipoAlteracaoPlanejamento

   ''' <summary>
   ''' Returns _data as a two-digit month, a two-digit day and a four-digit year, plus 24-hour time
   ''' when dataComHora is True; every call in this class passes False. The #12:00:00 AM# literal is
   ''' the default Date value, DateTime.MinValue, so an unset date yields an empty string.
   ''' </summary>
   Private Function FormatarData(ByVal _data As Date, dataComHora As Boolean) As String
      Dim formatoData As String

      ' Only an exact match with the default counts as empty; midnight on any other day is
      ' formatted normally.
      If _data <> #12:00:00 AM# Then
         If dataComHora Then
            formatoData = "MM/dd/yyyy HH:mm:ss"
         Else
            ' In a custom format string the / is replaced by the current culture's date separator,
            ' so the output is not tied to slashes.
            formatoData = "MM/dd/yyyy"
         End If
         FormatarData = _data.ToString(formatoData)
      Else
         FormatarData = ""
      End If

   End Function

   ''' <summary>
   ''' Holds service-level detail attached through ServicoPL: a PlanServInfo record, prodEquipe,
   ''' dataInicio and dataFim, and the validation settings below. It has no logic of its own, and
   ''' nothing here orders or checks the two dates.
   ''' </summary>
   Public Class ServicoPlanejamento

      Private _planServ As Repositorio.PlanServInfo
      Private _prodEquipe As Double
      Private _dataFim As Date
      Private _dataInicio As Date

      Private _ValidarCusto As Byte
      Public Property planServ As Repositorio.PlanServInfo
         Get
            Return Me._planServ
         End Get
         Set(value As Repositorio.PlanServInfo)
            Me._planServ = value
         End Set
      End Property


      Public Property prodEquipe As Double
         Get
            Return Me._prodEquipe
         End Get
         Set(value As Double)
            Me._prodEquipe = value
         End Set
      End Property

      Public Property dataFim As Date
         Get
            Return _dataFim
         End Get
         Set(value As Date)
            Me._dataFim = value
         End Set
      End Property


      Public Property dataInicio As Date
         Get
            Return _dataInicio
         End Get
         Set(value As Date)
            Me._dataInicio = value
         End Set
      End Property

      ''' <summary>
      ''' Decide se deve validar o custo informado com o custo de orçamento
      ''' 0 - Não validar
      ''' 1 - Validar somente apontamentos manuais diários CUM - Pode ser impacto na avaliação oficial
      ''' 2 - Validar todos os tipos de planejamento - Pode ser impacto na avaliação oficial
      ''' 3 - Validar somente a distribuição via analítico. 
      ''' </summary>
      Public Property ValidarCusto As Byte
         Get
            Return _ValidarCusto
         End Get
         Set(value As Byte)
            Me._ValidarCusto = value
         End Set
      End Property

      ''' <summary>
      ''' Propriedade utilizada para validar o limite de alterações caso esta não passe o limite após a distribuição.
      ''' </summary>
      Public Property QdadeAlterada As Double

      ''' <summary>
      ''' Propriedade utilizada para validar se a validação de limite da alteração passe o limite do nível pai.
      ''' </summary>
      Public Property QdadePai As Double
   End Class

   ''' <summary>
   ''' Holds input-level detail attached through InsumoPL: a CompInsInfo key record, an
   ''' InsumoMesInfo, the TipoInsumo, Encargo and G1G2 bytes, the StringInsertDescontosInsumo text
   ''' and PrecoRealizado. AddCompins fills only Insumo.
   ''' </summary>
   Public Class Compins

      Private _Insumo As Repositorio.CompInsInfo
      Public Property Insumo As Repositorio.CompInsInfo
         Get
            Return _Insumo
         End Get
         Set(value As Repositorio.CompInsInfo)
            _Insumo = value
         End Set
      End Property

      Private _InsumoMes As Repositorio.InsumoMesInfo
      Public Property InsumoMes As Repositorio.InsumoMesInfo
         Get
            Return _InsumoMes
         End Get
         Set(value As Repositorio.InsumoMesInfo)
            _InsumoMes = value
         End Set
      End Property

      Private _TipoInsumo As [Byte]
      Public Property TipoInsumo() As [Byte]
         Get
            Return _TipoInsumo
         End Get

         Set(ByVal Value As [Byte])
            _TipoInsumo = Value
         End Set
      End Property

      Private _Encargo As [Byte]
      Public Property Encargo() As [Byte]
         Get
            Return _Encargo
         End Get
         Set(ByVal Value As [Byte])
            _Encargo = Value
         End Set
      End Property

      ''' <summary>
      ''' Separate from Planejamento.G1G2; nothing here copies one to the other.
      ''' </summary>
      Private _G1G2 As [Byte]
      Public Property G1G2() As [Byte]
         Get
            Return _G1G2
         End Get

         Set(ByVal Value As [Byte])
            _G1G2 = Value
         End Set
      End Property

      Private _StringInsertDescontosInsumo As [String]
      Public Property StringInsertDescontosInsumo() As [String]
         Get
            Return _StringInsertDescontosInsumo
         End Get
         Set(ByVal Value As [String])
            _StringInsertDescontosInsumo = Value
         End Set
      End Property

      Private _PrecoRealizado As Double
      Public Property PrecoRealizado() As Double
         Get
            Return _PrecoRealizado
         End Get
         Set(ByVal value As Double)
            _PrecoRealizado = value
         End Set
      End Property
   End Class


End Class
