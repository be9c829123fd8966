' Represents one RTom block of a contributor totals return: a cnpjPrestador plus five withholding
' totals, stored as strings so their text is kept exactly as read or assigned. Each value has a
' companion Specified flag that is itself ignored as XML. XmlSerializer checks that flag before
' writing the element and sets it when the element appears on reading. All flags start False.
Namespace EFDREINF.Comunicacao.v1_3_0.RetornoTotalizadorContribuinte
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtTotalContribInfoTotalContribRTom

    ''' <summary>
    ''' There is no type or format check here: any string, including an empty one, is stored and is
    ''' serialized as given when cnpjPrestadorSpecified is True.
    ''' </summary>
    Private cnpjPrestadorField As String
    Private vlrTotalBaseRetField As String
    Private vlrTotalRetPrincField As String
    Private vlrTotalRetAdicField As String
    Private vlrTotalNRetPrincField As String
    Private vlrTotalNRetAdicField As String

    Public Property cnpjPrestador() As String
        Get
            Return Me.cnpjPrestadorField
        End Get
        Set(value As String)
            Me.cnpjPrestadorField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cnpjPrestadorSpecified() As Boolean = False

    Public Property vlrTotalBaseRet() As String
        Get
            Return Me.vlrTotalBaseRetField
        End Get
        Set(value As String)
            Me.vlrTotalBaseRetField = value
        End Set
    End Property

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

    ''' <summary>
    ''' Reading sets this flag only when vlrTotalNRetPrinc was present. After deserialization, False
    ''' therefore means the element was absent, while True with an empty string means it was present
    ''' but empty.
    ''' </summary>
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
