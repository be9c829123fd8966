Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
Public Class TEndereco
    
    Private _xLgr As String
    
    Private _xLgrSpecified As Boolean
    
    Private _nro As String
    
    Private _nroSpecified As Boolean
    
    Private _xCpl As String
    
    Private _xCplSpecified As Boolean
    
    Private _xBairro As String
    
    Private _xBairroSpecified As Boolean
    
    Private _cMun As String
    
    Private _cMunSpecified As Boolean
    
    Private _xMun As String
    
    Private _xMunSpecified As Boolean
    
    Private _UF As TUf
    
    Private _UFSpecified As Boolean
    
    Private _CEP As String
    
    Private _CEPSpecified As Boolean
    
    Private _cPais As Tpais
    
    Private _cPaisSpecified As Boolean
    
    Private _xPais As String
    
    Private _xPaisSpecified As Boolean
    
    Private _fone As String
    
    Private _foneSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me._xLgrSpecified = false
        Me._nroSpecified = false
        Me._xCplSpecified = false
        Me._xBairroSpecified = false
        Me._cMunSpecified = false
        Me._xMunSpecified = false
        Me._UFSpecified = false
        Me._CEPSpecified = false
        Me._cPaisSpecified = false
        Me._xPaisSpecified = false
        Me._foneSpecified = false
    End Sub
    
    Public Property xLgr() As String
        Get
            Return Me._xLgr
        End Get
        Set
            Me._xLgr = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property xLgrSpecified() As Boolean
        Get
            Return Me._xLgrSpecified
        End Get
        Set
            Me._xLgrSpecified = Value
        End Set
    End Property
    
    Public Property nro() As String
        Get
            Return Me._nro
        End Get
        Set
            Me._nro = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property nroSpecified() As Boolean
        Get
            Return Me._nroSpecified
        End Get
        Set
            Me._nroSpecified = Value
        End Set
    End Property
    
    Public Property xCpl() As String
        Get
            Return Me._xCpl
        End Get
        Set
            Me._xCpl = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property xCplSpecified() As Boolean
        Get
            Return Me._xCplSpecified
        End Get
        Set
            Me._xCplSpecified = Value
        End Set
    End Property
    
    Public Property xBairro() As String
        Get
            Return Me._xBairro
        End Get
        Set
            Me._xBairro = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property xBairroSpecified() As Boolean
        Get
            Return Me._xBairroSpecified
        End Get
        Set
            Me._xBairroSpecified = Value
        End Set
    End Property
    
    Public Property cMun() As String
        Get
            Return Me._cMun
        End Get
        Set
            Me._cMun = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property cMunSpecified() As Boolean
        Get
            Return Me._cMunSpecified
        End Get
        Set
            Me._cMunSpecified = Value
        End Set
    End Property
    
    Public Property xMun() As String
        Get
            Return Me._xMun
        End Get
        Set
            Me._xMun = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property xMunSpecified() As Boolean
        Get
            Return Me._xMunSpecified
        End Get
        Set
            Me._xMunSpecified = Value
        End Set
    End Property
    
    Public Property UF() As TUf
        Get
            Return Me._UF
        End Get
        Set
            Me._UF = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property UFSpecified() As Boolean
        Get
            Return Me._UFSpecified
        End Get
        Set
            Me._UFSpecified = Value
        End Set
    End Property
    
    Public Property CEP() As String
        Get
            Return Me._CEP
        End Get
        Set
            Me._CEP = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property CEPSpecified() As Boolean
        Get
            Return Me._CEPSpecified
        End Get
        Set
            Me._CEPSpecified = Value
        End Set
    End Property
    
    Public Property cPais() As Tpais
        Get
            Return Me._cPais
        End Get
        Set
            Me._cPais = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property cPaisSpecified() As Boolean
        Get
            Return Me._cPaisSpecified
        End Get
        Set
            Me._cPaisSpecified = Value
        End Set
    End Property
    
    Public Property xPais() As String
        Get
            Return Me._xPais
        End Get
        Set
            Me._xPais = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property xPaisSpecified() As Boolean
        Get
            Return Me._xPaisSpecified
        End Get
        Set
            Me._xPaisSpecified = Value
        End Set
    End Property
    
    Public Property fone() As String
        Get
            Return Me._fone
        End Get
        Set
            Me._fone = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property foneSpecified() As Boolean
        Get
            Return Me._foneSpecified
        End Get
        Set
            Me._foneSpecified = Value
        End Set
    End Property
End Class
End Namespace
