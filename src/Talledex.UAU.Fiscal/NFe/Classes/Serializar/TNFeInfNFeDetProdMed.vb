' Holds the optional values of one medicine entry as plain strings for XmlSerializer, and pairs
' each of the seven values with a Boolean flag named after it with the suffix Specified. The
' serializer writes a value's element only while its flag is True, and when it reads XML it sets
' the flag to True for each element it finds. The constructor clears all seven flags, so a caller
' must assign a value and also raise its flag before that value appears in the output.
Namespace NFe.Classes.Serializar
''' <summary>
''' ComVisible(False) keeps the class out of COM type libraries, so only .NET code can use it.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(False)>  _
Public Class TNFeInfNFeDetProdMed
    
    ''' <summary>
    ''' Stored as a string, so the serializer writes the text exactly as assigned; any padding or
    ''' formatting has to be done before assignment.
    ''' </summary>
    Private _cProdANVISA As String
    
    ''' <summary>
    ''' The serializer links this flag to cProdANVISA only through the name pattern, so renaming
    ''' either member alone breaks the link and the value is always written.
    ''' </summary>
    Private _cProdANVISASpecified As Boolean
    
    Private _nLote As String
    
    Private _nLoteSpecified As Boolean
    
    Private _qLote As String
    
    Private _qLoteSpecified As Boolean
    
    Private _dFab As String
    
    Private _dFabSpecified As Boolean
    
    Private _dVal As String
    
    Private _dValSpecified As Boolean
    
    Private _vPMC As String
    
    Private _vPMCSpecified As Boolean
    
    Private _xMotivoIsencao As String
    
    Private _xMotivoIsencaoSpecified As Boolean
    
    ''' <summary>
    ''' Each flag is cleared through its property rather than its field, which has the same effect
    ''' here because every setter only stores the value.
    ''' </summary>
    Public Sub New()
        Me.nLoteSpecified = False
        Me.qLoteSpecified = False
        Me.dFabSpecified = False
        Me.dValSpecified = False
        Me.vPMCSpecified = False
        Me.cProdANVISASpecified = False
        Me.xMotivoIsencaoSpecified = False
    End Sub
    
    Public Property cProdANVISA() As String
        Get
            Return Me._cProdANVISA
        End Get
        Set
            Me._cProdANVISA = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still reads it by name
    ''' to decide whether cProdANVISA is emitted.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cProdANVISASpecified() As Boolean
        Get
            Return Me._cProdANVISASpecified
        End Get
        Set
            Me._cProdANVISASpecified = value
        End Set
    End Property
    
    Public Property nLote() As String
        Get
            Return Me._nLote
        End Get
        Set
            Me._nLote = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nLoteSpecified() As Boolean
        Get
            Return Me._nLoteSpecified
        End Get
        Set
            Me._nLoteSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Like the other values, this quantity is text, so nothing here parses or range-checks it.
    ''' </summary>
    Public Property qLote() As String
        Get
            Return Me._qLote
        End Get
        Set
            Me._qLote = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qLoteSpecified() As Boolean
        Get
            Return Me._qLoteSpecified
        End Get
        Set
            Me._qLoteSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The date travels as a string in whatever form the caller chose, so dFab and dVal are never
    ''' converted or compared here.
    ''' </summary>
    Public Property dFab() As String
        Get
            Return Me._dFab
        End Get
        Set
            Me._dFab = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dFabSpecified() As Boolean
        Get
            Return Me._dFabSpecified
        End Get
        Set
            Me._dFabSpecified = value
        End Set
    End Property
    
    Public Property dVal() As String
        Get
            Return Me._dVal
        End Get
        Set
            Me._dVal = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dValSpecified() As Boolean
        Get
            Return Me._dValSpecified
        End Get
        Set
            Me._dValSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Assigning vPMC alone has no effect on the output while vPMCSpecified stays False.
    ''' </summary>
    Public Property vPMC() As String
        Get
            Return Me._vPMC
        End Get
        Set
            Me._vPMC = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vPMCSpecified() As Boolean
        Get
            Return Me._vPMCSpecified
        End Get
        Set
            Me._vPMCSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' For example, setting xMotivoIsencao to "abc" while the flag stays False yields no element,
    ''' and setting xMotivoIsencaoSpecified to True as well yields an xMotivoIsencao element with
    ''' the text abc, named after the property because it has no element attribute.
    ''' </summary>
    Public Property xMotivoIsencao() As String
        Get
            Return Me._xMotivoIsencao
        End Get
        Set
            Me._xMotivoIsencao = value
        End Set
    End Property
    
    ''' <summary>
    ''' After deserialization, a False value here means the element was absent and xMotivoIsencao
    ''' keeps its default.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property xMotivoIsencaoSpecified() As Boolean
        Get
            Return Me._xMotivoIsencaoSpecified
        End Get
        Set
            Me._xMotivoIsencaoSpecified = value
        End Set
    End Property
End Class
End Namespace
