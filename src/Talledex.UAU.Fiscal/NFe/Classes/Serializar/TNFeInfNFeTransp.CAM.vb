' Models the transport group for XmlSerializer, pairing each member with an XmlIgnore'd
' ...Specified flag that decides whether the member is written. The constructor also creates empty
' child objects for transporta, retTransp, reboque and veicTransp, plus an empty vol list, so
' callers can fill nested fields at once without null checks. Those children stay out of the XML
' until their flags are set. When XmlSerializer builds an instance through the parameterless
' constructor and the matching element is absent, it leaves the pre-made child untouched and its
' flag False.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFeTransp

    ''' <summary>
    ''' modFrete is given no starting value by the constructor. It is written only while
    ''' modFreteSpecified is True.
    ''' </summary>
    Private _modFrete As TNFeInfNFeTranspModFrete
    Private _modFreteSpecified As Boolean
    Private _transporta As TNFeInfNFeTranspTransporta
    Private _transportaSpecified As Boolean
    Private _retTransp As TNFeInfNFeTranspRetTransp
    Private _retTranspSpecified As Boolean
    Private _balsa As String
    Private _balsaSpecified As Boolean
    Private _reboque As TVeiculo
    Private _reboqueSpecified As Boolean
    Private _vagao As String
    Private _vagaoSpecified As Boolean
    Private _veicTransp As TVeiculo
    Private _veicTranspSpecified As Boolean
    Private _vol As System.Collections.Generic.List(Of TNFeInfNFeTranspVol)
    Private _volSpecified As Boolean

    ''' <summary>
    ''' Each child is created before its flag is cleared. The order has no effect because the
    ''' setters only store their values.
    ''' </summary>
    Public Sub New()
        modFreteSpecified = False
        transporta = New TNFeInfNFeTranspTransporta()
        transportaSpecified = False
        retTransp = New TNFeInfNFeTranspRetTransp()
        retTranspSpecified = False
        balsaSpecified = False
        ' reboque and veicTransp get separate TVeiculo instances, so filling one never changes the
        ' other.
        reboque = New TVeiculo()
        reboqueSpecified = False
        vagaoSpecified = False
        veicTransp = New TVeiculo()
        veicTranspSpecified = False
        ' vol starts as an empty list rather than Nothing, so callers can Add items directly.
        vol = New System.Collections.Generic.List(Of TNFeInfNFeTranspVol)()
        volSpecified = False
    End Sub

    Public Property modFrete() As TNFeInfNFeTranspModFrete
        Get
            Return Me._modFrete
        End Get
        Set(ByVal value As TNFeInfNFeTranspModFrete)
            Me._modFrete = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property modFreteSpecified() As Boolean
        Get
            Return Me._modFreteSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._modFreteSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning through this setter replaces the constructor-made instance. Assigning Nothing
    ''' leaves the element out of the XML even when transportaSpecified is True.
    ''' </summary>
    Public Property transporta() As TNFeInfNFeTranspTransporta
        Get
            Return Me._transporta
        End Get
        Set(ByVal value As TNFeInfNFeTranspTransporta)
            Me._transporta = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property transportaSpecified() As Boolean
        Get
            Return Me._transportaSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._transportaSpecified = value
        End Set
    End Property

    Public Property retTransp() As TNFeInfNFeTranspRetTransp
        Get
            Return Me._retTransp
        End Get
        Set(ByVal value As TNFeInfNFeTranspRetTransp)
            Me._retTransp = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property retTranspSpecified() As Boolean
        Get
            Return Me._retTranspSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._retTranspSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' balsa and vagao are plain text and are written as stored when their flags are True.
    ''' </summary>
    Public Property balsa() As String
        Get
            Return Me._balsa
        End Get
        Set(ByVal value As String)
            Me._balsa = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property balsaSpecified() As Boolean
        Get
            Return Me._balsaSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._balsaSpecified = value
        End Set
    End Property

    Public Property reboque() As TVeiculo
        Get
            Return Me._reboque
        End Get
        Set(ByVal value As TVeiculo)
            Me._reboque = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property reboqueSpecified() As Boolean
        Get
            Return Me._reboqueSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._reboqueSpecified = value
        End Set
    End Property

    Public Property vagao() As String
        Get
            Return Me._vagao
        End Get
        Set(ByVal value As String)
            Me._vagao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vagaoSpecified() As Boolean
        Get
            Return Me._vagaoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vagaoSpecified = value
        End Set
    End Property

    Public Property veicTransp() As TVeiculo
        Get
            Return Me._veicTransp
        End Get
        Set(ByVal value As TVeiculo)
            Me._veicTransp = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property veicTranspSpecified() As Boolean
        Get
            Return Me._veicTranspSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._veicTranspSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XmlElement("vol") on a list makes each item its own vol element directly under this one,
    ''' with no wrapping list element. Example: two items give two consecutive vol elements, and an
    ''' empty list gives none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("vol")>
    Public Property vol() As System.Collections.Generic.List(Of TNFeInfNFeTranspVol)
        Get
            Return Me._vol
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of TNFeInfNFeTranspVol))
            Me._vol = value
        End Set
    End Property

    ''' <summary>
    ''' volSpecified follows the same flag pattern as the other members. The constructor clears it
    ''' while vol starts out empty.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property volSpecified() As Boolean
        Get
            Return Me._volSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._volSpecified = value
        End Set
    End Property

End Class
End Namespace
