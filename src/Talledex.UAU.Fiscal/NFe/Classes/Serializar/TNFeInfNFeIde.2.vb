' Defines the XML-serializable data classes for several NF-e sections: references to paper and
' rural-producer fiscal documents, the additional-information block with its repeated observation
' and process entries, and the totals group. Each value has a Boolean ...Specified property that
' XmlSerializer reads to decide whether the matching element or attribute is written, and sets to
' True when it reads one back. Every constructor starts these flags at False. A caller must assign
' a value and also raise its flag, in either order, or the value is silently left out of the XML.
' TNFeInfNFeInfAdic holds lists of the observation and process classes, and TNFeInfNFeTotal holds
' the tax total groups. The classes only store values and do no validation or formatting.
#Region "Imports"
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.NFe.Classes

#End Region

Namespace NFe.Classes.Serializar

#Region "Tag NFref"
   ''' <summary>
   ''' ComVisible(False) keeps this class out of COM type libraries. The serializer writes each
   ''' property as a child element named after it, except mMod, which is renamed. Element order on
   ''' output follows how XmlSerializer enumerates these properties, so reordering them can change
   ''' the XML.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public Class TNFeInfNFeIdeNFrefRefNF

      ''' <summary>
      ''' Each value field below is paired with a Boolean flag. The value is kept while its flag is
      ''' False, so clearing a flag hides the element without losing the data.
      ''' </summary>
      Private _cUF As TCodUfIBGE

      Private _cUFSpecified As Boolean

      Private _AAMM As String

      Private _AAMMSpecified As Boolean

      Private _CNPJ As String

      Private _CNPJSpecified As Boolean

      Private _mMod As TNFeInfNFeIdeNFrefRefNFMod

      Private _mModSpecified As Boolean

      Private _serie As String

      Private _serieSpecified As Boolean

      Private _nNF As String

      Private _nNFSpecified As Boolean

      ''' <summary>
      ''' All six flags start False, so a new instance serializes as an empty element. For example,
      ''' assigning CNPJ while CNPJSpecified stays False produces no CNPJ child at all.
      ''' </summary>
      Public Sub New()
         Me.cUFSpecified = False
         Me.AAMMSpecified = False
         Me.CNPJSpecified = False
         Me.mModSpecified = False
         Me.serieSpecified = False
         Me.nNFSpecified = False
      End Sub

      ''' <summary>
      ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer links it to cUF through the
      ''' Specified suffix, checks it when writing and sets it when a cUF element is read.
      ''' </summary>
      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property cUFSpecified() As Boolean
         Get
            Return Me._cUFSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._cUFSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property AAMMSpecified() As Boolean
         Get
            ' While this is False the AAMM element is omitted, even if the string already holds a
            ' value.
            Return Me._AAMMSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._AAMMSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property CNPJSpecified() As Boolean
         Get
            ' This must be raised together with assigning CNPJ; deserialization sets it to True
            ' only when a CNPJ element was present in the input.
            Return Me._CNPJSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._CNPJSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property mModSpecified() As Boolean
         Get
            ' This gates the element written as "mod", not an element named after the property.
            Return Me._mModSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._mModSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property serieSpecified() As Boolean
         Get
            Return Me._serieSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._serieSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property nNFSpecified() As Boolean
         Get
            Return Me._nNFSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._nNFSpecified = value
         End Set
      End Property

      '''<comentario>
      ''' Código da UF da NF-e referenciada.
      ''' tipo: cUF
      '''</comentario>
      Public Property cUF() As TCodUfIBGE
         Get
            Return Me._cUF
         End Get
         Set(ByVal value As TCodUfIBGE)
            Me._cUF = value
         End Set
      End Property

      '''<comentario>
      ''' Ano e Mês de emissão da NF-e referenciada.
      ''' tipo: TAMM
      '''</comentario>
      Public Property AAMM() As String
         Get
            Return Me._AAMM
         End Get
         Set(ByVal value As String)
            Me._AAMM = value
         End Set
      End Property

      '''<comentario>
      ''' CNPJ do emitente da Nota Fiscal referenciada.
      ''' tipo: TCnpj
      '''</comentario>
      Public Property CNPJ() As String
         Get
            Return Me._CNPJ
         End Get
         Set(ByVal value As String)
            Me._CNPJ = value
         End Set
      End Property

      '''<comentario>
      ''' Modelo do Documento Fiscal referenciado
      ''' tipo: TMod 
      '''</comentario>
      <System.Xml.Serialization.XmlElementAttribute("mod", GetType(TNFeInfNFeIdeNFrefRefNFMod))>
      Public Property mMod() As TNFeInfNFeIdeNFrefRefNFMod
         Get
            ' The property cannot be named Mod because that is a VB keyword. The XmlElement
            ' attribute maps it to the element "mod" for both reading and writing, so renaming the
            ' property leaves the XML unchanged.
            Return Me._mMod
         End Get
         Set(ByVal value As TNFeInfNFeIdeNFrefRefNFMod)
            Me._mMod = value
         End Set
      End Property

      '''<comentario>
      ''' Série do Documento Fiscal referenciado.
      ''' tipo: Série de 000 a 999, com validação 1-999 no Web Service
      '''</comentario>
      Public Property serie() As String
         Get
            ' The series is stored as a string and written exactly as given, so any zero padding
            ' is kept. No range check is made here.
            Return Me._serie
         End Get
         Set(ByVal value As String)
            Me._serie = value
         End Set
      End Property

      '''<comentario>
      ''' Número do Documento Fiscal referenciado de 1 a 999999999.
      ''' tipo: TNF
      '''</comentario>
      Public Property nNF() As String
         Get
            ' The number is a string with no numeric check in this class; the caller decides its
            ' formatting.
            Return Me._nNF
         End Get
         Set(ByVal value As String)
            Me._nNF = value
         End Set
      End Property
   End Class

