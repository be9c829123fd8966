' Wraps one text member, refNFe, for XmlSerializer. It appears in the output only after
' refNFeSpecified is set True, and the constructor starts that flag False, so a fresh instance
' serializes as an empty element.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TgPagAntecipado

    Private _refNFe As String
    Private _refNFeSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me.refNFeSpecified = False
    End Sub

    Public Property refNFe() As String
        Get
            Return Me._refNFe
        End Get
        Set(ByVal value As String)
            Me._refNFe = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property refNFeSpecified() As Boolean
        Get
            Return Me._refNFeSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._refNFeSpecified = value
        End Set
    End Property
End Class
End Namespace
