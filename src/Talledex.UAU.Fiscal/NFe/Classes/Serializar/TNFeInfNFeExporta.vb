' Holds five export values for an electronic invoice, two of type TUf and three strings, as a data
' object for XmlSerializer. Each value is paired with an XmlIgnore Boolean whose name ends in
' Specified, and the serializer checks that flag before writing the element. The constructor
' clears every flag through the properties, so a new object starts with all of them set to False.
' UFSaidaPais, xLocExporta and xLocDespacho are written once their flags are set to True.
Imports System.Xml.Serialization
Imports System.ComponentModel.DataAnnotations
Imports UAU.Interfaces.Infra.Classes.interfaces.repositorio
Imports UAU.Comp.DAO

Namespace NFe.Classes.Serializar

    ''' <summary> Informações de exportação da NFe. </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TNFeInfNFeExporta

        Private _UFEmbarq As TUf

        Private UFEmbarqSpecifiedValue As Boolean

        Private _xLocEmbarq As String

        Private xLocEmbarqSpecifiedValue As Boolean

        ''' <summary>
        ''' Enum-typed, so it always has a value; only UFSaidaPaisSpecified decides whether that
        ''' value reaches the XML.
        ''' </summary>
        Private _UFSaidaPais As TUf

        Private _UFSaidaPaisSpecified As Boolean

        Private _xLocExporta As String

        Private _xLocExportaSpecified As Boolean

        Private _xLocDespacho As String

        Private _xLocDespachoSpecified As Boolean

        Public Sub New()
            MyBase.New()

            ' Flags are cleared through the properties rather than the fields, so whatever each
            ' setter does also runs during construction.
            Me.UFEmbarqSpecified = False
            Me.xLocEmbarqSpecified = False
            Me.UFSaidaPaisSpecified = False
            Me.xLocExportaSpecified = False
            Me.xLocDespachoSpecified = False
        End Sub

        Public Property UFEmbarq As TUf
            Get
                Return _UFEmbarq
            End Get
            Set(ByVal value As TUf)
                _UFEmbarq = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UFEmbarqSpecified() As Boolean
            Get
                Return False
            End Get
            Set(ByVal value As Boolean)
                UFEmbarqSpecifiedValue = value
            End Set
        End Property

        Public Property xLocEmbarq As String
            Get
                Return _xLocEmbarq
            End Get
            Set(ByVal value As String)
                _xLocEmbarq = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xLocEmbarqSpecified() As Boolean
            Get
                Return False
            End Get
            Set(ByVal value As Boolean)
                xLocEmbarqSpecifiedValue = value
            End Set
        End Property

        Public Property UFSaidaPais As TUf
            Get
                Return _UFSaidaPais
            End Get
            Set(ByVal value As TUf)
                _UFSaidaPais = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored _UFSaidaPaisSpecified, so setting True makes the serializer write
        ''' UFSaidaPais and setting False leaves it out.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UFSaidaPaisSpecified() As Boolean
            Get
                Return _UFSaidaPaisSpecified
            End Get
            Set(ByVal value As Boolean)
                _UFSaidaPaisSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written under its own property name with no XmlElement attribute, like the other strings
        ''' in this class.
        ''' </summary>
        Public Property xLocExporta As String
            Get
                Return _xLocExporta
            End Get
            Set(ByVal value As String)
                _xLocExporta = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer reads this flag by name; while False, xLocExporta is omitted whatever
        ''' text it holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xLocExportaSpecified() As Boolean
            Get
                Return _xLocExportaSpecified
            End Get
            Set(ByVal value As Boolean)
                _xLocExportaSpecified = value
            End Set
        End Property

        Public Property xLocDespacho As String
            Get
                Return _xLocDespacho
            End Get
            Set(ByVal value As String)
                _xLocDespacho = value
            End Set
        End Property

        ''' <summary>
        ''' The same pairing applies to xLocDespacho: the flag, not whether the string is empty,
        ''' decides whether the element is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xLocDespachoSpecified() As Boolean
            Get
                Return _xLocDespachoSpecified
            End Get
            Set(ByVal value As Boolean)
                _xLocDespachoSpecified = value
            End Set
        End Property

    End Class

End Namespace
