' Holds fourteen values for one note record, among them a key string, an XML string, two dates, a
' total and two CNPJ strings. Each value sits behind an overridable property over a protected
' field, and a column-names object is cached per instance. Every field has the same non-nullable
' type as its property, so any property can be read before it is set and returns its type default.
' The full constructor routes every argument through its setter; nothing is validated, parsed or
' cross-checked.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual again: the fourteen properties and ColumnNames, in this order, make up the generated
''' COM interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisEntXMLInfo
    Inherits Info

    ''' <summary>
    ''' On an empty instance, Identificador_nfe, Tipo_nfe, ValorTotNota_nfe and
    ''' OptanteSimplesNacional_nfe read 0, both dates read DateTime.MinValue and every string reads
    ''' Nothing until set.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets the fourteen values in parameter order through the overridable setters, so an
    ''' overriding setter sees the earlier properties filled and the later ones still at their
    ''' defaults.
    ''' </summary>
    Public Sub New(ByVal Identificador_nfe As Integer, ByVal ChaveNFe_nfe As String, ByVal ArquivoXML_nfe As String, ByVal NumeroNFe_nfe As String, ByVal Tipo_nfe As Byte, ByVal Especie_nfe As String, ByVal Serie_nfe As String, ByVal DataEmissao_nfe As DateTime, ByVal DataSaiEnt_nfe As DateTime, ByVal ValorTotNota_nfe As Double, ByVal CNPJEmitente_nfe As String, ByVal CNPJDestinatario_nfe As String, ByVal CodigoServico_nfe As String, ByVal OptanteSimplesNacional_nfe As Byte)
        Me.Identificador_nfe = Identificador_nfe
        Me.ChaveNFe_nfe = ChaveNFe_nfe
        Me.ArquivoXML_nfe = ArquivoXML_nfe
        Me.NumeroNFe_nfe = NumeroNFe_nfe
        Me.Tipo_nfe = Tipo_nfe
        Me.Especie_nfe = Especie_nfe
        Me.Serie_nfe = Serie_nfe
        Me.DataEmissao_nfe = DataEmissao_nfe
        Me.DataSaiEnt_nfe = DataSaiEnt_nfe
        Me.ValorTotNota_nfe = ValorTotNota_nfe
        Me.CNPJEmitente_nfe = CNPJEmitente_nfe
        Me.CNPJDestinatario_nfe = CNPJDestinatario_nfe
        Me.CodigoServico_nfe = CodigoServico_nfe
        Me.OptanteSimplesNacional_nfe = OptanteSimplesNacional_nfe
    End Sub

    Protected _Identificador_nfe As Integer
    Public Overridable Property Identificador_nfe() As Integer
        Get
            Return _Identificador_nfe
        End Get
        Set(ByVal value As Integer)
            _Identificador_nfe = value
        End Set
    End Property

    ''' <summary>
    ''' The key is stored exactly as passed; no length, digit or checksum test happens here.
    ''' </summary>
    Protected _ChaveNFe_nfe As String
    Public Overridable Property ChaveNFe_nfe() As String
        Get
            Return _ChaveNFe_nfe
        End Get
        Set(ByVal value As String)
            _ChaveNFe_nfe = value
        End Set
    End Property

    ''' <summary>
    ''' The class only holds this string; it opens, parses and validates nothing.
    ''' </summary>
    Protected _ArquivoXML_nfe As String
    Public Overridable Property ArquivoXML_nfe() As String
        Get
            Return _ArquivoXML_nfe
        End Get
        Set(ByVal value As String)
            _ArquivoXML_nfe = value
        End Set
    End Property

    ''' <summary>
    ''' The number is kept as a String, so leading zeros and any non-digit characters stay exactly
    ''' as given.
    ''' </summary>
    Protected _NumeroNFe_nfe As String
    Public Overridable Property NumeroNFe_nfe() As String
        Get
            Return _NumeroNFe_nfe
        End Get
        Set(ByVal value As String)
            _NumeroNFe_nfe = value
        End Set
    End Property

    Protected _Tipo_nfe As Byte
    Public Overridable Property Tipo_nfe() As Byte
        Get
            Return _Tipo_nfe
        End Get
        Set(ByVal value As Byte)
            _Tipo_nfe = value
        End Set
    End Property

    Protected _Especie_nfe As String
    Public Overridable Property Especie_nfe() As String
        Get
            Return _Especie_nfe
        End Get
        Set(ByVal value As String)
            _Especie_nfe = value
        End Set
    End Property

    Protected _Serie_nfe As String
    Public Overridable Property Serie_nfe() As String
        Get
            Return _Serie_nfe
        End Get
        Set(ByVal value As String)
            _Serie_nfe = value
        End Set
    End Property

    ''' <summary>
    ''' Plain DateTime, so an unset date cannot be told apart from a real DateTime.MinValue;
    ''' DataSaiEnt_nfe below behaves the same way.
    ''' </summary>
    Protected _DataEmissao_nfe As DateTime
    Public Overridable Property DataEmissao_nfe() As DateTime
        Get
            Return _DataEmissao_nfe
        End Get
        Set(ByVal value As DateTime)
            _DataEmissao_nfe = value
        End Set
    End Property

    Protected _DataSaiEnt_nfe As DateTime
    Public Overridable Property DataSaiEnt_nfe() As DateTime
        Get
            Return _DataSaiEnt_nfe
        End Get
        Set(ByVal value As DateTime)
            _DataSaiEnt_nfe = value
        End Set
    End Property

    ''' <summary>
    ''' Double stores the total as binary floating point, so decimal amounts such as 0.1 are not
    ''' exact; compare totals with a tolerance rather than with equality.
    ''' </summary>
    Protected _ValorTotNota_nfe As Double
    Public Overridable Property ValorTotNota_nfe() As Double
        Get
            Return _ValorTotNota_nfe
        End Get
        Set(ByVal value As Double)
            _ValorTotNota_nfe = value
        End Set
    End Property

    ''' <summary>
    ''' CNPJEmitente_nfe and CNPJDestinatario_nfe are separate strings with no format check, and
    ''' nothing here stops them from being equal.
    ''' </summary>
    Protected _CNPJEmitente_nfe As String
    Public Overridable Property CNPJEmitente_nfe() As String
        Get
            Return _CNPJEmitente_nfe
        End Get
        Set(ByVal value As String)
            _CNPJEmitente_nfe = value
        End Set
    End Property

    Protected _CNPJDestinatario_nfe As String
    Public Overridable Property CNPJDestinatario_nfe() As String
        Get
            Return _CNPJDestinatario_nfe
        End Get
        Set(ByVal value As String)
            _CNPJDestinatario_nfe = value
        End Set
    End Property

    Protected _CodigoServico_nfe As String
    Public Overridable Property CodigoServico_nfe() As String
        Get
            Return _CodigoServico_nfe
        End Get
        Set(ByVal value As String)
            _CodigoServico_nfe = value
        End Set
    End Property

    ''' <summary>
    ''' A Byte with no range check, so any value from 0 to 255 is kept.
    ''' </summary>
    Protected _OptanteSimplesNacional_nfe As Byte
    Public Overridable Property OptanteSimplesNacional_nfe() As Byte
        Get
            Return _OptanteSimplesNacional_nfe
        End Get
        Set(ByVal value As Byte)
            _OptanteSimplesNacional_nfe = value
        End Set
    End Property

    ''' <summary>
    ''' Built lazily on the first call and reused for every later call on the same instance.
    ''' </summary>
    Private ccn As _NotasFiscaisEntXML.NotasFiscaisEntXMLColumnNames
    Public Function ColumnNames() As _NotasFiscaisEntXML.NotasFiscaisEntXMLColumnNames
        If ccn Is Nothing Then ccn = New _NotasFiscaisEntXML.NotasFiscaisEntXMLColumnNames
        Return ccn
    End Function

End Class
