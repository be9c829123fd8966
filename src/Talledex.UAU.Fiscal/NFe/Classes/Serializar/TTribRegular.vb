' Maps a set of tax values for XmlSerializer: CSTReg, cClassTribReg, and three pairs of
' pAliqEfetReg and vTribReg values for IBSUF, IBSMun and CBS, all held as strings. Each value has
' a Specified flag that the serializer checks before writing and sets when it reads the element.
' The constructor clears all eight flags, so a new instance writes an empty element until the
' caller sets values and flags together. Element names equal the property names, since no member
' renames itself.
Imports System.Xml
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Has no XmlType or XmlRoot attribute, so its element name and namespace come from the member
    ''' of the containing class that holds it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TTribRegular

        Private _CSTReg As String

        Private _CSTRegSpecified As Boolean


        Private _cClassTribReg As String

        Private _cClassTribRegSpecified As Boolean

        ''' <summary>
        ''' Amounts and percentages are Strings, so the serializer writes exactly the text supplied.
        ''' The caller fixes the decimal separator and digit count before assignment, and reading
        ''' returns the text without parsing it.
        ''' </summary>
        Private _pAliqEfetRegIBSUF As String

        Private _pAliqEfetRegIBSUFSpecified As Boolean

        Private _vTribRegIBSUF As String

        Private _vTribRegIBSUFSpecified As Boolean

        Private _pAliqEfetRegIBSMun As String

        Private _pAliqEfetRegIBSMunSpecified As Boolean

        Private _vTribRegIBSMun As String

        Private _vTribRegIBSMunSpecified As Boolean

        Private _pAliqEfetRegCBS As String

        Private _pAliqEfetRegCBSSpecified As Boolean

        Private _vTribRegCBS As String

        Private _vTribRegCBSSpecified As Boolean

        ''' <summary>
        ''' Only flags are set here; the value fields start as Nothing. Example: assigning
        ''' vTribRegCBS = "12.34" alone writes nothing for it, while also setting
        ''' vTribRegCBSSpecified = True writes a vTribRegCBS element containing 12.34.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.CSTRegSpecified = False

            Me.cClassTribRegSpecified = False

            Me.pAliqEfetRegIBSUFSpecified = False

            Me.vTribRegIBSUFSpecified = False

            Me.pAliqEfetRegIBSMunSpecified = False

            Me.vTribRegIBSMunSpecified = False

            Me.pAliqEfetRegCBSSpecified = False

            Me.vTribRegCBSSpecified = False
        End Sub

        ''' <summary>
        ''' CSTReg and cClassTribReg are codes kept as text, so any leading zeros supplied survive
        ''' serialization unchanged.
        ''' </summary>
        Public Property CSTReg As String
            Get
                Return Me._CSTReg
            End Get
            Set(ByVal value As String)
                Me._CSTReg = value
            End Set
        End Property


        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer uses it only through the
        ''' Specified naming rule. The same holds for every flag below.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CSTRegSpecified As Boolean
            Get
                Return Me._CSTRegSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CSTRegSpecified = value
            End Set
        End Property


        Public Property cClassTribReg As String
            Get
                Return Me._cClassTribReg
            End Get
            Set(ByVal value As String)
                Me._cClassTribReg = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cClassTribRegSpecified As Boolean
            Get
                Return Me._cClassTribRegSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cClassTribRegSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' Each value must be set together with its flag: a value whose flag stays False is dropped
        ''' from the output without any error.
        ''' </summary>
        Public Property pAliqEfetRegIBSUF As String
            Get
                Return Me._pAliqEfetRegIBSUF
            End Get
            Set(ByVal value As String)
                Me._pAliqEfetRegIBSUF = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pAliqEfetRegIBSUFSpecified As Boolean
            Get
                Return Me._pAliqEfetRegIBSUFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pAliqEfetRegIBSUFSpecified = value
            End Set
        End Property


        Public Property vTribRegIBSUF As String
            Get
                Return Me._vTribRegIBSUF
            End Get
            Set(ByVal value As String)
                Me._vTribRegIBSUF = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vTribRegIBSUFSpecified As Boolean
            Get
                Return Me._vTribRegIBSUFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vTribRegIBSUFSpecified = value
            End Set
        End Property


        Public Property pAliqEfetRegIBSMun As String
            Get
                Return Me._pAliqEfetRegIBSMun
            End Get
            Set(ByVal value As String)
                Me._pAliqEfetRegIBSMun = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pAliqEfetRegIBSMunSpecified As Boolean
            Get
                Return Me._pAliqEfetRegIBSMunSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pAliqEfetRegIBSMunSpecified = value
            End Set
        End Property


        Public Property vTribRegIBSMun As String
            Get
                Return Me._vTribRegIBSMun
            End Get
            Set(ByVal value As String)
                Me._vTribRegIBSMun = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vTribRegIBSMunSpecified As Boolean
            Get
                Return Me._vTribRegIBSMunSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vTribRegIBSMunSpecified = value
            End Set
        End Property


        Public Property pAliqEfetRegCBS As String
            Get
                Return Me._pAliqEfetRegCBS
            End Get
            Set(ByVal value As String)
                Me._pAliqEfetRegCBS = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pAliqEfetRegCBSSpecified As Boolean
            Get
                Return Me._pAliqEfetRegCBSSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pAliqEfetRegCBSSpecified = value
            End Set
        End Property


        Public Property vTribRegCBS As String
            Get
                Return Me._vTribRegCBS
            End Get
            Set(ByVal value As String)
                Me._vTribRegCBS = value
            End Set
        End Property


        ''' <summary>
        ''' After reading, a flag left False means the element was absent, so checking the flag
        ''' rather than the string tells a missing value apart from a supplied one.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vTribRegCBSSpecified As Boolean
            Get
                Return Me._vTribRegCBSSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vTribRegCBSSpecified = value
            End Set
        End Property
    End Class

End Namespace
