' Holds the totals of the ISSQNtot group for XmlSerializer as plain properties, each value paired
' with a Boolean ...Specified flag. XmlSerializer writes a value's element only while its matching
' flag is True. When reading, it sets that flag to True for each element it finds. The constructor
' clears all twelve flags, so none of the child elements is written until the caller assigns a
' value and then turns its flag on. Amounts and dCompet are kept as text and written exactly as
' stored, so any number or date formatting is the caller's job.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFeTotalISSQNtot

    ''' <summary>
    ''' Backing fields come in value/flag pairs. XmlSerializer only looks at the public properties,
    ''' so the property names, not these fields, become the XML element names.
    ''' </summary>
    Private _vServ As String
    Private _vServSpecified As Boolean
    Private _vBC As String
    Private _vBCSpecified As Boolean
    Private _vISS As String
    Private _vISSSpecified As Boolean
    Private _vPIS As String
    Private _vPISSpecified As Boolean
    Private _vCOFINS As String
    Private _vCOFINSSpecified As Boolean
    Private _dCompet As String
    Private _dCompetSpecified As Boolean
    Private _vDeducao As String
    Private _vDeducaoSpecified As Boolean
    Private _vOutro As String
    Private _vOutroSpecified As Boolean
    Private _vDescIncond As String
    Private _vDescIncondSpecified As Boolean
    Private _vDescCond As String
    Private _vDescCondSpecified As Boolean
    Private _vISSRet As String
    Private _vISSRetSpecified As Boolean
    Private _cRegTrib As TNFeInfNFeTotalISSQNtotCRegTrib
    Private _cRegTribSpecified As Boolean

    ''' <summary>
    ''' Boolean fields already start as False. These assignments make the starting state explicit,
    ''' and since every flag setter only stores its value, going through the properties changes
    ''' nothing else.
    ''' </summary>
    Public Sub New()
        vServSpecified = False
        vBCSpecified = False
        vISSSpecified = False
        vPISSpecified = False
        vCOFINSSpecified = False
        dCompetSpecified = False
        vDeducaoSpecified = False
        vOutroSpecified = False
        vDescIncondSpecified = False
        vDescCondSpecified = False
        vISSRetSpecified = False
        cRegTribSpecified = False
    End Sub

    ''' <summary>
    ''' Assigning vServ alone does not put it in the XML: while vServSpecified is False the element
    ''' is skipped. A Nothing value is also skipped, whatever the flag says.
    ''' </summary>
    Public Property vServ() As String
        Get
            Return Me._vServ
        End Get
        Set(ByVal value As String)
            Me._vServ = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag from becoming an element of its own. XmlSerializer still finds it
    ''' by the member-name-plus-"Specified" pattern. Example: vServ = "150.00" with the flag False
    ''' gives no vServ element, and with the flag True gives &lt;vServ&gt;150.00&lt;/vServ&gt;.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vServSpecified() As Boolean
        Get
            Return Me._vServSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vServSpecified = value
        End Set
    End Property

    Public Property vBC() As String
        Get
            Return _vBC
        End Get
        Set(ByVal value As String)
            _vBC = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vBCSpecified() As Boolean
        Get
            Return Me._vBCSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vBCSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' vISS, vPIS and vCOFINS below follow the same rule as vServ. Each is written only when both
    ''' its text is not Nothing and its own flag is True.
    ''' </summary>
    Public Property vISS() As String
        Get
            Return Me._vISS
        End Get
        Set(ByVal value As String)
            Me._vISS = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vISSSpecified() As Boolean
        Get
            Return Me._vISSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vISSSpecified = value
        End Set
    End Property

    Public Property vPIS() As String
        Get
            Return Me._vPIS
        End Get
        Set(ByVal value As String)
            Me._vPIS = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vPISSpecified() As Boolean
        Get
            Return Me._vPISSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vPISSpecified = value
        End Set
    End Property

    Public Property vCOFINS() As String
        Get
            Return Me._vCOFINS
        End Get
        Set(ByVal value As String)
            Me._vCOFINS = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vCOFINSSpecified() As Boolean
        Get
            Return Me._vCOFINSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vCOFINSSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' dCompet is a String, so the serializer neither formats nor validates it as a date. The text
    ''' is written as stored, and the caller decides its format.
    ''' </summary>
    Public Property dCompet() As String
        Get
            Return Me._dCompet
        End Get
        Set(ByVal value As String)
            Me._dCompet = value
        End Set
    End Property

    ''' <summary>
    ''' After deserialization this flag is True only if a dCompet element was present in the input,
    ''' which tells a missing value apart from an empty one.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dCompetSpecified() As Boolean
        Get
            Return Me._dCompetSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._dCompetSpecified = value
        End Set
    End Property

    Public Property vDeducao() As String
        Get
            Return Me._vDeducao
        End Get
        Set(ByVal value As String)
            Me._vDeducao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vDeducaoSpecified() As Boolean
        Get
            Return Me._vDeducaoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vDeducaoSpecified = value
        End Set
    End Property

    Public Property vOutro() As String
        Get
            Return Me._vOutro
        End Get
        Set(ByVal value As String)
            Me._vOutro = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vOutroSpecified() As Boolean
        Get
            Return Me._vOutroSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vOutroSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' vDescIncond and vDescCond are independent members with independent flags. Setting one flag
    ''' never turns the other on.
    ''' </summary>
    Public Property vDescIncond() As String
        Get
            Return Me._vDescIncond
        End Get
        Set(ByVal value As String)
            Me._vDescIncond = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vDescIncondSpecified() As Boolean
        Get
            Return Me._vDescIncondSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vDescIncondSpecified = value
        End Set
    End Property

    Public Property vDescCond() As String
        Get
            Return Me._vDescCond
        End Get
        Set(ByVal value As String)
            Me._vDescCond = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vDescCondSpecified() As Boolean
        Get
            Return Me._vDescCondSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vDescCondSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' vISSRet is the last text value of the group and obeys the same value/flag pairing as the
    ''' members above.
    ''' </summary>
    Public Property vISSRet() As String
        Get
            Return Me._vISSRet
        End Get
        Set(ByVal value As String)
            Me._vISSRet = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vISSRetSpecified() As Boolean
        Get
            Return Me._vISSRetSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vISSRetSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' cRegTrib is the only member here not held as text; it holds a
    ''' TNFeInfNFeTotalISSQNtotCRegTrib. It is written only while cRegTribSpecified is True, so
    ''' whatever value it holds, including its type's default, stays out of the XML until the flag
    ''' is set.
    ''' </summary>
    Public Property cRegTrib() As TNFeInfNFeTotalISSQNtotCRegTrib
        Get
            Return _cRegTrib
        End Get
        Set(ByVal value As TNFeInfNFeTotalISSQNtotCRegTrib)
            _cRegTrib = value
        End Set
    End Property

    ''' <summary>
    ''' When reading, XmlSerializer sets this flag only if a cRegTrib element was found. A False
    ''' flag after deserialization therefore means the element was absent, even though cRegTrib
    ''' still holds some value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cRegTribSpecified() As Boolean
        Get
            Return Me._cRegTribSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._cRegTribSpecified = value
        End Set
    End Property

End Class
End Namespace