#End Region

#Region "Tag NFP"
   ''' <summary>
   ''' This class follows the same flag pattern as TNFeInfNFeIdeNFrefRefNF and adds IE plus one
   ''' value that is written as either a CNPJ or a CPF element.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public Class TNFeInfNFeIdeNFrefRefNFP

      Private _cUF As TCodUfIBGE

      Private _cUFSpecified As Boolean

      Private _AAMM As String

      Private _AAMMSpecified As Boolean

      ''' <summary>
      ''' A single flag gates the CNPJ/CPF value, whichever of the two element names it is written
      ''' under.
      ''' </summary>
      Private _CpfCnpjSpecified As Boolean

      ''' <summary>
      ''' This is the choice identifier named by XmlChoiceIdentifier on CpfCnpj, and XmlIgnore keeps
      ''' it out of the XML. Its value tells the serializer whether to emit CpfCnpj as CNPJ or as
      ''' CPF, so the ItemChoiceType members must carry those element names for the match to work.
      ''' </summary>
      <System.Xml.Serialization.XmlIgnore()>
      Public Property CpfCnpjElementName As ItemChoiceType
         Get
            Return _CpfCnpjElementName
         End Get
         Set(ByVal value As ItemChoiceType)
            _CpfCnpjElementName = value
         End Set
      End Property

      Private _CpfCnpj As String

      ''' <summary>
      ''' Until it is assigned, this holds the enum's default value. Set it every time CpfCnpj is
      ''' set, or the number can go out under the wrong element name.
      ''' </summary>
      Private _CpfCnpjElementName As ItemChoiceType

      Private _IE As String

      Private _IESpecified As Boolean

      Private _mMod As TNFeInfNFeIdeNFrefRefNFPMod

      Private _mModSpecified As Boolean

      Private _serie As String

      Private _serieSpecified As Boolean

      Private _nNF As String

      Private _nNFSpecified As Boolean

      ''' <summary>
      ''' All seven flags start False, including the one for the CNPJ/CPF choice, so nothing is
      ''' written until the caller opts each value in.
      ''' </summary>
      Public Sub New()
         Me.cUFSpecified = False
         Me.AAMMSpecified = False
         Me.CpfCnpjSpecified = False
         Me.IESpecified = False
         Me.mModSpecified = False
         Me.serieSpecified = False
         Me.nNFSpecified = False
      End Sub

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property cUFSpecified() As Boolean
         Get
            Return Me._cUFSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._cUFSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property AAMMSpecified() As Boolean
         Get
            Return Me._AAMMSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._AAMMSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property CpfCnpjSpecified() As Boolean
         Get
            Return Me._CpfCnpjSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._CpfCnpjSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property IESpecified() As Boolean
         Get
            Return Me._IESpecified
         End Get
         Set(ByVal value As Boolean)
            Me._IESpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property mModSpecified() As Boolean
         Get
            Return Me._mModSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._mModSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property serieSpecified() As Boolean
         Get
            Return Me._serieSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._serieSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property nNFSpecified() As Boolean
         Get
            Return Me._nNFSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._nNFSpecified = value
         End Set
      End Property

      '''<comentario>
      ''' Código da UF do Produtor Rural referenciado. 
      ''' tipo: cUF
      '''</comentario>
      Public Property cUF() As TCodUfIBGE
         Get
            Return Me._cUF
         End Get
         Set(ByVal value As TCodUfIBGE)
            Me._cUF = value
         End Set
      End Property

      '''<comentario>
      ''' Ano e Mês de emissão da NF-e referenciada.
      ''' tipo: TAMM
      '''</comentario>
      Public Property AAMM() As String
         Get
            Return Me._AAMM
         End Get
         Set(ByVal value As String)
            Me._AAMM = value
         End Set
      End Property

      '''<comentario>
      ''' CNPJ ou CPF do emitente da Nota Fiscal referenciada.
      ''' tipo: choice 
      '''</comentario>
      <System.Xml.Serialization.XmlElement("CNPJ", GetType(String))>
      <System.Xml.Serialization.XmlElement("CPF", GetType(String))>
      <System.Xml.Serialization.XmlChoiceIdentifier("CpfCnpjElementName")>
      Public Property CpfCnpj() As String
         Get
            ' One string carries either document number. When reading, the serializer fills it
            ' from whichever of CNPJ or CPF appears and records which one in CpfCnpjElementName.
            Return Me._CpfCnpj
         End Get
         Set(ByVal value As String)
            Me._CpfCnpj = value
         End Set
      End Property

      '''<comentario>
      ''' Número de Inscrição Estadual do Produtor Rural referenciado.
      ''' tipo: TIe
      '''</comentario>
      Public Property IE() As String
         Get
            ' IE is written only when IESpecified is True; its content is not checked here.
            Return Me._IE
         End Get
         Set(ByVal value As String)
            Me._IE = value
         End Set
      End Property

      '''<comentario>
      ''' Modelo do Documento Fiscal referenciado (1-Modelo 1/1A, 4-Produtor Rural)
      ''' tipo: TMod 
      '''</comentario>
      <System.Xml.Serialization.XmlElementAttribute("mod", GetType(TNFeInfNFeIdeNFrefRefNFPMod))>
      Public Property mMod() As TNFeInfNFeIdeNFrefRefNFPMod
         Get
            ' As in the other reference class, the XmlElement attribute renames this to "mod",
            ' typed to this class's own mod type.
            Return Me._mMod
         End Get
         Set(ByVal value As TNFeInfNFeIdeNFrefRefNFPMod)
            Me._mMod = value
         End Set
      End Property

      '''<comentario>
      ''' Série do Documento Fiscal referenciado.
      ''' tipo: Série de 000 a 999, com validação 1-999 no Web Service
      '''</comentario>
      Public Property serie() As String
         Get
            ' This is a string copied unchanged into the serie element, with no check of the range
            ' stated above.
            Return Me._serie
         End Get
         Set(ByVal value As String)
            Me._serie = value
         End Set
      End Property

      '''<comentario>
      ''' Número do Documento Fiscal referenciado de 1 a 999999999.
      ''' tipo: TNF 
      '''</comentario>
      Public Property nNF() As String
         Get
            ' This is a string, so the range stated above is not enforced by the class.
            Return Me._nNF
         End Get
         Set(ByVal value As String)
            Me._nNF = value
         End Set
      End Property
   End Class
