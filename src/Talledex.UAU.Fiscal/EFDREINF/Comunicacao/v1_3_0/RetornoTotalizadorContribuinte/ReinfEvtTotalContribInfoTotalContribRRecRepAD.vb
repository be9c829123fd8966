' Carries one RRecRepAD entry of a contributor totals return: a cnpjAssocDesp and three total
' amounts, all kept as text. Each value has a Specified flag excluded from the XML, which
' XmlSerializer reads to decide whether to write the element and sets when it reads one. The flags
' default to False, so a caller filling a value must also set its flag.
Namespace EFDREINF.Comunicacao.v1_3_0.RetornoTotalizadorContribuinte
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtTotalContribInfoTotalContribRRecRepAD

    Private cnpjAssocDespField As String
    Private vlrTotalRepField As String
    Private vlrTotalRetField As String
    Private vlrTotalNRetField As String

    Public Property cnpjAssocDesp() As String
        Get
            Return Me.cnpjAssocDespField
        End Get
        Set(value As String)
            Me.cnpjAssocDespField = value
        End Set
    End Property

    ''' <summary>
    ''' If this flag is False, a value in cnpjAssocDesp produces no element. If the flag is True but
    ''' the string is Nothing, nothing is written either, because XmlSerializer skips null strings.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cnpjAssocDespSpecified() As Boolean = False

    Public Property vlrTotalRep() As String
        Get
            Return Me.vlrTotalRepField
        End Get
        Set(value As String)
            Me.vlrTotalRepField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalRepSpecified() As Boolean = False

    Public Property vlrTotalRet() As String
        Get
            Return Me.vlrTotalRetField
        End Get
        Set(value As String)
            Me.vlrTotalRetField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalRetSpecified() As Boolean = False

    Public Property vlrTotalNRet() As String
        Get
            Return Me.vlrTotalNRetField
        End Get
        Set(value As String)
            Me.vlrTotalNRetField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalNRetSpecified() As Boolean = False

End Class
End Namespace
