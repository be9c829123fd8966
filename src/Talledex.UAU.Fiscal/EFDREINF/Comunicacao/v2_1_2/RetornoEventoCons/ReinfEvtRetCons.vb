' Maps the evtRetCons reply XML onto an object tree that System.Xml.Serialization.XmlSerializer
' fills and writes, with no logic beyond field storage. The root ReinfEvtRetCons holds six child
' objects and an id attribute, and the children hold scalar values or lists of per-period items.
' Deserializing fills the tree top-down through the public read-write properties. Writing follows
' the same path in reverse and emits child elements in Order sequence. Constructors pre-create
' every child object and every list, so no setup call is needed before members are read or
' assigned.
Option Explicit On
Option Infer Off
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoEventoCons

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetCons
    
    ''' <summary>
    ''' Root of the reply. Every serialized element member carries an XmlElement Order. Once any element
    ''' member of a class has Order, XmlSerializer requires it on all of them, so a new element property
    ''' needs one too.
    ''' The numbers set the sequence in which the child elements are written. Reply elements that
    ''' match no property are skipped without error, and the matching property keeps its default.
    ''' </summary>
    Private ideEventoField As ReinfEvtRetConsIdeEvento
    
    ''' <summary>
    ''' Only the reference to the contributor block is held here. Assigning a new object through the
    ''' setter drops the instance the constructor made, along with any values already set on it.
    ''' </summary>
    Private ideContriField As ReinfEvtRetConsIdeContri
    
    Private ideRecRetornoField As ReinfEvtRetConsIdeRecRetorno
    
    Private infoRecEvField As ReinfEvtRetConsInfoRecEv
    
    Private infoCR_CNRField As ReinfEvtRetConsInfoCR_CNR
    
    Private infoTotalCRField As ReinfEvtRetConsInfoTotalCR
    
    Private idField As String
    
    ''' <summary>
    ''' Pre-creating all six children means that a child whose element is absent from the reply
    ''' stays the empty instance made here, with Nothing strings and zero numbers, rather than
    ''' Nothing. A missing block and a present but empty block therefore look the same to callers,
    ''' and a Nothing check cannot detect absence.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.ideEventoField = New ReinfEvtRetConsIdeEvento
        Me.ideContriField = New ReinfEvtRetConsIdeContri
        ' ideRecRetorno's own constructor creates its ideStatus in turn. On a new root,
        ' root.ideRecRetorno.ideStatus can be read without a null check, as long as neither setter
        ' has been given Nothing.
        Me.ideRecRetornoField = New ReinfEvtRetConsIdeRecRetorno
        Me.infoRecEvField = New ReinfEvtRetConsInfoRecEv
        Me.infoCR_CNRField = New ReinfEvtRetConsInfoCR_CNR
        Me.infoTotalCRField = New ReinfEvtRetConsInfoTotalCR
    End Sub
    
    <XmlElement(Order:=0)>
    Public Property ideEvento As ReinfEvtRetConsIdeEvento
        Get
            Return Me.ideEventoField
        End Get
        Set
            ' The setter accepts Nothing without checking. A child set to Nothing is left out when
            ' the tree is written. Code that walks through it, as in root.ideEvento.perApur, then
            ' throws a NullReferenceException.
            Me.ideEventoField = value
        End Set
    End Property
    
    <XmlElement(Order:=1)>
    Public Property ideContri As ReinfEvtRetConsIdeContri
        Get
            Return Me.ideContriField
        End Get
        Set
            Me.ideContriField = value
        End Set
    End Property
    
    <XmlElement(Order:=2)>
    Public Property ideRecRetorno As ReinfEvtRetConsIdeRecRetorno
        Get
            Return Me.ideRecRetornoField
        End Get
        Set
            Me.ideRecRetornoField = value
        End Set
    End Property
    
    <XmlElement(Order:=3)>
    Public Property infoRecEv As ReinfEvtRetConsInfoRecEv
        Get
            Return Me.infoRecEvField
        End Get
        Set
            Me.infoRecEvField = value
        End Set
    End Property
    
    <XmlElement(Order:=4)>
    Public Property infoCR_CNR As ReinfEvtRetConsInfoCR_CNR
        Get
            Return Me.infoCR_CNRField
        End Get
        Set
            Me.infoCR_CNRField = value
        End Set
    End Property
    
    ''' <summary>
    ''' infoTotalCR comes last in the sequence, after infoCR_CNR. Both carry lists with the same
    ''' element names, but their item classes are distinct types, so items cannot be moved from one
    ''' to the other without copying field by field.
    ''' </summary>
    <XmlElement(Order:=5)>
    Public Property infoTotalCR As ReinfEvtRetConsInfoTotalCR
        Get
            Return Me.infoTotalCRField
        End Get
        Set
            Me.infoTotalCRField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Mapped to an attribute of the root element itself rather than to a child, so it sits outside
    ''' the Order sequence. DataType ID keeps the value as a plain String, and a Nothing value makes
    ''' the serializer omit the attribute when writing.
    ''' </summary>
    <XmlAttribute(DataType:="ID")>
    Public Property id As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsIdeContri
    
    ''' <summary>
    ''' Held as Byte, so the element text must parse as a whole number from 0 to 255. Text such as
    ''' -1 or 300 makes deserialization fail with an InvalidOperationException. An absent element
    ''' leaves 0, which reads the same as an explicit 0.
    ''' </summary>
    Private tpInscField As Byte
    
    ''' <summary>
    ''' Kept as String, so the number arrives exactly as written, leading zeros included. Converting
    ''' it to a numeric type would drop them, for example 01234 would become 1234.
    ''' </summary>
    Private nrInscField As String
    
    <XmlElement(Order:=0)>  _
    Public Property tpInsc() As Byte
        Get
            Return Me.tpInscField
        End Get
        Set
            Me.tpInscField = value
        End Set
    End Property
    
    <XmlElement(Order:=1)>  _
    Public Property nrInsc() As String
        Get
            Return Me.nrInscField
        End Get
        Set
            Me.nrInscField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsIdeEvento
    
    Private perApurField As String
    
    ''' <summary>
    ''' With DataType gYearMonth on a String, the serializer does not turn the value into a date.
    ''' Callers get the reply text unchanged and must split it themselves, for example 2019-07 into
    ''' year 2019 and month 7. An absent element leaves Nothing.
    ''' </summary>
    <XmlElement(DataType:="gYearMonth", Order:=0)>  _
    Public Property perApur() As String
        Get
            Return Me.perApurField
        End Get
        Set
            Me.perApurField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsIdeRecRetorno
    
    Private ideStatusField As TStatus
    
    Public Sub New()
        MyBase.New
        ' Created up front for the same reason as the root's children: an absent ideStatus element
        ' leaves this empty instance in place instead of Nothing.
        Me.ideStatusField = New TStatus
    End Sub
    
    <XmlElement(Order:=0)>  _
    Public Property ideStatus() As TStatus
        Get
            Return Me.ideStatusField
        End Get
        Set
            Me.ideStatusField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsInfoCR_CNR
    
    ''' <summary>
    ''' Byte again, so reply text outside 0 to 255 aborts the whole deserialization, not just this
    ''' block. An absent element leaves 0.
    ''' </summary>
    Private indExistInfoField As Byte
    
    Private identEscritDCTFField As String
    
    ''' <summary>
    ''' The code puts no limit on how many of the five lists are filled or how many items each
    ''' holds. Any of them can be empty while others have items.
    ''' </summary>
    Private totApurMenField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurMen)
    
    Private totApurQuiField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurQui)
    
    Private totApurDecField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDec)
    
    Private totApurSemField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurSem)
    
    Private totApurDiaField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDia)
    
    ''' <summary>
    ''' Creating the lists here means an infoCR_CNR with no totApur elements exposes five empty
    ''' lists. Callers can loop over them or read Count without a Nothing check.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.totApurMenField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurMen)
        Me.totApurQuiField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurQui)
        Me.totApurDecField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDec)
        Me.totApurSemField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurSem)
        Me.totApurDiaField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDia)
    End Sub
    
    <XmlElement(Order:=0)>  _
    Public Property indExistInfo() As Byte
        Get
            Return Me.indExistInfoField
        End Get
        Set
            Me.indExistInfoField = value
        End Set
    End Property
    
    <XmlElement(Order:=1)>  _
    Public Property identEscritDCTF() As String
        Get
            Return Me.identEscritDCTFField
        End Get
        Set
            Me.identEscritDCTFField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlElement on a List with an explicit name makes each item a sibling totApurMen element
    ''' directly under infoCR_CNR, with no wrapping collection element. Marking the property
    ''' XmlArray instead would expect a wrapper element and would no longer match a flat sequence of
    ''' items.
    ''' </summary>
    <XmlElement("totApurMen", Order:=2)>  _
    Public Property totApurMen() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurMen)
        Get
            Return Me.totApurMenField
        End Get
        Set
            Me.totApurMenField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Items keep document order: the first totApurQui element in the reply becomes index 0 and the
    ''' third becomes index 2.
    ''' </summary>
    <XmlElement("totApurQui", Order:=3)>  _
    Public Property totApurQui() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurQui)
        Get
            Return Me.totApurQuiField
        End Get
        Set
            Me.totApurQuiField = value
        End Set
    End Property
    
    <XmlElement("totApurDec", Order:=4)>  _
    Public Property totApurDec() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDec)
        Get
            Return Me.totApurDecField
        End Get
        Set
            Me.totApurDecField = value
        End Set
    End Property
    
    <XmlElement("totApurSem", Order:=5)>  _
    Public Property totApurSem() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurSem)
        Get
            Return Me.totApurSemField
        End Get
        Set
            Me.totApurSemField = value
        End Set
    End Property
    
    ''' <summary>
    ''' As the highest Order, totApurDia items are written last. Every item of a lower-Order list is
    ''' written before any item of a higher-Order one, so the lists never interleave in output,
    ''' whatever order items were added in.
    ''' </summary>
    <XmlElement("totApurDia", Order:=6)>  _
    Public Property totApurDia() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDia)
        Get
            Return Me.totApurDiaField
        End Get
        Set
            Me.totApurDiaField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsInfoCR_CNRTotApurDec
    
    ''' <summary>
    ''' A period number held as Byte, limited to 0 to 255. An absent element reads as 0.
    ''' </summary>
    Private perApurDecField As Byte
    
    Private cRDecField As String
    
    ''' <summary>
    ''' Every amount field is a String, so amounts keep the reply's exact text and no decimal
    ''' conversion happens during deserialization. Arithmetic needs explicit parsing. If the reply
    ''' writes 1500.75, parsing with a culture whose decimal separator is a comma will not yield
    ''' 1500.75.
    ''' </summary>
    Private vlrCRDecInfField As String
    
    Private vlrCRDecCalcField As String
    
    Private vlrCRDecDCTFField As String
    
    Private vlrCRDecSuspInfField As String
    
    Private vlrCRDecSuspCalcField As String
    
    Private vlrCRDecSuspDCTFField As String
    
    Private natRendField As String
    
    <XmlElement(Order:=0)>  _
    Public Property perApurDec() As Byte
        Get
            Return Me.perApurDecField
        End Get
        Set
            Me.perApurDecField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The XML element name is taken from the property name, CRDec with a capital C, not from the
    ''' field cRDecField. Renaming the property changes which element it binds to.
    ''' </summary>
    <XmlElement(Order:=1)>  _
    Public Property CRDec() As String
        Get
            Return Me.cRDecField
        End Get
        Set
            Me.cRDecField = value
        End Set
    End Property
    
    <XmlElement(Order:=2)>  _
    Public Property vlrCRDecInf() As String
        Get
            Return Me.vlrCRDecInfField
        End Get
        Set
            Me.vlrCRDecInfField = value
        End Set
    End Property
    
    <XmlElement(Order:=3)>  _
    Public Property vlrCRDecCalc() As String
        Get
            Return Me.vlrCRDecCalcField
        End Get
        Set
            Me.vlrCRDecCalcField = value
        End Set
    End Property
    
    <XmlElement(Order:=4)>  _
    Public Property vlrCRDecDCTF() As String
        Get
            Return Me.vlrCRDecDCTFField
        End Get
        Set
            Me.vlrCRDecDCTFField = value
        End Set
    End Property
    
    <XmlElement(Order:=5)>  _
    Public Property vlrCRDecSuspInf() As String
        Get
            Return Me.vlrCRDecSuspInfField
        End Get
        Set
            Me.vlrCRDecSuspInfField = value
        End Set
    End Property
    
    <XmlElement(Order:=6)>  _
    Public Property vlrCRDecSuspCalc() As String
        Get
            Return Me.vlrCRDecSuspCalcField
        End Get
        Set
            Me.vlrCRDecSuspCalcField = value
        End Set
    End Property
    
    <XmlElement(Order:=7)>  _
    Public Property vlrCRDecSuspDCTF() As String
        Get
            Return Me.vlrCRDecSuspDCTFField
        End Get
        Set
            Me.vlrCRDecSuspDCTFField = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType integer on a String keeps the digits as text with no Int32 or Int64 range applied.
    ''' A value of 15001 is returned as the string 15001 and must be parsed before any numeric
    ''' comparison.
    ''' </summary>
    <XmlElement(DataType:="integer", Order:=8)>  _
    Public Property natRend() As String
        Get
            Return Me.natRendField
        End Get
        Set
            Me.natRendField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsInfoCR_CNRTotApurDia
    
    ''' <summary>
    ''' SByte rather than Byte, so the accepted range is -128 to 127. Reply text of 200, which would
    ''' fit the Byte period fields of the other item classes, makes deserialization fail here.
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
    
    <XmlElement(Order:=0)>  _
    Public Property perApurDia() As SByte
        Get
            Return Me.perApurDiaField
        End Get
        Set
            Me.perApurDiaField = value
        End Set
    End Property
    
    <XmlElement(Order:=1)>  _
    Public Property CRDia() As String
        Get
            Return Me.cRDiaField
        End Get
        Set
            Me.cRDiaField = value
        End Set
    End Property
    
    <XmlElement(Order:=2)>  _
    Public Property vlrCRDiaInf() As String
        Get
            Return Me.vlrCRDiaInfField
        End Get
        Set
            Me.vlrCRDiaInfField = value
        End Set
    End Property
    
    <XmlElement(Order:=3)>  _
    Public Property vlrCRDiaCalc() As String
        Get
            Return Me.vlrCRDiaCalcField
        End Get
        Set
            Me.vlrCRDiaCalcField = value
        End Set
    End Property
    
    <XmlElement(Order:=4)>  _
    Public Property vlrCRDiaDCTF() As String
        Get
            Return Me.vlrCRDiaDCTFField
        End Get
        Set
            Me.vlrCRDiaDCTFField = value
        End Set
    End Property
    
    <XmlElement(Order:=5)>  _
    Public Property vlrCRDiaSuspInf() As String
        Get
            Return Me.vlrCRDiaSuspInfField
        End Get
        Set
            Me.vlrCRDiaSuspInfField = value
        End Set
    End Property
    
    <XmlElement(Order:=6)>  _
    Public Property vlrCRDiaSuspCalc() As String
        Get
            Return Me.vlrCRDiaSuspCalcField
        End Get
        Set
            Me.vlrCRDiaSuspCalcField = value
        End Set
    End Property
    
    <XmlElement(Order:=7)>  _
    Public Property vlrCRDiaSuspDCTF() As String
        Get
            Return Me.vlrCRDiaSuspDCTFField
        End Get
        Set
            Me.vlrCRDiaSuspDCTFField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same text-only handling of natRend as in the other item classes. It is the last element, at
    ''' Order 8, after the period field and the seven value and code fields.
    ''' </summary>
    <XmlElement(DataType:="integer", Order:=8)>  _
    Public Property natRend() As String
        Get
            Return Me.natRendField
        End Get
        Set
            Me.natRendField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsInfoCR_CNRTotApurMen
    
    ''' <summary>
    ''' This item class has no period number element, so its sequence starts at Order 0 with CRMen.
    ''' Everything after it sits one Order lower than in the item classes that do carry a period.
    ''' </summary>
    Private cRMenField As String
    
    Private vlrCRMenInfField As String
    
    Private vlrCRMenCalcField As String
    
    Private vlrCRMenDCTFField As String
    
    Private vlrCRMenSuspInfField As String
    
    Private vlrCRMenSuspCalcField As String
    
    Private vlrCRMenSuspDCTFField As String
    
    Private natRendField As String
    
    <XmlElement(Order:=0)>  _
    Public Property CRMen() As String
        Get
            Return Me.cRMenField
        End Get
        Set
            Me.cRMenField = value
        End Set
    End Property
    
    <XmlElement(Order:=1)>  _
    Public Property vlrCRMenInf() As String
        Get
            Return Me.vlrCRMenInfField
        End Get
        Set
            Me.vlrCRMenInfField = value
        End Set
    End Property
    
    <XmlElement(Order:=2)>  _
    Public Property vlrCRMenCalc() As String
        Get
            Return Me.vlrCRMenCalcField
        End Get
        Set
            Me.vlrCRMenCalcField = value
        End Set
    End Property
    
    <XmlElement(Order:=3)>  _
    Public Property vlrCRMenDCTF() As String
        Get
            Return Me.vlrCRMenDCTFField
        End Get
        Set
            Me.vlrCRMenDCTFField = value
        End Set
    End Property
    
    <XmlElement(Order:=4)>  _
    Public Property vlrCRMenSuspInf() As String
        Get
            Return Me.vlrCRMenSuspInfField
        End Get
        Set
            Me.vlrCRMenSuspInfField = value
        End Set
    End Property
    
    <XmlElement(Order:=5)>  _
    Public Property vlrCRMenSuspCalc() As String
        Get
            Return Me.vlrCRMenSuspCalcField
        End Get
        Set
            Me.vlrCRMenSuspCalcField = value
        End Set
    End Property
    
    <XmlElement(Order:=6)>  _
    Public Property vlrCRMenSuspDCTF() As String
        Get
            Return Me.vlrCRMenSuspDCTFField
        End Get
        Set
            Me.vlrCRMenSuspDCTFField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Order 7 here, against 8 in the sibling classes, because this class has one fewer element
    ''' before natRend.
    ''' </summary>
    <XmlElement(DataType:="integer", Order:=7)>  _
    Public Property natRend() As String
        Get
            Return Me.natRendField
        End Get
        Set
            Me.natRendField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsInfoCR_CNRTotApurQui
    
    ''' <summary>
    ''' Byte period number: text outside 0 to 255 fails deserialization, and an absent element
    ''' leaves 0.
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
    
    <XmlElement(Order:=0)>  _
    Public Property perApurQui() As Byte
        Get
            Return Me.perApurQuiField
        End Get
        Set
            Me.perApurQuiField = value
        End Set
    End Property
    
    <XmlElement(Order:=1)>  _
    Public Property CRQui() As String
        Get
            Return Me.cRQuiField
        End Get
        Set
            Me.cRQuiField = value
        End Set
    End Property
    
    <XmlElement(Order:=2)>  _
    Public Property vlrCRQuiInf() As String
        Get
            Return Me.vlrCRQuiInfField
        End Get
        Set
            Me.vlrCRQuiInfField = value
        End Set
    End Property
    
    <XmlElement(Order:=3)>  _
    Public Property vlrCRQuiCalc() As String
        Get
            Return Me.vlrCRQuiCalcField
        End Get
        Set
            Me.vlrCRQuiCalcField = value
        End Set
    End Property
    
    <XmlElement(Order:=4)>  _
    Public Property vlrCRQuiDCTF() As String
        Get
            Return Me.vlrCRQuiDCTFField
        End Get
        Set
            Me.vlrCRQuiDCTFField = value
        End Set
    End Property
    
    <XmlElement(Order:=5)>  _
    Public Property vlrCRQuiSuspInf() As String
        Get
            Return Me.vlrCRQuiSuspInfField
        End Get
        Set
            Me.vlrCRQuiSuspInfField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Field and property use the spelling vlrCRQuisSuspCalc, and the property name is the element
    ''' name the serializer matches. Only a reply element spelled exactly that way fills it. An
    ''' element with any other spelling is skipped and leaves Nothing here.
    ''' </summary>
    <XmlElement(Order:=6)>  _
    Public Property vlrCRQuisSuspCalc() As String
        Get
            Return Me.vlrCRQuisSuspCalcField
        End Get
        Set
            Me.vlrCRQuisSuspCalcField = value
        End Set
    End Property
    
    <XmlElement(Order:=7)>  _
    Public Property vlrCRQuiSuspDCTF() As String
        Get
            Return Me.vlrCRQuiSuspDCTFField
        End Get
        Set
            Me.vlrCRQuiSuspDCTFField = value
        End Set
    End Property
    
    <XmlElement(DataType:="integer", Order:=8)>  _
    Public Property natRend() As String
        Get
            Return Me.natRendField
        End Get
        Set
            Me.natRendField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsInfoCR_CNRTotApurSem
    
    ''' <summary>
    ''' Byte period number, the same as the other per-period item classes except the SByte daily
    ''' ones. An absent perApurSem reads as 0.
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
    
    <XmlElement(Order:=0)>  _
    Public Property perApurSem() As Byte
        Get
            Return Me.perApurSemField
        End Get
        Set
            Me.perApurSemField = value
        End Set
    End Property
    
    <XmlElement(Order:=1)>  _
    Public Property CRSem() As String
        Get
            Return Me.cRSemField
        End Get
        Set
            Me.cRSemField = value
        End Set
    End Property
    
    <XmlElement(Order:=2)>  _
    Public Property vlrCRSemInf() As String
        Get
            Return Me.vlrCRSemInfField
        End Get
        Set
            Me.vlrCRSemInfField = value
        End Set
    End Property
    
    <XmlElement(Order:=3)>  _
    Public Property vlrCRSemCalc() As String
        Get
            Return Me.vlrCRSemCalcField
        End Get
        Set
            Me.vlrCRSemCalcField = value
        End Set
    End Property
    
    <XmlElement(Order:=4)>  _
    Public Property vlrCRSemDCTF() As String
        Get
            Return Me.vlrCRSemDCTFField
        End Get
        Set
            Me.vlrCRSemDCTFField = value
        End Set
    End Property
    
    <XmlElement(Order:=5)>  _
    Public Property vlrCRSemSuspInf() As String
        Get
            Return Me.vlrCRSemSuspInfField
        End Get
        Set
            Me.vlrCRSemSuspInfField = value
        End Set
    End Property
    
    <XmlElement(Order:=6)>  _
    Public Property vlrCRSemSuspCalc() As String
        Get
            Return Me.vlrCRSemSuspCalcField
        End Get
        Set
            Me.vlrCRSemSuspCalcField = value
        End Set
    End Property
    
    <XmlElement(Order:=7)>  _
    Public Property vlrCRSemSuspDCTF() As String
        Get
            Return Me.vlrCRSemSuspDCTFField
        End Get
        Set
            Me.vlrCRSemSuspDCTFField = value
        End Set
    End Property
    
    <XmlElement(DataType:="integer", Order:=8)>  _
    Public Property natRend() As String
        Get
            Return Me.natRendField
        End Get
        Set
            Me.natRendField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsInfoRecEv
    
    ''' <summary>
    ''' Receipt and protocol numbers stay as Strings, keeping their exact text, including any
    ''' leading zeros.
    ''' </summary>
    Private nrRecArqBaseField As String
    
    Private nrProtLoteField As String
    
    ''' <summary>
    ''' A Date value type, parsed from dateTime text. An absent element leaves Date.MinValue, not
    ''' Nothing. Text that cannot be parsed as a dateTime makes the whole deserialization fail.
    ''' </summary>
    Private dhRecepcaoField As Date
    
    Private dhProcessField As Date
    
    Private tpEvField As String
    
    Private idEvField As String
    
    ''' <summary>
    ''' Held as opaque text. Nothing in these classes computes or checks it against any other value.
    ''' </summary>
    Private hashField As String
    
    ''' <summary>
    ''' Byte, so an absent element and an explicit 0 both read as 0, and text outside 0 to 255 fails
    ''' deserialization.
    ''' </summary>
    Private fechRetField As Byte
    
    <XmlElement(Order:=0)>  _
    Public Property nrRecArqBase() As String
        Get
            Return Me.nrRecArqBaseField
        End Get
        Set
            Me.nrRecArqBaseField = value
        End Set
    End Property
    
    <XmlElement(Order:=1)>  _
    Public Property nrProtLote() As String
        Get
            Return Me.nrProtLoteField
        End Get
        Set
            Me.nrProtLoteField = value
        End Set
    End Property
    
    <XmlElement(Order:=2)>  _
    Public Property dhRecepcao() As Date
        Get
            Return Me.dhRecepcaoField
        End Get
        Set
            Me.dhRecepcaoField = value
        End Set
    End Property
    
    <XmlElement(Order:=3)>  _
    Public Property dhProcess() As Date
        Get
            Return Me.dhProcessField
        End Get
        Set
            Me.dhProcessField = value
        End Set
    End Property
    
    <XmlElement(Order:=4)>  _
    Public Property tpEv() As String
        Get
            Return Me.tpEvField
        End Get
        Set
            Me.tpEvField = value
        End Set
    End Property
    
    <XmlElement(Order:=5)>  _
    Public Property idEv() As String
        Get
            Return Me.idEvField
        End Get
        Set
            Me.idEvField = value
        End Set
    End Property
    
    <XmlElement(Order:=6)>  _
    Public Property hash() As String
        Get
            Return Me.hashField
        End Get
        Set
            Me.hashField = value
        End Set
    End Property
    
    <XmlElement(Order:=7)>  _
    Public Property fechRet() As Byte
        Get
            Return Me.fechRetField
        End Get
        Set
            Me.fechRetField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsInfoTotalCR
    
    ''' <summary>
    ''' These lists bind to the infoTotalCR item types, not to infoCR_CNR's, even where element
    ''' names repeat. The serializer picks each list's item class from its declared type.
    ''' </summary>
    Private totApurMenField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurMen)
    
    Private totApurQuiField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurQui)
    
    Private totApurDecField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDec)
    
    Private totApurSemField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurSem)
    
    Private totApurDiaField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDia)
    
    ''' <summary>
    ''' Same pattern as infoCR_CNR: all five lists start empty, so absent totApur elements leave
    ''' Count at 0 rather than a Nothing list.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.totApurMenField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurMen)
        Me.totApurQuiField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurQui)
        Me.totApurDecField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDec)
        Me.totApurSemField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurSem)
        Me.totApurDiaField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDia)
    End Sub
    
    ''' <summary>
    ''' Order starts at 0 here because infoTotalCR has no scalar elements before its lists. In
    ''' infoCR_CNR, indExistInfo and identEscritDCTF come first and push the lists to Order 2
    ''' through 6.
    ''' </summary>
    <XmlElement("totApurMen", Order:=0)>  _
    Public Property totApurMen() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurMen)
        Get
            Return Me.totApurMenField
        End Get
        Set
            Me.totApurMenField = value
        End Set
    End Property
    
    <XmlElement("totApurQui", Order:=1)>  _
    Public Property totApurQui() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurQui)
        Get
            Return Me.totApurQuiField
        End Get
        Set
            Me.totApurQuiField = value
        End Set
    End Property
    
    <XmlElement("totApurDec", Order:=2)>  _
    Public Property totApurDec() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDec)
        Get
            Return Me.totApurDecField
        End Get
        Set
            Me.totApurDecField = value
        End Set
    End Property
    
    <XmlElement("totApurSem", Order:=3)>  _
    Public Property totApurSem() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurSem)
        Get
            Return Me.totApurSemField
        End Get
        Set
            Me.totApurSemField = value
        End Set
    End Property
    
    <XmlElement("totApurDia", Order:=4)>  _
    Public Property totApurDia() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoTotalCRTotApurDia)
        Get
            Return Me.totApurDiaField
        End Get
        Set
            Me.totApurDiaField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsInfoTotalCRTotApurDec
    
    ''' <summary>
    ''' Carries only the period, the code and the two DCTF amounts. Compared with the infoCR_CNR Dec
    ''' item, it lacks the Inf and Calc amounts and natRend, so those values are lost when copying
    ''' from that class into this one.
    ''' </summary>
    Private perApurDecField As Byte
    
    Private cRDecField As String
    
    Private vlrCRDecDCTFField As String
    
    Private vlrCRDecSuspDCTFField As String
    
    ''' <summary>
    ''' Byte period number again, so an absent element reads as 0.
    ''' </summary>
    <XmlElement(Order:=0)>  _
    Public Property perApurDec() As Byte
        Get
            Return Me.perApurDecField
        End Get
        Set
            Me.perApurDecField = value
        End Set
    End Property
    
    <XmlElement(Order:=1)>  _
    Public Property CRDec() As String
        Get
            Return Me.cRDecField
        End Get
        Set
            Me.cRDecField = value
        End Set
    End Property
    
    <XmlElement(Order:=2)>  _
    Public Property vlrCRDecDCTF() As String
        Get
            Return Me.vlrCRDecDCTFField
        End Get
        Set
            Me.vlrCRDecDCTFField = value
        End Set
    End Property
    
    <XmlElement(Order:=3)>  _
    Public Property vlrCRDecSuspDCTF() As String
        Get
            Return Me.vlrCRDecSuspDCTFField
        End Get
        Set
            Me.vlrCRDecSuspDCTFField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
Partial Public Class ReinfEvtRetConsInfoTotalCRTotApurDia
    
    ''' <summary>
    ''' SByte, matching the infoCR_CNR daily item: accepted range -128 to 127, and an absent element
    ''' leaves 0.
    ''' </summary>
    Private perApurDiaField As SByte
    
    Private cRDiaField As String
    
    Private vlrCRDiaDCTFField As String
    
    Private vlrCRDiaSuspDCTFField As String
    
    <XmlElement(Order:=0)>  _
    Public Property perApurDia() As SByte
        Get
            Return Me.perApurDiaField
        End Get
        Set
            Me.perApurDiaField = value
        End Set
    End Property
    
    <XmlElement(Order:=1)>  _
    Public Property CRDia() As String
        Get
            Return Me.cRDiaField
        End Get
        Set
            Me.cRDiaField = value
        End Set
    End Property
    
    <XmlElement(Order:=2)>  _
    Public Property vlrCRDiaDCTF() As String
        Get
            Return Me.vlrCRDiaDCTFField
        End Get
        Set
            Me.vlrCRDiaDCTFField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The last element of the item at Order 3. A Nothing value leaves the element out when
    ''' writing, while an empty string writes an empty element.
    ''' </summary>
    <XmlElement(Order:=3)>  _
    Public Property vlrCRDiaSuspDCTF() As String
        Get
            Return Me.vlrCRDiaSuspDCTFField
        End Get
        Set
            Me.vlrCRDiaSuspDCTFField = value
        End Set
    End Property
End Class

End Namespace
