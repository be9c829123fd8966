' Holds, as plain data objects for XmlSerializer, the contributor block and the establishment,
' beneficiary and payment blocks of a Reinf event document. Objects nest from establishment to one
' beneficiary, then to a list of payment groups, each holding a list of payment details with their
' own child lists and objects. Every value travels with a paired Boolean flag that the serializer
' reads to decide whether the element is written, and sets to True when the element is found on
' read. Constructors clear every flag, so a caller must assign a value and then set its flag for
' it to appear.
Imports System.Xml.Serialization
Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPJ
''' <summary>
''' Bound to the event schema namespace as an anonymous type, so the serializer takes the element
''' name from the member that refers to this class, not from the class name; the class holds only
''' stored fields and no logic.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")>  _
Public Class ReinfEvtRetPJIdeContri
    
    ''' <summary>
    ''' Byte is a value type that defaults to 0 and can never be Nothing, so the paired flag is the
    ''' only way to leave this element out of the XML.
    ''' </summary>
    Private _tpInsc As Byte
    
    ''' <summary>
    ''' Found by XmlSerializer through the Specified naming convention: while False, tpInsc is
    ''' skipped on write even if it holds a non-zero value.
    ''' </summary>
    Private _tpInscSpecified As Boolean
    
    ''' <summary>
    ''' Kept as text with no formatting applied by the serializer, so any padding or punctuation
    ''' must already be in the string.
    ''' </summary>
    Private _nrInsc As String
    
    Private _nrInscSpecified As Boolean
    
    ''' <summary>
    ''' Not created by the constructor; it stays Nothing until assigned and is written only when it
    ''' is assigned and its flag is True.
    ''' </summary>
    Private _infoComplContri As ReinfEvtRetPJIdeContriInfoComplContri
    
    Private _infoComplContriSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        ' Boolean fields already start as False, so these assignments make the all-omitted
        ' starting state explicit rather than change it.
        Me.tpInscSpecified = false
        Me.nrInscSpecified = false
        Me.infoComplContriSpecified = false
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
            ' XmlIgnore keeps this flag out of the XML itself; it only decides whether tpInsc is
            ' emitted.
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
    Public Property infoComplContri() As ReinfEvtRetPJIdeContriInfoComplContri
        Get
            ' A Nothing value is not written even when infoComplContriSpecified is True, because
            ' the serializer skips null reference members that are not marked nullable.
            Return Me._infoComplContri
        End Get
        Set
            Me._infoComplContri = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoComplContriSpecified() As Boolean
        Get
            Return Me._infoComplContriSpecified
        End Get
        Set
            Me._infoComplContriSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")>  _
Public Class ReinfEvtRetPJIdeContriInfoComplContri
    
    ''' <summary>
    ''' Optional complement of the contributor block holding one value and its flag; its own element
    ''' appears only if the parent object has it assigned and flagged.
    ''' </summary>
    Private _natJur As String
    
    Private _natJurSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        ' With this False, a new instance assigned to a parent serializes as an empty element
        ' until natJur is flagged.
        Me.natJurSpecified = false
    End Sub
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property natJur() As String
        Get
            ' The integer data type describes the XML type while the stored value is a String, so
            ' this class performs no numeric conversion or range check and the caller supplies the
            ' digits.
            Return Me._natJur
        End Get
        Set
            Me._natJur = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property natJurSpecified() As Boolean
        Get
            Return Me._natJurSpecified
        End Get
        Set
            Me._natJurSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")>  _
