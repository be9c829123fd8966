' Carries one String, xSolic, for XmlSerializer in an anonymous XML type of the namespace set by
' XmlType, together with a flag that decides whether xSolic is written at all.
#Region "Namespaces"
Imports System.Xml.Serialization
#End Region

Namespace CTe.Classes.Serializar

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"), _
 System.Runtime.InteropServices.ComVisible(False)> _
Public Class TCTeInfCteInfSolicNFF
    Private xSolicField As String

    Private xSolicFieldSpecified As Boolean

    Public Property xSolic() As String
        Get
            Return Me.xSolicField
        End Get
        Set(ByVal value As String)
            Me.xSolicField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer writes xSolic only while this is True, and sets it to True when reading XML
    ''' that contains the element; as a Boolean it starts False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xSolicSpecified() As Boolean
        Get
            Return Me.xSolicFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.xSolicFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
