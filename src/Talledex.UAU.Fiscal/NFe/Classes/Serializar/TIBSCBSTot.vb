' Carries a base amount and two nested groups for XmlSerializer, each gated by a matching
' Specified flag that is kept out of the XML itself. While a flag is False its member is omitted,
' and deserialization sets the flag True when the element appears. Unlike TIBSCBSMonoTot, the
' second group uses TgCBSTot rather than TgCBS, and there is no separate amount or TgMono group.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TIBSCBSTot

    Private _vBCIBSCBS As String
    Private _vBCIBSCBSSpecified As Boolean

    Private _gIBS As TgIBS
    Private _gIBSSpecified As Boolean

    Private _gCBS As TgCBSTot
    Private _gCBSSpecified As Boolean

    ''' <summary>
    ''' All three flags begin False, so nothing is written until a caller sets a value together with
    ''' its flag.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.vBCIBSCBSSpecified = False
        Me.gIBSSpecified = False
        Me.gCBSSpecified = False
    End Sub

    Public Property vBCIBSCBS() As String
        Get
            Return Me._vBCIBSCBS
        End Get
        Set(ByVal value As String)
            Me._vBCIBSCBS = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of the output, while the serializer still finds it by its name
    ''' pattern to decide whether vBCIBSCBS is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vBCIBSCBSSpecified() As Boolean
        Get
            Return Me._vBCIBSCBSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vBCIBSCBSSpecified = value
        End Set
    End Property

    Public Property gIBS() As TgIBS
        Get
            Return Me._gIBS
        End Get
        Set(ByVal value As TgIBS)
            Me._gIBS = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property gIBSSpecified() As Boolean
        Get
            Return Me._gIBSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._gIBSSpecified = value
        End Set
    End Property

    Public Property gCBS() As TgCBSTot
        Get
            Return Me._gCBS
        End Get
        Set(ByVal value As TgCBSTot)
            Me._gCBS = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property gCBSSpecified() As Boolean
        Get
            Return Me._gCBSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._gCBSSpecified = value
        End Set
    End Property
End Class
End Namespace
