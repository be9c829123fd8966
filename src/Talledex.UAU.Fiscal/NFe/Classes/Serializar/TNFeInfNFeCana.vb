' Data classes that the .NET XmlSerializer reads and writes as nested XML elements: TNFeInfNFeCana
' holds totals plus lists of TNFeInfNFeCanaForDia and TNFeInfNFeCanaDeduc, TNFeInfNFeCobr holds
' one TNFeInfNFeCobrFat and a list of TNFeInfNFeCobrDup, and TNFeInfNFeCompra stands alone. Every
' value is kept as a String, so numbers and dates must already be formatted when assigned, and
' they are written out unchanged. Each member has a paired Boolean ...Specified flag that the
' serializer checks by name: when the flag is False the member is left out of the output, and when
' a document is read the flag is set True for each element found. Constructors set every flag to
' False, so a caller must set a value and its flag together for the value to appear.
Imports Talledex.UAU.Fiscal.NFe.Classes.Convert
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)> ' VB para COM.
Public Class TNFeInfNFeCana
	''' <summary>
	''' Every value field here has a matching ...Specified field, and the serializer reads the two
	''' as a pair, so setting only the value still leaves it out of the XML.
	''' </summary>
	Private _safra As String
	Private _safraSpecified As Boolean
	Private _ref As String
	Private _refSpecified As Boolean
	''' <summary>
	''' Starts as an empty list from the constructor rather than Nothing, so callers can Add items
	''' directly, but the items reach the output only when _forDiaSpecified is also True.
	''' </summary>
	Private _forDia As List(Of TNFeInfNFeCanaForDia)
	Private _forDiaSpecified As Boolean
	Private _qTotMes As String
	Private _qTotMesSpecified As Boolean
	Private _qTotAnt As String
	Private _qTotAntSpecified As Boolean
	Private _qTotGer As String
	Private _qTotGerSpecified As Boolean
	Private _deduc As List(Of TNFeInfNFeCanaDeduc)
	Private _deducSpecified As Boolean
	Private _vFor As String
	Private _vForSpecified As Boolean
	Private _vTotDed As String
	Private _vTotDedSpecified As Boolean
	Private _vLiqFor As String
	Private _vLiqForSpecified As Boolean

	''' <summary>
	''' Creates both lists so that forDia and deduc are never Nothing on a new instance, although a
	''' later assignment can still replace them with Nothing; the flags are set False explicitly
	''' even though a Boolean already defaults to False.
	''' </summary>
	Public Sub New()
		Me.safraSpecified = False
		Me.refSpecified = False
		Me.forDia = New List(Of TNFeInfNFeCanaForDia)
		Me.forDiaSpecified = False
		Me.qTotMesSpecified = False
		Me.qTotAntSpecified = False
		Me.qTotGerSpecified = False
		Me.deduc = New List(Of TNFeInfNFeCanaDeduc)
		Me.deducSpecified = False
		Me.vForSpecified = False
		Me.vTotDedSpecified = False
		Me.vLiqForSpecified = False
	End Sub

	''' <summary>
	''' Written as a safra element named after the property; the string is passed through with no
	''' format check here.
	''' </summary>
	Public Property safra() As String
		Get
			Return Me._safra
		End Get
		Set
			Me._safra = value
		End Set
	End Property

	''' <summary>
	''' XmlIgnore keeps the flag itself out of the XML, but the serializer still uses it through the
	''' member name plus Specified convention to decide whether safra is written, so renaming either
	''' property breaks the pairing.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property safraSpecified() As Boolean
		Get
			Return Me._safraSpecified
		End Get
		Set
			Me._safraSpecified = value
		End Set
	End Property

	Public Property ref() As String
		Get
			Return Me._ref
		End Get
		Set
			Me._ref = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property refSpecified() As Boolean
		Get
			Return Me._refSpecified
		End Get
		Set
			Me._refSpecified = value
		End Set
	End Property

	''' <summary>
	''' An XmlElement name on a List makes each item its own forDia element, placed directly inside
	''' this element with no wrapping collection element; for example, two items give two sibling
	''' forDia elements.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("forDia")>
	Public Property forDia() As List(Of TNFeInfNFeCanaForDia)
		Get
			Return Me._forDia
		End Get
		Set
			Me._forDia = value
		End Set
	End Property

	''' <summary>
	''' Controls the whole list: when False, no forDia element is written even if the list holds
	''' items.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property forDiaSpecified() As Boolean
		Get
			Return Me._forDiaSpecified
		End Get
		Set
			Me._forDiaSpecified = value
		End Set
	End Property

	''' <summary>
	''' qTotMes, qTotAnt and qTotGer are independent strings, and nothing in this class keeps any
	''' total among them consistent, so a caller who changes one must update the others.
	''' </summary>
	Public Property qTotMes() As String
		Get
			Return Me._qTotMes
		End Get
		Set
			Me._qTotMes = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property qTotMesSpecified() As Boolean
		Get
			Return Me._qTotMesSpecified
		End Get
		Set
			Me._qTotMesSpecified = value
		End Set
	End Property

	Public Property qTotAnt() As String
		Get
			Return Me._qTotAnt
		End Get
		Set
			Me._qTotAnt = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property qTotAntSpecified() As Boolean
		Get
			Return Me._qTotAntSpecified
		End Get
		Set
			Me._qTotAntSpecified = value
		End Set
	End Property

	Public Property qTotGer() As String
		Get
			Return Me._qTotGer
		End Get
		Set
			Me._qTotGer = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property qTotGerSpecified() As Boolean
		Get
			Return Me._qTotGerSpecified
		End Get
		Set
			Me._qTotGerSpecified = value
		End Set
	End Property

	''' <summary>
	''' Uses the same repeated-element layout as forDia: each TNFeInfNFeCanaDeduc becomes its own
	''' deduc element directly under this one.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("deduc")>
	Public Property deduc() As List(Of TNFeInfNFeCanaDeduc)
		Get
			Return Me._deduc
		End Get
		Set
			Me._deduc = value
		End Set
	End Property

	''' <summary>
	''' When False, the whole deduc list is omitted, whatever it holds.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property deducSpecified() As Boolean
		Get
			Return Me._deducSpecified
		End Get
		Set
			Me._deducSpecified = value
		End Set
	End Property

	''' <summary>
	''' vFor, vTotDed and vLiqFor are stored separately; no property here derives vLiqFor from the
	''' other two, so the caller must supply all three consistently.
	''' </summary>
	Public Property vFor() As String
		Get
			Return Me._vFor
		End Get
		Set
			Me._vFor = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property vForSpecified() As Boolean
		Get
			Return Me._vForSpecified
		End Get
		Set
			Me._vForSpecified = value
		End Set
	End Property

	Public Property vTotDed() As String
		Get
			Return Me._vTotDed
		End Get
		Set
			Me._vTotDed = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property vTotDedSpecified() As Boolean
		Get
			Return Me._vTotDedSpecified
		End Get
		Set
			Me._vTotDedSpecified = value
		End Set
	End Property

	Public Property vLiqFor() As String
		Get
			Return Me._vLiqFor
		End Get
		Set
			Me._vLiqFor = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property vLiqForSpecified() As Boolean
		Get
			Return Me._vLiqForSpecified
		End Get
		Set
			Me._vLiqForSpecified = value
		End Set
	End Property
End Class
<System.Runtime.InteropServices.ComVisible(False)> ' VB para COM.
Public Class TNFeInfNFeCanaDeduc
	''' <summary>
	''' Describes one deduction entry. Because a non-Nothing object is still written as an element,
	''' an entry added to deduc with neither flag set produces an empty deduc element.
	''' </summary>
	Private _xDed As String
	Private _xDedSpecified As Boolean
	Private _vDed As String
	Private _vDedSpecified As Boolean
	Public Sub New()
		Me.xDedSpecified = False
		Me.vDedSpecified = False
	End Sub
	Public Property xDed() As String
		Get
			Return Me._xDed
		End Get
		Set
			Me._xDed = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property xDedSpecified() As Boolean
		Get
			Return Me._xDedSpecified
		End Get
		Set
			Me._xDedSpecified = value
		End Set
	End Property
	Public Property vDed() As String
		Get
			Return Me._vDed
		End Get
		Set
			Me._vDed = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property vDedSpecified() As Boolean
		Get
			Return Me._vDedSpecified
		End Get
		Set
			Me._vDedSpecified = value
		End Set
	End Property
End Class
<System.Runtime.InteropServices.ComVisible(False)> ' VB para COM.
Public Class TNFeInfNFeCanaForDia
	''' <summary>
	''' Describes one day's entry: qtde becomes a child element and dia becomes an attribute of the
	''' same forDia element, so dia "5" with qtde "100" gives a forDia element with dia="5" that
	''' contains qtde.
	''' </summary>
	Private _qtde As String
	Private _qtdeSpecified As Boolean
	Private _dia As String
	Private _diaSpecified As Boolean
	Public Sub New()
		Me.qtdeSpecified = False
		Me.diaSpecified = False
	End Sub
	Public Property qtde() As String
		Get
			Return Me._qtde
		End Get
		Set
			Me._qtde = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property qtdeSpecified() As Boolean
		Get
			Return Me._qtdeSpecified
		End Get
		Set
			Me._qtdeSpecified = value
		End Set
	End Property
	''' <summary>
	''' XmlAttribute turns dia into an attribute of the enclosing forDia element instead of a child
	''' element; diaSpecified still decides whether the attribute is written.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>
	Public Property dia() As String
		Get
			Return Me._dia
		End Get
		Set
			Me._dia = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property diaSpecified() As Boolean
		Get
			Return Me._diaSpecified
		End Get
		Set
			Me._diaSpecified = value
		End Set
	End Property
End Class
  
<System.Runtime.InteropServices.ComVisible(False)> ' VB para COM.
Public Class TNFeInfNFeCobr

	''' <summary>
	''' fat is a single nested object, while dup holds any number of repeated elements.
	''' </summary>
	Private _fat As TNFeInfNFeCobrFat

	Private _fatSpecified As Boolean

	Private _dup As List(Of TNFeInfNFeCobrDup)

	Private _dupSpecified As Boolean

    ''' <summary>
    ''' fat is created up front so its fields can be filled without a Nothing check, but
    ''' fatSpecified stays False, so the fat element is omitted until a caller sets that flag to
    ''' True.
    ''' </summary>
    Public Sub New()
        Me.fat = New Talledex.UAU.Fiscal.NFe.Classes.Serializar.TNFeInfNFeCobrFat
        Me.fatSpecified = False
        Me.dup = New List(Of TNFeInfNFeCobrDup)
        Me.dupSpecified = False
    End Sub


    Public Property fat() As TNFeInfNFeCobrFat
        Get
            Return Me._fat
        End Get
        Set
            Me._fat = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property fatSpecified() As Boolean
        Get
            Return Me._fatSpecified
        End Get
        Set
            Me._fatSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Each TNFeInfNFeCobrDup in the list is written as its own dup element with no wrapper, and
    ''' dupSpecified controls the whole list.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("dup")>
    Public Property dup() As List(Of TNFeInfNFeCobrDup)
        Get
            Return Me._dup
        End Get
        Set
            Me._dup = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dupSpecified() As Boolean
        Get
            Return Me._dupSpecified
        End Get
        Set
            Me._dupSpecified = value
        End Set
    End Property
