' Holds one group of tax values as strings for XmlSerializer, each paired with a Boolean flag that
' decides whether its element is written. Values are stored and returned unchanged, with no
' parsing, rounding or cross-check between them, so callers must supply text already in its final
' XML form. The serializer reads each property named as a value plus Specified to decide whether
' to emit that element, and sets the flag to True when it finds the element while reading. A new
' instance therefore writes an empty group until the caller assigns both a value and its flag.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    ''' <summary>
    ''' ComVisible(False) keeps this type out of COM type libraries even when the assembly itself is
    ''' exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TIS
        ''' <summary>
        ''' Backing field for CSTIS; like every value field in this class it stays Nothing until
        ''' assigned.
        ''' </summary>
        Private _CSTIS As String

        Private _CSTISSpecified As Boolean

        Private _cClassTribIS As String

        Private _cClassTribISSpecified As Boolean

        Private _vBCIS As String

        Private _vBCISSpecified As Boolean

        Private _pIS As String

        Private _pISSpecified As Boolean

        Private _pISEspec As String

        Private _pISEspecSpecified As Boolean

        Private _uTrib As String

        Private _uTribSpecified As Boolean

        Private _qTrib As String

        Private _qTribSpecified As Boolean

        Private _vIS As String

        Private _vISSpecified As Boolean

        ''' <summary>
        ''' Clears every flag so a fresh instance emits no optional element; Boolean fields already
        ''' start False, so these assignments only make that starting state explicit.
        ''' </summary>
        Public Sub New()
            CSTISSpecified = False
            cClassTribISSpecified = False
            vBCISSpecified = False
            pISSpecified = False
            pISEspecSpecified = False
            uTribSpecified = False
            qTribSpecified = False
            vISSpecified = False
        End Sub

        ''' <summary>
        ''' The element name is the property name, since no XmlElement attribute renames it; setting
        ''' this value alone writes nothing while CSTISSpecified stays False.
        ''' </summary>
        Public Property CSTIS() As String
            Get
                Return Me._CSTIS
            End Get
            Set
                Me._CSTIS = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML while the serializer still finds it by
        ''' the name pattern, so renaming either property of the pair breaks the link.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CSTISSpecified() As Boolean
            Get
                Return Me._CSTISSpecified
            End Get
            Set
                Me._CSTISSpecified = value
            End Set
        End Property

        Public Property cClassTribIS() As String
            Get
                Return Me._cClassTribIS
            End Get
            Set
                Me._cClassTribIS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cClassTribISSpecified() As Boolean
            Get
                Return Me._cClassTribISSpecified
            End Get
            Set
                Me._cClassTribISSpecified = value
            End Set
        End Property

        Public Property vBCIS() As String
            Get
                Return Me._vBCIS
            End Get
            Set
                Me._vBCIS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vBCISSpecified() As Boolean
            Get
                Return Me._vBCISSpecified
            End Get
            Set
                Me._vBCISSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Example: pIS set to "5.00" with pISSpecified False produces no pIS element; raising the
        ''' flag writes a pIS element whose text is exactly 5.00.
        ''' </summary>
        Public Property pIS() As String
            Get
                Return Me._pIS
            End Get
            Set
                Me._pIS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pISSpecified() As Boolean
            Get
                Return Me._pISSpecified
            End Get
            Set
                Me._pISSpecified = value
            End Set
        End Property

        Public Property pISEspec() As String
            Get
                Return Me._pISEspec
            End Get
            Set
                Me._pISEspec = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pISEspecSpecified() As Boolean
            Get
                Return Me._pISEspecSpecified
            End Get
            Set
                Me._pISEspecSpecified = value
            End Set
        End Property

        Public Property uTrib() As String
            Get
                Return Me._uTrib
            End Get
            Set
                Me._uTrib = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property uTribSpecified() As Boolean
            Get
                Return Me._uTribSpecified
            End Get
            Set
                Me._uTribSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' qTrib and uTrib carry separate flags, so nothing here makes them appear together;
        ''' whether both are written is up to the caller.
        ''' </summary>
        Public Property qTrib() As String
            Get
                Return Me._qTrib
            End Get
            Set
                Me._qTrib = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property qTribSpecified() As Boolean
            Get
                Return Me._qTribSpecified
            End Get
            Set
                Me._qTribSpecified = value
            End Set
        End Property

        Public Property vIS() As String
            Get
                Return Me._vIS
            End Get
            Set
                Me._vIS = value
            End Set
        End Property

        ''' <summary>
        ''' After deserialization this flag is True only when a vIS element was present, which lets
        ''' callers tell an absent element from an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vISSpecified() As Boolean
            Get
                Return Me._vISSpecified
            End Get
            Set
                Me._vISSpecified = value
            End Set
        End Property
    End Class
End Namespace
