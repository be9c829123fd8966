' Holds the per-establishment totals in two parallel groups, Qui and Sem, mapped to XML with
' XmlSerializer. Each group has a period number, a code, two base amounts, a natRend value and one
' nested object with four more amounts. Each outer class creates its nested totals object at
' construction, so totApurTribQui and totApurTribSem are never Nothing on a new instance.
' Serializing an untouched instance therefore writes an empty child element rather than leaving it
' out. Element order on the wire follows the Order values: 0 to 5 in the outer classes and 0 to 3
' in the nested ones.
Namespace EFDREINF.Comunicacao.v2_1_2.RetornoEvento
  ''' <summary>
  ''' AnonymousType is True, so no schema type name is written for this class. The XML element that
  ''' holds it takes its name from the containing property.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")> _
  Public Class ReinfEvtRetInfoTotalIdeEstabTotApurQui

    ''' <summary>
    ''' Byte limits the period to 0 to 255. As a value type it is always serialized, and it writes 0
    ''' when never set. A value above 255 in incoming XML fails deserialization.
    ''' </summary>
    Private perApurQuiField As Byte

    Private cRQuiField As String

    ''' <summary>
    ''' The amounts are held as text, so the serializer copies them unchanged in both directions.
    ''' Whatever number format the sender or caller used, including the decimal separator, is kept,
    ''' and nothing here parses or checks it.
    ''' </summary>
    Private vlrBaseCRQuiField As String

    Private vlrBaseCRQuiSuspField As String

    Private natRendField As String

    ''' <summary>
    ''' Created up front so callers can fill the four nested amounts directly. If Nothing is
    ''' assigned through the setter, the serializer omits the element instead of writing it empty.
    ''' </summary>
    Private totApurTribQuiField As New ReinfEvtRetInfoTotalIdeEstabTotApurQuiTotApurTribQui

    ''' <summary>
    ''' Order fixes the element sequence from 0 to 5. Once any element member uses Order,
    ''' XmlSerializer requires it on every element member, so any property added here needs its own
    ''' Order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property perApurQui() As Byte
      Get
        Return Me.perApurQuiField
      End Get
      Set(ByVal value As Byte)
        Me.perApurQuiField = value
      End Set
    End Property

    ''' <summary>
    ''' The element is named CRQui after the property, not the field. Renaming the property
    ''' therefore changes the XML element this class reads and writes.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property CRQui() As String
      Get
        Return Me.cRQuiField
      End Get
      Set(ByVal value As String)
        Me.cRQuiField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property vlrBaseCRQui() As String
      Get
        Return Me.vlrBaseCRQuiField
      End Get
      Set(ByVal value As String)
        Me.vlrBaseCRQuiField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property vlrBaseCRQuiSusp() As String
      Get
        Return Me.vlrBaseCRQuiSuspField
      End Get
      Set(ByVal value As String)
        Me.vlrBaseCRQuiSuspField = value
      End Set
    End Property

    ''' <summary>
    ''' xs:integer has no fixed size, so the value is kept as a String rather than a numeric type. A
    ''' value with more digits than Long can hold still round-trips with no overflow, but comparing
    ''' it with a number requires parsing it first.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=4)> _
    Public Property natRend() As String
      Get
        Return Me.natRendField
      End Get
      Set(ByVal value As String)
        Me.natRendField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
    Public Property totApurTribQui() As ReinfEvtRetInfoTotalIdeEstabTotApurQuiTotApurTribQui
      Get
        Return Me.totApurTribQuiField
      End Get
      Set(ByVal value As ReinfEvtRetInfoTotalIdeEstabTotApurQuiTotApurTribQui)
        Me.totApurTribQuiField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Holds four text amounts in Order 0 to 3: an Inf and Calc pair, plus a SuspInf and SuspCalc
  ''' pair. Because they are strings, any arithmetic or comparison between Inf and Calc values needs
  ''' explicit parsing by the caller.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")> _
  Public Class ReinfEvtRetInfoTotalIdeEstabTotApurQuiTotApurTribQui

    Private vlrCRQuiInfField As String

    Private vlrCRQuiCalcField As String

    Private vlrCRQuiSuspInfField As String

    Private vlrCRQuiSuspCalcField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property vlrCRQuiInf() As String
      Get
        Return Me.vlrCRQuiInfField
      End Get
      Set(ByVal value As String)
        Me.vlrCRQuiInfField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property vlrCRQuiCalc() As String
      Get
        Return Me.vlrCRQuiCalcField
      End Get
      Set(ByVal value As String)
        Me.vlrCRQuiCalcField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property vlrCRQuiSuspInf() As String
      Get
        Return Me.vlrCRQuiSuspInfField
      End Get
      Set(ByVal value As String)
        Me.vlrCRQuiSuspInfField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property vlrCRQuiSuspCalc() As String
      Get
        Return Me.vlrCRQuiSuspCalcField
      End Get
      Set(ByVal value As String)
        Me.vlrCRQuiSuspCalcField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Mirrors the Qui class member for member, with Sem in place of Qui in the names. The two
  ''' classes share no base type, so code that handles both groups has to touch each class
  ''' separately.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")> _
  Public Class ReinfEvtRetInfoTotalIdeEstabTotApurSem

    ''' <summary>
    ''' Same Byte rule as perApurQui: it writes 0 when unset and accepts only 0 to 255.
    ''' </summary>
    Private perApurSemField As Byte

    Private cRSemField As String

    Private vlrBaseCRSemField As String

    Private vlrBaseCRSemSuspField As String

    Private natRendField As String

    ''' <summary>
    ''' Created eagerly as in the Qui class, so totApurTribSem stays non-Nothing until a caller
    ''' replaces it.
    ''' </summary>
    Private totApurTribSemField As New ReinfEvtRetInfoTotalIdeEstabTotApurSemTotApurTribSem

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property perApurSem() As Byte
      Get
        Return Me.perApurSemField
      End Get
      Set(ByVal value As Byte)
        Me.perApurSemField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property CRSem() As String
      Get
        Return Me.cRSemField
      End Get
      Set(ByVal value As String)
        Me.cRSemField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property vlrBaseCRSem() As String
      Get
        Return Me.vlrBaseCRSemField
      End Get
      Set(ByVal value As String)
        Me.vlrBaseCRSemField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property vlrBaseCRSemSusp() As String
      Get
        Return Me.vlrBaseCRSemSuspField
      End Get
      Set(ByVal value As String)
        Me.vlrBaseCRSemSuspField = value
      End Set
    End Property

    ''' <summary>
    ''' Integer-typed in the schema but held as text for the same reason as natRend in the Qui
    ''' class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=4)> _
    Public Property natRend() As String
      Get
        Return Me.natRendField
      End Get
      Set(ByVal value As String)
        Me.natRendField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
    Public Property totApurTribSem() As ReinfEvtRetInfoTotalIdeEstabTotApurSemTotApurTribSem
      Get
        Return Me.totApurTribSemField
      End Get
      Set(ByVal value As ReinfEvtRetInfoTotalIdeEstabTotApurSemTotApurTribSem)
        Me.totApurTribSemField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Has the same four text amounts as the Qui totals, read and written in Order 0 to 3.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")> _
  Public Class ReinfEvtRetInfoTotalIdeEstabTotApurSemTotApurTribSem

    Private vlrCRSemInfField As String

    Private vlrCRSemCalcField As String

    Private vlrCRSemSuspInfField As String

    Private vlrCRSemSuspCalcField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property vlrCRSemInf() As String
      Get
        Return Me.vlrCRSemInfField
      End Get
      Set(ByVal value As String)
        Me.vlrCRSemInfField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property vlrCRSemCalc() As String
      Get
        Return Me.vlrCRSemCalcField
      End Get
      Set(ByVal value As String)
        Me.vlrCRSemCalcField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property vlrCRSemSuspInf() As String
      Get
        Return Me.vlrCRSemSuspInfField
      End Get
      Set(ByVal value As String)
        Me.vlrCRSemSuspInfField = value
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property vlrCRSemSuspCalc() As String
      Get
        Return Me.vlrCRSemSuspCalcField
      End Get
      Set(ByVal value As String)
        Me.vlrCRSemSuspCalcField = value
      End Set
    End Property
  End Class
End Namespace
