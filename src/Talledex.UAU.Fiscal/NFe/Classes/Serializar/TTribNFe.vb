' Holds the IBS/CBS tax data for an item for XmlSerializer: a CST code and a cClassTrib code as
' strings, and four optional nested groups (gIBSCBS, gIBSCBSMono, gTransfCred, gCredPresIBSZFM).
' Each member is written only when its XmlIgnore ...Specified flag is True, and the constructor
' clears all six flags and creates none of the nested objects. Nothing in the class ties the
' groups together: any combination can be flagged, so choosing which groups fit a given CST is up
' to the caller.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TTribNFe

    ''' <summary>
    ''' Each field is followed by the Boolean that controls whether the serializer writes it. The
    ''' flags themselves never appear in the XML.
    ''' </summary>
    Private _CST As String
    Private _CSTSpecified As Boolean
    Private _cClassTrib As String
    Private _cClassTribSpecified As Boolean
    Private _gIBSCBS As TCIBS
    Private _gIBSCBSSpecified As Boolean
    Private _gIBSCBSMono As TMonofasia
    Private _gIBSCBSMonoSpecified As Boolean
    Private _gTransfCred As TTransfCred
    Private _gTransfCredSpecified As Boolean
    Private _gCredPresIBSZFM As TCredPresIBSZFM
    Private _gCredPresIBSZFMSpecified As Boolean

    ''' <summary>
    ''' The constructor only clears flags. All four nested groups start as Nothing, so a caller must
    ''' assign a group before raising its flag.
    ''' </summary>
    Public Sub New()
        Me.CSTSpecified = False
        Me.cClassTribSpecified = False
        Me.gIBSCBSSpecified = False
        Me.gIBSCBSMonoSpecified = False
        Me.gTransfCredSpecified = False
        Me.gCredPresIBSZFMSpecified = False
    End Sub

    ''' <summary>
    ''' CST and cClassTrib are free-text codes written verbatim. No format or list of allowed values
    ''' is checked here.
    ''' </summary>
    Public Property CST() As String
        Get
            Return Me._CST
        End Get
        Set(ByVal value As String)
            Me._CST = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property CSTSpecified() As Boolean
        Get
            Return Me._CSTSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._CSTSpecified = value
        End Set
    End Property


    Public Property cClassTrib() As String
        Get
            Return Me._cClassTrib
        End Get
        Set(ByVal value As String)
            Me._cClassTrib = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cClassTribSpecified() As Boolean
        Get
            Return Me._cClassTribSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._cClassTribSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' gIBSCBS and gIBSCBSMono are separate members with separate flags. Setting one does not clear
    ''' the other.
    ''' </summary>
    Public Property gIBSCBS() As TCIBS
        Get
            Return Me._gIBSCBS
        End Get
        Set(ByVal value As TCIBS)
            Me._gIBSCBS = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property gIBSCBSSpecified() As Boolean
        Get
            Return Me._gIBSCBSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._gIBSCBSSpecified = value
        End Set
    End Property


    Public Property gIBSCBSMono() As TMonofasia
        Get
            Return Me._gIBSCBSMono
        End Get
        Set(ByVal value As TMonofasia)
            Me._gIBSCBSMono = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property gIBSCBSMonoSpecified() As Boolean
        Get
            Return Me._gIBSCBSMonoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._gIBSCBSMonoSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' gTransfCred holds a TTransfCred, whose vIBS and vCBS carry flags of their own. Raising
    ''' gTransfCredSpecified writes the group, but inside it only the amounts whose own flags are
    ''' also True.
    ''' </summary>
    Public Property gTransfCred() As TTransfCred
        Get
            Return Me._gTransfCred
        End Get
        Set(ByVal value As TTransfCred)
            Me._gTransfCred = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property gTransfCredSpecified() As Boolean
        Get
            Return Me._gTransfCredSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._gTransfCredSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' When XML is read back, gCredPresIBSZFMSpecified is set to True only if a gCredPresIBSZFM
    ''' element is present.
    ''' </summary>
    Public Property gCredPresIBSZFM() As TCredPresIBSZFM
        Get
            Return Me._gCredPresIBSZFM
        End Get
        Set(ByVal value As TCredPresIBSZFM)
            Me._gCredPresIBSZFM = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property gCredPresIBSZFMSpecified() As Boolean
        Get
            Return Me._gCredPresIBSZFMSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._gCredPresIBSZFMSpecified = value
        End Set
    End Property
End Class
End Namespace
