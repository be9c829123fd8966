' Maps the top level of the per-contributor totals event. ReinfEvtTotalContrib holds five child
' groups, in Order 0 to 4, plus an id attribute typed as xs:ID. Each group is created at
' construction, so a new instance can be filled in place without assigning the groups first.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoTotalizadorContribuinte
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
  System.SerializableAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")> _
  Public Class ReinfEvtTotalContrib
    ''' <summary>
    ''' All five groups start as empty instances. Serializing an untouched object therefore still
    ''' writes five empty elements, in Order sequence.
    ''' </summary>
    Private ideEventoField As New ReinfEvtTotalContribIdeEvento

    Private ideContriField As New ReinfEvtTotalContribIdeContri

    Private ideRecRetornoField As New ReinfEvtTotalContribIdeRecRetorno

    Private infoRecEvField As New ReinfEvtTotalContribInfoRecEv

    Private infoTotalContribField As New ReinfEvtTotalContribInfoTotalContrib

    Private idField As String

    ''' <summary>
    ''' Order values 0 to 4 fix the element sequence. Any element member added here needs an Order
    ''' value too, because XmlSerializer rejects a mix of members with and without Order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property ideEvento() As ReinfEvtTotalContribIdeEvento
      Get
        Return Me.ideEventoField
      End Get
      Set(ByVal value As ReinfEvtTotalContribIdeEvento)
        Me.ideEventoField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property ideContri() As ReinfEvtTotalContribIdeContri
      Get
        Return Me.ideContriField
      End Get
      Set(ByVal value As ReinfEvtTotalContribIdeContri)
        Me.ideContriField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property ideRecRetorno() As ReinfEvtTotalContribIdeRecRetorno
      Get
        Return Me.ideRecRetornoField
      End Get
      Set(ByVal value As ReinfEvtTotalContribIdeRecRetorno)
        Me.ideRecRetornoField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property infoRecEv() As ReinfEvtTotalContribInfoRecEv
      Get
        Return Me.infoRecEvField
      End Get
      Set(ByVal value As ReinfEvtTotalContribInfoRecEv)
        Me.infoRecEvField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
    Public Property infoTotalContrib() As ReinfEvtTotalContribInfoTotalContrib
      Get
        Return Me.infoTotalContribField
      End Get
      Set(ByVal value As ReinfEvtTotalContribInfoTotalContrib)
        Me.infoTotalContribField = value
      End Set
    End Property

    ''' <summary>
    ''' Because id is an attribute, it sits outside the 0 to 4 element sequence. As an xs:ID value
    ''' it must be an NCName, so it cannot start with a digit.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property id() As String
      Get
        Return Me.idField
      End Get
      Set(ByVal value As String)
        Me.idField = value
      End Set
    End Property
  End Class
End Namespace