Public Class ReinfEvtRetPJIdeEstab
    
    ''' <summary>
    ''' Establishment block: an inscription type and number plus a single beneficiary child object.
    ''' </summary>
    Private _tpInscEstab As Byte
    
    Private _tpInscEstabSpecified As Boolean
    
    Private _nrInscEstab As String
    
    Private _nrInscEstabSpecified As Boolean
    
    ''' <summary>
    ''' Holds exactly one beneficiary, so a second beneficiary needs a second ReinfEvtRetPJIdeEstab
    ''' instance.
    ''' </summary>
    Private _ideBenef As ReinfEvtRetPJIdeEstabIdeBenef
    
    Private _ideBenefSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        ' All three flags start False, so an establishment built without setting them serializes
        ' with no child elements.
        Me.tpInscEstabSpecified = false
        Me.nrInscEstabSpecified = false
        Me.ideBenefSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property tpInscEstab() As Byte
        Get
            ' Same Byte rule as tpInsc: 0 is a valid stored value, and only tpInscEstabSpecified
            ' decides whether it is written.
            Return Me._tpInscEstab
        End Get
        Set
            Me._tpInscEstab = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscEstabSpecified() As Boolean
        Get
            Return Me._tpInscEstabSpecified
        End Get
        Set
            Me._tpInscEstabSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrInscEstab() As String
        Get
            Return Me._nrInscEstab
        End Get
        Set
            Me._nrInscEstab = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscEstabSpecified() As Boolean
        Get
            Return Me._nrInscEstabSpecified
        End Get
        Set
            Me._nrInscEstabSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ideBenef() As ReinfEvtRetPJIdeEstabIdeBenef
        Get
            ' Returns Nothing until a beneficiary is assigned; callers walking the tree must check
            ' before reading its members.
            Return Me._ideBenef
        End Get
        Set
            Me._ideBenef = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideBenefSpecified() As Boolean
        Get
            Return Me._ideBenefSpecified
        End Get
        Set
            Me._ideBenefSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")>  _
Public Class ReinfEvtRetPJIdeEstabIdeBenef
    
    ''' <summary>
    ''' Beneficiary block: identity fields, a Byte code, an extra identifier and a list of payment
    ''' groups.
    ''' </summary>
    Private _cnpjBenef As String
    
    Private _cnpjBenefSpecified As Boolean
    
    Private _nmBenef As String
    
    Private _nmBenefSpecified As Boolean
    
    ''' <summary>
    ''' Value type defaulting to 0, so leaving isenImunSpecified False is the only way to omit it.
    ''' </summary>
    Private _isenImun As Byte
    
    Private _isenImunSpecified As Boolean
    
    Private _ideEvtAdic As String
    
    Private _ideEvtAdicSpecified As Boolean
    
    ''' <summary>
    ''' The constructor does not create this list, so callers must assign a new List before adding
    ''' payment groups; calling Add through the unassigned property raises NullReferenceException.
    ''' </summary>
    Private _idePgto As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgto)
    
    Private _idePgtoSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me.cnpjBenefSpecified = false
        Me.nmBenefSpecified = false
        Me.isenImunSpecified = false
        Me.ideEvtAdicSpecified = false
        ' Five flags cleared here, one for each stored member, matching the five value fields
        ' above.
        Me.idePgtoSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property cnpjBenef() As String
        Get
            Return Me._cnpjBenef
        End Get
        Set
            Me._cnpjBenef = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cnpjBenefSpecified() As Boolean
        Get
            Return Me._cnpjBenefSpecified
        End Get
        Set
            Me._cnpjBenefSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nmBenef() As String
        Get
            Return Me._nmBenef
        End Get
        Set
            Me._nmBenef = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nmBenefSpecified() As Boolean
        Get
            Return Me._nmBenefSpecified
        End Get
        Set
            Me._nmBenefSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property isenImun() As Byte
        Get
            Return Me._isenImun
        End Get
        Set
            Me._isenImun = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isenImunSpecified() As Boolean
        Get
            Return Me._isenImunSpecified
        End Get
        Set
            Me._isenImunSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ideEvtAdic() As String
        Get
            Return Me._ideEvtAdic
        End Get
        Set
            Me._ideEvtAdic = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideEvtAdicSpecified() As Boolean
        Get
            Return Me._ideEvtAdicSpecified
        End Get
        Set
            Me._ideEvtAdicSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("idePgto")>  _
    Public Property idePgto() As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgto)
        Get
            ' XmlElement on a list writes each item as its own idePgto element directly inside the
            ' beneficiary, with no wrapping element; an empty list or Nothing produces no idePgto
            ' elements.
            Return Me._idePgto
        End Get
        Set
            Me._idePgto = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property idePgtoSpecified() As Boolean
        Get
            ' Governs the whole list: while False, no idePgto element is written, whatever the
            ' list holds.
            Return Me._idePgtoSpecified
        End Get
        Set
            Me._idePgtoSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")>  _
