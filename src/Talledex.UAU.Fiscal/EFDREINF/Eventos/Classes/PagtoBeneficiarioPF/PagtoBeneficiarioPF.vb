Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
Public Class ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaude
    
    ''' <summary>
    ''' Written verbatim as the nrInsc element; this class does no length or digit check, so
    ''' whatever text is assigned is what goes out.
    ''' </summary>
    Private _nrInsc As String
    
    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML. While it is False the serializer omits nrInsc even
    ''' when the string is non-null, and after a read it is True only if nrInsc was present.
    ''' </summary>
    Private _nrInscSpecified As Boolean
    
    Private _regANS As String
    
    Private _regANSSpecified As Boolean
    
    ''' <summary>
    ''' Amounts are held as String, so the serializer applies no numeric formatting. "1500.5" and
    ''' "1500,50" go out exactly as given, and the caller fixes the text form.
    ''' </summary>
    Private _vlrSaude As String
    
    Private _vlrSaudeSpecified As Boolean
    
    ''' <summary>
    ''' Null until assigned, because the constructor creates no list. XmlElementAttribute on the
    ''' property makes each item a repeated infoReemb sibling with no wrapping element, so three
    ''' items yield three infoReemb elements. A null or empty list writes none, even with the flag
    ''' True.
    ''' </summary>
    Private _infoReemb As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoReemb)
    
    Private _infoReembSpecified As Boolean
    
    ''' <summary>
    ''' Has the same repeated-element shape as infoReemb, named infoDependPl. Each item carries its
    ''' own infoReembDep list, which gives this class two levels of nested lists.
    ''' </summary>
    Private _infoDependPl As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPl)
    
    Private _infoDependPlSpecified As Boolean
    
    ''' <summary>
    ''' Setting the flags to False matches the Boolean default. A new instance therefore serializes
    ''' as an empty element until values and their flags are filled in.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.nrInscSpecified = false
        Me.regANSSpecified = false
        Me.vlrSaudeSpecified = false
        Me.infoReembSpecified = false
        Me.infoDependPlSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set
            Me._nrInsc = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set
            Me._nrInscSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property regANS() As String
        Get
            Return Me._regANS
        End Get
        Set
            Me._regANS = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property regANSSpecified() As Boolean
        Get
            Return Me._regANSSpecified
        End Get
        Set
            Me._regANSSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrSaude() As String
        Get
            Return Me._vlrSaude
        End Get
        Set
            Me._vlrSaude = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrSaudeSpecified() As Boolean
        Get
            Return Me._vlrSaudeSpecified
        End Get
        Set
            Me._vlrSaudeSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("infoReemb")>  _
    Public Property infoReemb() As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoReemb)
        Get
            ' Returns the live list, not a copy, so items added through this getter appear in the
            ' next serialization without reassigning the property.
            Return Me._infoReemb
        End Get
        Set
            Me._infoReemb = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoReembSpecified() As Boolean
        Get
            Return Me._infoReembSpecified
        End Get
        Set
            Me._infoReembSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("infoDependPl")>  _
    Public Property infoDependPl() As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPl)
        Get
            ' Like infoReemb, this returns the held list itself. Mutating it changes what this
            ' object will serialize.
            Return Me._infoDependPl
        End Get
        Set
            Me._infoDependPl = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoDependPlSpecified() As Boolean
        Get
            Return Me._infoDependPlSpecified
        End Get
        Set
            Me._infoDependPlSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
Public Class ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPl
    
    ''' <summary>
    ''' Written verbatim as cpfDep. The serializer neither trims nor pads it, so a value that lost
    ''' leading zeros elsewhere goes out without them.
    ''' </summary>
    Private _cpfDep As String
    
    Private _cpfDepSpecified As Boolean
    
    Private _vlrSaude As String
    
    Private _vlrSaudeSpecified As Boolean
    
    ''' <summary>
    ''' Null until assigned. Each item becomes a separate infoReembDep element inside this
    ''' infoDependPl element.
    ''' </summary>
    Private _infoReembDep As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPlInfoReembDep)
    
    Private _infoReembDepSpecified As Boolean
    
    ''' <summary>
    ''' Clears all three flags. An instance added to a parent infoDependPl list therefore writes
    ''' only an empty infoDependPl element until its own flags are set.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.cpfDepSpecified = false
        Me.vlrSaudeSpecified = false
        Me.infoReembDepSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property cpfDep() As String
        Get
            Return Me._cpfDep
        End Get
        Set
            Me._cpfDep = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cpfDepSpecified() As Boolean
        Get
            Return Me._cpfDepSpecified
        End Get
        Set
            Me._cpfDepSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrSaude() As String
        Get
            Return Me._vlrSaude
        End Get
        Set
            Me._vlrSaude = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrSaudeSpecified() As Boolean
        Get
            Return Me._vlrSaudeSpecified
        End Get
        Set
            Me._vlrSaudeSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("infoReembDep")>  _
    Public Property infoReembDep() As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPlInfoReembDep)
        Get
            ' Returns the held list, so adding reimbursement items here affects only this
            ' infoDependPl entry, not its siblings.
            Return Me._infoReembDep
        End Get
        Set
            Me._infoReembDep = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoReembDepSpecified() As Boolean
        Get
            Return Me._infoReembDepSpecified
        End Get
        Set
            Me._infoReembDepSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
