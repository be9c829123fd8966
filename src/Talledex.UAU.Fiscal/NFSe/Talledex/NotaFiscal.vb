' Holds one invoice record as a plain object for XmlSerializer: identification numbers, the
' emission date, tax flags and codes, three parties as Pessoa objects, the Valores totals, a list
' of item lines, an optional substitute invoice, and fields for national emission and IBS/CBS
' data. Each public data property only reads and writes a private field, and each has a Boolean
' companion named after it plus Specified. XmlSerializer uses that companion to decide whether the
' member is written. Every flag is False after construction, so callers assign values, set the
' matching flags to True, and only then serialize.
Imports System.Web.Services
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System
Imports System.Collections.Generic

Namespace NFSe.Talledex
	''' <summary>
	''' A data class whose only behaviour is one lazy getter. Serializable lets formatters that
	''' honour it serialize the whole object graph, which needs Pessoa, Valores, Endereco, IbsCbs
	''' and ItensNotaFiscal to be serializable as well. DebuggerStepThrough makes the debugger step
	''' over these accessors. DesignerCategory("code") keeps design tools from opening it as a
	''' component. ComVisible(False) hides it from COM clients.
	''' </summary>
	<SerializableAttribute(), _
	System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
	System.Diagnostics.DebuggerStepThroughAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Runtime.InteropServices.ComVisible(False)> _
	Public Class NotaFiscal

		''' <summary>
		''' Integer fields start at 0 until assigned. Because 0 is also a legal value, only the
		''' matching Specified flag tells "set to 0" apart from "not set".
		''' </summary>
		Private CodigoControleValue As Integer
		Private EmpresaValue As Integer
		''' <summary>
		''' Boolean fields start False, and False is a real answer too. An explicit False reaches
		''' the XML only when its Specified flag is True.
		''' </summary>
		Private NfEletronicaValue As Boolean
		Private EmpresaEscrituacaoValue As Integer
		Private NumeroRPSValue As String
		Private NumeroNFSeValue As String
		Private SerieValue As String
		Private TipoValue As String
		''' <summary>
		''' Starts at DateTime's default value until assigned. If DataEmissaoSpecified becomes True
		''' before a real date is stored, that default is written as if it were a genuine timestamp.
		''' </summary>
		Private DataEmissaoValue As DateTime
		Private NaturezaOperacaoValue As String
		''' <summary>
		''' Underscore-named backing field for the RegimeEspecialTributacao property. Its flag lives
		''' in _RegimeEspecialTributacaoSpecified.
		''' </summary>
		Private _RegimeEspecialTributacao As String
		Private OptanteSimplesNacionalValue As Boolean
		Private IncetivadorCulturalValue As Boolean
		Private StatusValue As String
		Private CodServicoValue As String
		Private CNAEValue As String
		Private CodTributacaoMunicipioValue As String
		Private DescricaoNotaValue As String
		Private NumRPSPrefeituraValue As String
		Private CodigoIBGEServicoValue As Integer
		''' <summary>
		''' The three party fields share the type Pessoa but hold separate instances, each created
		''' by the constructor.
		''' </summary>
		Private PrestadorServicosValue As Pessoa
		Private TomadorServicosValue As Pessoa
		Private IntermediarioServicosValue As Pessoa
		Private ValoresValue As Valores
        Private _Assinatura As String

		''' <summary>
		''' Created empty by the constructor. ItensRps hands out this same list, so items added
		''' through the property end up here.
		''' </summary>
		Private itensRpsValue As List(Of ItensNotaFiscal)
		''' <summary>
		''' The constructor leaves this Nothing. The NotaFiscalSubstituta getter fills it on first
		''' read.
		''' </summary>
		Private NotaFiscalSubstitutaValue As NotaFiscal
        Private ExtrangeiroValue As Boolean
		Private CEIObraValue As String
		Private CodigoARTValue As String
        Private _CodigoMunicipioServico As String
        Private _CodigoSIAFServico As String
        Private MatriculaObraPrefeituraValue As String
        Private _CodigoVerificacao As String
		Private _CodigoPais As String

        Private AmbienteTransmissaoValue As Byte
        Private ChaveDPSNfseNacionalValue As String
        Private TipoOptanteSimplesNacionalValue As Byte
        Private MunicipioGerouDesdobroNacionalValue As Boolean
        Private CodTributacaoNacionalValue As String
        Private ChaveNFSeValue As String
        Private ChaveCancelamentoDPSValue As String

        ''' <summary>
        ''' These underscore-prefixed stores are the ones read and written by the
        ''' AmbienteTransmissao, ChaveDPSNfseNacional, TipoOptanteSimplesNacional,
        ''' MunicipioGerouDesdobroNacional, CodTributacaoNacional, ChaveNFSe and
        ''' ChaveCancelamentoDPS properties.
        ''' </summary>
        Private _AmbienteTransmissao As Byte
        Private _ChaveDPSNfseNacional As String
        Private _TipoOptanteSimplesNacional As Byte
        Private _MunicipioGerouDesdobroNacional As Boolean
        Private _CodTributacaoNacional As String
        ''' <summary>
        ''' Created by the constructor, so EnderecoObra is not Nothing on a fresh instance.
        ''' </summary>
        Private EnderecoObraValue As Endereco
        Private _ChaveNFSe As String
        Private _ChaveCancelamentoDPS As String
        Private CodNBSValue As String
        ''' <summary>
        ''' Created by the constructor, like the party and Valores objects.
        ''' </summary>
        Private IbsCbsValue As IbsCbs
        Private AmbienteEmissaoNacionalValue As Boolean
        Private CodCIBImovelValue As String

        ''' <summary>
        ''' Presence flags read by the public Specified properties below. Those properties only read
        ''' and write their field, so a flag changes only when a caller or XmlSerializer assigns it.
        ''' Setting the matching value never changes it.
        ''' </summary>
        Private CodigoControleValueSpecified As Boolean
        Private EmpresaValueSpecified As Boolean
        Private NfEletronicaValueSpecified As Boolean
        Private EmpresaEscrituacaoValueSpecified As Boolean
        Private NumeroRPSValueSpecified As Boolean
        Private NumeroNFSeValueSpecified As Boolean
        Private SerieValueSpecified As Boolean
        Private TipoValueSpecified As Boolean
        Private DataEmissaoValueSpecified As Boolean
        Private NaturezaOperacaoValueSpecified As Boolean
        Private OptanteSimplesNacionalValueSpecified As Boolean
        Private IncetivadorCulturalValueSpecified As Boolean
        Private StatusValueSpecified As Boolean
        Private CodServicoValueSpecified As Boolean
        Private CNAEValueSpecified As Boolean
        Private CodTributacaoMunicipioValueSpecified As Boolean
        Private DescricaoNotaValueSpecified As Boolean
        Private NumRPSPrefeituraValueSpecified As Boolean
        Private CodigoIBGEServicoValueSpecified As Boolean
        Private PrestadorServicosValueSpecified As Boolean
        Private TomadorServicosValueSpecified As Boolean
        Private IntermediarioServicosValueSpecified As Boolean
        Private ValoresValueSpecified As Boolean
        Private itensRpsValueSpecified As Boolean
        Private NotaFiscalSubstitutaValueSpecified As Boolean
        Private ExtrangeiroValueSpecified As Boolean
        Private CEIObraValueSpecified As Boolean
        Private CodigoARTValueSpecified As Boolean
        Private MatriculaObraPrefeituraValueSpecified As Boolean
        Private AmbienteTransmissaoValueSpecified As Boolean
        Private ChaveDPSNfseNacionalValueSpecified As Boolean
        Private TipoOptanteSimplesNacionalValueSpecified As Boolean
        Private MunicipioGerouDesdobroNacionalValueSpecified As Boolean
        Private CodTributacaoNacionalValueSpecified As Boolean
        Private EnderecoObraValueSpecified As Boolean
        Private ChaveNFSeValueSpecified As Boolean
        Private ChaveCancelamentoDPSValueSpecified As Boolean
        Private CodNBSValueSpecified As Boolean
        Private IbsCbsValueSpecified As Boolean
        Private AmbienteEmissaoNacionalValueSpecified As Boolean
        Private CodCIBImovelValueSpecified As Boolean

        ''' <summary>
        ''' Some of these flags are cleared in the constructor through their properties. The rest
        ''' are never assigned there and keep the Boolean default False. Either way their members
        ''' are left out of the XML until a caller sets the flag.
        ''' </summary>
        Private _RegimeEspecialTributacaoSpecified As Boolean
        Private _AssinaturaSpecified As Boolean
        Private _CodigoMunicipioServicoSpecified As Boolean
        Private _CodigoSIAFServicoSpecified As Boolean
        Private _CodigoVerificacaoSpecified As Boolean
        Private _CodigoPaisSpecified As Boolean
        Private _AmbienteTransmissaoSpecified As Boolean
        Private _ChaveDPSNfseNacionalSpecified As Boolean
        Private _TipoOptanteSimplesNacionalSpecified As Boolean
        Private _MunicipioGerouDesdobroNacionalSpecified As Boolean
        Private _CodTributacaoNacionalSpecified As Boolean
        Private _ChaveNFSeSpecified As Boolean
        Private _EnderecoObraSpecified As Boolean
        Private _ChaveCancelamentoDPSSpecified As Boolean

        ''' <summary>
        ''' Puts the object in a known empty state. Every presence flag ends False, so serializing a
        ''' fresh instance emits none of the flagged members. The nested Pessoa, Valores, item list,
        ''' Endereco and IbsCbs objects are created here, so callers can write into them without
        ''' allocating first. NotaFiscalSubstituta is not created here, because building a
        ''' NotaFiscal inside NotaFiscal's own constructor would recurse without end.
        ''' </summary>
        Public Sub New()
			Me.CodigoControleValueSpecified = False
			Me.EmpresaValueSpecified = False
			Me.NfEletronicaValueSpecified = False
			Me.EmpresaEscrituacaoValueSpecified = False
			Me.NumeroRPSValueSpecified = False
			Me.NumeroNFSeValueSpecified = False
			Me.SerieValueSpecified = False
			Me.TipoValueSpecified = False
			Me.DataEmissaoValueSpecified = False
			Me.NaturezaOperacaoValueSpecified = False
            ' Assigned through the property, which writes _RegimeEspecialTributacaoSpecified.
            ' AssinaturaSpecified, CodigoMunicipioServicoSpecified, CodigoSIAFServicoSpecified and
            ' CodigoVerificacaoSpecified below work the same way.
            Me.RegimeEspecialTributacaoSpecified = False
			Me.OptanteSimplesNacionalValueSpecified = False
			Me.IncetivadorCulturalValueSpecified = False
			Me.StatusValueSpecified = False
			Me.CodServicoValueSpecified = False
            Me.NumRPSPrefeituraValueSpecified = False
			Me.CNAEValueSpecified = False
			Me.CodTributacaoMunicipioValueSpecified = False
			Me.DescricaoNotaValueSpecified = False
			Me.CodigoIBGEServicoValueSpecified = False
			' Each party object exists even while its flag keeps it out of the XML. Its nested
			' fields can therefore be filled first and the flag set last, in either order.
			Me.PrestadorServicosValue = New Pessoa
			Me.PrestadorServicosValueSpecified = False
			Me.TomadorServicosValue = New Pessoa
			Me.TomadorServicosValueSpecified = False
			Me.IntermediarioServicosValue = New Pessoa
			Me.IntermediarioServicosValueSpecified = False
			Me.ValoresValue = New Valores
            Me.ValoresValueSpecified = False
            Me.AssinaturaSpecified = False
			' An empty list rather than Nothing, so ItensRps.Add works on a new instance.
			' ItensRpsSpecified decides whether the list is written.
			Me.itensRpsValue = New List(Of ItensNotaFiscal)
			Me.itensRpsValueSpecified = False
			Me.NotaFiscalSubstitutaValueSpecified = False
            Me.ExtrangeiroValueSpecified = False
			Me.CEIObraValueSpecified = False
			Me.CodigoARTValueSpecified = False
			Me.CodigoMunicipioServicoSpecified = False
			Me.CodigoSIAFServicoSpecified = False
			Me.CodigoVerificacaoSpecified = False
			Me.MatriculaObraPrefeituraValueSpecified = False
			Me.AmbienteTransmissaoValueSpecified = False
			Me.ChaveDPSNfseNacionalValueSpecified = False
			Me.TipoOptanteSimplesNacionalValueSpecified = False
			Me.MunicipioGerouDesdobroNacionalValueSpecified = False
			Me.CodTributacaoNacionalValueSpecified = False
            Me.EnderecoObraValue = New Endereco
            Me.EnderecoObraValueSpecified = False
            Me.ChaveNFSeValueSpecified = False
            Me.ChaveCancelamentoDPSValueSpecified = False
			Me.CodNBSValueSpecified = False
            ' Created here so IbsCbs returns an object from the start; IbsCbsSpecified decides its
            ' output.
            Me.IbsCbsValue = New IbsCbs
            Me.IbsCbsValueSpecified = False
            Me.AmbienteEmissaoNacionalValueSpecified = False
			Me.CodCIBImovelValueSpecified = False
        End Sub

		''' <summary>
		''' Pass-through to CodigoControleValue. Example: setting 15 here while
		''' CodigoControleSpecified stays False gives XML without this element. Setting the flag
		''' True as well writes 15.
		''' </summary>
		Public Property CodigoControle() As Integer
			Get
				Return Me.CodigoControleValue
			End Get
			Set(ByVal value As Integer)
				Me.CodigoControleValue = value
			End Set
		End Property

		''' <summary>
		''' 0 is a valid value here. Only EmpresaSpecified separates an explicit 0 from an unset
		''' company.
		''' </summary>
		Public Property Empresa() As Integer
			Get
				Return Me.EmpresaValue
			End Get
			Set(ByVal value As Integer)
				Me.EmpresaValue = value
			End Set
		End Property

		''' <summary>
		''' To emit an explicit False, NfEletronicaSpecified must also be True, since False is the
		''' field's default.
		''' </summary>
		Public Property NfEletronica() As Boolean
			Get
				Return Me.NfEletronicaValue
			End Get
			Set(ByVal value As Boolean)
				Me.NfEletronicaValue = value
			End Set
		End Property

		Public Property EmpresaEscrituacao() As Integer
			Get
				Return Me.EmpresaEscrituacaoValue
			End Get
			Set(ByVal value As Integer)
				Me.EmpresaEscrituacaoValue = value
			End Set
		End Property

		''' <summary>
		''' Kept as text, so leading zeros survive as given. For example, "000123" stays six
		''' characters. No trimming or padding happens here.
		''' </summary>
		Public Property NumeroRPS() As String
			Get
				Return Me.NumeroRPSValue
			End Get
			Set(ByVal value As String)
				Me.NumeroRPSValue = value
			End Set
		End Property

		Public Property NumeroNFSe() As String
			Get
				Return Me.NumeroNFSeValue
			End Get
			Set(ByVal value As String)
				Me.NumeroNFSeValue = value
			End Set
		End Property

		Public Property Serie() As String
			Get
				Return Me.SerieValue
			End Get
			Set(ByVal value As String)
				Me.SerieValue = value
			End Set
		End Property

		Public Property Tipo() As String
			Get
				Return Me.TipoValue
			End Get
			Set(ByVal value As String)
				Me.TipoValue = value
			End Set
		End Property

		''' <summary>
		''' Stored exactly as given, including its DateTimeKind. No conversion to local time or UTC
		''' happens here, so the serialized text follows whatever kind the caller supplied.
		''' </summary>
		Public Property DataEmissao() As DateTime
			Get
				Return Me.DataEmissaoValue
			End Get
			Set(ByVal value As DateTime)
				Me.DataEmissaoValue = value
			End Set
		End Property

		Public Property NaturezaOperacao() As String
			Get
				Return Me.NaturezaOperacaoValue
			End Get
			Set(ByVal value As String)
				Me.NaturezaOperacaoValue = value
			End Set
		End Property

        ''' <summary>
        ''' Unlike most neighbours, backed by the underscore-named field.
        ''' </summary>
        Public Property RegimeEspecialTributacao() As String
            Get
                Return Me._RegimeEspecialTributacao
            End Get
            Set(ByVal value As String)
                Me._RegimeEspecialTributacao = value
            End Set
        End Property

		Public Property OptanteSimplesNacional() As Boolean
			Get
				Return Me.OptanteSimplesNacionalValue
			End Get
			Set(ByVal value As Boolean)
				Me.OptanteSimplesNacionalValue = value
			End Set
		End Property

		Public Property IncetivadorCultural() As Boolean
			Get
				Return Me.IncetivadorCulturalValue
			End Get
			Set(ByVal value As Boolean)
				Me.IncetivadorCulturalValue = value
			End Set
		End Property

		Public Property Status() As String
			Get
				Return Me.StatusValue
			End Get
			Set(ByVal value As String)
				Me.StatusValue = value
			End Set
		End Property

		Public Property CodServico() As String
			Get
				Return Me.CodServicoValue
			End Get
			Set(ByVal value As String)
				Me.CodServicoValue = value
			End Set
		End Property

		Public Property CNAE() As String
			Get
				Return Me.CNAEValue
			End Get
			Set(ByVal value As String)
				Me.CNAEValue = value
			End Set
		End Property

		Public Property CodTributacaoMunicipio() As String
			Get
				Return Me.CodTributacaoMunicipioValue
			End Get
			Set(ByVal value As String)
				Me.CodTributacaoMunicipioValue = value
			End Set
		End Property

		Public Property DescricaoNota() As String
			Get
				Return Me.DescricaoNotaValue
			End Get
			Set(ByVal value As String)
				Me.DescricaoNotaValue = value
			End Set
		End Property

		Public Property NumRPSPrefeitura() As String
			Get
				Return Me.NumRPSPrefeituraValue
			End Get
			Set(ByVal value As String)
				Me.NumRPSPrefeituraValue = value
			End Set
		End Property

		''' <summary>
		''' An Integer, so a code that arrives as text must be parsed by the caller, and any leading
		''' zeros in that text are lost.
		''' </summary>
		Public Property CodigoIBGEServico() As Integer
			Get
				Return Me.CodigoIBGEServicoValue
			End Get
			Set(ByVal value As Integer)
				Me.CodigoIBGEServicoValue = value
			End Set
		End Property

		''' <summary>
		''' Returns the live object created in the constructor, not a copy. If Nothing is assigned,
		''' member access through this property then throws NullReferenceException.
		''' </summary>
		Public Property PrestadorServicos() As Pessoa
			Get
				Return Me.PrestadorServicosValue
			End Get
			Set(ByVal value As Pessoa)
				Me.PrestadorServicosValue = value
			End Set
		End Property

		Public Property TomadorServicos() As Pessoa
			Get
				Return Me.TomadorServicosValue
			End Get
			Set(ByVal value As Pessoa)
				Me.TomadorServicosValue = value
			End Set
		End Property

		Public Property IntermediarioServicos() As Pessoa
			Get
				Return Me.IntermediarioServicosValue
			End Get
			Set(ByVal value As Pessoa)
				Me.IntermediarioServicosValue = value
			End Set
		End Property

		''' <summary>
		''' Returns the stored instance itself, so edits made through the result change this note
		''' directly.
		''' </summary>
		Public Property Valores() As Valores
			Get
				Return Me.ValoresValue
			End Get
			Set(ByVal value As Valores)
				Me.ValoresValue = value
			End Set
		End Property

		Public Property Assinatura() As String
			Get
				Return Me._Assinatura
			End Get
            Set(ByVal value As String)
                Me._Assinatura = value
            End Set
        End Property

		''' <summary>
		''' The setter keeps the given list reference without copying it. Later changes made by
		''' whoever supplied that list show up here, and assigning Nothing leaves no list for Add.
		''' </summary>
		Public Property ItensRps() As List(Of ItensNotaFiscal)
			Get
				Return Me.itensRpsValue
			End Get
			Set(ByVal value As List(Of ItensNotaFiscal))
				Me.itensRpsValue = value
			End Set
		End Property

		''' <summary>
		''' Lazy getter: when the field is Nothing it creates an empty NotaFiscal, stores it and
		''' returns it, so this property never returns Nothing. As a side effect, merely reading it
		''' attaches a substitute object. Assigning Nothing detaches it, and the next read creates a
		''' fresh one.
		''' </summary>
		Public Property NotaFiscalSubstituta() As NotaFiscal
			Get
				' The new substitute's own field is also Nothing, so each read adds at most one
				' level to the chain, never an endless one.
				If Me.NotaFiscalSubstitutaValue Is Nothing Then
					Me.NotaFiscalSubstitutaValue = New NotaFiscal
				End If
				Return Me.NotaFiscalSubstitutaValue
			End Get
			Set(ByVal value As NotaFiscal)
				Me.NotaFiscalSubstitutaValue = value
			End Set
		End Property

		''' <summary>
		''' The name is used as it stands. Like the other Booleans, an explicit False is emitted
		''' only with ExtrangeiroSpecified True.
		''' </summary>
		Public Property Extrangeiro() As Boolean
			Get
				Return Me.ExtrangeiroValue
			End Get
			Set(ByVal value As Boolean)
				Me.ExtrangeiroValue = value
			End Set
		End Property

		Public Property CEIObra() As String
			Get
				Return Me.CEIObraValue
			End Get
			Set(ByVal value As String)
				Me.CEIObraValue = value
			End Set
		End Property

		Public Property CodigoART() As String
			Get
				Return Me.CodigoARTValue
			End Get
			Set(ByVal value As String)
				Me.CodigoARTValue = value
			End Set
		End Property

		Public Property MatriculaObraPrefeitura() As String
			Get
				Return Me.MatriculaObraPrefeituraValue
			End Get
			Set(ByVal value As String)
				Me.MatriculaObraPrefeituraValue = value
			End Set
		End Property

		Public Property CodigoMunicipioServico() As String
			Get
				Return Me._CodigoMunicipioServico
			End Get
			Set(ByVal value As String)
				Me._CodigoMunicipioServico = value
			End Set
        End Property

        Public Property CodigoSIAFServico() As String
            Get
                Return Me._CodigoSIAFServico
            End Get
            Set(ByVal value As String)
                Me._CodigoSIAFServico = value
            End Set
        End Property

        Public Property CodigoVerificacao() As String
            Get
                Return Me._CodigoVerificacao
            End Get
            Set(ByVal value As String)
                Me._CodigoVerificacao = value
            End Set
        End Property

        Public Property CodigoPais() As String
            Get
                Return Me._CodigoPais
            End Get
            Set(ByVal value As String)
                Me._CodigoPais = value
            End Set
        End Property

        ''' <summary>
        ''' As a Byte it holds 0 to 255. Converting a larger Integer such as 256 to Byte throws
        ''' OverflowException before this setter runs.
        ''' </summary>
        Public Property AmbienteTransmissao() As Byte
            Get
                Return Me._AmbienteTransmissao
            End Get
            Set(ByVal value As Byte)
                Me._AmbienteTransmissao = value
            End Set
        End Property

        Public Property ChaveDPSNfseNacional() As String
            Get
                Return Me._ChaveDPSNfseNacional
            End Get
            Set(ByVal value As String)
                Me._ChaveDPSNfseNacional = value
            End Set
        End Property

        ''' <summary>
        ''' Also a Byte, so the same 0 to 255 limit and overflow rule apply.
        ''' </summary>
        Public Property TipoOptanteSimplesNacional() As Byte
            Get
                Return Me._TipoOptanteSimplesNacional
            End Get
            Set(ByVal value As Byte)
                Me._TipoOptanteSimplesNacional = value
            End Set
        End Property

        ''' <summary>
        ''' Stored in _MunicipioGerouDesdobroNacional, which its Specified flag pairs with by name
        ''' through the property.
        ''' </summary>
        Public Property MunicipioGerouDesdobroNacional() As Boolean
            Get
                Return Me._MunicipioGerouDesdobroNacional
            End Get
            Set(ByVal value As Boolean)
                Me._MunicipioGerouDesdobroNacional = value
            End Set
        End Property

        Public Property CodTributacaoNacional() As String
            Get
                Return Me._CodTributacaoNacional
            End Get
            Set(ByVal value As String)
                Me._CodTributacaoNacional = value
            End Set
        End Property

        Public Property ChaveNFSe() As String
            Get
                Return Me._ChaveNFSe
            End Get
            Set(ByVal value As String)
                Me._ChaveNFSe = value
            End Set
        End Property

        Public Property ChaveCancelamentoDPS() As String
            Get
                Return Me._ChaveCancelamentoDPS
            End Get
            Set(ByVal value As String)
                Me._ChaveCancelamentoDPS = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the Endereco created in the constructor until replaced. Its presence flag is the
        ''' underscore-backed EnderecoObraSpecified.
        ''' </summary>
        Public Property EnderecoObra() As Endereco
            Get
                Return Me.EnderecoObraValue
            End Get
            Set(ByVal value As Endereco)
                Me.EnderecoObraValue = value
            End Set
        End Property

        ''' <summary>
        ''' The property and its type share the name IbsCbs. In the As clause and in New IbsCbs in
        ''' the constructor, the name is read as the type.
        ''' </summary>
        Public Property IbsCbs() As IbsCbs
            Get
                Return Me.IbsCbsValue
            End Get
            Set(ByVal value As IbsCbs)
                Me.IbsCbsValue = value
            End Set
        End Property

        Public Property CodNBS() As String
            Get
                Return Me.CodNBSValue
            End Get
            Set(ByVal value As String)
                Me.CodNBSValue = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean default False; AmbienteEmissaoNacionalSpecified must be True for either value to
        ''' be written.
        ''' </summary>
        Public Property AmbienteEmissaoNacional() As Boolean
            Get
                Return Me.AmbienteEmissaoNacionalValue
            End Get
            Set(ByVal value As Boolean)
                Me.AmbienteEmissaoNacionalValue = value
            End Set
        End Property

        Public Property CodCIBImovel() As String
            Get
                Return Me.CodCIBImovelValue
            End Get
            Set(ByVal value As String)
                Me.CodCIBImovelValue = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs it with
        ''' CodigoControle by the name plus Specified. On serialization, False omits CodigoControle.
        ''' On deserialization, the serializer sets it True when the element is read, so after a
        ''' round trip the flags show which elements were present.
        ''' </summary>
        <XmlIgnore()> _
		Public Property CodigoControleSpecified() As Boolean
			Get
				Return Me.CodigoControleValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.CodigoControleValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property EmpresaSpecified() As Boolean
			Get
				Return Me.EmpresaValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.EmpresaValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property NfEletronicaSpecified() As Boolean
			Get
				Return Me.NfEletronicaValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.NfEletronicaValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property EmpresaEscrituacaoSpecified() As Boolean
			Get
				Return Me.EmpresaEscrituacaoValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.EmpresaEscrituacaoValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property NumeroRPSSpecified() As Boolean
			Get
				Return Me.NumeroRPSValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.NumeroRPSValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property NumeroNFSeSpecified() As Boolean
			Get
				Return Me.NumeroNFSeValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.NumeroNFSeValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property SerieSpecified() As Boolean
			Get
				Return Me.SerieValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.SerieValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property TipoSpecified() As Boolean
			Get
				Return Me.TipoValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.TipoValueSpecified = value
			End Set
		End Property

		''' <summary>
		''' Set this True only after a real emission date is stored, otherwise the default DateTime
		''' value is written.
		''' </summary>
		<XmlIgnore()> _
		Public Property DataEmissaoSpecified() As Boolean
			Get
				Return Me.DataEmissaoValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.DataEmissaoValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property NaturezaOperacaoSpecified() As Boolean
			Get
				Return Me.NaturezaOperacaoValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.NaturezaOperacaoValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property NumRPSPrefeituraSpecified() As Boolean
			Get
				Return Me.NumRPSPrefeituraValueSpecified
			End Get
			Set(ByVal value As Boolean)
                Me.NumRPSPrefeituraValueSpecified = value
			End Set
        End Property

        ''' <summary>
        ''' Reads and writes _RegimeEspecialTributacaoSpecified, which the constructor clears
        ''' through this property.
        ''' </summary>
        <XmlIgnore()> _
        Public Property RegimeEspecialTributacaoSpecified() As Boolean
            Get
                Return Me._RegimeEspecialTributacaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._RegimeEspecialTributacaoSpecified = value
            End Set
        End Property

		<XmlIgnore()> _
		Public Property OptanteSimplesNacionalSpecified() As Boolean
			Get
				Return Me.OptanteSimplesNacionalValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.OptanteSimplesNacionalValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IncetivadorCulturalSpecified() As Boolean
			Get
				Return Me.IncetivadorCulturalValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.IncetivadorCulturalValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property StatusSpecified() As Boolean
			Get
				Return Me.StatusValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.StatusValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CodServicoSpecified() As Boolean
			Get
				Return Me.CodServicoValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.CodServicoValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CNAESpecified() As Boolean
			Get
				Return Me.CNAEValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.CNAEValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CodTributacaoMunicipioSpecified() As Boolean
			Get
				Return Me.CodTributacaoMunicipioValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.CodTributacaoMunicipioValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property DescricaoNotaSpecified() As Boolean
			Get
				Return Me.DescricaoNotaValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.DescricaoNotaValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CodigoIBGEServicoSpecified() As Boolean
			Get
				Return Me.CodigoIBGEServicoValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.CodigoIBGEServicoValueSpecified = value
			End Set
		End Property

		''' <summary>
		''' The constructor always creates a Pessoa here, so the object is never Nothing on a fresh
		''' note. This flag alone keeps an untouched party out of the XML.
		''' </summary>
		<XmlIgnore()> _
		Public Property PrestadorServicosSpecified() As Boolean
			Get
				Return Me.PrestadorServicosValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.PrestadorServicosValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property TomadorServicosSpecified() As Boolean
			Get
				Return Me.TomadorServicosValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.TomadorServicosValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IntermediarioServicosSpecified() As Boolean
			Get
				Return Me.IntermediarioServicosValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.IntermediarioServicosValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property ValoresSpecified() As Boolean
			Get
				Return Me.ValoresValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.ValoresValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property AssinaturaSpecified() As Boolean
			Get
				Return Me._AssinaturaSpecified
			End Get
            Set(ByVal value As Boolean)
                Me._AssinaturaSpecified = value
            End Set
        End Property

		''' <summary>
		''' The list exists from construction even when empty. Items reach the XML only after this
		''' flag is set True.
		''' </summary>
		<XmlIgnore()> _
		Public Property ItensRpsSpecified() As Boolean
			Get
				Return Me.itensRpsValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.itensRpsValueSpecified = value
			End Set
		End Property

		''' <summary>
		''' Independent of the lazy getter: reading NotaFiscalSubstituta creates an object but does
		''' not touch this flag. That object stays out of the XML until the flag is True.
		''' </summary>
		<XmlIgnore()> _
		Public Property NotaFiscalSubstitutaSpecified() As Boolean
			Get
				Return Me.NotaFiscalSubstitutaValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.NotaFiscalSubstitutaValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property ExtrangeiroSpecified() As Boolean
			Get
				Return Me.ExtrangeiroValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.ExtrangeiroValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CEIObraSpecified() As Boolean
			Get
				Return Me.CEIObraValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.CEIObraValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CodigoARTSpecified() As Boolean
			Get
				Return Me.CodigoARTValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.CodigoARTValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property MatriculaObraPrefeituraSpecified() As Boolean
			Get
				Return Me.MatriculaObraPrefeituraValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.MatriculaObraPrefeituraValueSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CodigoMunicipioServicoSpecified() As Boolean
			Get
				Return Me._CodigoMunicipioServicoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._CodigoMunicipioServicoSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CodigoSIAFServicoSpecified() As Boolean
			Get
				Return Me._CodigoSIAFServicoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._CodigoSIAFServicoSpecified = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CodigoVerificacaoSpecified() As Boolean
			Get
				Return Me._CodigoVerificacaoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._CodigoVerificacaoSpecified = value
			End Set
		End Property

		''' <summary>
		''' Backed by _CodigoPaisSpecified, which the constructor never assigns, so it starts False
		''' as a Boolean field default.
		''' </summary>
		<XmlIgnore()> _
		Public Property CodigoPaisSpecified() As Boolean
			Get
				Return Me._CodigoPaisSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._CodigoPaisSpecified = value
			End Set
		End Property

		''' <summary>
		''' This and the following national-emission flags use underscore-prefixed fields that the
		''' constructor never assigns. They start False only through the Boolean field default.
		''' </summary>
		<XmlIgnore()>
		Public Property AmbienteTransmissaoSpecified() As Boolean
			Get
				Return Me._AmbienteTransmissaoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._AmbienteTransmissaoSpecified = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property ChaveDPSNfseNacionalSpecified() As Boolean
			Get
				Return Me._ChaveDPSNfseNacionalSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._ChaveDPSNfseNacionalSpecified = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property TipoOptanteSimplesNacionalSpecified() As Boolean
			Get
				Return Me._TipoOptanteSimplesNacionalSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._TipoOptanteSimplesNacionalSpecified = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property MunicipioGerouDesdobroNacionalSpecified() As Boolean
			Get
				Return Me._MunicipioGerouDesdobroNacionalSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._MunicipioGerouDesdobroNacionalSpecified = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property CodTributacaoNacionalSpecified() As Boolean
			Get
				Return Me._CodTributacaoNacionalSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._CodTributacaoNacionalSpecified = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property ChaveNFSeSpecified() As Boolean
			Get
				Return Me._ChaveNFSeSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._ChaveNFSeSpecified = value
			End Set
		End Property

		''' <summary>
		''' Reads _EnderecoObraSpecified. The EnderecoObra object itself exists from construction
		''' whatever this flag says.
		''' </summary>
		<XmlIgnore()>
		Public Property EnderecoObraSpecified() As Boolean
			Get
				Return Me._EnderecoObraSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._EnderecoObraSpecified = value
            End Set
        End Property

		<XmlIgnore()>
		Public Property ChaveCancelamentoDPSSpecified() As Boolean
			Get
				Return Me._ChaveCancelamentoDPSSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._ChaveCancelamentoDPSSpecified = value
			End Set
		End Property

		''' <summary>
		''' The IbsCbs object is created in the constructor, so only this flag decides whether it
		''' appears in the output.
		''' </summary>
		<XmlIgnore()>
		Public Property IbsCbsSpecified() As Boolean
			Get
				Return Me.IbsCbsValueSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.IbsCbsValueSpecified = value
			End Set
		End Property

        <XmlIgnore()>
        Public Property CodNBSSpecified() As Boolean
            Get
                Return Me.CodNBSValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.CodNBSValueSpecified = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AmbienteEmissaoNacionalSpecified() As Boolean
            Get
                Return Me.AmbienteEmissaoNacionalValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.AmbienteEmissaoNacionalValueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same pairing rule as the rest: False by default, so CodCIBImovel is written only once a
        ''' caller sets this True.
        ''' </summary>
        <XmlIgnore()>
        Public Property CodCIBImovelSpecified() As Boolean
			Get
                Return Me.CodCIBImovelValueSpecified
			End Get
            Set(ByVal value As Boolean)
                Me.CodCIBImovelValueSpecified = value
            End Set
        End Property

    End Class

End Namespace
