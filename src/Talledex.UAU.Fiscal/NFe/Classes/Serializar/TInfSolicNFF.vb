' Wraps a single text member, xSolic, for XmlSerializer. It is written only while xSolicSpecified
' is True, which the constructor leaves False, and reading XML that contains the element sets the
' flag True.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TInfSolicNFF

    Private _xSolic As String
    Private _xSolicSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me.xSolicSpecified = False
    End Sub


    Public Property xSolic() As String
        Get
            Return Me._xSolic
        End Get
        Set(ByVal value As String)
            Me._xSolic = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property xSolicSpecified() As Boolean
        Get
            Return Me._xSolicSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._xSolicSpecified = value
        End Set
    End Property
End Class
End Namespace
