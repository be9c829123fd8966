' Holds part of an event as plain objects that XmlSerializer reads and writes.
' ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec carries per-source totals and a list of
' ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso entries, and
' ReinfEvtAssocDespRecIdeEvento carries event identification fields. Every value has a paired
' Boolean xxxSpecified property marked XmlIgnore. XmlSerializer reads that flag to decide whether
' to write the element, and sets it to True when the element is read back. Each constructor sets
' every flag to False, so a caller must assign the value and also raise its flag, or the element
' is left out of the XML even though the property holds data.
Namespace EFDREINF.Eventos.Classes.RecursoRecebidoAssociacao

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec
    
    ''' <summary>
    ''' Kept as text, so whatever string is assigned is written verbatim; nothing in this class
    ''' checks its format or length.
    ''' </summary>
    Private _cnpjOrigRecurso As String
    
    ''' <summary>
    ''' Paired with _cnpjOrigRecurso: while False the element is omitted even when the string is
    ''' set, and a Nothing string is omitted whatever the flag says.
    ''' </summary>
    Private _cnpjOrigRecursoSpecified As Boolean
    
    Private _recEmprExt As String
    
    Private _recEmprExtSpecified As Boolean
    
    Private _nmEmprExt As String
    
    Private _nmEmprExtSpecified As Boolean
    
    ''' <summary>
    ''' The totals are strings, so decimal separator and number of places come entirely from the
    ''' caller; XmlSerializer writes them unchanged, for example "1500.00" stays "1500.00".
    ''' </summary>
    Private _vlrTotalRec As String
    
    Private _vlrTotalRecSpecified As Boolean
    
    Private _vlrTotalRet As String
    
    Private _vlrTotalRetSpecified As Boolean
    
    Private _vlrTotalNRet As String
    
    Private _vlrTotalNRetSpecified As Boolean
    
    ''' <summary>
    ''' A value-type field cannot be Nothing, so 0 is a real value and only tpProcRetSpecified tells
    ''' the serializer whether to write it.
    ''' </summary>
    Private _tpProcRet As Byte
    
    Private _tpProcRetSpecified As Boolean
    
    Private _nrProcRet As String
    
    Private _nrProcRetSpecified As Boolean
    
    ''' <summary>
    ''' ULong accepts 0 through 18446744073709551615 and is written as a plain decimal integer, only
    ''' while codSuspSpecified is True.
    ''' </summary>
    Private _codSusp As ULong
    
    Private _codSuspSpecified As Boolean
    
    Private _codAnaCont As String
    
    Private _codAnaContSpecified As Boolean
    
    ''' <summary>
    ''' Starts as Nothing; a caller must create the list before adding entries to it.
    ''' </summary>
    Private _infoRecurso As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso)
    
    Private _infoRecursoSpecified As Boolean
    
    ''' <summary>
    ''' Setting each flag to False repeats the Boolean default but fixes the starting contract: a
    ''' new instance contributes no child elements until flags are raised.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._cnpjOrigRecursoSpecified = false
        Me._recEmprExtSpecified = false
        Me._nmEmprExtSpecified = false
        Me._vlrTotalRecSpecified = false
        Me._vlrTotalRetSpecified = false
        Me._vlrTotalNRetSpecified = false
        Me._tpProcRetSpecified = false
        Me._nrProcRetSpecified = false
        Me._codSuspSpecified = false
        Me._codAnaContSpecified = false
        Me._infoRecursoSpecified = false
    End Sub
    
    Public Property cnpjOrigRecurso() As String
        Get
            Return Me._cnpjOrigRecurso
        End Get
        Set
            Me._cnpjOrigRecurso = Value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML; the serializer links it to cnpjOrigRecurso
    ''' only by the name plus the "Specified" suffix, so renaming either property breaks the
    ''' pairing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cnpjOrigRecursoSpecified() As Boolean
        Get
            Return Me._cnpjOrigRecursoSpecified
        End Get
        Set
            Me._cnpjOrigRecursoSpecified = Value
        End Set
    End Property
    
    Public Property recEmprExt() As String
        Get
            Return Me._recEmprExt
        End Get
        Set
            Me._recEmprExt = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property recEmprExtSpecified() As Boolean
        Get
            Return Me._recEmprExtSpecified
        End Get
        Set
            Me._recEmprExtSpecified = Value
        End Set
    End Property
    
    Public Property nmEmprExt() As String
        Get
            Return Me._nmEmprExt
        End Get
        Set
            Me._nmEmprExt = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nmEmprExtSpecified() As Boolean
        Get
            Return Me._nmEmprExtSpecified
        End Get
        Set
            Me._nmEmprExtSpecified = Value
        End Set
    End Property
    
    Public Property vlrTotalRec() As String
        Get
            Return Me._vlrTotalRec
        End Get
        Set
            Me._vlrTotalRec = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrTotalRecSpecified() As Boolean
        Get
            Return Me._vlrTotalRecSpecified
        End Get
        Set
            Me._vlrTotalRecSpecified = Value
        End Set
    End Property
    
    Public Property vlrTotalRet() As String
        Get
            Return Me._vlrTotalRet
        End Get
        Set
            Me._vlrTotalRet = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrTotalRetSpecified() As Boolean
        Get
            Return Me._vlrTotalRetSpecified
        End Get
        Set
            Me._vlrTotalRetSpecified = Value
        End Set
    End Property
    
    Public Property vlrTotalNRet() As String
        Get
            Return Me._vlrTotalNRet
        End Get
        Set
            Me._vlrTotalNRet = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrTotalNRetSpecified() As Boolean
        Get
            Return Me._vlrTotalNRetSpecified
        End Get
        Set
            Me._vlrTotalNRetSpecified = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting tpProcRet alone is not enough: with tpProcRetSpecified left False, a value such as 2
    ''' is never emitted.
    ''' </summary>
    Public Property tpProcRet() As Byte
        Get
            Return Me._tpProcRet
        End Get
        Set
            Me._tpProcRet = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpProcRetSpecified() As Boolean
        Get
            Return Me._tpProcRetSpecified
        End Get
        Set
            Me._tpProcRetSpecified = Value
        End Set
    End Property
    
    Public Property nrProcRet() As String
        Get
            Return Me._nrProcRet
        End Get
        Set
            Me._nrProcRet = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrProcRetSpecified() As Boolean
        Get
            Return Me._nrProcRetSpecified
        End Get
        Set
            Me._nrProcRetSpecified = Value
        End Set
    End Property
    
    ''' <summary>
    ''' With the flag raised, a value of 123 is serialized as the element text 123.
    ''' </summary>
    Public Property codSusp() As ULong
        Get
            Return Me._codSusp
        End Get
        Set
            Me._codSusp = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codSuspSpecified() As Boolean
        Get
            Return Me._codSuspSpecified
        End Get
        Set
            Me._codSuspSpecified = Value
        End Set
    End Property
    
    Public Property codAnaCont() As String
        Get
            Return Me._codAnaCont
        End Get
        Set
            Me._codAnaCont = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codAnaContSpecified() As Boolean
        Get
            Return Me._codAnaContSpecified
        End Get
        Set
            Me._codAnaContSpecified = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The element name on a list makes each item a repeated infoRecurso element placed directly in
    ''' the parent with no wrapper. Three entries give three sibling elements, and an empty or
    ''' Nothing list gives none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoRecurso")>  _
    Public Property infoRecurso() As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso)
        Get
            Return Me._infoRecurso
        End Get
        Set
            Me._infoRecurso = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Works like the scalar flags, so it must be True for the list entries to be written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoRecursoSpecified() As Boolean
        Get
            Return Me._infoRecursoSpecified
        End Get
        Set
            Me._infoRecursoSpecified = Value
        End Set
    End Property
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso
    
    ''' <summary>
    ''' tpRepasse is a string rather than a number, so its code is written exactly as given.
    ''' </summary>
    Private _tpRepasse As String
    
    Private _tpRepasseSpecified As Boolean
    
    Private _vlrBruto As String
    
    Private _vlrBrutoSpecified As Boolean
    
    Private _vlrRetApur As String
    
    Private _vlrRetApurSpecified As Boolean
    
    Private _vlrNRet As String
    
    Private _vlrNRetSpecified As Boolean
    
    ''' <summary>
    ''' All four flags start False. An entry added to infoRecurso with values filled but no flags
    ''' raised therefore serializes as an empty infoRecurso element.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tpRepasseSpecified = false
        Me._vlrBrutoSpecified = false
        Me._vlrRetApurSpecified = false
        Me._vlrNRetSpecified = false
    End Sub
    
    Public Property tpRepasse() As String
        Get
            Return Me._tpRepasse
        End Get
        Set
            Me._tpRepasse = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpRepasseSpecified() As Boolean
        Get
            Return Me._tpRepasseSpecified
        End Get
        Set
            Me._tpRepasseSpecified = Value
        End Set
    End Property
    
    Public Property vlrBruto() As String
        Get
            Return Me._vlrBruto
        End Get
        Set
            Me._vlrBruto = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrBrutoSpecified() As Boolean
        Get
            Return Me._vlrBrutoSpecified
        End Get
        Set
            Me._vlrBrutoSpecified = Value
        End Set
    End Property
    
    ''' <summary>
    ''' vlrRetApur and vlrNRet are independent strings; the class does not derive either one from
    ''' vlrBruto, so any relation among the three is up to the caller.
    ''' </summary>
    Public Property vlrRetApur() As String
        Get
            Return Me._vlrRetApur
        End Get
        Set
            Me._vlrRetApur = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrRetApurSpecified() As Boolean
        Get
            Return Me._vlrRetApurSpecified
        End Get
        Set
            Me._vlrRetApurSpecified = Value
        End Set
    End Property
    
    Public Property vlrNRet() As String
        Get
            Return Me._vlrNRet
        End Get
        Set
            Me._vlrNRet = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrNRetSpecified() As Boolean
        Get
            Return Me._vlrNRetSpecified
        End Get
        Set
            Me._vlrNRetSpecified = Value
        End Set
    End Property
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtAssocDespRecIdeEvento
    
    ''' <summary>
    ''' Byte limits indRetif to 0 through 255; since 0 is a legal Byte, the flag and not the value
    ''' decides whether the element appears.
    ''' </summary>
    Private _indRetif As Byte
    
    Private _indRetifSpecified As Boolean
    
    Private _nrRecibo As String
    
    Private _nrReciboSpecified As Boolean
    
    ''' <summary>
    ''' With no DataType attribute, XmlSerializer writes this Date as a full xs:dateTime that
    ''' includes a time part, not a bare year and month.
    ''' </summary>
    Private _perApur As Date
    
    Private _perApurSpecified As Boolean
    
    Private _tpAmb As Byte
    
    Private _tpAmbSpecified As Boolean
    
    Private _procEmi As Byte
    
    Private _procEmiSpecified As Boolean
    
    Private _verProc As String
    
    Private _verProcSpecified As Boolean
    
    ''' <summary>
    ''' Six flags start False, so an identification object with every property assigned still writes
    ''' no children until its flags are raised.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._indRetifSpecified = false
        Me._nrReciboSpecified = false
        Me._perApurSpecified = false
        Me._tpAmbSpecified = false
        Me._procEmiSpecified = false
        Me._verProcSpecified = false
    End Sub
    
    Public Property indRetif() As Byte
        Get
            Return Me._indRetif
        End Get
        Set
            Me._indRetif = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indRetifSpecified() As Boolean
        Get
            Return Me._indRetifSpecified
        End Get
        Set
            Me._indRetifSpecified = Value
        End Set
    End Property
    
    Public Property nrRecibo() As String
        Get
            Return Me._nrRecibo
        End Get
        Set
            Me._nrRecibo = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrReciboSpecified() As Boolean
        Get
            Return Me._nrReciboSpecified
        End Get
        Set
            Me._nrReciboSpecified = Value
        End Set
    End Property
    
    Public Property perApur() As Date
        Get
            Return Me._perApur
        End Get
        Set
            Me._perApur = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property perApurSpecified() As Boolean
        Get
            Return Me._perApurSpecified
        End Get
        Set
            Me._perApurSpecified = Value
        End Set
    End Property
    
    Public Property tpAmb() As Byte
        Get
            Return Me._tpAmb
        End Get
        Set
            Me._tpAmb = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set
            Me._tpAmbSpecified = Value
        End Set
    End Property
    
    Public Property procEmi() As Byte
        Get
            Return Me._procEmi
        End Get
        Set
            Me._procEmi = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me._procEmiSpecified
        End Get
        Set
            Me._procEmiSpecified = Value
        End Set
    End Property
    
    Public Property verProc() As String
        Get
            Return Me._verProc
        End Get
        Set
            Me._verProc = Value
        End Set
    End Property
    
    ''' <summary>
    ''' This is the last flag of the event identification; as with the others, it must be set
    ''' together with verProc or the element is dropped.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property verProcSpecified() As Boolean
        Get
            Return Me._verProcSpecified
        End Get
        Set
            Me._verProcSpecified = Value
        End Set
    End Property
    
End Class
End Namespace
