' Holds the content of one XML element for XmlSerializer: a base amount and an amount kept as
' strings, plus three nested groups (TgIBS, TgCBS, TgMono). Each of these members is paired with a
' Boolean flag whose name adds a Specified suffix. The serializer reads that flag by its name and
' leaves the member out of the output while the flag is False. When reading XML, it sets the flag
' True for each element found. A caller must set both the value and its flag, because setting the
' flag alone supplies no value.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TIBSCBSMonoTot

    Private _vBCIBSCBS As String
    Private _vBCIBSCBSSpecified As Boolean

    Private _gIBS As TgIBS
    Private _gIBSSpecified As Boolean

    Private _vIBS As String
    Private _vIBSSpecified As Boolean

    Private _gCBS As TgCBS
    Private _gCBSSpecified As Boolean

    Private _gMono As TgMono
    Private _gMonoSpecified As Boolean

    ''' <summary>
    ''' Every flag starts False, so a fresh instance serializes as an empty element. gMonoSpecified
    ''' is not assigned here and keeps its Boolean default, which is also False.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.vBCIBSCBSSpecified = False
        Me.gIBSSpecified = False
        Me.vIBSSpecified = False
        Me.gCBSSpecified = False
    End Sub

    ''' <summary>
    ''' Amounts are strings, so the text is written exactly as stored, and the caller must produce
    ''' the number format and decimal separator.
    ''' </summary>
    Public Property vBCIBSCBS() As String
        Get
            Return Me._vBCIBSCBS
        End Get
        Set(ByVal value As String)
            Me._vBCIBSCBS = value
        End Set
    End Property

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

    Public Property vIBS() As String
        Get
            Return Me._vIBS
        End Get
        Set(ByVal value As String)
            Me._vIBS = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vIBSSpecified() As Boolean
        Get
            Return Me._vIBSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vIBSSpecified = value
        End Set
    End Property

    Public Property gCBS() As TgCBS
        Get
            Return Me._gCBS
        End Get
        Set(ByVal value As TgCBS)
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

    ''' <summary>
    ''' gMono is emitted only once gMonoSpecified is True, and nothing in this class sets that flag,
    ''' so the caller must.
    ''' </summary>
    Public Property gMono() As TgMono
        Get
            Return Me._gMono
        End Get
        Set(ByVal value As TgMono)
            Me._gMono = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property gMonoSpecified() As Boolean
        Get
            Return Me._gMonoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._gMonoSpecified = value
        End Set
    End Property
End Class
End Namespace
