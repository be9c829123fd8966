' Defines XML-serializable data holders for nested parts of an event: an establishment block
' holding a list of recursosRec entries, each of which holds its own list of infoRecurso detail
' items, plus a separate event identification block. Every class follows one pattern: a private
' field and a plain property for each value, and for each value a Boolean XxxSpecified companion
' that XmlIgnore keeps out of the XML. System.Xml.Serialization.XmlSerializer reads that companion
' to decide whether to write the element, and sets it to True when it reads one, so callers must
' set both the value and its flag. No class checks or converts anything; values pass through
' exactly as assigned.
Namespace EFDREINF.Eventos.Classes.v1_04_02.RecursoRecebidoAssociacao
    ''' <summary>
    ''' The establishment level of the tree. It is identified by tpInscEstab and nrInscEstab and
    ''' holds the recursosRec entries, each a ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec
    ''' defined below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     Global.System.SerializableAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRecIdeContriIdeEstab

        ''' <summary>
        ''' Byte limits the value to 0–255; XmlSerializer throws while reading if the element holds
        ''' a number outside that range or text that is not an integer.
        ''' </summary>
        Private _tpInscEstab As Byte

        Private _tpInscEstabSpecified As Boolean

        Private _nrInscEstab As String

        Private _nrInscEstabSpecified As Boolean

        ''' <summary>
        ''' The constructor leaves this Nothing, so callers must create the list before adding
        ''' entries; a Nothing list writes no recursosRec elements.
        ''' </summary>
        Private _recursosRec As List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec)

        Private _recursosRecSpecified As Boolean

        ''' <summary>
        ''' Setting the flags to False matches their default value. The result is that a new
        ''' instance writes none of its elements until the caller sets the matching Specified
        ''' properties.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._tpInscEstabSpecified = False
            Me._nrInscEstabSpecified = False
            Me._recursosRecSpecified = False
        End Sub

        Public Property tpInscEstab() As Byte
            Get
                Return Me._tpInscEstab
            End Get
            Set(ByVal value As Byte)
                Me._tpInscEstab = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, but XmlSerializer still finds it by the
        ''' name tpInscEstab plus "Specified" and skips tpInscEstab while it is False, even when
        ''' tpInscEstab holds a value. Example: tpInscEstab = 1 with this flag left False produces
        ''' no tpInscEstab element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscEstabSpecified() As Boolean
            Get
                Return Me._tpInscEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscEstabSpecified = value
            End Set
        End Property

        Public Property nrInscEstab() As String
            Get
                Return Me._nrInscEstab
            End Get
            Set(ByVal value As String)
                Me._nrInscEstab = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscEstabSpecified() As Boolean
            Get
                Return Me._nrInscEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscEstabSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a List writes each item as its own recursosRec element directly under the
        ''' establishment element, with no wrapping element. Two items give two sibling recursosRec
        ''' elements, in list order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("recursosRec")> _
        Public Property recursosRec() As List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec)
            Get
                Return Me._recursosRec
            End Get
            Set(ByVal value As List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec))
                Me._recursosRec = value
            End Set
        End Property

        ''' <summary>
        ''' While this flag is False the list is left out even if it has items, so assigning the
        ''' list alone is not enough.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property recursosRecSpecified() As Boolean
            Get
                Return Me._recursosRecSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._recursosRecSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the event identification values indRetif, nrRecibo, perApur, tpAmb, procEmi and
    ''' verProc. Each value has its own Specified flag and follows the same write rules as the
    ''' establishment class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     Global.System.SerializableAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRecIdeEvento

        Private _indRetif As Byte

        Private _indRetifSpecified As Boolean

        Private _nrRecibo As String

        Private _nrReciboSpecified As Boolean

        ''' <summary>
        ''' Date carries a time as well as a date. Because the property gives no DataType,
        ''' XmlSerializer writes it in xs:dateTime form, time part included.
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
        ''' All six flags start False, so none of the event identification elements is written until
        ''' the caller turns its flag on.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._indRetifSpecified = False
            Me._nrReciboSpecified = False
            Me._perApurSpecified = False
            Me._tpAmbSpecified = False
            Me._procEmiSpecified = False
            Me._verProcSpecified = False
        End Sub

        Public Property indRetif() As Byte
            Get
                Return Me._indRetif
            End Get
            Set(ByVal value As Byte)
                Me._indRetif = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indRetifSpecified() As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indRetifSpecified = value
            End Set
        End Property

        Public Property nrRecibo() As String
            Get
                Return Me._nrRecibo
            End Get
            Set(ByVal value As String)
                Me._nrRecibo = value
            End Set
        End Property

        ''' <summary>
        ''' A value in nrRecibo is written only while this flag is True. Clearing the flag leaves
        ''' the element out and keeps the string in memory.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrReciboSpecified() As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrReciboSpecified = value
            End Set
        End Property

        Public Property perApur() As Date
            Get
                Return Me._perApur
            End Get
            Set(ByVal value As Date)
                Me._perApur = value
            End Set
        End Property

        ''' <summary>
        ''' Date is a value type, so perApur is never Nothing and starts as Date.MinValue. This flag
        ''' is the only way to tell an unset period from one the caller assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        Public Property tpAmb() As Byte
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As Byte)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property procEmi() As Byte
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As Byte)
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One item of the recursosRec list. It holds cnpjOrigRecurso, the three vlrTotal values, the
    ''' process fields tpProcRet, nrProcRet and codSusp, codAnaCont, and the infoRecurso detail
    ''' list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     Global.System.SerializableAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec

        Private _cnpjOrigRecurso As String

        Private _cnpjOrigRecursoSpecified As Boolean

        ''' <summary>
        ''' Amounts are kept as String, so XmlSerializer writes the text exactly as assigned. Any
        ''' decimal separator or digit formatting has to be applied before the value is set.
        ''' </summary>
        Private _vlrTotalRec As String

        Private _vlrTotalRecSpecified As Boolean

        Private _vlrTotalRet As String

        Private _vlrTotalRetSpecified As Boolean

        Private _vlrTotalNRet As String

        Private _vlrTotalNRetSpecified As Boolean

        Private _tpProcRet As Byte

        Private _tpProcRetSpecified As Boolean

        Private _nrProcRet As String

        Private _nrProcRetSpecified As Boolean

        ''' <summary>
        ''' ULong accepts 0 through 18446744073709551615 and is written as plain decimal digits, so
        ''' leading zeros do not survive a round trip: an element holding 0042 is read back and
        ''' written again as 42.
        ''' </summary>
        Private _codSusp As ULong

        Private _codSuspSpecified As Boolean

        Private _codAnaCont As String

        Private _codAnaContSpecified As Boolean

        Private _infoRecurso As List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso)

        Private _infoRecursoSpecified As Boolean

        ''' <summary>
        ''' All nine flags start False, including the one for the infoRecurso list, so a new entry
        ''' writes no child elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._cnpjOrigRecursoSpecified = False
            Me._vlrTotalRecSpecified = False
            Me._vlrTotalRetSpecified = False
            Me._vlrTotalNRetSpecified = False
            Me._tpProcRetSpecified = False
            Me._nrProcRetSpecified = False
            Me._codSuspSpecified = False
            Me._codAnaContSpecified = False
            Me._infoRecursoSpecified = False
        End Sub

        Public Property cnpjOrigRecurso() As String
            Get
                Return Me._cnpjOrigRecurso
            End Get
            Set(ByVal value As String)
                Me._cnpjOrigRecurso = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cnpjOrigRecursoSpecified() As Boolean
            Get
                Return Me._cnpjOrigRecursoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cnpjOrigRecursoSpecified = value
            End Set
        End Property

        Public Property vlrTotalRec() As String
            Get
                Return Me._vlrTotalRec
            End Get
            Set(ByVal value As String)
                Me._vlrTotalRec = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalRecSpecified() As Boolean
            Get
                Return Me._vlrTotalRecSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalRecSpecified = value
            End Set
        End Property

        Public Property vlrTotalRet() As String
            Get
                Return Me._vlrTotalRet
            End Get
            Set(ByVal value As String)
                Me._vlrTotalRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalRetSpecified() As Boolean
            Get
                Return Me._vlrTotalRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalRetSpecified = value
            End Set
        End Property

        Public Property vlrTotalNRet() As String
            Get
                Return Me._vlrTotalNRet
            End Get
            Set(ByVal value As String)
                Me._vlrTotalNRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalNRetSpecified() As Boolean
            Get
                Return Me._vlrTotalNRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalNRetSpecified = value
            End Set
        End Property

        Public Property tpProcRet() As Byte
            Get
                Return Me._tpProcRet
            End Get
            Set(ByVal value As Byte)
                Me._tpProcRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcRetSpecified() As Boolean
            Get
                Return Me._tpProcRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpProcRetSpecified = value
            End Set
        End Property

        Public Property nrProcRet() As String
            Get
                Return Me._nrProcRet
            End Get
            Set(ByVal value As String)
                Me._nrProcRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcRetSpecified() As Boolean
            Get
                Return Me._nrProcRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrProcRetSpecified = value
            End Set
        End Property

        Public Property codSusp() As ULong
            Get
                Return Me._codSusp
            End Get
            Set(ByVal value As ULong)
                Me._codSusp = value
            End Set
        End Property

        ''' <summary>
        ''' codSusp is a value type that starts at 0, so this flag decides between writing 0 and
        ''' leaving the element out. XmlSerializer sets it True when it reads a codSusp element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspSpecified() As Boolean
            Get
                Return Me._codSuspSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._codSuspSpecified = value
            End Set
        End Property

        Public Property codAnaCont() As String
            Get
                Return Me._codAnaCont
            End Get
            Set(ByVal value As String)
                Me._codAnaCont = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codAnaContSpecified() As Boolean
            Get
                Return Me._codAnaContSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._codAnaContSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the same unwrapped repetition as recursosRec: each list item becomes a sibling
        ''' infoRecurso element inside this entry, and a Nothing list writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoRecurso")> _
        Public Property infoRecurso() As List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso)
            Get
                Return Me._infoRecurso
            End Get
            Set(ByVal value As List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso))
                Me._infoRecurso = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoRecursoSpecified() As Boolean
            Get
                Return Me._infoRecursoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoRecursoSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The innermost detail item: tpRepasse and the three amounts vlrBruto, vlrRetApur and vlrNRet.
    ''' All four are strings, written unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     Global.System.SerializableAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso

        ''' <summary>
        ''' Unlike the Byte type fields elsewhere in this file, tpRepasse is a String, so any text
        ''' is accepted and no range check happens when it is read.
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
        ''' All four flags start False. An infoRecurso item added to a list therefore serializes as
        ''' an empty element until its flags are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._tpRepasseSpecified = False
            Me._vlrBrutoSpecified = False
            Me._vlrRetApurSpecified = False
            Me._vlrNRetSpecified = False
        End Sub

        Public Property tpRepasse() As String
            Get
                Return Me._tpRepasse
            End Get
            Set(ByVal value As String)
                Me._tpRepasse = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpRepasseSpecified() As Boolean
            Get
                Return Me._tpRepasseSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpRepasseSpecified = value
            End Set
        End Property

        Public Property vlrBruto() As String
            Get
                Return Me._vlrBruto
            End Get
            Set(ByVal value As String)
                Me._vlrBruto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrBrutoSpecified() As Boolean
            Get
                Return Me._vlrBrutoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrBrutoSpecified = value
            End Set
        End Property

        Public Property vlrRetApur() As String
            Get
                Return Me._vlrRetApur
            End Get
            Set(ByVal value As String)
                Me._vlrRetApur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRetApurSpecified() As Boolean
            Get
                Return Me._vlrRetApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRetApurSpecified = value
            End Set
        End Property

        Public Property vlrNRet() As String
            Get
                Return Me._vlrNRet
            End Get
            Set(ByVal value As String)
                Me._vlrNRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrNRetSpecified() As Boolean
            Get
                Return Me._vlrNRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrNRetSpecified = value
            End Set
        End Property
    End Class

End Namespace
