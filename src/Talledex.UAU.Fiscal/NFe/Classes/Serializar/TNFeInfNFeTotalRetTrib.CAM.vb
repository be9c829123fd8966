' Holds seven optional retained-tax values as strings, each paired with a Boolean flag, for
' XmlSerializer to read and write. Getters and setters only store and return their backing fields
' and no property changes another, so a caller that wants an element written must assign both the
' value and its flag.
Namespace NFe.Classes.Serializar
''' <summary>
''' Retained federal tax totals. This uses the same rule: an element is written only when its
''' ...Specified flag is True, and reading XML sets the flag for each element found.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFeTotalRetTrib

    ''' <summary>
    ''' Values are kept as strings, so the text is written exactly as assigned; this class does no
    ''' numeric parsing, formatting or range checks.
    ''' </summary>
    Private _vRetPIS As String
    Private _vRetPISSpecified As Boolean
    Private _vRetCOFINS As String
    Private _vRetCOFINSSpecified As Boolean
    Private _vRetCSLL As String
    Private _vRetCSLLSpecified As Boolean
    Private _vBCIRRF As String
    Private _vBCIRRFSpecified As Boolean
    Private _vIRRF As String
    Private _vIRRFSpecified As Boolean
    Private _vBCRetPrev As String
    Private _vBCRetPrevSpecified As Boolean
    Private _vRetPrev As String
    Private _vRetPrevSpecified As Boolean

    ''' <summary>
    ''' All seven flags start False. A new instance with no flags set therefore serializes to an
    ''' element with no children.
    ''' </summary>
    Public Sub New()
        ' XmlSerializer needs this public parameterless constructor and calls it before reading,
        ' so any element missing from the input leaves its flag False.
        vRetPISSpecified = False
        vRetCOFINSSpecified = False
        vRetCSLLSpecified = False
        vBCIRRFSpecified = False
        vIRRFSpecified = False
        vBCRetPrevSpecified = False
        vRetPrevSpecified = False
    End Sub

    ''' <summary>
    ''' Assigning a value does not raise its flag. For example, vRetPIS = "12.50" with
    ''' vRetPISSpecified left False writes nothing, and setting the flag True as well writes a
    ''' vRetPIS child holding 12.50.
    ''' </summary>
    Public Property vRetPIS() As String
        Get
            Return Me._vRetPIS
        End Get
        Set(ByVal value As String)
            Me._vRetPIS = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still finds it by the
    ''' name vRetPIS plus Specified and uses it to decide whether vRetPIS is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vRetPISSpecified() As Boolean
        Get
            Return Me._vRetPISSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vRetPISSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' With no XmlElement attribute, the element name is the property name, so renaming this
    ''' property changes the XML tag that is written and expected on reading.
    ''' </summary>
    Public Property vRetCOFINS() As String
        Get
            Return Me._vRetCOFINS
        End Get
        Set(ByVal value As String)
            Me._vRetCOFINS = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vRetCOFINSSpecified() As Boolean
        Get
            Return Me._vRetCOFINSSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vRetCOFINSSpecified = value
        End Set
    End Property

    Public Property vRetCSLL() As String
        Get
            Return Me._vRetCSLL
        End Get
        Set(ByVal value As String)
            Me._vRetCSLL = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vRetCSLLSpecified() As Boolean
        Get
            Return Me._vRetCSLLSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vRetCSLLSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The base and amount pairs (vBCIRRF/vIRRF, vBCRetPrev/vRetPrev) have independent flags.
    ''' Setting one flag writes only that element. Nothing here requires the pair to be set
    ''' together.
    ''' </summary>
    Public Property vBCIRRF() As String
        Get
            Return Me._vBCIRRF
        End Get
        Set(ByVal value As String)
            Me._vBCIRRF = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vBCIRRFSpecified() As Boolean
        Get
            Return Me._vBCIRRFSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vBCIRRFSpecified = value
        End Set
    End Property

    Public Property vIRRF() As String
        Get
            Return Me._vIRRF
        End Get
        Set(ByVal value As String)
            Me._vIRRF = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vIRRFSpecified() As Boolean
        Get
            Return Me._vIRRFSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vIRRFSpecified = value
        End Set
    End Property

    Public Property vBCRetPrev() As String
        Get
            Return Me._vBCRetPrev
        End Get
        Set(ByVal value As String)
            Me._vBCRetPrev = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vBCRetPrevSpecified() As Boolean
        Get
            Return Me._vBCRetPrevSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vBCRetPrevSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The flag is matched by name, so renaming a value property without renaming its Specified
    ''' partner means the flag no longer controls that element.
    ''' </summary>
    Public Property vRetPrev() As String
        Get
            Return Me._vRetPrev
        End Get
        Set(ByVal value As String)
            Me._vRetPrev = value
        End Set
    End Property

    ''' <summary>
    ''' Reading XML that holds only vRetPrev sets just this flag True while the other six stay False
    ''' from the constructor, so writing that instance back emits only vRetPrev.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vRetPrevSpecified() As Boolean
        Get
            Return Me._vRetPrevSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vRetPrevSpecified = value
        End Set
    End Property

End Class
End Namespace