#End Region

#Region "Tag adic"
   ''' <summary>
   ''' This groups two free texts with three repeatable lists. Every member, the lists included, has
   ''' a Specified flag that starts False.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public Class TNFeInfNFeInfAdic

      Private _infAdFisco As String

      Private _infAdFiscoSpecified As Boolean

      Private _infCpl As String

      Private _infCplSpecified As Boolean

      ''' <summary>
      ''' The obsCont list is created in the constructor. Its flag gates the whole sequence, not
      ''' single items.
      ''' </summary>
      Private _obsCont As System.Collections.Generic.List(Of TNFeInfNFeInfAdicObsCont)
      Private _obsContSpecified As Boolean

      Private _obsFisco As System.Collections.Generic.List(Of TNFeInfNFeInfAdicObsFisco)


      Private _obsFiscoSpecified As Boolean


      Private _procRef As System.Collections.Generic.List(Of TNFeInfNFeInfAdicProcRef)


      Private _procRefSpecified As Boolean

      ''' <summary>
      ''' The lists are created here so callers can call Add at once without a Nothing check, but
      ''' all flags stay False. A filled list still needs its flag raised before it is written.
      ''' </summary>
      Public Sub New()
         Me.infAdFiscoSpecified = False
         Me.infCplSpecified = False
         Me.obsCont = New System.Collections.Generic.List(Of TNFeInfNFeInfAdicObsCont)()
         Me.obsContSpecified = False
         Me.obsFisco = New System.Collections.Generic.List(Of TNFeInfNFeInfAdicObsFisco)()
         Me.obsFiscoSpecified = False
         Me.procRef = New System.Collections.Generic.List(Of TNFeInfNFeInfAdicProcRef)()
         Me.procRefSpecified = False
      End Sub

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property infAdFiscoSpecified() As Boolean
         Get
            Return Me._infAdFiscoSpecified
         End Get
         Set

            ' The Set block uses VB's implicit value parameter, so it behaves the same as the
            ' explicit setters around it.
            Me._infAdFiscoSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property infCplSpecified() As Boolean
         Get
            Return Me._infCplSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._infCplSpecified = value
         End Set
      End Property

      '''<comentario>
      ''' Informações Adicionais de Interesse do Fisco
      ''' tipo: Tdet/infAdic/infAdFisco
      '''</comentario>
      Public Property infAdFisco() As String
         Get
            Return Me._infAdFisco
         End Get
         Set(ByVal value As String)
            ' The text goes out as given; no length limit is applied in this class.
            Me._infAdFisco = value
         End Set
      End Property

      '''<comentario>
      ''' Informações Complementares de interesse do Contribuinte
      ''' tipo: Global
      '''</comentario>
      Public Property infCpl() As String
         Get
            Return Me._infCpl
         End Get
         Set(ByVal value As String)
            Me._infCpl = value
         End Set
      End Property

      ''' <summary>
      ''' XmlElement on a List writes each item as its own obsCont element directly inside this one,
      ''' with no wrapping list element. An empty list therefore produces no obsCont output.
      ''' </summary>
      <System.Xml.Serialization.XmlElementAttribute("obsCont")>
      Public Property obsCont() As System.Collections.Generic.List(Of TNFeInfNFeInfAdicObsCont)
         Get
            Return Me._obsCont
         End Get
         Set(ByVal value As System.Collections.Generic.List(Of TNFeInfNFeInfAdicObsCont))
            Me._obsCont = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property obsContSpecified() As Boolean
         Get
            ' When False, no obsCont entries are written, however many the list holds.
            Return Me._obsContSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._obsContSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlElementAttribute("obsFisco")>
      Public Property obsFisco() As System.Collections.Generic.List(Of TNFeInfNFeInfAdicObsFisco)
         Get
            ' Each item becomes a sibling obsFisco element, in the list's order.
            Return Me._obsFisco
         End Get
         Set(ByVal value As System.Collections.Generic.List(Of TNFeInfNFeInfAdicObsFisco))
            Me._obsFisco = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property obsFiscoSpecified() As Boolean
         Get
            Return Me._obsFiscoSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._obsFiscoSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlElementAttribute("procRef")>
      Public Property procRef() As System.Collections.Generic.List(Of TNFeInfNFeInfAdicProcRef)
         Get
            ' Each TNFeInfNFeInfAdicProcRef item is written as its own procRef element, in list
            ' order, with no wrapper element.
            Return Me._procRef
         End Get
         Set(ByVal value As System.Collections.Generic.List(Of TNFeInfNFeInfAdicProcRef))
            Me._procRef = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property procRefSpecified() As Boolean
         Get
            ' This gates the whole procRef sequence in the same way as the other two list flags.
            Return Me._procRefSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._procRefSpecified = value
         End Set
      End Property
   End Class
#End Region

#Region "Tag ObsCont"
   ''' <summary>
   ''' The xCampo property is written as an attribute of the obsCont element, and the xTexto
   ''' property as its child element. Each still needs its own flag raised.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public Class TNFeInfNFeInfAdicObsCont

      Private _xTexto As String

      Private _xTextoSpecified As Boolean

      Private _xCampo As String

      Private _xCampoSpecified As Boolean

      ''' <summary>
      ''' Both flags start False, so an item added to obsCont comes out as a bare element until the
      ''' flags are raised.
      ''' </summary>
      Public Sub New()
         Me.xTextoSpecified = False
         Me.xCampoSpecified = False
      End Sub

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property xTextoSpecified() As Boolean
         Get
            Return Me._xTextoSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._xTextoSpecified = value
         End Set
      End Property

      '''<comentario>
      ''' Identificação do campo no layout
      ''' tipo: TTexto20
      '''</comentario>
      <System.Xml.Serialization.XmlAttributeAttribute()>
      Public Property xCampo() As String
         Get
            ' XmlAttribute puts xCampo on the enclosing obsCont element as an attribute. The
            ' Specified convention gates attributes just as it gates elements, so xCampoSpecified
            ' controls it.
            Return Me._xCampo
         End Get
         Set(ByVal value As String)
            Me._xCampo = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property xCampoSpecified() As Boolean
         Get
            Return Me._xCampoSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._xCampoSpecified = value
         End Set
      End Property

      '''<comentario>
      ''' Descrição do texto.
      ''' tipo: TTexto60/70
      '''</comentario>
      Public Property xTexto() As String
         Get
            ' xTexto is written as a child element, gated by xTextoSpecified.
            Return Me._xTexto
         End Get
         Set(ByVal value As String)
            Me._xTexto = value
         End Set
      End Property
   End Class
