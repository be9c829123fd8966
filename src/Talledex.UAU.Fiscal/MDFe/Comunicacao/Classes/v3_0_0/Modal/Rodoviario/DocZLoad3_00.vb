' Holds the road-modal block of an MDF-e as XML-serializable classes in the portalfiscal mdfe
' namespace. rodo sits at the top with infANTT, veicTracao, veicReboque, codAgPorto and lacRodo,
' and rodoInfANTT holds RNTRC, infCIOT, valePed, infContratante and infPag beneath it. Each member
' is paired with a Boolean ...Specified flag that XmlSerializer checks before writing and sets on
' reading. The constructors set every flag either to False or to a given value in one call. Arrays
' marked with XmlElement are written as repeated sibling elements with no wrapper.
Option Strict Off
Option Explicit On

Namespace MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario
  ''' <summary>
  ''' XmlRoot lets rodo be serialized or parsed on its own, with &lt;rodo&gt; in the mdfe namespace
  ''' as the document element. AnonymousType maps it to an inline schema type rather than a named
  ''' one.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe"), _
   System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=False)> _
  Public Class rodo
    ''' <summary>
    ''' A reference assigned without setting infANTTSpecified to True is dropped on write. For
    ''' example, New rodo() followed only by infANTT = x yields a &lt;rodo&gt; with no
    ''' &lt;infANTT&gt; inside it.
    ''' </summary>
    Private _infANTT As rodoInfANTT
    Private _infANTTSpecified As Boolean

    Private _veicTracao As rodoVeicTracao
    Private _veicTracaoSpecified As Boolean

    Private _veicReboque As rodoVeicReboque
    Private _veicReboqueSpecified As Boolean

    Private _codAgPorto As String
    Private _codAgPortoSpecified As Boolean

    ''' <summary>
    ''' With XmlElement("lacRodo"), three array entries become three consecutive &lt;lacRodo&gt;
    ''' elements directly under &lt;rodo&gt;, and lacRodoSpecified switches all of them at once.
    ''' </summary>
    Private _lacRodo As rodoLacRodo()
    Private _lacRodoSpecified As Boolean

    ''' <summary>
    ''' Every flag starts False, so the object serializes as an empty &lt;rodo/&gt; until flags are
    ''' raised.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Me.infANTTSpecified = False
      Me.veicTracaoSpecified = False
      Me.veicReboqueSpecified = False
      Me.codAgPortoSpecified = False
      Me.lacRodoSpecified = False
    End Sub

    ''' <summary>
    ''' New(True) marks all five members for output, but it does not touch the flags inside the
    ''' nested objects.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
      MyBase.New()
      Me.infANTTSpecified = specified
      Me.veicTracaoSpecified = specified
      Me.veicReboqueSpecified = specified
      Me.codAgPortoSpecified = specified
      Me.lacRodoSpecified = specified
    End Sub

    Public Property infANTT() As rodoInfANTT
      Get
        Return Me._infANTT
      End Get
      Set(ByVal value As rodoInfANTT)
        Me._infANTT = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infANTTSpecified() As Boolean
      Get
        Return Me._infANTTSpecified
      End Get
      Set(ByVal value As Boolean)
        Me._infANTTSpecified = value
      End Set
    End Property

    Public Property veicTracao() As rodoVeicTracao
      Get
        Return Me._veicTracao
      End Get
      Set(ByVal value As rodoVeicTracao)
        Me._veicTracao = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property veicTracaoSpecified() As Boolean
      Get
        Return Me._veicTracaoSpecified
      End Get
      Set(ByVal value As Boolean)
        Me._veicTracaoSpecified = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("veicReboque")> _
    Public Property veicReboque() As rodoVeicReboque
      Get
        Return Me._veicReboque
      End Get
      Set(ByVal value As rodoVeicReboque)
        Me._veicReboque = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property veicReboqueSpecified() As Boolean
      Get
        Return Me._veicReboqueSpecified
      End Get
      Set(ByVal value As Boolean)
        Me._veicReboqueSpecified = value
      End Set
    End Property

    Public Property codAgPorto() As String
      Get
        Return Me._codAgPorto
      End Get
      Set(ByVal value As String)
        Me._codAgPorto = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property codAgPortoSpecified() As Boolean
      Get
        Return Me._codAgPortoSpecified
      End Get
      Set(ByVal value As Boolean)
        Me._codAgPortoSpecified = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("lacRodo")> _
    Public Property lacRodo() As rodoLacRodo()
      Get
        Return Me._lacRodo
      End Get
      Set(ByVal value As rodoLacRodo())
        Me._lacRodo = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property lacRodoSpecified() As Boolean
      Get
        Return Me._lacRodoSpecified
      End Get
      Set(ByVal value As Boolean)
        Me._lacRodoSpecified = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Written under the infANTT tag inside rodo when rodo.infANTTSpecified is True; its own five
  ''' members follow the same Specified rule.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")> _
  Public Class rodoInfANTT
    ''' <summary>
    ''' Written verbatim when RNTRCSpecified is True; nothing in this class checks its length or
    ''' content.
    ''' </summary>
    Private _RNTRC As String
    Private _RNTRCSpecified As Boolean

    ''' <summary>
    ''' Each array entry becomes its own &lt;infCIOT&gt; sibling element, because of the XmlElement
    ''' attribute on the property.
    ''' </summary>
    Private _infCIOT As rodoInfANTTInfCIOT()
    Private _infCIOTSpecified As Boolean

    Private _valePed As rodoInfANTTValePed
    Private _valePedSpecified As Boolean

    Private _infContratante As rodoInfANTTInfContratante()
    Private _infContratanteSpecified As Boolean

    Private _infPag As rodoInfANTTInfPag()
    Private _infPagSpecified As Boolean

    Public Sub New()
      MyBase.New()
      Me.RNTRCSpecified = False
      Me.infCIOTSpecified = False
      Me.valePedSpecified = False
      Me.infContratanteSpecified = False
      Me.infPagSpecified = False
    End Sub

    ''' <summary>
    ''' Passing True does not reach into the infCIOT, valePed, infContratante or infPag objects;
    ''' they keep whatever flags their own constructors set.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
      MyBase.New()
      Me.RNTRCSpecified = specified
      Me.infCIOTSpecified = specified
      Me.valePedSpecified = specified
      Me.infContratanteSpecified = specified
      Me.infPagSpecified = specified
    End Sub

    Public Property RNTRC() As String
      Get
        Return Me._RNTRC
      End Get
      Set(ByVal value As String)
        Me._RNTRC = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RNTRCSpecified() As Boolean
      Get
        Return Me._RNTRCSpecified
      End Get
      Set(ByVal value As Boolean)
        Me._RNTRCSpecified = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("infCIOT")> _
    Public Property infCIOT() As rodoInfANTTInfCIOT()
      Get
        Return Me._infCIOT
      End Get
      Set(ByVal value As rodoInfANTTInfCIOT())
        Me._infCIOT = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infCIOTSpecified() As Boolean
      Get
        Return Me._infCIOTSpecified
      End Get
      Set(ByVal value As Boolean)
        Me._infCIOTSpecified = value
      End Set
    End Property

    Public Property valePed() As rodoInfANTTValePed
      Get
        Return Me._valePed
      End Get
      Set(ByVal value As rodoInfANTTValePed)
        Me._valePed = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property valePedSpecified() As Boolean
      Get
        Return Me._valePedSpecified
      End Get
      Set(ByVal value As Boolean)
        Me._valePedSpecified = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("infContratante")> _
    Public Property infContratante() As rodoInfANTTInfContratante()
      Get
        Return Me._infContratante
      End Get
      Set(ByVal value As rodoInfANTTInfContratante())
        Me._infContratante = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infContratanteSpecified() As Boolean
      Get
        Return Me._infContratanteSpecified
      End Get
      Set(ByVal value As Boolean)
        Me._infContratanteSpecified = value
      End Set
    End Property

    ''' <summary>
    ''' Entries become repeated &lt;infPag&gt; elements. An empty array with infPagSpecified set to
    ''' True writes none of them.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infPag")> _
    Public Property infPag() As rodoInfANTTInfPag()
      Get
        Return Me._infPag
      End Get
      Set(ByVal value As rodoInfANTTInfPag())
        Me._infPag = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infPagSpecified() As Boolean
      Get
        Return Me._infPagSpecified
      End Get
      Set(ByVal value As Boolean)
        Me._infPagSpecified = value
      End Set
    End Property
  End Class
End Namespace
