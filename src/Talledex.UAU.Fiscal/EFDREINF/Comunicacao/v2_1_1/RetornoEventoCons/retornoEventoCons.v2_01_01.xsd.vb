' Models the evtRetCons v2_01_01 consultation return as an object tree for XmlSerializer, rooted
' at Reinf, the only class here with XmlRootAttribute and so the type handed to the serializer.
' Reinf holds a ReinfEvtRetCons and an XML digital signature, ReinfEvtRetCons holds six ordered
' child groups plus an id attribute, and ReinfEvtRetConsInfoCR_CNR holds five repeated lists of
' totals. Every constructor shown pre-creates its child objects and lists, so a new tree can be
' filled without null checks. After deserializing, a group missing from the XML appears as a
' default object rather than Nothing. Amounts stay as text throughout, with only a few Byte fields
' parsed as numbers.
Imports Talledex.UAU.Fiscal.Certificado
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Comunicacao.v2_1_1.RetornoEventoCons

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01", IsNullable:=False)> _
    Public Class Reinf

        ''' <summary>
        ''' Both fields are assigned in the constructor, so serializing a fresh Reinf emits an
        ''' evtRetCons element and a Signature element even if neither was filled; set a property to
        ''' Nothing to leave its element out.
        ''' </summary>
        Private evtRetConsField As ReinfEvtRetCons

        ''' <summary>
        ''' The XmlElementAttribute on Signature places it in the xmldsig namespace instead of the
        ''' evtRetCons namespace of its sibling, so it is written with that namespace and only a
        ''' Signature element in that namespace is matched on reading.
        ''' </summary>
        Private signatureField As SignatureType

        Public Sub New()
            MyBase.New()
            ' The order of creation here has no effect on output; the Order values put evtRetCons
            ' (0) before Signature (1).
            Me.signatureField = New SignatureType()
            Me.evtRetConsField = New ReinfEvtRetCons()
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property evtRetCons() As ReinfEvtRetCons
            Get
                ' When the element is present, the serializer builds a new ReinfEvtRetCons and
                ' assigns it through the setter, replacing the instance made by the constructor.
                Return Me.evtRetConsField
            End Get
            Set(ByVal value As ReinfEvtRetCons)
                Me.evtRetConsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#", Order:=1)> _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set(ByVal value As SignatureType)
                Me.signatureField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetCons

        ''' <summary>
        ''' Every serialized element member here sets Order. XmlSerializer rejects a class where only some
        ''' element members do, so any new element member needs an Order too.
        ''' </summary>
        Private ideEventoField As ReinfEvtRetConsIdeEvento

        Private ideContriField As ReinfEvtRetConsIdeContri

        Private ideRecRetornoField As ReinfEvtRetConsIdeRecRetorno

        Private infoRecEvField As ReinfEvtRetConsInfoRecEv

        ''' <summary>
        ''' The underscore is part of the element name infoCR_CNR, since the property name is used
        ''' as the element name.
        ''' </summary>
        Private infoCR_CNRField As ReinfEvtRetConsInfoCR_CNR

        Private infoTotalCRField As ReinfEvtRetConsInfoTotalCR

        ''' <summary>
        ''' id is written as an attribute of the evtRetCons element, not as a child element.
        ''' </summary>
        Private idField As String

        Public Sub New()
            MyBase.New()
            ' All six groups are created here, so every group element is written on output, empty
            ' ones included, and code that must tell a received group from a default one has to
            ' inspect its contents instead of testing for Nothing.
            Me.ideEventoField = New ReinfEvtRetConsIdeEvento()
            Me.ideContriField = New ReinfEvtRetConsIdeContri()
            Me.ideRecRetornoField = New ReinfEvtRetConsIdeRecRetorno()
            Me.infoRecEvField = New ReinfEvtRetConsInfoRecEv()
            Me.infoCR_CNRField = New ReinfEvtRetConsInfoCR_CNR()
            Me.infoTotalCRField = New ReinfEvtRetConsInfoTotalCR()
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property ideEvento() As ReinfEvtRetConsIdeEvento
            Get
                ' Setters accept Nothing, and a group set to Nothing is left out of the written
                ' XML, which is how a pre-created group is dropped.
                Return Me.ideEventoField
            End Get
            Set(ByVal value As ReinfEvtRetConsIdeEvento)
                Me.ideEventoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property ideContri() As ReinfEvtRetConsIdeContri
            Get
                Return Me.ideContriField
            End Get
            Set(ByVal value As ReinfEvtRetConsIdeContri)
                Me.ideContriField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property ideRecRetorno() As ReinfEvtRetConsIdeRecRetorno
            Get
                Return Me.ideRecRetornoField
            End Get
            Set(ByVal value As ReinfEvtRetConsIdeRecRetorno)
                Me.ideRecRetornoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property infoRecEv() As ReinfEvtRetConsInfoRecEv
            Get
                Return Me.infoRecEvField
            End Get
            Set(ByVal value As ReinfEvtRetConsInfoRecEv)
                Me.infoRecEvField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property infoCR_CNR() As ReinfEvtRetConsInfoCR_CNR
            Get
                Return Me.infoCR_CNRField
            End Get
            Set(ByVal value As ReinfEvtRetConsInfoCR_CNR)
                Me.infoCR_CNRField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property infoTotalCR() As ReinfEvtRetConsInfoTotalCR
            Get
                Return Me.infoTotalCRField
            End Get
            Set(ByVal value As ReinfEvtRetConsInfoTotalCR)
                Me.infoTotalCRField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                ' id is not set by the constructor, so it stays Nothing until assigned or read,
                ' and a Nothing id writes no id attribute; the attribute carries no namespace
                ' because XmlAttributeAttribute sets none.
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsIdeContri

        ''' <summary>
        ''' tpInsc is a Byte, so the element is always written, as 0 when unset, and reading text
        ''' that is not a whole number from 0 to 255 makes deserialization throw.
        ''' </summary>
        Private tpInscField As Byte

        ''' <summary>
        ''' nrInsc is a String, so any leading zeros are kept exactly as received.
        ''' </summary>
        Private nrInscField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set(ByVal value As Byte)
                Me.tpInscField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set(ByVal value As String)
                Me.nrInscField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsIdeRecRetorno

        Private ideStatusField As TStatus

        Public Sub New()
            MyBase.New()
            ' ideStatus is pre-created as a default TStatus, so it is never Nothing after
            ' construction, and an ideStatus element is written even if the caller never touches
            ' it.
            Me.ideStatusField = New TStatus()
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property ideStatus() As TStatus
            Get
                Return Me.ideStatusField
            End Get
            Set(ByVal value As TStatus)
                Me.ideStatusField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoCR_CNR

        Private nrRecArqBaseField As String

        ''' <summary>
        ''' indExistInfo follows the same Byte rule as tpInsc: it is always written, defaults to 0,
        ''' and text outside 0 to 255 fails deserialization.
        ''' </summary>
        Private indExistInfoField As Byte

        Private identEscritDCTFField As String

        ''' <summary>
        ''' Each list is flattened by its named XmlElementAttribute, so items become sibling
        ''' elements directly under infoCR_CNR. Orders 3 to 7 group them by kind: for example, two
        ''' totApurMen items and one totApurDia item are written as totApurMen, totApurMen,
        ''' totApurDia.
        ''' </summary>
        Private totApurMenField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurMen)

        Private totApurQuiField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurQui)

        Private totApurDecField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDec)

        Private totApurSemField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurSem)

        Private totApurDiaField As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDia)

        Public Sub New()
            MyBase.New()
            ' The lists start empty so the serializer appends received items and callers can Add
            ' directly, and an empty list writes nothing, so a return with no totals of a kind
            ' simply has no elements of that name.
            Me.totApurMenField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurMen)()
            Me.totApurQuiField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurQui)()
            Me.totApurDecField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDec)()
            Me.totApurSemField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurSem)()
            Me.totApurDiaField = New System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDia)()
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property nrRecArqBase() As String
            Get
                ' nrRecArqBase and identEscritDCTF are Strings left Nothing by the constructor, so
                ' each is omitted from the output until assigned.
                Return Me.nrRecArqBaseField
            End Get
            Set(ByVal value As String)
                Me.nrRecArqBaseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property indExistInfo() As Byte
            Get
                Return Me.indExistInfoField
            End Get
            Set(ByVal value As Byte)
                Me.indExistInfoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property identEscritDCTF() As String
            Get
                Return Me.identEscritDCTFField
            End Get
            Set(ByVal value As String)
                Me.identEscritDCTFField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("totApurMen", Order:=3)> _
        Public Property totApurMen() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurMen)
            Get
                Return Me.totApurMenField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurMen))
                Me.totApurMenField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("totApurQui", Order:=4)> _
        Public Property totApurQui() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurQui)
            Get
                Return Me.totApurQuiField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurQui))
                Me.totApurQuiField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("totApurDec", Order:=5)> _
        Public Property totApurDec() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDec)
            Get
                Return Me.totApurDecField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDec))
                Me.totApurDecField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("totApurSem", Order:=6)> _
        Public Property totApurSem() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurSem)
            Get
                Return Me.totApurSemField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurSem))
                Me.totApurSemField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("totApurDia", Order:=7)> _
        Public Property totApurDia() As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDia)
            Get
                Return Me.totApurDiaField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetConsInfoCR_CNRTotApurDia))
                Me.totApurDiaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")> _
    Public Class ReinfEvtRetConsInfoCR_CNRTotApurDec

        ''' <summary>
        ''' perApurDec is a Byte, with the same 0 to 255 parsing limit and default 0 as tpInsc.
        ''' </summary>
        Private perApurDecField As Byte

        Private cRDecField As String

        ''' <summary>
        ''' The six vlrCRDec amounts are String, so each value is copied from the element text
        ''' unchanged, and callers that compare or sum them must parse them first, which is where a
        ''' badly formed amount surfaces.
        ''' </summary>
        Private vlrCRDecInfField As String

        Private vlrCRDecCalcField As String

        Private vlrCRDecDCTFField As String

        Private vlrCRDecSuspInfField As String

        Private vlrCRDecSuspCalcField As String

        Private vlrCRDecSuspDCTFField As String

        ''' <summary>
        ''' natRend is marked with the integer XML data type but kept as String, so its digits are
        ''' never converted to a number and are not bounded by an Int32 or Int64 range; Order 8
        ''' places it last in each totApurDec element.
        ''' </summary>
        Private natRendField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property perApurDec() As Byte
            Get
                Return Me.perApurDecField
            End Get
            Set(ByVal value As Byte)
                Me.perApurDecField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property CRDec() As String
            Get
                ' CRDec takes its upper-case element name from the property rather than the
                ' lowercase field, and because XML matching is case-sensitive the incoming element
                ' must be spelled CRDec.
                Return Me.cRDecField
            End Get
            Set(ByVal value As String)
                Me.cRDecField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property vlrCRDecInf() As String
            Get
                Return Me.vlrCRDecInfField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDecInfField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property vlrCRDecCalc() As String
            Get
                Return Me.vlrCRDecCalcField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDecCalcField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property vlrCRDecDCTF() As String
            Get
                Return Me.vlrCRDecDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDecDCTFField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property vlrCRDecSuspInf() As String
            Get
                Return Me.vlrCRDecSuspInfField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDecSuspInfField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property vlrCRDecSuspCalc() As String
            Get
                Return Me.vlrCRDecSuspCalcField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDecSuspCalcField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)> _
        Public Property vlrCRDecSuspDCTF() As String
            Get
                Return Me.vlrCRDecSuspDCTFField
            End Get
            Set(ByVal value As String)
                Me.vlrCRDecSuspDCTFField = value
            End Set
        End Property

        '''<remarks/>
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

End Namespace