#End Region

#Region "Tag ObsFisco"
   ''' <summary>
   ''' This has the same shape as TNFeInfNFeInfAdicObsCont, one attribute and one child text, but
   ''' its items go into the obsFisco list.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public Class TNFeInfNFeInfAdicObsFisco

      Private _xTexto As String

      Private _xTextoSpecified As Boolean

      Private _xCampo As String

      Private _xCampoSpecified As Boolean

      Public Sub New()
         Me.xTextoSpecified = False
         Me.xCampoSpecified = False
      End Sub

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property xTextoSpecified() As Boolean
         Get
            Return Me._xTextoSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._xTextoSpecified = value
         End Set
      End Property

      '''<comentario>
      ''' Identificação do campo no layout
      ''' tipo: TTexto20
      '''</comentario>
      <System.Xml.Serialization.XmlAttributeAttribute()>
      Public Property xCampo() As String
         Get
            ' This value is written as an attribute of obsFisco when xCampoSpecified is True.
            Return Me._xCampo
         End Get
         Set(ByVal value As String)
            Me._xCampo = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property xCampoSpecified() As Boolean
         Get
            Return Me._xCampoSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._xCampoSpecified = value
         End Set
      End Property

      '''<comentario>
      ''' Descrição do texto.
      ''' tipo: TTexto60/70
      '''</comentario>
      Public Property xTexto() As String
         Get
            ' The text goes out as given; no length or content check is made here.
            Return Me._xTexto
         End Get
         Set(ByVal value As String)
            Me._xTexto = value
         End Set
      End Property
   End Class
#End Region

#Region "Tag Proc Ref"
   ''' <summary>
   ''' Each instance is one entry in TNFeInfNFeInfAdic.procRef, made of a process number, an origin
   ''' code and an act type, each with its own flag.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public Class TNFeInfNFeInfAdicProcRef

      Private _nProc As String

      Private _nProcSpecified As Boolean

      ''' <summary>
      ''' Unlike a string left as Nothing, this field always holds some value, so only
      ''' indProcSpecified decides whether indProc is written.
      ''' </summary>
      Private _indProc As TNFeInfNFeInfAdicProcRefIndProc

      Private _indProcSpecified As Boolean

      ''' <summary>
      ''' This has the same rule as indProc: the flag, not the value, controls whether tpAto
      ''' appears.
      ''' </summary>
      Private _tpAto As TNFeInfNFeInfAdicProcReftpAto

      Private _tpAtoSpecified As Boolean

      ''' <summary>
      ''' All three flags start False, so a procRef added to the list writes no children until the
      ''' flags are raised.
      ''' </summary>
      Public Sub New()
         Me.nProcSpecified = False
         Me.indProcSpecified = False
         Me.tpAtoSpecified = False
      End Sub

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property nProcSpecified() As Boolean
         Get
            Return Me._nProcSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._nProcSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property indProcSpecified() As Boolean
         Get
            Return Me._indProcSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._indProcSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property tpAtoSpecified() As Boolean
         Get
            Return Me._tpAtoSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._tpAtoSpecified = value
         End Set
      End Property

      '''<comentario>
      ''' Número do Processo que originou a determinação
      ''' tipo: TDadosProcesso
      '''</comentario>
      Public Property nProc() As String
         Get
            ' The process number is a plain string, copied to the nProc element without a format
            ' check.
            Return Me._nProc
         End Get
         Set(ByVal value As String)
            Me._nProc = value
         End Set
      End Property

      '''<comentario>
      ''' Indicador da origem do processo:
      ''' 0- Sefaz;1 -Justiça Federal;2- Justiça Estadual;3-Secex/RFB;9-Outros
      ''' tipo: Global/TipcnfOrigem
      '''</comentario>
      Public Property indProc() As TNFeInfNFeInfAdicProcRefIndProc
         Get
            Return Me._indProc
         End Get
         Set(ByVal value As TNFeInfNFeInfAdicProcRefIndProc)
            ' The setter stores the value but does not raise indProcSpecified; the caller must do
            ' that separately.
            Me._indProc = value
         End Set
      End Property

      '''<comentario>
      ''' Indicador do tipo de ato concessório:
      ''' 0- Convênio ICMS 38/12;
      ''' 1- Convênio ICMS 190/17;
      ''' 2- Convênio ICMS 38/12 atualizado pelo Convênio ICMS 23/18
      ''' tipo: Global/TtipoatoConcessorio 160407
      '''</comentario>
      Public Property tpAto() As TNFeInfNFeInfAdicProcReftpAto
         Get
            Return Me._tpAto
         End Get
         Set(ByVal value As TNFeInfNFeInfAdicProcReftpAto)
            ' Assigning tpAto does not set tpAtoSpecified; both steps are needed for the element
            ' to appear.
            Me._tpAto = value
         End Set
      End Property
   End Class