Public Class ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPlInfoReembDep
    
    ''' <summary>
    ''' A Byte, so it holds 0 to 255 and defaults to 0. Because 0 is also the value of an unset
    ''' field, tpInscSpecified is the only way to tell after a read whether tpInsc appeared in the
    ''' XML.
    ''' </summary>
    Private _tpInsc As Byte
    
    ''' <summary>
    ''' While False, tpInsc is omitted even if a nonzero number was assigned. Assigning 1 without
    ''' setting this flag writes no tpInsc element.
    ''' </summary>
    Private _tpInscSpecified As Boolean
    
    Private _nrInsc As String
    
    Private _nrInscSpecified As Boolean
    
    ''' <summary>
    ''' Held as text like the other amounts, so the serializer writes it exactly as assigned.
    ''' </summary>
    Private _vlrReemb As String
    
    Private _vlrReembSpecified As Boolean
    
    ''' <summary>
    ''' A second amount with the same text handling as vlrReemb. Its flag is independent, so either
    ''' amount can be written without the other.
    ''' </summary>
    Private _vlrReembAnt As String
    
    Private _vlrReembAntSpecified As Boolean
    
    ''' <summary>
    ''' Resets all four flags. A fresh reimbursement object writes no child elements until each
    ''' value and its flag are set.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.tpInscSpecified = false
        Me.nrInscSpecified = false
        Me.vlrReembSpecified = false
        Me.vlrReembAntSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property tpInsc() As Byte
        Get
            Return Me._tpInsc
        End Get
        Set
            Me._tpInsc = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me._tpInscSpecified
        End Get
        Set
            Me._tpInscSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set
            Me._nrInsc = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set
            Me._nrInscSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrReemb() As String
        Get
            Return Me._vlrReemb
        End Get
        Set
            Me._vlrReemb = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrReembSpecified() As Boolean
        Get
            Return Me._vlrReembSpecified
        End Get
        Set
            Me._vlrReembSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrReembAnt() As String
        Get
            Return Me._vlrReembAnt
        End Get
        Set
            Me._vlrReembAnt = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrReembAntSpecified() As Boolean
        Get
            Return Me._vlrReembAntSpecified
        End Get
        Set
            Me._vlrReembAntSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
Public Class ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoReemb
    
    ''' <summary>
    ''' Has the same members and types as
    ''' ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPlInfoReembDep, but is a separate class
    ''' bound to infoReemb under the ideOpSaude object. Instances of one can't be placed in the
    ''' other's list, and a change to one shape leaves the other unchanged.
    ''' </summary>
    Private _tpInsc As Byte
    
    ''' <summary>
    ''' Same rule as the tpInsc flag elsewhere: a value of 0 and an absent element look alike unless
    ''' this flag is checked.
    ''' </summary>
    Private _tpInscSpecified As Boolean
    
    Private _nrInsc As String
    
    Private _nrInscSpecified As Boolean
    
    Private _vlrReemb As String
    
    Private _vlrReembSpecified As Boolean
    
    Private _vlrReembAnt As String
    
    Private _vlrReembAntSpecified As Boolean
    
    ''' <summary>
    ''' Clears all four flags, mirroring the infoReembDep constructor, so both reimbursement shapes
    ''' start with nothing to serialize.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.tpInscSpecified = false
        Me.nrInscSpecified = false
        Me.vlrReembSpecified = false
        Me.vlrReembAntSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property tpInsc() As Byte
        Get
            Return Me._tpInsc
        End Get
        Set
            Me._tpInsc = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me._tpInscSpecified
        End Get
        Set
            Me._tpInscSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set
            Me._nrInsc = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set
            Me._nrInscSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrReemb() As String
        Get
            Return Me._vlrReemb
        End Get
        Set
            Me._vlrReemb = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrReembSpecified() As Boolean
        Get
            Return Me._vlrReembSpecified
        End Get
        Set
            Me._vlrReembSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrReembAnt() As String
        Get
            Return Me._vlrReembAnt
        End Get
        Set
            Me._vlrReembAnt = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrReembAntSpecified() As Boolean
        Get
            Return Me._vlrReembAntSpecified
        End Get
        Set
            Me._vlrReembAntSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgto
    
    ''' <summary>
    ''' Held as String, so leading zeros survive the round trip. "012" is written and read back as
    ''' "012", where a numeric type would give 12.
    ''' </summary>
    Private _natRend As String
    
    Private _natRendSpecified As Boolean
    
    ''' <summary>
    ''' Free text. On write, the serializer escapes characters such as &amp; and &lt;, and on read
    ''' it unescapes them, so the property always holds the plain text.
    ''' </summary>
    Private _observ As String
    
    Private _observSpecified As Boolean
    
    ''' <summary>
    ''' Null until assigned. Each ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgto item becomes its own
    ''' infoPgto element, in list order.
    ''' </summary>
    Private _infoPgto As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgto)
    
    Private _infoPgtoSpecified As Boolean
    
    ''' <summary>
    ''' Clears the three flags. A new instance writes neither natRend, observ nor any infoPgto
    ''' element until the caller sets them.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.natRendSpecified = false
        Me.observSpecified = false
        Me.infoPgtoSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property natRend() As String
        Get
            Return Me._natRend
        End Get
        Set
            Me._natRend = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property natRendSpecified() As Boolean
        Get
            Return Me._natRendSpecified
        End Get
        Set
            Me._natRendSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property observ() As String
        Get
            Return Me._observ
        End Get
        Set
            Me._observ = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property observSpecified() As Boolean
        Get
            Return Me._observSpecified
        End Get
        Set
            Me._observSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("infoPgto")>  _
    Public Property infoPgto() As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgto)
        Get
            ' Returns the live list, so items appended here are serialized with this object while
            ' infoPgtoSpecified is True.
            Return Me._infoPgto
        End Get
        Set
            Me._infoPgto = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoPgtoSpecified() As Boolean
        Get
            Return Me._infoPgtoSpecified
        End Get
        Set
            Me._infoPgtoSpecified = value
        End Set
    End Property
End Class

End Namespace