End Class
<System.Runtime.InteropServices.ComVisible(False)> ' VB para COM.
Public Class TNFeInfNFeCobrDup

    ''' <summary>
    ''' The number, due date and value are plain strings that are written unchanged, so the caller
    ''' must format the date and amount.
    ''' </summary>
    Private _nDup As String

    Private _nDupSpecified As Boolean

    Private _dVenc As String

    Private _dVencSpecified As Boolean

    Private _vDup As String

    Private _vDupSpecified As Boolean


    Public Sub New()
        Me.nDupSpecified = False
        Me.dVencSpecified = False
        Me.vDupSpecified = False
    End Sub


    Public Property nDup() As String
        Get
            Return Me._nDup
        End Get
        Set
            Me._nDup = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nDupSpecified() As Boolean
        Get
            Return Me._nDupSpecified
        End Get
        Set
            Me._nDupSpecified = value
        End Set
    End Property


    Public Property dVenc() As String
        Get
            Return Me._dVenc
        End Get
        Set
            Me._dVenc = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dVencSpecified() As Boolean
        Get
            Return Me._dVencSpecified
        End Get
        Set
            Me._dVencSpecified = value
        End Set
    End Property


    Public Property vDup() As String
        Get
            Return Me._vDup
        End Get
        Set
            Me._vDup = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vDupSpecified() As Boolean
        Get
            Return Me._vDupSpecified
        End Get
        Set
            Me._vDupSpecified = value
        End Set
    End Property
