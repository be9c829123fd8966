' Describes the XML shape of one fee record for XmlSerializer, and each public property becomes an
' unqualified child element with the same name. Plain auto-properties fall back to zero or Nothing
' when they are never set. Banco, ValorTaxa, SeuNumero, DataCad and Anexos keep their values in
' Nullable backing fields instead. An instance can therefore only be read or serialized after all
' five of those have been assigned, either by code or from a deserialized element.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace ClassesXML.ReimpressaoBoletoOffline
    Public Class TaxaBoletoXML

        ''' <summary>
        ''' Each of these five fields stays Nothing until its property setter runs. The matching
        ''' getter reads .Value, so a read before that point throws InvalidOperationException.
        ''' </summary>
        Private _Banco As Short?
        Private _ValorTaxa As Double?
        Private _SeuNumero As Int64?
        Private _DataCad As Date?
        Private _Anexos As Byte?

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroTaxa As Integer

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Empresa As Short

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ObraVen As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroVenda As Integer

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Banco As Short
            Get
                ' If the input has no Banco element, XmlSerializer never calls the setter, so this
                ' read fails instead of returning 0.
                Return _Banco.Value
            End Get
            Set(value As Short)
                _Banco = value
            End Set
        End Property

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property TipoPrc As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorTaxa As Double
            Get
                Return _ValorTaxa.Value
            End Get
            Set(value As Double)
                _ValorTaxa = value
            End Set
        End Property

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property UsrCad As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroParcGeralPrc As Integer

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroParcPrc As Integer

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property SeuNumero As Int64
            Get
                Return _SeuNumero.Value
            End Get
            Set(value As Int64)
                _SeuNumero = value
            End Set
        End Property

        ''' <summary>
        ''' DataType date maps to xs:date. Only the calendar part is written, and a value read back
        ''' has a midnight time.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCad As Date
            Get
                Return _DataCad.Value
            End Get
            Set(value As Date)
                _DataCad = value
            End Set
        End Property

        ''' <summary>
        ''' As a Byte, Anexos only holds 0 through 255, and an element outside that range makes
        ''' deserialization fail.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Anexos As Byte
            Get
                Return _Anexos.Value
            End Get
            Set(value As Byte)
                _Anexos = value
            End Set
        End Property

    End Class
End Namespace