Public Class ReinfEvtRetPJIdeEstabIdeBenefIdePgto
    
    ''' <summary>
    ''' Payment group: a text code, an observation and a list of payment details, each list item
    ''' becoming one infoPgto element.
    ''' </summary>
    Private _natRend As String
    
    Private _natRendSpecified As Boolean
    
    Private _observ As String
    
    Private _observSpecified As Boolean
    
    ''' <summary>
    ''' Left Nothing by the constructor like idePgto, so it must be assigned before items are added.
    ''' </summary>
    Private _infoPgto As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgto)
    
    Private _infoPgtoSpecified As Boolean
    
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
            ' Stored unchanged; any leading zeros in the code must be present in the string
            ' because nothing here pads it.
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
            ' Separate from the observ on each payment detail; the two are stored and flagged
            ' independently.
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
    Public Property infoPgto() As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgto)
        Get
            Return Me._infoPgto
        End Get
        Set
            ' Assigning a list replaces the previous one by reference; the setter does not copy
            ' the items.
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
            ' Setting this True with an empty list still writes no infoPgto element, since each
            ' element comes from an item.
            Me._infoPgtoSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")>  _
Public Class ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgto
    
    ''' <summary>
    ''' Date value type that defaults to Date.MinValue, so an unset date is written as that minimum
    ''' date if its flag is True.
    ''' </summary>
    Private _dtFG As Date
    
    Private _dtFGSpecified As Boolean
    
    ''' <summary>
    ''' Amount kept as text, so the decimal separator and number of places are whatever the caller
    ''' puts in the string.
    ''' </summary>
    Private _vlrBruto As String
    
    Private _vlrBrutoSpecified As Boolean
    
    ''' <summary>
    ''' Byte indicator with the same 0 default and flag rule as the other Byte members.
    ''' </summary>
    Private _indFciScp As Byte
    
    Private _indFciScpSpecified As Boolean
    
    Private _nrInscFciScp As String
    
    Private _nrInscFciScpSpecified As Boolean
    
    ''' <summary>
    ''' Percentage kept as text like vlrBruto, with no numeric formatting or range check in this
    ''' class.
    ''' </summary>
    Private _percSCP As String
    
    Private _percSCPSpecified As Boolean
    
    Private _indJud As String
    
    Private _indJudSpecified As Boolean
    
    Private _paisResidExt As String
    
    Private _paisResidExtSpecified As Boolean
    
    Private _dtEscrCont As Date
    
    Private _dtEscrContSpecified As Boolean
    
    Private _observ As String
    
    Private _observSpecified As Boolean
    
    ''' <summary>
    ''' Left Nothing by the constructor; assign a List before adding retention items.
    ''' </summary>
    Private _retencoes As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoRetencoes)
    
    Private _retencoesSpecified As Boolean
    
    ''' <summary>
    ''' Left Nothing by the constructor; assign a List before adding process items.
    ''' </summary>
    Private _infoProcRet As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet)
    
    Private _infoProcRetSpecified As Boolean
    
    ''' <summary>
    ''' Single child object, unlike the two lists above, so only one is held per payment detail.
    ''' </summary>
    Private _infoProcJud As ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud
    
    Private _infoProcJudSpecified As Boolean
    
    Private _infoPgtoExt As ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt
    
    Private _infoPgtoExtSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        ' Thirteen flags cleared, one for each stored member, so a new detail serializes as an
        ' empty element until flags are set.
        Me.dtFGSpecified = false
        Me.vlrBrutoSpecified = false
        Me.indFciScpSpecified = false
        Me.nrInscFciScpSpecified = false
        Me.percSCPSpecified = false
        Me.indJudSpecified = false
        Me.paisResidExtSpecified = false
        Me.dtEscrContSpecified = false
        Me.observSpecified = false
        Me.retencoesSpecified = false
        Me.infoProcRetSpecified = false
        Me.infoProcJudSpecified = false
        Me.infoPgtoExtSpecified = false
    End Sub
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property dtFG() As Date
        Get
            ' The date data type writes only the calendar date in year-month-day form; any time of
            ' day in the value is dropped, and a value read back has a midnight time.
            Return Me._dtFG
        End Get
        Set
            Me._dtFG = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dtFGSpecified() As Boolean
        Get
            Return Me._dtFGSpecified
        End Get
        Set
            Me._dtFGSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrBruto() As String
        Get
            Return Me._vlrBruto
        End Get
        Set
            ' Written exactly as stored, so a value such as 1500.00 appears with that text, while
            ' 1500,00 would also be written unchanged.
            Me._vlrBruto = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrBrutoSpecified() As Boolean
        Get
            Return Me._vlrBrutoSpecified
        End Get
        Set
            Me._vlrBrutoSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property indFciScp() As Byte
        Get
            Return Me._indFciScp
        End Get
        Set
            ' With indFciScpSpecified False, a stored 0 and any other stored value are both left
            ' out of the XML.
            Me._indFciScp = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indFciScpSpecified() As Boolean
        Get
            Return Me._indFciScpSpecified
        End Get
        Set
            Me._indFciScpSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrInscFciScp() As String
        Get
            Return Me._nrInscFciScp
        End Get
        Set
            Me._nrInscFciScp = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscFciScpSpecified() As Boolean
        Get
            Return Me._nrInscFciScpSpecified
        End Get
        Set
            Me._nrInscFciScpSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property percSCP() As String
        Get
            Return Me._percSCP
        End Get
        Set
            ' Written exactly as stored; no percent sign or scaling is added.
            Me._percSCP = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property percSCPSpecified() As Boolean
        Get
            Return Me._percSCPSpecified
        End Get
        Set
            Me._percSCPSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property indJud() As String
        Get
            Return Me._indJud
        End Get
        Set
            ' String, not Byte, so its text is written as given with no conversion.
            Me._indJud = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indJudSpecified() As Boolean
        Get
            Return Me._indJudSpecified
        End Get
        Set
            Me._indJudSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property paisResidExt() As String
        Get
            Return Me._paisResidExt
        End Get
        Set
            Me._paisResidExt = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property paisResidExtSpecified() As Boolean
        Get
            Return Me._paisResidExtSpecified
        End Get
        Set
            Me._paisResidExtSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property dtEscrCont() As Date
        Get
            ' Same date-only rule as dtFG; the time part is not serialized.
            Return Me._dtEscrCont
        End Get
        Set
            Me._dtEscrCont = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dtEscrContSpecified() As Boolean
        Get
            Return Me._dtEscrContSpecified
        End Get
        Set
            Me._dtEscrContSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property observ() As String
        Get
            Return Me._observ
        End Get
        Set
            ' Independent of the payment group's observ; each has its own flag.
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
    <System.Xml.Serialization.XmlElementAttribute("retencoes")>  _
    Public Property retencoes() As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoRetencoes)
        Get
            ' Each item becomes a separate retencoes element inside the payment detail, with no
            ' wrapper; Nothing or an empty list writes none.
            Return Me._retencoes
        End Get
        Set
            Me._retencoes = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property retencoesSpecified() As Boolean
        Get
            Return Me._retencoesSpecified
        End Get
        Set
            Me._retencoesSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("infoProcRet")>  _
    Public Property infoProcRet() As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet)
        Get
            ' Each item becomes a separate infoProcRet element with no wrapper, following the same
            ' list rule as retencoes.
            Return Me._infoProcRet
        End Get
        Set
            Me._infoProcRet = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoProcRetSpecified() As Boolean
        Get
            Return Me._infoProcRetSpecified
        End Get
        Set
            Me._infoProcRetSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property infoProcJud() As ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud
        Get
            Return Me._infoProcJud
        End Get
        Set
            ' Assigning Nothing while infoProcJudSpecified stays True still writes no element,
            ' since null members are skipped.
            Me._infoProcJud = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoProcJudSpecified() As Boolean
        Get
            Return Me._infoProcJudSpecified
        End Get
        Set
            Me._infoProcJudSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property infoPgtoExt() As ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt
        Get
            Return Me._infoPgtoExt
        End Get
        Set
            ' One object per payment detail; replacing it discards the previous reference.
            Me._infoPgtoExt = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoPgtoExtSpecified() As Boolean
        Get
            Return Me._infoPgtoExtSpecified
        End Get
        Set
            ' Last of the thirteen flags; each flag is independent, so setting one never changes
            ' another.
            Me._infoPgtoExtSpecified = value
        End Set
    End Property
End Class


End Namespace