#End Region

#Region "Tag Total"
   ''' <summary>
   ''' This holds the invoice total groups and a total value, each gated by its own Specified flag.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public Class TNFeInfNFeTotal

      Private _ICMSTot As TNFeInfNFeTotalICMSTot

      Private _ICMSTotSpecified As Boolean

      Private _ISSQNtot As TNFeInfNFeTotalISSQNtot

      Private _ISSQNtotSpecified As Boolean

      Private _retTrib As TNFeInfNFeTotalRetTrib

      Private _retTribSpecified As Boolean

      Private _ISTot As TISTot

      Private _ISTotSpecified As Boolean

      Private _IBSCBSTot As TIBSCBSTot

      Private _IBSCBSTotSpecified As Boolean

      ''' <summary>
      ''' ICMSTot, ISSQNtot and retTrib are created up front so callers can fill their members
      ''' directly. ISTot and IBSCBSTot stay Nothing and must be assigned before use.
      ''' </summary>
      Public Sub New()
         Me.ICMSTot = New TNFeInfNFeTotalICMSTot()
         Me.ICMSTotSpecified = False
         Me.ISSQNtot = New TNFeInfNFeTotalISSQNtot()
         Me.ISSQNtotSpecified = False
         Me.retTrib = New TNFeInfNFeTotalRetTrib()
         Me.retTribSpecified = False
         Me.ISTotSpecified = False
         Me.IBSCBSTotSpecified = False
         ' vNFTotSpecified is declared further down the class; member order does not matter to VB,
         ' so it is initialized here with the other flags.
         Me.vNFTotSpecified = False
      End Sub

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property ICMSTotSpecified() As Boolean
         Get
            Return Me._ICMSTotSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._ICMSTotSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property ISSQNtotSpecified() As Boolean
         Get
            Return Me._ISSQNtotSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._ISSQNtotSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property retTribSpecified() As Boolean
         Get
            Return Me._retTribSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._retTribSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property ISTotSpecified() As Boolean
         Get
            Return Me._ISTotSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._ISTotSpecified = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property IBSCBSTotSpecified() As Boolean
         Get
            Return Me._IBSCBSTotSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._IBSCBSTotSpecified = value
         End Set
      End Property

      ''' <summary>
      ''' The total is kept as a string, so the caller formats the number before assigning it.
      ''' </summary>
      Private _vNFTot As String

      Private _vNFTotSpecified As Boolean

      <System.Xml.Serialization.XmlIgnoreAttribute()>
      Public Property vNFTotSpecified() As Boolean
         Get
            Return Me._vNFTotSpecified
         End Get
         Set(ByVal value As Boolean)
            Me._vNFTotSpecified = value
         End Set
      End Property

      '''<comentario>
      ''' Grupo de valores totais referente ao ICMS 
      ''' tipo: TNFeInfNFeTotalICMSTot   
      '''</comentario>
      Public Property ICMSTot() As TNFeInfNFeTotalICMSTot
         Get
            ' This group already exists from the constructor, but it is written only once
            ' ICMSTotSpecified is True.
            Return Me._ICMSTot
         End Get
         Set(ByVal value As TNFeInfNFeTotalICMSTot)
            Me._ICMSTot = value
         End Set
      End Property

      '''<comentario>
      ''' Grupo de Valores Totais referentes ao ISSQN
      ''' tipo: TNFeInfNFeTotalISSQNtot
      '''</comentario>
      Public Property ISSQNtot() As TNFeInfNFeTotalISSQNtot
         Get
            ' This is created in the constructor like ICMSTot, and it stays out of the XML while
            ' ISSQNtotSpecified is False.
            Return Me._ISSQNtot
         End Get
         Set(ByVal value As TNFeInfNFeTotalISSQNtot)
            Me._ISSQNtot = value
         End Set
      End Property

      '''<comentario>
      ''' Grupo de Valores Retidos
      ''' tipo: TNFeInfNFeTotalRetTrib
      '''</comentario>
      Public Property retTrib() As TNFeInfNFeTotalRetTrib
         Get
            ' This exists from the start but is written only after retTribSpecified is set to
            ' True.
            Return Me._retTrib
         End Get
         Set(ByVal value As TNFeInfNFeTotalRetTrib)
            Me._retTrib = value
         End Set
      End Property

      '''<comentario>
      ''' Grupo do Imposto Seletivo
      ''' tipo: TISTot
      '''</comentario>
      Public Property ISTot() As TISTot
         Get
            ' This starts as Nothing. If only ISTotSpecified is raised, the serializer has no
            ' object to write, so assign an instance as well.
            Return Me._ISTot
         End Get
         Set(ByVal value As TISTot)
            Me._ISTot = value
         End Set
      End Property

      '''<comentario>
      ''' Grupo de Valores Totais relativos ao IBS/CBS
      ''' tipo: TIBSCBSTot
      '''</comentario>
      Public Property IBSCBSTot() As TIBSCBSTot
         Get
            ' This is Nothing until a TIBSCBSTot instance is assigned. Raising the flag alone
            ' gives nothing to write.
            Return Me._IBSCBSTot
         End Get
         Set(ByVal value As TIBSCBSTot)
            Me._IBSCBSTot = value
         End Set
      End Property

      '''<comentario>
      ''' Valor Total da NF-e
      ''' tipo: Tvalores
      '''</comentario>
      Public Property vNFTot() As String
         Get
            ' The string is written as given under vNFTot when vNFTotSpecified is True.
            Return Me._vNFTot
         End Get
         Set(ByVal value As String)
            Me._vNFTot = value
         End Set
      End Property
   End Class
#End Region

End Namespace
