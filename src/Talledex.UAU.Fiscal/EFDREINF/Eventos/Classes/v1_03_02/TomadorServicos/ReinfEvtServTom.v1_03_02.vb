' Defines the object graph that XmlSerializer maps to and from the XML of one provider's services:
' per-provider totals, lists of invoices, and lists of process records for the principal and
' additional retentions. The first class owns lists of the other three classes, and each invoice
' owns its own list of service-type entries. Every scalar property has a matching XmlIgnore'd
' Boolean ending in "Specified". XmlSerializer writes the element only when that flag is True, and
' sets the flag when it reads the element. Because every flag starts False, code that fills these
' objects must set each flag it needs, or the output silently loses that element.
Option Strict Off
Option Explicit On


Namespace EFDREINF.Eventos.Classes.v1_03_02.TomadorServicos

    ''' <summary>
    ''' Root of this provider subtree. Serializable also allows binary serialization, and
    ''' DesignerCategory("code") makes Visual Studio open the file as code rather than in a
    ''' designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServ
        '''<remarks/>
        Public Property cnpjPrestador As String
        ''' <summary>
        ''' The flag pairs with cnpjPrestador by naming convention alone, so renaming either
        ''' property without the other breaks the pairing. The element is then always written, or,
        ''' for a value type, never written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjPrestadorSpecified As Boolean = False
        '''<remarks/>
        Public Property vlrTotalBruto As String
        ''' <summary>
        ''' Monetary totals are Strings, so the text goes out exactly as assigned. Formatting, such
        ''' as the decimal separator, is the caller's job, and the serializer does not check it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalBrutoSpecified As Boolean = False
        '''<remarks/>
        Public Property vlrTotalBaseRet As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalBaseRetSpecified As Boolean = False
        '''<remarks/>
        Public Property vlrTotalRetPrinc As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalRetPrincSpecified As Boolean = False
        '''<remarks/>
        Public Property vlrTotalRetAdic As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalRetAdicSpecified As Boolean = False
        '''<remarks/>
        Public Property vlrTotalNRetPrinc As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalNRetPrincSpecified As Boolean = False
        '''<remarks/>
        Public Property vlrTotalNRetAdic As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalNRetAdicSpecified As Boolean = False
        '''<remarks/>
        Public Property indCPRB As Byte
        ''' <summary>
        ''' indCPRB is a Byte, so it only holds 0 to 255. If this flag stays False, the element is
        ''' left out even when the value is non-zero. If it is True, even the default 0 is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indCPRBSpecified As Boolean = False
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("nfs")>
        Public Property nfs As System.Collections.Generic.List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs)
        ''' <summary>
        ''' XmlElement on a List writes one "nfs" element for each item, as direct siblings with no
        ''' wrapper element. If this flag is False, nothing is written, however many items the list
        ''' holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nfsSpecified As Boolean = False
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRetPr")>
        Public Property infoProcRetPr As System.Collections.Generic.List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr)
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoProcRetPrSpecified As Boolean = False
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRetAd")>
        Public Property infoProcRetAd As System.Collections.Generic.List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd)
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoProcRetAdSpecified As Boolean = False
    End Class

    ''' <summary>
    ''' Describes one process behind the additional retention amount. It has the same shape as the
    ''' principal-retention class below, with its own element names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd
        '''<remarks/>
        Public Property tpProcRetAdic As Byte
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcRetAdicSpecified As Boolean = False
        '''<remarks/>
        Public Property nrProcRetAdic As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcRetAdicSpecified As Boolean = False
        '''<remarks/>
        Public Property codSuspAdic As ULong
        ''' <summary>
        ''' codSuspAdic is a ULong, so leading zeros in the input text are lost after a read. It is
        ''' written only when this flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspAdicSpecified As Boolean = False
        '''<remarks/>
        Public Property valorAdic As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property valorAdicSpecified As Boolean = False
    End Class

    ''' <summary>
    ''' Describes one process behind the principal retention amount. Its fields are parallel to the
    ''' additional-retention class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr
        '''<remarks/>
        Public Property tpProcRetPrinc As Byte
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcRetPrincSpecified As Boolean = False
        '''<remarks/>
        Public Property nrProcRetPrinc As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcRetPrincSpecified As Boolean = False
        '''<remarks/>
        Public Property codSuspPrinc As ULong
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspPrincSpecified As Boolean = False
        '''<remarks/>
        Public Property valorPrinc As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property valorPrincSpecified As Boolean = False
    End Class

    ''' <summary>
    ''' One invoice under the provider. Its own service-type entries hang from infoTpServ.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs
        '''<remarks/>
        Public Property serie As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property serieSpecified As Boolean = False
        '''<remarks/>
        Public Property numDocto As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property numDoctoSpecified As Boolean = False
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dtEmissaoNF As Date
        ''' <summary>
        ''' DataType "date" makes the serializer write only the date part of dtEmissaoNF. For
        ''' example, a value at 14:30 on some day goes out as that day's date, and the time is
        ''' dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dtEmissaoNFSpecified As Boolean = False
        '''<remarks/>
        Public Property vlrBruto As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBrutoSpecified As Boolean = False
        '''<remarks/>
        Public Property obs As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property obsSpecified As Boolean = False
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("infoTpServ")>
        Public Property infoTpServ As System.Collections.Generic.List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ)
        ''' <summary>
        ''' Like the other lists, infoTpServ is written as repeated elements only while this flag is
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoTpServSpecified As Boolean = False
    End Class

End Namespace
