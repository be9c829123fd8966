' Groups six optional amounts for XmlSerializer: three pairs that differ by an IBS or CBS infix
' and by the suffixes Mono, MonoReten and MonoRet. Each amount is a String paired with a Specified
' flag marked XmlIgnore. The serializer writes an amount only while its flag is True, and it sets
' the flag True when reading an element that is present. The class holds no logic linking the
' values, so any totals or consistency between them are left to the code that fills it.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TgMono

    Private _vIBSMono As String
    Private _vIBSMonoSpecified As Boolean

    Private _vCBSMono As String
    Private _vCBSMonoSpecified As Boolean

    Private _vIBSMonoReten As String
    Private _vIBSMonoRetenSpecified As Boolean

    Private _vCBSMonoReten As String
    Private _vCBSMonoRetenSpecified As Boolean

    Private _vIBSMonoRet As String
    Private _vIBSMonoRetSpecified As Boolean

    Private _vCBSMonoRet As String
    Private _vCBSMonoRetSpecified As Boolean

    ''' <summary>
    ''' All six flags start False, so a new instance yields an element with no children until the
    ''' caller sets values and flags one by one.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.vIBSMonoSpecified = False
        Me.vCBSMonoSpecified = False
        Me.vIBSMonoRetenSpecified = False
        Me.vCBSMonoRetenSpecified = False
        Me.vIBSMonoRetSpecified = False
        Me.vCBSMonoRetSpecified = False
    End Sub

    ''' <summary>
    ''' Stored as text with no parsing, so a value such as "12.34" reaches the XML unchanged, and a
    ''' value that is not a number is not caught here.
    ''' </summary>
    Public Property vIBSMono() As String
        Get
            Return Me._vIBSMono
        End Get
        Set(ByVal value As String)
            Me._vIBSMono = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the flag out of the XML. The serializer pairs it with vIBSMono only by name, so
    ''' renaming one without the other breaks the omission rule.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vIBSMonoSpecified() As Boolean
        Get
            Return Me._vIBSMonoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vIBSMonoSpecified = value
        End Set
    End Property

    Public Property vCBSMono() As String
        Get
            Return Me._vCBSMono
        End Get
        Set(ByVal value As String)
            Me._vCBSMono = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vCBSMonoSpecified() As Boolean
        Get
            Return Me._vCBSMonoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vCBSMonoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' vIBSMonoReten and vIBSMonoRet are separate members with separate flags, so swapping these
    ''' close names writes the amount under the wrong element.
    ''' </summary>
    Public Property vIBSMonoReten() As String
        Get
            Return Me._vIBSMonoReten
        End Get
        Set(ByVal value As String)
            Me._vIBSMonoReten = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vIBSMonoRetenSpecified() As Boolean
        Get
            Return Me._vIBSMonoRetenSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vIBSMonoRetenSpecified = value
        End Set
    End Property

    Public Property vCBSMonoReten() As String
        Get
            Return Me._vCBSMonoReten
        End Get
        Set(ByVal value As String)
            Me._vCBSMonoReten = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vCBSMonoRetenSpecified() As Boolean
        Get
            Return Me._vCBSMonoRetenSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vCBSMonoRetenSpecified = value
        End Set
    End Property

    Public Property vIBSMonoRet() As String
        Get
            Return Me._vIBSMonoRet
        End Get
        Set(ByVal value As String)
            Me._vIBSMonoRet = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vIBSMonoRetSpecified() As Boolean
        Get
            Return Me._vIBSMonoRetSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vIBSMonoRetSpecified = value
        End Set
    End Property

    Public Property vCBSMonoRet() As String
        Get
            Return Me._vCBSMonoRet
        End Get
        Set(ByVal value As String)
            Me._vCBSMonoRet = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vCBSMonoRetSpecified() As Boolean
        Get
            Return Me._vCBSMonoRetSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vCBSMonoRetSpecified = value
        End Set
    End Property
End Class
End Namespace
