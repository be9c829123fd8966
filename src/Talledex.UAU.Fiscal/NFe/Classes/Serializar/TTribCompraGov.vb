' Holds rate and amount pairs for IBS at state level, IBS at municipal level and CBS, plus a
' nested gCompraGov object, for XmlSerializer. Every member is optional: each has a Boolean
' ...Specified flag marked XmlIgnore that decides whether the serializer writes it, and the
' constructor clears all seven flags. A caller sets the value, then its flag. The rates and
' amounts are plain strings written verbatim, and none is computed from another, so consistency
' between a rate and its amount is left to the caller.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TTribCompraGov

    ''' <summary>
    ''' The fields come in three rate/amount pairs (IBSUF, IBSMun, CBS) plus the nested group. Each
    ''' field is followed by the Boolean that controls whether it is written.
    ''' </summary>
    Private _pAliqIBSUF As String
    Private _pAliqIBSUFSpecified As Boolean
    Private _vTribIBSUF As String
    Private _vTribIBSUFSpecified As Boolean
    Private _pAliqIBSMun As String
    Private _pAliqIBSMunSpecified As Boolean
    Private _vTribIBSMun As String
    Private _vTribIBSMunSpecified As Boolean
    Private _pAliqCBS As String
    Private _pAliqCBSSpecified As Boolean
    Private _vTribCBS As String
    Private _vTribCBSSpecified As Boolean
    Private _gCompraGov As TCompraGov
    Private _gCompraGovSpecified As Boolean

    ''' <summary>
    ''' All seven flags start False. The gCompraGov object is not created here, so it must be
    ''' assigned before its flag is raised.
    ''' </summary>
    Public Sub New()
        Me.pAliqIBSUFSpecified = False
        Me.vTribIBSUFSpecified = False
        Me.pAliqIBSMunSpecified = False
        Me.vTribIBSMunSpecified = False
        Me.pAliqCBSSpecified = False
        Me.vTribCBSSpecified = False
        Me.gCompraGovSpecified = False
    End Sub

    ''' <summary>
    ''' The rate is text, not a number. A value such as "0.1000" is written exactly as given, and
    ''' nothing here normalises or checks it.
    ''' </summary>
    Public Property pAliqIBSUF() As String
        Get
            Return Me._pAliqIBSUF
        End Get
        Set(ByVal value As String)
            Me._pAliqIBSUF = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pAliqIBSUFSpecified() As Boolean
        Get
            Return Me._pAliqIBSUFSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pAliqIBSUFSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' vTribIBSUF is not derived from pAliqIBSUF. Changing the rate leaves this amount as it was
    ''' until the caller updates it.
    ''' </summary>
    Public Property vTribIBSUF() As String
        Get
            Return Me._vTribIBSUF
        End Get
        Set(ByVal value As String)
            Me._vTribIBSUF = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vTribIBSUFSpecified() As Boolean
        Get
            Return Me._vTribIBSUFSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vTribIBSUFSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' The municipal pair works the same way as the state pair: each string has its own flag and is
    ''' written verbatim.
    ''' </summary>
    Public Property pAliqIBSMun() As String
        Get
            Return Me._pAliqIBSMun
        End Get
        Set(ByVal value As String)
            Me._pAliqIBSMun = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pAliqIBSMunSpecified() As Boolean
        Get
            Return Me._pAliqIBSMunSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pAliqIBSMunSpecified = value
        End Set
    End Property


    Public Property vTribIBSMun() As String
        Get
            Return Me._vTribIBSMun
        End Get
        Set(ByVal value As String)
            Me._vTribIBSMun = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vTribIBSMunSpecified() As Boolean
        Get
            Return Me._vTribIBSMunSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vTribIBSMunSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' The CBS pair follows the same rules, independent of the two IBS pairs. Any subset of the six
    ''' values can be written.
    ''' </summary>
    Public Property pAliqCBS() As String
        Get
            Return Me._pAliqCBS
        End Get
        Set(ByVal value As String)
            Me._pAliqCBS = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pAliqCBSSpecified() As Boolean
        Get
            Return Me._pAliqCBSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pAliqCBSSpecified = value
        End Set
    End Property


    Public Property vTribCBS() As String
        Get
            Return Me._vTribCBS
        End Get
        Set(ByVal value As String)
            Me._vTribCBS = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vTribCBSSpecified() As Boolean
        Get
            Return Me._vTribCBSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vTribCBSSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' Reading back XML that contains this element fills gCompraGov and sets gCompraGovSpecified to
    ''' True.
    ''' </summary>
    Public Property gCompraGov() As TCompraGov
        Get
            Return Me._gCompraGov
        End Get
        Set(ByVal value As TCompraGov)
            Me._gCompraGov = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property gCompraGovSpecified() As Boolean
        Get
            Return Me._gCompraGovSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._gCompraGovSpecified = value
        End Set
    End Property
End Class
End Namespace
