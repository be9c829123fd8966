' Defines the object model that XmlSerializer maps to and from the XML of a Reinf CPRB event. An
' ideEvento block sits beside an InfoCPRB block that holds one establishment, each establishment
' holds a list of tipoCod entries, and each tipoCod holds lists of tipoAjuste and infoProc
' entries. Every data property is paired with an XmlIgnore Boolean that has the same name plus
' "Specified"; XmlSerializer reads this flag to decide whether to write the element, and sets it
' to True when it reads that element back. Every constructor starts all flags at False, so a value
' is written only after the caller assigns it and sets its flag.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.InfoCPRB

    ''' <summary>
    ''' Holds the event identification fields; a value without its flag is dropped, so setting
    ''' indRetif = 1 while leaving indRetifSpecified False produces no indRetif element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtCPRBIdeEvento

        ''' <summary>
        ''' Booleans already default to False, so these assignments only spell out that a new
        ''' instance serializes with none of its optional elements.
        ''' </summary>
        Public Sub New()
            indRetifSpecified = False
            nrReciboSpecified = False
            ' perApur is a Date with no DataType given, so once flagged XmlSerializer writes it as
            ' a full xs:dateTime value, not as a date-only or year-month string.
            perApurSpecified = False
            tpAmbSpecified = False
            procEmiSpecified = False
            verProcSpecified = False
        End Sub

        '''<remarks/>
        Public Property indRetif() As Byte

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indRetifSpecified() As Boolean

        '''<remarks/>
        Public Property nrRecibo() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrReciboSpecified() As Boolean

        '''<remarks/>
        Public Property perApur() As Date

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property perApurSpecified() As Boolean

        '''<remarks/>
        Public Property tpAmb() As Byte

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean

        '''<remarks/>
        Public Property procEmi() As Byte

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property procEmiSpecified() As Boolean

        '''<remarks/>
        Public Property verProc() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verProcSpecified() As Boolean

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtCPRBInfoCPRB

        ''' <summary>
        ''' ideEstab is a single object, not a list, and the constructor does not create it, so it
        ''' stays Nothing until the caller assigns it.
        ''' </summary>
        Public Sub New()
            ' With this flag False the establishment is left out even when ideEstab is assigned;
            ' with the flag True and ideEstab still Nothing, XmlSerializer writes no element for
            ' it.
            ideEstabSpecified = False
        End Sub

        '''<remarks/>
        Public Property ideEstab() As ReinfEvtCPRBInfoCPRBIdeEstab

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEstabSpecified() As Boolean

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtCPRBInfoCPRBIdeEstab

        ''' <summary>
        ''' The tipoCod list is not created here, so it is Nothing until assigned; when reading XML,
        ''' XmlSerializer creates the list and adds one item for each repeated tipoCod element.
        ''' </summary>
        Public Sub New()
            tpInscEstabSpecified = False
            nrInscEstabSpecified = False
            ' The monetary totals are Strings, so XmlSerializer writes them exactly as assigned;
            ' number formatting, including the decimal separator, is decided by whoever fills
            ' them.
            vlrRecBrutaTotalSpecified = False
            vlrCPApurTotalSpecified = False
            vlrCPRBSuspTotalSpecified = False
            ' The XmlElement attribute on tipoCod writes each list item as a sibling tipoCod
            ' element with no wrapper element; clearing tipoCodSpecified suppresses every item at
            ' once, even when the list is filled.
            tipoCodSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpInscEstab() As UInteger

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscEstabSpecified() As Boolean

        '''<remarks/>
        Public Property nrInscEstab() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscEstabSpecified() As Boolean

        '''<remarks/>
        Public Property vlrRecBrutaTotal() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRecBrutaTotalSpecified() As Boolean

        '''<remarks/>
        Public Property vlrCPApurTotal() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrCPApurTotalSpecified() As Boolean

        '''<remarks/>
        Public Property vlrCPRBSuspTotal() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrCPRBSuspTotalSpecified() As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("tipoCod")> _
        Public Property tipoCod() As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCod)

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoCodSpecified() As Boolean

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabInfoProc

        ''' <summary>
        ''' Carries the same four process fields as ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc, but
        ''' codSusp is a ULong here, so leading zeros are lost and a flagged 0 is written as "0".
        ''' </summary>
        Public Sub New()
            ' vlrCPRBSusp is a String like the other amounts, so it is written verbatim once
            ' flagged.
            vlrCPRBSuspSpecified = False
            tpProcSpecified = False
            nrProcSpecified = False
            codSuspSpecified = False
        End Sub

        '''<remarks/>
        Public Property vlrCPRBSusp() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrCPRBSuspSpecified() As Boolean

        '''<remarks/>
        Public Property tpProc() As Byte

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcSpecified() As Boolean

        '''<remarks/>
        Public Property nrProc() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcSpecified() As Boolean

        '''<remarks/>
        Public Property codSusp() As ULong

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspSpecified() As Boolean

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCod

        ''' <summary>
        ''' Neither the tipoAjuste list nor the infoProc list is created here; each stays Nothing
        ''' until assigned, or until XmlSerializer creates it while reading repeated elements.
        ''' </summary>
        Public Sub New()
            codAtivEconSpecified = False
            vlrRecBrutaAtivSpecified = False
            vlrExcRecBrutaSpecified = False
            vlrAdicRecBrutaSpecified = False
            ' Nothing in this class derives vlrBcCPRB or vlrCPRBapur from the gross, excluded and
            ' added revenue amounts; each String is written exactly as assigned.
            vlrBcCPRBSpecified = False
            vlrCPRBapurSpecified = False
            ' tipoAjusteSpecified gates the whole tipoAjuste list; when True, each item becomes
            ' its own tipoAjuste element with no wrapper.
            tipoAjusteSpecified = False
            ' infoProcSpecified gates the whole infoProc list in the same way, independently of
            ' the tipoAjuste list.
            infoProcSpecified = False
        End Sub

        '''<remarks/>
        Public Property codAtivEcon() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codAtivEconSpecified() As Boolean

        '''<remarks/>
        Public Property vlrRecBrutaAtiv() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRecBrutaAtivSpecified() As Boolean

        '''<remarks/>
        Public Property vlrExcRecBruta() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrExcRecBrutaSpecified() As Boolean

        '''<remarks/>
        Public Property vlrAdicRecBruta() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrAdicRecBrutaSpecified() As Boolean

        '''<remarks/>
        Public Property vlrBcCPRB() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrBcCPRBSpecified() As Boolean

        '''<remarks/>
        Public Property vlrCPRBapur() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrCPRBapurSpecified() As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("tipoAjuste")> _
        Public Property tipoAjuste() As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste)

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoAjusteSpecified() As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("infoProc")> _
        Public Property infoProc() As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc)

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoProcSpecified() As Boolean

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc

        ''' <summary>
        ''' codSusp is a String here, unlike the ULong in the establishment-level class, so any
        ''' leading zeros survive serialization.
        ''' </summary>
        Public Sub New()
            tpProcSpecified = False
            nrProcSpecified = False
            codSuspSpecified = False
            ' vlrCPRBSusp is written verbatim once flagged; its text format is up to the caller.
            vlrCPRBSuspSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpProc() As Byte

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcSpecified() As Boolean

        '''<remarks/>
        Public Property nrProc() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcSpecified() As Boolean

        '''<remarks/>
        Public Property codSusp() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspSpecified() As Boolean

        '''<remarks/>
        Public Property vlrCPRBSusp() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrCPRBSuspSpecified() As Boolean

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste

        ''' <summary>
        ''' Describes one adjustment entry; each field, the tpAjuste Byte included, appears only
        ''' when its own flag is True, so an adjustment with tpAjuste = 0 and its flag set writes
        ''' "0".
        ''' </summary>
        Public Sub New()
            tpAjusteSpecified = False
            ' codAjuste is a String, but its XmlElement DataType of "integer" makes XmlSerializer
            ' treat it as xs:integer rather than xs:string.
            codAjusteSpecified = False
            vlrAjusteSpecified = False
            descAjusteSpecified = False
            ' dtAjuste is a String, unlike perApur, so the date text is written exactly as
            ' supplied, with no date formatting.
            dtAjusteSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpAjuste() As Byte

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAjusteSpecified() As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
        Public Property codAjuste() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codAjusteSpecified() As Boolean

        '''<remarks/>
        Public Property vlrAjuste() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrAjusteSpecified() As Boolean

        '''<remarks/>
        Public Property descAjuste() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property descAjusteSpecified() As Boolean

        '''<remarks/>
        Public Property dtAjuste() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dtAjusteSpecified() As Boolean

    End Class

End Namespace
