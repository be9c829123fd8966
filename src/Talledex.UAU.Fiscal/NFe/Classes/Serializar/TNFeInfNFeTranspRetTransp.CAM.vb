' Holds the retTransp group values as text for XmlSerializer, each value paired with an
' XmlIgnore'd ...Specified flag. The constructor clears all six flags, so no child element is
' written until a value is set and its flag is turned on. When reading, XmlSerializer turns on the
' flag of each element it finds. TNFeInfNFeTransp creates its instance of this class in its own
' constructor, and that class's retTranspSpecified flag decides whether this whole group appears,
' whatever the flags here say.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFeTranspRetTransp

    ''' <summary>
    ''' Every value is a String written verbatim, so the caller formats numbers itself, for example
    ''' storing "12.50" rather than a Decimal.
    ''' </summary>
    Private _vServ As String
    Private _vServSpecified As Boolean
    Private _vBCRet As String
    Private _vBCRetSpecified As Boolean
    Private _pICMSRet As String
    Private _pICMSRetSpecified As Boolean
    Private _vICMSRet As String
    Private _vICMSRetSpecified As Boolean
    Private _CFOP As String
    Private _CFOPSpecified As Boolean
    Private _cMunFG As String
    Private _cMunFGSpecified As Boolean

    ''' <summary>
    ''' Clearing the flags here means a new instance contributes no child elements until values are
    ''' set and flagged.
    ''' </summary>
    Public Sub New()
        vServSpecified = False
        vBCRetSpecified = False
        pICMSRetSpecified = False
        vICMSRetSpecified = False
        CFOPSpecified = False
        cMunFGSpecified = False
    End Sub

    Public Property vServ() As String
        Get
            Return Me._vServ
        End Get
        Set(ByVal value As String)
            Me._vServ = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vServSpecified() As Boolean
        Get
            Return Me._vServSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vServSpecified = value
        End Set
    End Property

    Public Property vBCRet() As String
        Get
            Return Me._vBCRet
        End Get
        Set(ByVal value As String)
            Me._vBCRet = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vBCRetSpecified() As Boolean
        Get
            Return Me._vBCRetSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vBCRetSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' pICMSRet is text too, so no range or numeric check happens here. Any string is written as
    ''' given.
    ''' </summary>
    Public Property pICMSRet() As String
        Get
            Return Me._pICMSRet
        End Get
        Set(ByVal value As String)
            Me._pICMSRet = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pICMSRetSpecified() As Boolean
        Get
            Return Me._pICMSRetSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pICMSRetSpecified = value
        End Set
    End Property

    Public Property vICMSRet() As String
        Get
            Return Me._vICMSRet
        End Get
        Set(ByVal value As String)
            Me._vICMSRet = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vICMSRetSpecified() As Boolean
        Get
            Return Me._vICMSRetSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vICMSRetSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Keeping CFOP as a String means its characters, including any leading zeros, are written
    ''' exactly as assigned.
    ''' </summary>
    Public Property CFOP() As String
        Get
            Return Me._CFOP
        End Get
        Set(ByVal value As String)
            Me._CFOP = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property CFOPSpecified() As Boolean
        Get
            Return Me._CFOPSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._CFOPSpecified = value
        End Set
    End Property

    Public Property cMunFG() As String
        Get
            Return Me._cMunFG
        End Get
        Set(ByVal value As String)
            Me._cMunFG = value
        End Set
    End Property

    ''' <summary>
    ''' cMunFGSpecified is the last of the six flags. Like the others, it is set True by
    ''' XmlSerializer only when a cMunFG element was read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cMunFGSpecified() As Boolean
        Get
            Return Me._cMunFGSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._cMunFGSpecified = value
        End Set
    End Property

End Class
End Namespace
