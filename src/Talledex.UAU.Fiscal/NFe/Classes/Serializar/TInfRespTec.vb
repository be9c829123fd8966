' Carries contact and identification values as an XmlSerializer group, each optional element
' paired with a Boolean flag that controls whether it is written. Five values are plain strings
' written verbatim, and hashCSRT is a byte array encoded as base64 text. The constructor clears
' all six flags, so nothing is emitted until the caller sets a value and its flag together, and
' the serializer sets a flag to True when it reads the matching element.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TInfRespTec
        ''' <summary>
        ''' Held as text with no format check, so whatever digits or punctuation the caller stores
        ''' are written as they are.
        ''' </summary>
        Private _CNPJ As String

        Private _CNPJSpecified As Boolean

        Private _xContato As String

        Private _xContatoSpecified As Boolean

        Private _email As String

        Private _emailSpecified As Boolean

        Private _fone As String

        Private _foneSpecified As Boolean

        Private _idCSRT As String

        Private _idCSRTSpecified As Boolean

        ''' <summary>
        ''' Raw bytes rather than text; they become base64 only when serialized.
        ''' </summary>
        Private _hashCSRT() As Byte

        Private _hashCSRTSpecified As Boolean

        Public Sub New()
            CNPJSpecified = False
            xContatoSpecified = False
            emailSpecified = False
            foneSpecified = False
            idCSRTSpecified = False
            hashCSRTSpecified = False
        End Sub

        Public Property CNPJ() As String
            Get
                Return Me._CNPJ
            End Get
            Set
                Me._CNPJ = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CNPJSpecified() As Boolean
            Get
                Return Me._CNPJSpecified
            End Get
            Set
                Me._CNPJSpecified = value
            End Set
        End Property

        Public Property xContato() As String
            Get
                Return Me._xContato
            End Get
            Set
                Me._xContato = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xContatoSpecified() As Boolean
            Get
                Return Me._xContatoSpecified
            End Get
            Set
                Me._xContatoSpecified = value
            End Set
        End Property

        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set
                Me._email = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property emailSpecified() As Boolean
            Get
                Return Me._emailSpecified
            End Get
            Set
                Me._emailSpecified = value
            End Set
        End Property

        Public Property fone() As String
            Get
                Return Me._fone
            End Get
            Set
                Me._fone = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property foneSpecified() As Boolean
            Get
                Return Me._foneSpecified
            End Get
            Set
                Me._foneSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' idCSRT and hashCSRT have separate flags, so nothing here keeps the two elements
        ''' appearing together.
        ''' </summary>
        Public Property idCSRT() As String
            Get
                Return Me._idCSRT
            End Get
            Set
                Me._idCSRT = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idCSRTSpecified() As Boolean
            Get
                Return Me._idCSRTSpecified
            End Get
            Set
                Me._idCSRTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType base64Binary makes the serializer write the bytes as base64 text and decode
        ''' them on read; for example a 20-byte array becomes 28 characters, since each 3 bytes map
        ''' to 4.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> _
        Public Property hashCSRT() As Byte()
            Get
                Return Me._hashCSRT
            End Get
            Set
                Me._hashCSRT = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning hashCSRT does not raise this flag, so the array and its flag must both be set
        ''' for the element to be written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property hashCSRTSpecified() As Boolean
            Get
                Return Me._hashCSRTSpecified
            End Get
            Set
                Me._hashCSRTSpecified = value
            End Set
        End Property
    End Class
End Namespace
