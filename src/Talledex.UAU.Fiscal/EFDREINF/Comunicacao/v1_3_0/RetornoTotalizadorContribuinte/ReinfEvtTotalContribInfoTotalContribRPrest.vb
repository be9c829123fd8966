' Holds one RPrest block of a contributor totals return for XmlSerializer: a tomador registration
' type and number, plus five total amounts. The amounts are stored as strings, so their text
' passes through exactly as read or assigned, with no parsing or formatting. Every value has a
' companion Specified flag, and each flag starts False. A value assigned without also setting its
' flag is left out when the object is serialized; deserializing sets the flag when the element is
' present.
Namespace EFDREINF.Comunicacao.v1_3_0.RetornoTotalizadorContribuinte
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtTotalContribInfoTotalContribRPrest

    ''' <summary>
    ''' This is a signed byte, so an incoming tpInscTomador outside -128 to 127 cannot be stored
    ''' here and deserialization fails.
    ''' </summary>
    Private tpInscTomadorField As SByte
    Private nrInscTomadorField As String
    Private vlrTotalBaseRetField As String
    Private vlrTotalRetPrincField As String
    Private vlrTotalRetAdicField As String
    Private vlrTotalNRetPrincField As String
    Private vlrTotalNRetAdicField As String

    Public Property tpInscTomador() As SByte
        Get
            Return Me.tpInscTomadorField
        End Get
        Set(value As SByte)
            Me.tpInscTomadorField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML. XmlSerializer reads it to decide whether to write
    ''' tpInscTomador, so with the default False the element is omitted even though the SByte always
    ''' holds a value (0 when unset).
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpInscTomadorSpecified() As Boolean = False

    Public Property nrInscTomador() As String
        Get
            Return Me.nrInscTomadorField
        End Get
        Set(value As String)
            Me.nrInscTomadorField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrInscTomadorSpecified() As Boolean = False

    Public Property vlrTotalBaseRet() As String
        Get
            Return Me.vlrTotalBaseRetField
        End Get
        Set(value As String)
            Me.vlrTotalBaseRetField = value
        End Set
    End Property

    ''' <summary>
    ''' This follows the same pattern as the flag above: set it True alongside vlrTotalBaseRet, or
    ''' the amount is not serialized even when it is non-empty.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalBaseRetSpecified() As Boolean = False

    Public Property vlrTotalRetPrinc() As String
        Get
            Return Me.vlrTotalRetPrincField
        End Get
        Set(value As String)
            Me.vlrTotalRetPrincField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalRetPrincSpecified() As Boolean = False

    Public Property vlrTotalRetAdic() As String
        Get
            Return Me.vlrTotalRetAdicField
        End Get
        Set(value As String)
            Me.vlrTotalRetAdicField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalRetAdicSpecified() As Boolean = False

    Public Property vlrTotalNRetPrinc() As String
        Get
            Return Me.vlrTotalNRetPrincField
        End Get
        Set(value As String)
            Me.vlrTotalNRetPrincField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalNRetPrincSpecified() As Boolean = False

    Public Property vlrTotalNRetAdic() As String
        Get
            Return Me.vlrTotalNRetAdicField
        End Get
        Set(value As String)
            Me.vlrTotalNRetAdicField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalNRetAdicSpecified() As Boolean = False

End Class
End Namespace
