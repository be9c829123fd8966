' Holds a pair of credit transfer amounts, vIBS and vCBS, as strings for XmlSerializer. Each is
' written only when its XmlIgnore ...Specified flag is True, and the constructor clears both
' flags.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TTransfCred

    Private _vIBS As String
    Private _vIBSSpecified As Boolean
    Private _vCBS As String
    Private _vCBSSpecified As Boolean

    ''' <summary>
    ''' Both flags start False, so a new instance writes neither amount until the caller sets a
    ''' value and its flag.
    ''' </summary>
    Public Sub New()
        Me.vIBSSpecified = False
        Me.vCBSSpecified = False
    End Sub

    Public Property vIBS() As String
        Get
            Return Me._vIBS
        End Get
        Set(ByVal value As String)
            Me._vIBS = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vIBSSpecified() As Boolean
        Get
            Return Me._vIBSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vIBSSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' vCBS is independent of vIBS. Either amount can be written alone, since each has its own
    ''' flag.
    ''' </summary>
    Public Property vCBS() As String
        Get
            Return Me._vCBS
        End Get
        Set(ByVal value As String)
            Me._vCBS = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vCBSSpecified() As Boolean
        Get
            Return Me._vCBSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vCBSSpecified = value
        End Set
    End Property
End Class
End Namespace
