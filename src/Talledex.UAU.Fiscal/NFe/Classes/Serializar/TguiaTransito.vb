' Holds four optional members for XmlSerializer: tpGuia, typed TNFeInfNFeTguiaTransito, and three
' text fields, UFGuia, serieGuia and nGuia. Each is paired with a Specified flag marked XmlIgnore
' that the serializer checks by its name pattern. A False flag omits the member on writing, and
' reading XML sets the flag True for every element present.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TguiaTransito

    Private _tpGuia As TNFeInfNFeTguiaTransito
    Private _tpGuiaSpecified As Boolean

    Private _UFGuia As String
    Private _UFGuiaSpecified As Boolean

    Private _serieGuia As String
    Private _serieGuiaSpecified As Boolean

    Private _nGuia As String
    Private _nGuiaSpecified As Boolean

    ''' <summary>
    ''' All four flags start False, so nothing is written until the caller sets each value together
    ''' with its flag.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.tpGuiaSpecified = False
        Me.UFGuiaSpecified = False
        Me.serieGuiaSpecified = False
        Me.nGuiaSpecified = False
    End Sub

    ''' <summary>
    ''' Only tpGuiaSpecified decides whether tpGuia is written. The stored value is kept either way,
    ''' so clearing the flag hides it without resetting it.
    ''' </summary>
    Public Property tpGuia() As TNFeInfNFeTguiaTransito
        Get
            Return Me._tpGuia
        End Get
        Set(ByVal value As TNFeInfNFeTguiaTransito)
            Me._tpGuia = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpGuiaSpecified() As Boolean
        Get
            Return Me._tpGuiaSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpGuiaSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' UFGuia, serieGuia and nGuia are stored verbatim, with no length or format check in this
    ''' class.
    ''' </summary>
    Public Property UFGuia() As String
        Get
            Return Me._UFGuia
        End Get
        Set(ByVal value As String)
            Me._UFGuia = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property UFGuiaSpecified() As Boolean
        Get
            Return Me._UFGuiaSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._UFGuiaSpecified = value
        End Set
    End Property

    Public Property serieGuia() As String
        Get
            Return Me._serieGuia
        End Get
        Set(ByVal value As String)
            Me._serieGuia = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property serieGuiaSpecified() As Boolean
        Get
            Return Me._serieGuiaSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._serieGuiaSpecified = value
        End Set
    End Property

    Public Property nGuia() As String
        Get
            Return Me._nGuia
        End Get
        Set(ByVal value As String)
            Me._nGuia = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nGuiaSpecified() As Boolean
        Get
            Return Me._nGuiaSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nGuiaSpecified = value
        End Set
    End Property
End Class
End Namespace
