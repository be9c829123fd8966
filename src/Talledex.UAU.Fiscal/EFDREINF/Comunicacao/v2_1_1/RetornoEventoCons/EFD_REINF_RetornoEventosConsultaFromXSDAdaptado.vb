' Maps the consolidated reply of the evtRetCons schema onto classes that XmlSerializer fills on
' input and writes on output. ReinfEvtRetConsInfoTotalCR gathers five lists of period totals
' (monthly, fortnightly, ten-day, weekly and daily), and each entry holds a revenue code and
' amounts kept as text. The CR_CNR classes hold a wider per-period layout that adds Inf, Calc and
' Susp amounts and natRend, and ReinfEvtRetConsInfoRecEv carries a protocol number, a processing
' time, event type and id, and a hash. The serializer writes each class's elements in the sequence
' of their Order values. No class holds logic beyond property storage and the list setup in one
' constructor, so every parse or range check comes from the property types the serializer sees.
Imports System.Web.Services
Imports System.ComponentModel
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.Xml

Namespace EFDREINF.Comunicacao.v2_1_1.RetornoEventoCons

    ''' <summary>
    ''' Monthly total for one revenue code in the consolidated reply. Its elements are qualified by
    ''' the evtRetCons namespace, which is separate from evtRet, so these types cannot read an
    ''' evtRet document and the reverse holds too.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoTotalCRTotApurMen
        ''' <summary>
        ''' Runtime serialization driven by SerializableAttribute captures these private fields by
        ''' name, while XmlSerializer goes through the public properties. Renaming a field therefore
        ''' breaks previously stored binary data even though the XML stays the same.
        ''' </summary>
        Private cRMenField As String
        ''' <summary>
        ''' Elements from any other namespace URI, including another schema version, are treated as
        ''' unknown and skipped. That leaves these properties at Nothing instead of raising an
        ''' error.
        ''' </summary>
        Private vlrCRMenDCTFField As String
        Private vlrCRMenSuspDCTFField As String

        ''' <summary>
        ''' The attribute gives no name, so the element name is the property name as spelled.
        ''' Renaming the property changes which tag it binds to.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property CRMen() As String
            Get
                ' Because of DebuggerStepThroughAttribute on the class, Step Into in the debugger
                ' passes over these accessors.
                Return Me.cRMenField
            End Get
            Set(ByVal value As String)
                ' The setter stores whatever text it gets, with no trimming or format check. On
                ' output an empty string is written as an empty element, while Nothing suppresses
                ' the element altogether.
                Me.cRMenField = value
            End Set
        End Property

        ''' <summary>
        ''' Amounts stay as strings, so nothing checks them as numbers during deserialization. An
        ''' empty or malformed value only shows up where a caller converts it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property vlrCRMenDCTF() As String
            Get
                ' Callers that turn this into Decimal must pick the culture when the text uses a
                ' period as the decimal mark. Under pt-BR, Decimal.Parse treats the period as a
                ' group separator, so "1234.56" becomes 123456.
                Return Me.vlrCRMenDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRMenDCTFField = value
            End Set
        End Property

        ''' <summary>
        ''' This is Nothing when the element is absent, and an empty string when the element is
        ''' present but empty.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property vlrCRMenSuspDCTF() As String
            Get
                Return Me.vlrCRMenSuspDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRMenSuspDCTFField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Fortnightly total. It has the monthly layout with the period number in front, which shifts
    ''' every later Order value by one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoTotalCRTotApurQui
        ''' <summary>
        ''' This is a value-type field. It starts at 0 and stays 0 when the element is missing, so a
        ''' reply without perApurQui cannot be told apart from one that carries 0.
        ''' </summary>
        Private perApurQuiField As Byte
        Private cRQuiField As String
        Private vlrCRQuiDCTFField As String
        Private vlrCRQuiSuspDCTFField As String

        ''' <summary>
        ''' This is a Byte, so the text must be a whole number from 0 to 255. Anything else makes
        ''' the whole Deserialize throw instead of skipping this entry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property perApurQui() As Byte
            Get
                ' Once read as a number, the period loses any leading zeros the reply had: text 07
                ' becomes 7 and is written back out as 7.
                Return Me.perApurQuiField
            End Get
            Set(ByVal value As Byte)
                ' With no companion Specified flag, the serializer writes this element on every
                ' output. That includes instances built in code where it was never set, which then
                ' emit 0.
                Me.perApurQuiField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text so that codes with leading zeros survive unchanged.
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

        ''' <summary>
        ''' XML names are case-sensitive, so this binds only to a tag spelled vlrCRQuiDCTF in
        ''' exactly this casing. A tag differing only in case is treated as unknown, and the value
        ''' stays Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property vlrCRQuiDCTF() As String
            Get
                Return Me.vlrCRQuiDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRQuiDCTFField = value
            End Set
        End Property

        ''' <summary>
        ''' Every member of this class has an Order, and XmlSerializer requires that once one member
        ''' has Order, all of them do. A new property added without it makes creating the serializer
        ''' throw InvalidOperationException.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property vlrCRQuiSuspDCTF() As String
            Get
                Return Me.vlrCRQuiSuspDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRQuiSuspDCTFField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Ten-day total, built like the fortnightly one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoTotalCRTotApurDec
        ''' <summary>
        ''' The field mix matches the fortnightly type. The Byte period number keeps its 0 to 255
        ''' limit, its default of 0 and its always-written output, while each of the three strings
        ''' may be Nothing.
        ''' </summary>
        Private perApurDecField As Byte
        Private cRDecField As String
        Private vlrCRDecDCTFField As String
        Private vlrCRDecSuspDCTFField As String

        ''' <summary>
        ''' Order 0 puts the period number before the code on output. Inserting a new element ahead
        ''' of it means renumbering every later Order in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property perApurDec() As Byte
            Get
                Return Me.perApurDecField
            End Get
            Set(ByVal value As Byte)
                Me.perApurDecField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property CRDec() As String
            Get
                Return Me.cRDecField
            End Get
            Set(ByVal value As String)
                Me.cRDecField = value
            End Set
        End Property

        ''' <summary>
        ''' Property names double as element names here and in the other period types, so the Dec in
        ''' each name is what separates these tags from the Qui, Sem and Dia ones.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property vlrCRDecDCTF() As String
            Get
                Return Me.vlrCRDecDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDecDCTFField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property vlrCRDecSuspDCTF() As String
            Get
                Return Me.vlrCRDecSuspDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDecSuspDCTFField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Daily total. Unlike the other period numbers this one is an SByte, so it accepts negative
    ''' text and tops out at 127. A larger value makes the whole Deserialize fail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoTotalCRTotApurDia
        ''' <summary>
        ''' As a worked range, text -1 reads as -1 and 127 reads as 127. Text 128 throws here,
        ''' although the same text would read fine into the Byte period fields.
        ''' </summary>
        Private perApurDiaField As SByte
        Private cRDiaField As String
        Private vlrCRDiaDCTFField As String
        Private vlrCRDiaSuspDCTFField As String

        ''' <summary>
        ''' Like the Byte period numbers, this one has no Specified companion. A missing element
        ''' reads as 0, and every output writes the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property perApurDia() As SByte
            Get
                Return Me.perApurDiaField
            End Get
            Set(ByVal value As SByte)
                Me.perApurDiaField = value
            End Set
        End Property

        ''' <summary>
        ''' CRDia keeps the code as text, so a code with leading zeros is written back unchanged,
        ''' unlike the numeric period number just before it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property CRDia() As String
            Get
                Return Me.cRDiaField
            End Get
            Set(ByVal value As String)
                Me.cRDiaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property vlrCRDiaDCTF() As String
            Get
                Return Me.vlrCRDiaDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDiaDCTFField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property vlrCRDiaSuspDCTF() As String
            Get
                Return Me.vlrCRDiaSuspDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDiaSuspDCTFField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Weekly total, built like the fortnightly one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoTotalCRTotApurSem
        ''' <summary>
        ''' These fields mirror the fortnightly type one for one, with Sem in place of Qui in each
        ''' name.
        ''' </summary>
        Private perApurSemField As Byte
        Private cRSemField As String
        Private vlrCRSemDCTFField As String
        Private vlrCRSemSuspDCTFField As String

        ''' <summary>
        ''' Orders 0 to 3 here match the fortnightly and ten-day types, which keeps the layouts
        ''' parallel. Each class carries its own numbers, though, so changing one leaves the others
        ''' untouched.
        ''' </summary>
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
        Public Property vlrCRSemDCTF() As String
            Get
                Return Me.vlrCRSemDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRSemDCTFField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property vlrCRSemSuspDCTF() As String
            Get
                Return Me.vlrCRSemSuspDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRSemSuspDCTFField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds every period total for the consolidated reply. Each list binds to repeated sibling
    ''' elements with no wrapper element, because XmlElement is used rather than XmlArray.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoTotalCR
        ''' <summary>
        ''' Each field holds one List per period kind. The serializer fills the instances made in
        ''' the constructor unless a caller has replaced them through the setters.
        ''' </summary>
        Private totApurMenField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurMen)
        ''' <summary>
        ''' Because the entry types are anonymous, their class names never appear in the XML. Each
        ''' entry's tag comes from the XmlElement name on the owning list property.
        ''' </summary>
        Private totApurQuiField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurQui)
        Private totApurDecField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDec)
        Private totApurSemField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurSem)
        Private totApurDiaField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDia)

        ''' <summary>
        ''' The lists are created here, so a period kind absent from the reply gives an empty list,
        ''' never Nothing. Deserialized entries are added to these instances in document order.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Each New allocates five separate lists, so two instances never share a list unless a
            ' caller assigns the same one to both through a setter.
            Me.totApurMenField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurMen)
            Me.totApurQuiField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurQui)
            Me.totApurDecField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDec)
            Me.totApurSemField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurSem)
            Me.totApurDiaField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDia)
        End Sub

        ''' <summary>
        ''' Order 0 to 4 fixes the output sequence: all monthly entries first, then fortnightly,
        ''' ten-day, weekly and daily.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("totApurMen", Order:=0)> _
        Public Property totApurMen() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurMen)
            Get
                ' The getter returns the live list with no copy, so adding or removing entries
                ' through it changes this instance directly.
                Return Me.totApurMenField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurMen))
                ' Assigning a list here drops the old one. Any reference a caller kept to the
                ' previous list no longer affects what is serialized.
                Me.totApurMenField = value
            End Set
        End Property

        ''' <summary>
        ''' A list set to Nothing writes no elements. Code that iterates these lists after assigning
        ''' them must check for Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("totApurQui", Order:=1)> _
        Public Property totApurQui() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurQui)
            Get
                Return Me.totApurQuiField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurQui))
                ' Assigning a list that another instance also holds links the two, so an entry
                ' added through either owner appears in both outputs.
                Me.totApurQuiField = value
            End Set
        End Property

        ''' <summary>
        ''' The explicit element name means renaming this property leaves the tag totApurDec
        ''' unchanged. In the entry types, by contrast, the property names supply the tag names.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("totApurDec", Order:=2)> _
        Public Property totApurDec() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDec)
            Get
                Return Me.totApurDecField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDec))
                Me.totApurDecField = value
            End Set
        End Property

        ''' <summary>
        ''' Entries within one list are written in list order. The serializer does not sort them by
        ''' period number or code.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("totApurSem", Order:=3)> _
        Public Property totApurSem() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurSem)
            Get
                Return Me.totApurSemField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurSem))
                Me.totApurSemField = value
            End Set
        End Property

        ''' <summary>
        ''' Daily entries come last on output. A sixth period kind added here also needs an Order
        ''' value, because every member of this class carries one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("totApurDia", Order:=4)> _
        Public Property totApurDia() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDia)
            Get
                Return Me.totApurDiaField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDia))
                Me.totApurDiaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Monthly total per revenue code and natRend, with Inf, Calc and DCTF amounts, each with a
    ''' Susp counterpart. Its shape differs from the InfoTotalCR monthly type, so the two cannot be
    ''' swapped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoCR_CNRTotApurMen
        ''' <summary>
        ''' All eight fields (the code, six amounts and natRend) are strings. Any of them may be
        ''' Nothing after deserialization, and none of them forces a numeric parse.
        ''' </summary>
        Private cRMenField As String
        Private vlrCRMenInfField As String
        Private vlrCRMenCalcField As String
        Private vlrCRMenDCTFField As String
        Private vlrCRMenSuspInfField As String
        Private vlrCRMenSuspCalcField As String
        Private vlrCRMenSuspDCTFField As String
        Private natRendField As String

        ''' <summary>
        ''' CRMen comes first because the monthly type has no period number. In the other CR_CNR
        ''' period types every later Order value is shifted by one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property CRMen() As String
            Get
                Return Me.cRMenField
            End Get
            Set(ByVal value As String)
                Me.cRMenField = value
            End Set
        End Property

        ''' <summary>
        ''' The six amounts are read in this fixed sequence, and natRend comes last, after all of
        ''' them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property vlrCRMenInf() As String
            Get
                Return Me.vlrCRMenInfField
            End Get
            Set(ByVal value As String)
                Me.vlrCRMenInfField = value
            End Set
        End Property

        ''' <summary>
        ''' Calc sits at Order 2, between Inf and DCTF. Output always follows that sequence,
        ''' whatever order code sets the properties in.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property vlrCRMenCalc() As String
            Get
                Return Me.vlrCRMenCalcField
            End Get
            Set(ByVal value As String)
                Me.vlrCRMenCalcField = value
            End Set
        End Property

        ''' <summary>
        ''' The element name matches the one in the InfoTotalCR monthly type, but it sits at Order 3
        ''' here instead of 1, so the two layouts cannot share a class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property vlrCRMenDCTF() As String
            Get
                Return Me.vlrCRMenDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRMenDCTFField = value
            End Set
        End Property

        ''' <summary>
        ''' Each Susp amount is independent of its counterpart without Susp. One being Nothing says
        ''' nothing about whether the other is set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property vlrCRMenSuspInf() As String
            Get
                Return Me.vlrCRMenSuspInfField
            End Get
            Set(ByVal value As String)
                Me.vlrCRMenSuspInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property vlrCRMenSuspCalc() As String
            Get
                Return Me.vlrCRMenSuspCalcField
            End Get
            Set(ByVal value As String)
                Me.vlrCRMenSuspCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property vlrCRMenSuspDCTF() As String
            Get
                Return Me.vlrCRMenSuspDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRMenSuspDCTFField = value
            End Set
        End Property

        ''' <summary>
        ''' Declared as xs:integer but held as a string, so it is not bounded by any .NET integer
        ''' type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=7)> _
        Public Property natRend() As String
            Get
                ' The getter returns the text unchanged. A caller converting it with Integer.Parse
                ' can hit an overflow that the String type never rejects: 3000000000, for example,
                ' exceeds the Int32 range.
                Return Me.natRendField
            End Get
            Set(ByVal value As String)
                Me.natRendField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Fortnightly counterpart of the monthly CR_CNR type. perApurQui comes first, which moves
    ''' natRend to Order 8.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoCR_CNRTotApurQui
        ''' <summary>
        ''' There are nine fields: the Byte period number, the code, six amounts and natRend. Only
        ''' the period number is a value type, so only it defaults to 0 rather than Nothing.
        ''' </summary>
        Private perApurQuiField As Byte
        Private cRQuiField As String
        Private vlrCRQuiInfField As String
        Private vlrCRQuiCalcField As String
        Private vlrCRQuiDCTFField As String
        Private vlrCRQuiSuspInfField As String
        Private vlrCRQuisSuspCalcField As String
        Private vlrCRQuiSuspDCTFField As String
        Private natRendField As String

        ''' <summary>
        ''' Byte range is 0 to 255. Non-numeric or out-of-range text aborts Deserialize.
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
        ''' The code takes Order 1 here, against 0 in the monthly CR_CNR type, because the period
        ''' number holds the first slot.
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
        Public Property vlrCRQuiInf() As String
            Get
                Return Me.vlrCRQuiInfField
            End Get
            Set(ByVal value As String)
                Me.vlrCRQuiInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property vlrCRQuiCalc() As String
            Get
                Return Me.vlrCRQuiCalcField
            End Get
            Set(ByVal value As String)
                Me.vlrCRQuiCalcField = value
            End Set
        End Property

        ''' <summary>
        ''' Order 4 here matches Order 3 in the monthly CR_CNR type. Code that maps between the two
        ''' has to go by property name, not by Order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property vlrCRQuiDCTF() As String
            Get
                Return Me.vlrCRQuiDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRQuiDCTFField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property vlrCRQuiSuspInf() As String
            Get
                Return Me.vlrCRQuiSuspInfField
            End Get
            Set(ByVal value As String)
                Me.vlrCRQuiSuspInfField = value
            End Set
        End Property

        ''' <summary>
        ''' Binds only to an element spelled exactly like this property. Any other spelling leaves
        ''' the value Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property vlrCRQuisSuspCalc() As String
            Get
                Return Me.vlrCRQuisSuspCalcField
            End Get
            Set(ByVal value As String)
                Me.vlrCRQuisSuspCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)> _
        Public Property vlrCRQuiSuspDCTF() As String
            Get
                Return Me.vlrCRQuiSuspDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRQuiSuspDCTFField = value
            End Set
        End Property

        ''' <summary>
        ''' natRend stays last in every CR_CNR type, here at Order 8. A field added after it only
        ''' needs Order 9, while one added before it means renumbering natRend.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=8)> _
        Public Property natRend() As String
            Get
                Return Me.natRendField
            End Get
            Set(ByVal value As String)
                Me.natRendField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Weekly counterpart. perApurSem comes first, and the remaining fields line up by position
    ''' with the fortnightly and daily CR_CNR types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoCR_CNRTotApurSem
        ''' <summary>
        ''' Field names follow the fortnightly type with Sem in place of Qui. Each property binds to
        ''' the element spelled the same as the property.
        ''' </summary>
        Private perApurSemField As Byte
        Private cRSemField As String
        Private vlrCRSemInfField As String
        Private vlrCRSemCalcField As String
        Private vlrCRSemDCTFField As String
        Private vlrCRSemSuspInfField As String
        Private vlrCRSemSuspCalcField As String
        Private vlrCRSemSuspDCTFField As String
        Private natRendField As String

        ''' <summary>
        ''' A week number read into this Byte keeps the 0 to 255 limit. Text such as 256 or 1.5
        ''' aborts the whole Deserialize.
        ''' </summary>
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
        Public Property vlrCRSemInf() As String
            Get
                Return Me.vlrCRSemInfField
            End Get
            Set(ByVal value As String)
                Me.vlrCRSemInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property vlrCRSemCalc() As String
            Get
                Return Me.vlrCRSemCalcField
            End Get
            Set(ByVal value As String)
                Me.vlrCRSemCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property vlrCRSemDCTF() As String
            Get
                Return Me.vlrCRSemDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRSemDCTFField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property vlrCRSemSuspInf() As String
            Get
                Return Me.vlrCRSemSuspInfField
            End Get
            Set(ByVal value As String)
                Me.vlrCRSemSuspInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property vlrCRSemSuspCalc() As String
            Get
                Return Me.vlrCRSemSuspCalcField
            End Get
            Set(ByVal value As String)
                Me.vlrCRSemSuspCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)> _
        Public Property vlrCRSemSuspDCTF() As String
            Get
                Return Me.vlrCRSemSuspDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRSemSuspDCTFField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=8)> _
        Public Property natRend() As String
            Get
                Return Me.natRendField
            End Get
            Set(ByVal value As String)
                Me.natRendField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Daily counterpart. As in the InfoTotalCR daily type, perApurDia is an SByte, so its accepted
    ''' range is -128 to 127 rather than 0 to 255.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoCR_CNRTotApurDia
        ''' <summary>
        ''' Only the period field's type differs from the weekly CR_CNR class, SByte here and Byte
        ''' there. The eight string fields match apart from the Dia suffix.
        ''' </summary>
        Private perApurDiaField As SByte
        Private cRDiaField As String
        Private vlrCRDiaInfField As String
        Private vlrCRDiaCalcField As String
        Private vlrCRDiaDCTFField As String
        Private vlrCRDiaSuspInfField As String
        Private vlrCRDiaSuspCalcField As String
        Private vlrCRDiaSuspDCTFField As String
        Private natRendField As String

        ''' <summary>
        ''' A missing perApurDia reads as 0, so 0 serves both as the absent marker and as a real
        ''' value. SByte gets no Specified flag to tell the two apart.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property perApurDia() As SByte
            Get
                Return Me.perApurDiaField
            End Get
            Set(ByVal value As SByte)
                Me.perApurDiaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property CRDia() As String
            Get
                Return Me.cRDiaField
            End Get
            Set(ByVal value As String)
                Me.cRDiaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property vlrCRDiaInf() As String
            Get
                Return Me.vlrCRDiaInfField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDiaInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property vlrCRDiaCalc() As String
            Get
                Return Me.vlrCRDiaCalcField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDiaCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property vlrCRDiaDCTF() As String
            Get
                Return Me.vlrCRDiaDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDiaDCTFField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property vlrCRDiaSuspInf() As String
            Get
                Return Me.vlrCRDiaSuspInfField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDiaSuspInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property vlrCRDiaSuspCalc() As String
            Get
                Return Me.vlrCRDiaSuspCalcField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDiaSuspCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)> _
        Public Property vlrCRDiaSuspDCTF() As String
            Get
                Return Me.vlrCRDiaSuspDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDiaSuspDCTFField = value
            End Set
        End Property

        ''' <summary>
        ''' natRend keeps Order 8 as in the fortnightly and weekly CR_CNR types, so all three place
        ''' it after the eight other elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=8)> _
        Public Property natRend() As String
            Get
                Return Me.natRendField
            End Get
            Set(ByVal value As String)
                Me.natRendField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same fields as the evtRet InfoRecEv, but a separate type is needed because these elements
    ''' are qualified by the evtRetCons namespace. The evtRet type would not bind here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoRecEv
        ''' <summary>
        ''' This class has four strings and one Date. Only dhProcessField is a value type, so it
        ''' alone has a default other than Nothing.
        ''' </summary>
        Private nrProtLoteField As String
        Private dhProcessField As Date
        Private tpEvField As String
        Private idEvField As String
        Private hashField As String

        ''' <summary>
        ''' Kept as text so the protocol number is passed on exactly as received.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property nrProtLote() As String
            Get
                Return Me.nrProtLoteField
            End Get
            Set(ByVal value As String)
                Me.nrProtLoteField = value
            End Set
        End Property

        ''' <summary>
        ''' Parsed as xs:dateTime. A missing element leaves Date.MinValue, and malformed text aborts
        ''' Deserialize.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property dhProcess() As Date
            Get
                ' Callers need to treat Date.MinValue as absent rather than as a real processing
                ' time.
                Return Me.dhProcessField
            End Get
            Set(ByVal value As Date)
                ' Date is a value type with no Specified companion, so this element is always
                ' written on output, as its default value when it was never set.
                Me.dhProcessField = value
            End Set
        End Property

        ''' <summary>
        ''' The event type stays text, so any value the reply sends is accepted. Nothing here limits
        ''' it to a known set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property tpEv() As String
            Get
                Return Me.tpEvField
            End Get
            Set(ByVal value As String)
                Me.tpEvField = value
            End Set
        End Property

        ''' <summary>
        ''' idEv is kept exactly as received, so matching it against an id sent earlier depends on
        ''' the exact text, including case.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property idEv() As String
            Get
                Return Me.idEvField
            End Get
            Set(ByVal value As String)
                Me.idEvField = value
            End Set
        End Property

        ''' <summary>
        ''' Held as the text the reply carries. Nothing here recomputes or checks it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property hash() As String
            Get
                Return Me.hashField
            End Get
            Set(ByVal value As String)
                ' The setter accepts any text, including Nothing, which drops the element from
                ' output.
                Me.hashField = value
            End Set
        End Property
    End Class

End Namespace
