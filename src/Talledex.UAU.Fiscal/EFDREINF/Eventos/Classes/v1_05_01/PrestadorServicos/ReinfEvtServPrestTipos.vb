' Holds one event's data as nested properties that XmlSerializer turns into XML elements. The
' event identification class stands on its own, while the service data nests establishment, then
' contracting party, which holds repeatable lists of invoices and of principal and additional
' retention processes. Each value has a Boolean companion, kept out of the XML, that the
' serializer reads to decide whether to write that element. Because every flag starts False, a
' value set without its flag is silently omitted. When XML is read back, the serializer sets the
' flag for each element it finds.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.PrestadorServicos
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <DesignerCategory("code")>
    Partial Public Class ReinfEvtServPrestIdeEvento

        ''' <summary>
        ''' A UInt32 can never be Nothing, so the flag is the only way to tell absent from zero:
        ''' indRetif left at 0 with the flag False writes nothing, and with the flag True it writes
        ''' &lt;indRetif&gt;0&lt;/indRetif&gt;.
        ''' </summary>
        Public Property indRetif As UInt32
        <XmlIgnore()>
        Public Property indRetifSpecified As Boolean = False
        ''' <summary>
        ''' Strings follow the same rule: a filled nrRecibo is still dropped unless
        ''' nrReciboSpecified is set True.
        ''' </summary>
        Public Property nrRecibo As String
        <XmlIgnore()>
        Public Property nrReciboSpecified As Boolean = False
        ''' <summary>
        ''' No DataType is given, so the serializer writes the full default dateTime form, time part
        ''' included.
        ''' </summary>
        Public Property perApur As DateTime
        <XmlIgnore()>
        Public Property perApurSpecified As Boolean = False
        Public Property tpAmb As UInt32
        <XmlIgnore()>
        Public Property tpAmbSpecified As Boolean = False
        Public Property procEmi As UInt32
        <XmlIgnore()>
        Public Property procEmiSpecified As Boolean = False
        Public Property verProc As String
        <XmlIgnore()>
        Public Property verProcSpecified As Boolean = False

    End Class

    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <DesignerCategory("code")>
    Partial Public Class ReinfEvtServPrestInfoServPrest

        ''' <summary>
        ''' With this flag False the whole nested establishment subtree is skipped, whatever it
        ''' contains.
        ''' </summary>
        Public Property ideEstabPrest As ReinfEvtServPrestInfoServPrestIdeEstabPrest
        <XmlIgnore()>
        Public Property ideEstabPrestSpecified As Boolean = False

    End Class

    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <DesignerCategory("code")>
    Partial Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrest

        Public Property tpInscEstabPrest As UInt32
        <XmlIgnore()>
        Public Property tpInscEstabPrestSpecified As Boolean = False
        Public Property nrInscEstabPrest As String
        <XmlIgnore()>
        Public Property nrInscEstabPrestSpecified As Boolean = False
        ''' <summary>
        ''' The contracting-party data reaches the XML only when both ideEstabPrestSpecified on the
        ''' parent and this flag are True.
        ''' </summary>
        Public Property ideTomador As ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador
        <XmlIgnore()>
        Public Property ideTomadorSpecified As Boolean = False

    End Class

    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <DesignerCategory("code")>
    Partial Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador

        Public Property tpInscTomador As UInt32
        <XmlIgnore()>
        Public Property tpInscTomadorSpecified As Boolean = False
        Public Property nrInscTomador As String
        <XmlIgnore()>
        Public Property nrInscTomadorSpecified As Boolean = False
        Public Property indObra As UInt32
        <XmlIgnore()>
        Public Property indObraSpecified As Boolean = False
        ''' <summary>
        ''' Amounts are strings, so the serializer writes them verbatim; any number formatting has
        ''' to be done before assignment.
        ''' </summary>
        Public Property vlrTotalBruto As String
        <XmlIgnore()>
        Public Property vlrTotalBrutoSpecified As Boolean = False
        Public Property vlrTotalBaseRet As String
        <XmlIgnore()>
        Public Property vlrTotalBaseRetSpecified As Boolean = False
        Public Property vlrTotalRetPrinc As String
        <XmlIgnore()>
        Public Property vlrTotalRetPrincSpecified As Boolean = False
        Public Property vlrTotalRetAdic As String
        <XmlIgnore()>
        Public Property vlrTotalRetAdicSpecified As Boolean = False
        Public Property vlrTotalNRetPrinc As String
        <XmlIgnore()>
        Public Property vlrTotalNRetPrincSpecified As Boolean = False
        Public Property vlrTotalNRetAdic As String
        <XmlIgnore()>
        Public Property vlrTotalNRetAdicSpecified As Boolean = False
        ''' <summary>
        ''' XmlElement on a list writes each item as its own repeated nfs element directly inside
        ''' the contracting-party element, with no wrapping container; the list starts as Nothing,
        ''' so callers create it before adding items.
        ''' </summary>
        <XmlElement("nfs")>
        Public Property nfs As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs)
        <XmlIgnore()>
        Public Property nfsSpecified As Boolean = False
        ''' <summary>
        ''' Principal-retention processes are repeated the same way, under the element name
        ''' infoProcRetPr.
        ''' </summary>
        <XmlElement("infoProcRetPr")>
        Public Property infoProcRetPr As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr)
        <XmlIgnore()>
        Public Property infoProcRetPrSpecified As Boolean = False
        <XmlElement("infoProcRetAd")>
        Public Property infoProcRetAd As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd)
        <XmlIgnore()>
        Public Property infoProcRetAdSpecified As Boolean = False

    End Class

    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <DesignerCategory("code")>
    Partial Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd

        ''' <summary>
        ''' Each additional-retention process entry carries its type, number, suspension code and
        ''' amount, each gated by its own flag.
        ''' </summary>
        Public Property tpProcRetAdic As UInt32
        <XmlIgnore()>
        Public Property tpProcRetAdicSpecified As Boolean = False
        Public Property nrProcRetAdic As String
        <XmlIgnore()>
        Public Property nrProcRetAdicSpecified As Boolean = False
        ''' <summary>
        ''' The suspension code is a UInt64, so, as with the UInt32 fields, only the flag separates
        ''' a real 0 from absence.
        ''' </summary>
        Public Property codSuspAdic As UInt64
        <XmlIgnore()>
        Public Property codSuspAdicSpecified As Boolean = False
        Public Property valorAdic As String
        <XmlIgnore()>
        Public Property valorAdicSpecified As Boolean = False

    End Class

    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <DesignerCategory("code")>
    Partial Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr

        ''' <summary>
        ''' Mirrors the additional-retention class field for field; only the property and element
        ''' names tell principal and additional apart.
        ''' </summary>
        Public Property tpProcRetPrinc As UInt32
        <XmlIgnore()>
        Public Property tpProcRetPrincSpecified As Boolean = False
        Public Property nrProcRetPrinc As String
        <XmlIgnore()>
        Public Property nrProcRetPrincSpecified As Boolean = False
        Public Property codSuspPrinc As UInt64
        <XmlIgnore()>
        Public Property codSuspPrincSpecified As Boolean = False
        Public Property valorPrinc As String
        <XmlIgnore()>
        Public Property valorPrincSpecified As Boolean = False

    End Class
End Namespace
