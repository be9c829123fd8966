' Maps the totals part of a return in the reinf evtRet v2_01_01 XML namespace onto plain classes
' that XmlSerializer reads and writes through their public properties. The root holds one text
' value and one establishment block. That block holds four identification fields and five
' repeatable lists of totals items. The five item types share one shape, and each item owns a
' single nested object of four amount strings. Constructors pre-create every nested object and
' list, so after reading XML an absent element appears as an empty object or list, never Nothing.
' All amounts stay as text, so the caller must parse them before doing arithmetic.
Namespace EFDREINF.Comunicacao.v2_1_1.RetornoEvento

    ''' <summary>
    ''' Root of this graph and owner of the single ideEstab block. AnonymousType marks it as an
    ''' unnamed schema type, so only its XML namespace is fixed by this declaration.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotal

        ''' <summary>
        ''' Raw text with no format check. It is Nothing when the element is missing from the input,
        ''' and the element is left out of the output while the value is Nothing.
        ''' </summary>
        Private nrRecArqBaseField As String

        Private ideEstabField As ReinfEvtRetInfoTotalIdeEstab

        ''' <summary>
        ''' Creates ideEstab up front, so neither a fresh instance nor one read from XML that lacks
        ''' ideEstab returns Nothing from that property. The cost is that serializing a fresh
        ''' instance still writes an ideEstab element, including a tpInsc of 0, even if nothing was
        ''' filled in.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEstabField = New ReinfEvtRetInfoTotalIdeEstab()
        End Sub

        ''' <summary>
        ''' Order values fix the element sequence on output: nrRecArqBase first, then ideEstab.
        ''' XmlSerializer rejects a class in which some serialized members carry Order and others do
        ''' not, so any property added to these classes needs an Order value too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property nrRecArqBase As String
            Get
                Return Me.nrRecArqBaseField
            End Get
            Set(value As String)
                Me.nrRecArqBaseField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ideEstab As ReinfEvtRetInfoTotalIdeEstab
            Get
                Return Me.ideEstabField
            End Get
            Set(value As ReinfEvtRetInfoTotalIdeEstab)
                ' Assigning Nothing removes the constructor's guarantee. The element is then
                ' omitted on output, and code that reads ideEstab must test for Nothing.
                Me.ideEstabField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Identification and totals for one establishment. The four scalar fields come first (Order 0
    ''' to 3), then the five lists (Order 4 to 8). Each list is written as repeated sibling elements
    ''' with no wrapper element around them.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstab

        ''' <summary>
        ''' A Byte maps to an unsigned byte, so only 0 to 255 deserialize and any other text makes
        ''' XmlSerializer throw. As a value type with no Specified companion, it is always written,
        ''' as 0 when never set.
        ''' </summary>
        Private tpInscField As Byte

        Private nrInscField As String

        ''' <summary>
        ''' nrInscBenef and nmBenef are plain text like nrInsc. Each is omitted on output while
        ''' Nothing and is stored exactly as read.
        ''' </summary>
        Private nrInscBenefField As String

        Private nmBenefField As String

        ''' <summary>
        ''' The five list fields below hold one item type each. Their items are unrelated objects
        ''' with no shared state or cross-checks between lists.
        ''' </summary>
        Private totApurMenField As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurMen)

        Private totApurQuiField As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurQui)

        Private totApurDecField As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDec)

        Private totApurSemField As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurSem)

        Private totApurDiaField As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDia)

        ''' <summary>
        ''' Every list starts empty rather than Nothing. When reading, the serializer adds items to
        ''' the list it finds through the getter, so an element type that never occurs leaves its
        ''' list empty and callers can loop over any of the five without a null check.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.totApurMenField = New List(Of ReinfEvtRetInfoTotalIdeEstabTotApurMen)()
            Me.totApurQuiField = New List(Of ReinfEvtRetInfoTotalIdeEstabTotApurQui)()
            Me.totApurDecField = New List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDec)()
            Me.totApurSemField = New List(Of ReinfEvtRetInfoTotalIdeEstabTotApurSem)()
            Me.totApurDiaField = New List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDia)()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property tpInsc As Byte
            Get
                Return Me.tpInscField
            End Get
            Set(value As Byte)
                Me.tpInscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property nrInsc As String
            Get
                Return Me.nrInscField
            End Get
            Set(value As String)
                Me.nrInscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property nrInscBenef As String
            Get
                Return Me.nrInscBenefField
            End Get
            Set(value As String)
                Me.nrInscBenefField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property nmBenef As String
            Get
                Return Me.nmBenefField
            End Get
            Set(value As String)
                Me.nmBenefField = value
            End Set
        End Property

        ''' <summary>
        ''' Naming the element on a list property makes each item its own totApurMen element
        ''' directly under this block. Two items give two sibling totApurMen elements, and zero
        ''' items give none at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("totApurMen", Order:=4)>
        Public Property totApurMen As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurMen)
            Get
                Return Me.totApurMenField
            End Get
            Set(value As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurMen))
                Me.totApurMenField = value
            End Set
        End Property

        ''' <summary>
        ''' Same repeated-element mapping as totApurMen. One item whose period text falls outside
        ''' the Byte range makes the whole read fail, not just that item.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("totApurQui", Order:=5)>
        Public Property totApurQui As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurQui)
            Get
                Return Me.totApurQuiField
            End Get
            Set(value As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurQui))
                Me.totApurQuiField = value
            End Set
        End Property

        ''' <summary>
        ''' totApurDec items follow the quinzena list because of Order 6. Reordering these values
        ''' changes the element sequence written to XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("totApurDec", Order:=6)>
        Public Property totApurDec As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDec)
            Get
                Return Me.totApurDecField
            End Get
            Set(value As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDec))
                Me.totApurDecField = value
            End Set
        End Property

        ''' <summary>
        ''' Same mapping again. Its item class has the same field layout as the totApurDec item.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("totApurSem", Order:=7)>
        Public Property totApurSem As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurSem)
            Get
                Return Me.totApurSemField
            End Get
            Set(value As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurSem))
                Me.totApurSemField = value
            End Set
        End Property

        ''' <summary>
        ''' Last list in the block. Its items use a signed period field, unlike the Dec, Qui and Sem
        ''' items.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("totApurDia", Order:=8)>
        Public Property totApurDia As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDia)
            Get
                Return Me.totApurDiaField
            End Get
            Set(value As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDia))
                ' Setting any of these lists to Nothing writes no elements, the same as an empty
                ' list. A loop over the property will then throw NullReferenceException, which the
                ' constructor otherwise prevents.
                Me.totApurDiaField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One totApurDec item: a period number, a code, two base amounts, a natRend code and one
    ''' nested totals object. The Qui and Sem items repeat this exact layout, Men drops the period,
    ''' and Dia makes the period signed.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstabTotApurDec

        ''' <summary>
        ''' Byte range applies: 0 to 255 read fine, while text such as 300 or -1 makes
        ''' deserialization throw. An unset value is written as 0.
        ''' </summary>
        Private perApurDecField As Byte

        Private cRDecField As String

        ''' <summary>
        ''' Amounts are strings, stored exactly as read and never parsed here. "10.50" and "10.5"
        ''' therefore stay distinct values, and any total needs an explicit parse by the caller.
        ''' </summary>
        Private vlrBaseCRDecField As String

        Private vlrBaseCRDecSuspField As String

        Private natRendField As String

        Private totApurTribDecField As ReinfEvtRetInfoTotalIdeEstabTotApurDecTotApurTribDec

        ''' <summary>
        ''' Pre-creates the nested totals object, so totApurTribDec is never Nothing after
        ''' construction or after reading an item that lacks that element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.totApurTribDecField = New ReinfEvtRetInfoTotalIdeEstabTotApurDecTotApurTribDec()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property perApurDec As Byte
            Get
                Return Me.perApurDecField
            End Get
            Set(value As Byte)
                Me.perApurDecField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property CRDec As String
            Get
                Return Me.cRDecField
            End Get
            Set(value As String)
                Me.cRDecField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrBaseCRDec As String
            Get
                Return Me.vlrBaseCRDecField
            End Get
            Set(value As String)
                Me.vlrBaseCRDecField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrBaseCRDecSusp As String
            Get
                Return Me.vlrBaseCRDecSuspField
            End Get
            Set(value As String)
                Me.vlrBaseCRDecSuspField = value
            End Set
        End Property

        ''' <summary>
        ''' DataType integer declares the element as xs:integer while the value stays a String. The
        ''' code round-trips as text, with no conversion to a fixed-size number that could overflow
        ''' or drop leading characters.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=4)>
        Public Property natRend As String
            Get
                Return Me.natRendField
            End Get
            Set(value As String)
                Me.natRendField = value
            End Set
        End Property

        ''' <summary>
        ''' Order 5 places the nested totals object last inside each Dec item, after natRend.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property totApurTribDec As ReinfEvtRetInfoTotalIdeEstabTotApurDecTotApurTribDec
            Get
                Return Me.totApurTribDecField
            End Get
            Set(value As ReinfEvtRetInfoTotalIdeEstabTotApurDecTotApurTribDec)
                Me.totApurTribDecField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Four amount strings for one Dec item. With no constructor, each stays Nothing until set or
    ''' read, and a Nothing value is left out of the output.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstabTotApurDecTotApurTribDec

        ''' <summary>
        ''' The Inf/Calc pair and the SuspInf/SuspCalc pair sit side by side. Nothing in this class
        ''' compares them or derives one from the other.
        ''' </summary>
        Private vlrCRDecInfField As String

        Private vlrCRDecCalcField As String

        Private vlrCRDecSuspInfField As String

        Private vlrCRDecSuspCalcField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property vlrCRDecInf As String
            Get
                Return Me.vlrCRDecInfField
            End Get
            Set(value As String)
                Me.vlrCRDecInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRDecCalc As String
            Get
                Return Me.vlrCRDecCalcField
            End Get
            Set(value As String)
                Me.vlrCRDecCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRDecSuspInf As String
            Get
                Return Me.vlrCRDecSuspInfField
            End Get
            Set(value As String)
                Me.vlrCRDecSuspInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrCRDecSuspCalc As String
            Get
                Return Me.vlrCRDecSuspCalcField
            End Get
            Set(value As String)
                Me.vlrCRDecSuspCalcField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Item of totApurDia. Its layout matches the Dec item except that the period field is an
    ''' SByte.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstabTotApurDia

        ''' <summary>
        ''' SByte maps to a signed byte, so the accepted range is -128 to 127 instead of 0 to 255. A
        ''' value such as 200, which the other period fields accept, makes reading this item throw.
        ''' </summary>
        Private perApurDiaField As SByte

        Private cRDiaField As String

        Private vlrBaseCRDiaField As String

        Private vlrBaseCRDiaSuspField As String

        Private natRendField As String

        Private totApurTribDiaField As ReinfEvtRetInfoTotalIdeEstabTotApurDiaTotApurTribDia

        ''' <summary>
        ''' As in the other item types, the nested Dia totals object exists from construction on. An
        ''' absent totApurTribDia element therefore still leaves a usable, empty object.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.totApurTribDiaField = New ReinfEvtRetInfoTotalIdeEstabTotApurDiaTotApurTribDia()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property perApurDia As SByte
            Get
                Return Me.perApurDiaField
            End Get
            Set(value As SByte)
                Me.perApurDiaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property CRDia As String
            Get
                Return Me.cRDiaField
            End Get
            Set(value As String)
                Me.cRDiaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrBaseCRDia As String
            Get
                Return Me.vlrBaseCRDiaField
            End Get
            Set(value As String)
                Me.vlrBaseCRDiaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrBaseCRDiaSusp As String
            Get
                Return Me.vlrBaseCRDiaSuspField
            End Get
            Set(value As String)
                Me.vlrBaseCRDiaSuspField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text under an xs:integer declaration, like natRend in the other items, so no
        ''' numeric range limits it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=4)>
        Public Property natRend As String
            Get
                Return Me.natRendField
            End Get
            Set(value As String)
                Me.natRendField = value
            End Set
        End Property

        ''' <summary>
        ''' Replacing this with Nothing means the item is written without a totApurTribDia element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property totApurTribDia As ReinfEvtRetInfoTotalIdeEstabTotApurDiaTotApurTribDia
            Get
                Return Me.totApurTribDiaField
            End Get
            Set(value As ReinfEvtRetInfoTotalIdeEstabTotApurDiaTotApurTribDia)
                Me.totApurTribDiaField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Amounts for one Dia item. They are text only and stay Nothing until filled.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstabTotApurDiaTotApurTribDia

        Private vlrCRDiaInfField As String

        Private vlrCRDiaCalcField As String

        Private vlrCRDiaSuspInfField As String

        Private vlrCRDiaSuspCalcField As String

        ''' <summary>
        ''' Order 0 to 3 here mirror the Dec, Men, Qui and Sem totals objects field for field.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property vlrCRDiaInf As String
            Get
                Return Me.vlrCRDiaInfField
            End Get
            Set(value As String)
                Me.vlrCRDiaInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRDiaCalc As String
            Get
                Return Me.vlrCRDiaCalcField
            End Get
            Set(value As String)
                Me.vlrCRDiaCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRDiaSuspInf As String
            Get
                Return Me.vlrCRDiaSuspInfField
            End Get
            Set(value As String)
                Me.vlrCRDiaSuspInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrCRDiaSuspCalc As String
            Get
                Return Me.vlrCRDiaSuspCalcField
            End Get
            Set(value As String)
                Me.vlrCRDiaSuspCalcField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Item of totApurMen and the only item type with no period field. Its Order values therefore
    ''' start at 0 with CRMen.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstabTotApurMen

        Private cRMenField As String

        Private vlrBaseCRMenField As String

        Private vlrBaseCRMenSuspField As String

        Private natRendField As String

        Private totApurTribMenField As ReinfEvtRetInfoTotalIdeEstabTotApurMenTotApurTribMen

        ''' <summary>
        ''' Pre-creates the Men totals object. Reading XML without totApurTribMen leaves this empty
        ''' instance in place instead of Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.totApurTribMenField = New ReinfEvtRetInfoTotalIdeEstabTotApurMenTotApurTribMen()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRMen As String
            Get
                Return Me.cRMenField
            End Get
            Set(value As String)
                Me.cRMenField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrBaseCRMen As String
            Get
                Return Me.vlrBaseCRMenField
            End Get
            Set(value As String)
                Me.vlrBaseCRMenField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrBaseCRMenSusp As String
            Get
                Return Me.vlrBaseCRMenSuspField
            End Get
            Set(value As String)
                Me.vlrBaseCRMenSuspField = value
            End Set
        End Property

        ''' <summary>
        ''' natRend sits at Order 3 here, not 4 as in the other items, because no period element
        ''' precedes the code.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=3)>
        Public Property natRend As String
            Get
                Return Me.natRendField
            End Get
            Set(value As String)
                Me.natRendField = value
            End Set
        End Property

        ''' <summary>
        ''' Order 4 keeps the nested object last, matching the position it has in the items that
        ''' carry a period.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property totApurTribMen As ReinfEvtRetInfoTotalIdeEstabTotApurMenTotApurTribMen
            Get
                Return Me.totApurTribMenField
            End Get
            Set(value As ReinfEvtRetInfoTotalIdeEstabTotApurMenTotApurTribMen)
                Me.totApurTribMenField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Nested amounts for a Men item, all text and all Nothing until set.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstabTotApurMenTotApurTribMen

        Private vlrCRMenInfField As String

        Private vlrCRMenCalcField As String

        Private vlrCRMenSuspInfField As String

        Private vlrCRMenSuspCalcField As String

        ''' <summary>
        ''' On output, a Nothing amount produces no element, and the remaining ones keep their Order
        ''' positions.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property vlrCRMenInf As String
            Get
                Return Me.vlrCRMenInfField
            End Get
            Set(value As String)
                Me.vlrCRMenInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRMenCalc As String
            Get
                Return Me.vlrCRMenCalcField
            End Get
            Set(value As String)
                Me.vlrCRMenCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRMenSuspInf As String
            Get
                Return Me.vlrCRMenSuspInfField
            End Get
            Set(value As String)
                Me.vlrCRMenSuspInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrCRMenSuspCalc As String
            Get
                Return Me.vlrCRMenSuspCalcField
            End Get
            Set(value As String)
                Me.vlrCRMenSuspCalcField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Item of totApurQui. It has the same six-member layout and Order values as the Dec item.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstabTotApurQui

        ''' <summary>
        ''' Unsigned byte range again: 0 to 255 only. An unset period is written as 0 because a
        ''' value type is always emitted.
        ''' </summary>
        Private perApurQuiField As Byte

        Private cRQuiField As String

        Private vlrBaseCRQuiField As String

        Private vlrBaseCRQuiSuspField As String

        Private natRendField As String

        Private totApurTribQuiField As ReinfEvtRetInfoTotalIdeEstabTotApurQuiTotApurTribQui

        ''' <summary>
        ''' The nested Qui totals object is created here, so it is non-Nothing from construction.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.totApurTribQuiField = New ReinfEvtRetInfoTotalIdeEstabTotApurQuiTotApurTribQui()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property perApurQui As Byte
            Get
                Return Me.perApurQuiField
            End Get
            Set(value As Byte)
                Me.perApurQuiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property CRQui As String
            Get
                Return Me.cRQuiField
            End Get
            Set(value As String)
                Me.cRQuiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrBaseCRQui As String
            Get
                Return Me.vlrBaseCRQuiField
            End Get
            Set(value As String)
                Me.vlrBaseCRQuiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrBaseCRQuiSusp As String
            Get
                Return Me.vlrBaseCRQuiSuspField
            End Get
            Set(value As String)
                Me.vlrBaseCRQuiSuspField = value
            End Set
        End Property

        ''' <summary>
        ''' natRend is typed xs:integer in the mapping and a String in memory, so callers receive
        ''' the digits exactly as they appear in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=4)>
        Public Property natRend As String
            Get
                Return Me.natRendField
            End Get
            Set(value As String)
                Me.natRendField = value
            End Set
        End Property

        ''' <summary>
        ''' Order 5 puts this last, after natRend, as in the Dec and Dia items.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property totApurTribQui As ReinfEvtRetInfoTotalIdeEstabTotApurQuiTotApurTribQui
            Get
                Return Me.totApurTribQuiField
            End Get
            Set(value As ReinfEvtRetInfoTotalIdeEstabTotApurQuiTotApurTribQui)
                Me.totApurTribQuiField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Four text amounts for a Qui item. Nothing here validates that they hold numbers.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstabTotApurQuiTotApurTribQui

        Private vlrCRQuiInfField As String

        Private vlrCRQuiCalcField As String

        Private vlrCRQuiSuspInfField As String

        Private vlrCRQuiSuspCalcField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property vlrCRQuiInf As String
            Get
                Return Me.vlrCRQuiInfField
            End Get
            Set(value As String)
                Me.vlrCRQuiInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRQuiCalc As String
            Get
                Return Me.vlrCRQuiCalcField
            End Get
            Set(value As String)
                Me.vlrCRQuiCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRQuiSuspInf As String
            Get
                Return Me.vlrCRQuiSuspInfField
            End Get
            Set(value As String)
                Me.vlrCRQuiSuspInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrCRQuiSuspCalc As String
            Get
                Return Me.vlrCRQuiSuspCalcField
            End Get
            Set(value As String)
                Me.vlrCRQuiSuspCalcField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Item of totApurSem, laid out exactly like the Dec and Qui items.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstabTotApurSem

        ''' <summary>
        ''' Byte period: text outside 0 to 255 fails deserialization, and an unset value is written
        ''' as 0.
        ''' </summary>
        Private perApurSemField As Byte

        Private cRSemField As String

        Private vlrBaseCRSemField As String

        Private vlrBaseCRSemSuspField As String

        Private natRendField As String

        Private totApurTribSemField As ReinfEvtRetInfoTotalIdeEstabTotApurSemTotApurTribSem

        ''' <summary>
        ''' Pre-creating the nested object keeps totApurTribSem non-Nothing whether or not the XML
        ''' carried it.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.totApurTribSemField = New ReinfEvtRetInfoTotalIdeEstabTotApurSemTotApurTribSem()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property perApurSem As Byte
            Get
                Return Me.perApurSemField
            End Get
            Set(value As Byte)
                Me.perApurSemField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property CRSem As String
            Get
                Return Me.cRSemField
            End Get
            Set(value As String)
                Me.cRSemField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrBaseCRSem As String
            Get
                Return Me.vlrBaseCRSemField
            End Get
            Set(value As String)
                Me.vlrBaseCRSemField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrBaseCRSemSusp As String
            Get
                Return Me.vlrBaseCRSemSuspField
            End Get
            Set(value As String)
                Me.vlrBaseCRSemSuspField = value
            End Set
        End Property

        ''' <summary>
        ''' natRend is again kept as text under an xs:integer declaration, so no numeric conversion
        ''' or overflow can happen on read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=4)>
        Public Property natRend As String
            Get
                Return Me.natRendField
            End Get
            Set(value As String)
                Me.natRendField = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning Nothing drops the totApurTribSem element from the output for this item.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property totApurTribSem As ReinfEvtRetInfoTotalIdeEstabTotApurSemTotApurTribSem
            Get
                Return Me.totApurTribSemField
            End Get
            Set(value As ReinfEvtRetInfoTotalIdeEstabTotApurSemTotApurTribSem)
                Me.totApurTribSemField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Nested amounts for a Sem item. They have no constructor, so each starts as Nothing.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")>
    Public Class ReinfEvtRetInfoTotalIdeEstabTotApurSemTotApurTribSem

        Private vlrCRSemInfField As String

        Private vlrCRSemCalcField As String

        Private vlrCRSemSuspInfField As String

        Private vlrCRSemSuspCalcField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property vlrCRSemInf As String
            Get
                Return Me.vlrCRSemInfField
            End Get
            Set(value As String)
                Me.vlrCRSemInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRSemCalc As String
            Get
                Return Me.vlrCRSemCalcField
            End Get
            Set(value As String)
                Me.vlrCRSemCalcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRSemSuspInf As String
            Get
                Return Me.vlrCRSemSuspInfField
            End Get
            Set(value As String)
                Me.vlrCRSemSuspInfField = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last element of a Sem totals object. A value that is still Nothing is simply
        ''' omitted on output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrCRSemSuspCalc As String
            Get
                Return Me.vlrCRSemSuspCalcField
            End Get
            Set(value As String)
                Me.vlrCRSemSuspCalcField = value
            End Set
        End Property

    End Class

End Namespace