End Class
<System.Runtime.InteropServices.ComVisible(False)> ' VB para COM.
Public Class TNFeInfNFeCobrFat
	''' <summary>
	''' vOrig, vDesc and vLiq are independent strings; nothing in this class computes vLiq from
	''' vOrig and vDesc.
	''' </summary>
	Private _nFat As String
	Private _nFatSpecified As Boolean
	Private _vOrig As String
	Private _vOrigSpecified As Boolean
	Private _vDesc As String
	Private _vDescSpecified As Boolean
	Private _vLiq As String
	Private _vLiqSpecified As Boolean
	''' <summary>
	''' A Sub New with no access modifier is Public in a VB class, which gives XmlSerializer the
	''' parameterless constructor it needs.
	''' </summary>
	Sub New()
		Me.nFatSpecified = False
		Me.vOrigSpecified = False
		Me.vDescSpecified = False
		Me.vLiqSpecified = False
	End Sub
	Public Property nFat() As String
		Get
			Return Me._nFat
		End Get
		Set
			Me._nFat = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property nFatSpecified() As Boolean
		Get
			Return Me._nFatSpecified
		End Get
		Set
			Me._nFatSpecified = value
		End Set
	End Property
	Public Property vOrig() As String
		Get
			Return Me._vOrig
		End Get
		Set
			Me._vOrig = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property vOrigSpecified() As Boolean
		Get
			Return Me._vOrigSpecified
		End Get
		Set
			Me._vOrigSpecified = value
		End Set
	End Property
	Public Property vDesc() As String
		Get
			Return Me._vDesc
		End Get
		Set
			Me._vDesc = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property vDescSpecified() As Boolean
		Get
			Return Me._vDescSpecified
		End Get
		Set
			Me._vDescSpecified = value
		End Set
	End Property
	Public Property vLiq() As String
		Get
			Return Me._vLiq
		End Get
		Set
			Me._vLiq = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property vLiqSpecified() As Boolean
		Get
			Return Me._vLiqSpecified
		End Get
		Set
			Me._vLiqSpecified = value
		End Set
	End Property
End Class
<System.Runtime.InteropServices.ComVisible(False)> ' VB para COM.
Public Class TNFeInfNFeCompra
	''' <summary>
	''' Three optional text fields with no nested objects or lists, each written only when its own
	''' flag is True.
	''' </summary>
	Private _xNEmp As String
	Private _xNEmpSpecified As Boolean
	Private _xPed As String
	Private _xPedSpecified As Boolean
	Private _xCont As String
	Private _xContSpecified As Boolean
	Sub New()
		Me.xNEmpSpecified = False
		Me.xPedSpecified = False
		Me.xContSpecified = False
	End Sub
	Public Property xNEmp() As String
		Get
			Return Me._xNEmp
		End Get
		Set
			Me._xNEmp = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property xNEmpSpecified() As Boolean
		Get
			Return Me._xNEmpSpecified
		End Get
		Set
			Me._xNEmpSpecified = value
		End Set
	End Property
	Public Property xPed() As String
		Get
			Return Me._xPed
		End Get
		Set
			Me._xPed = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property xPedSpecified() As Boolean
		Get
			Return Me._xPedSpecified
		End Get
		Set
			Me._xPedSpecified = value
		End Set
	End Property
	Public Property xCont() As String
		Get
			Return Me._xCont
		End Get
		Set
			Me._xCont = value
		End Set
	End Property
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property xContSpecified() As Boolean
		Get
			Return Me._xContSpecified
		End Get
		Set
			Me._xContSpecified = value
		End Set
	End Property
End Class
End Namespace
