' Maps one record to and from XML through XmlSerializer, and each public property becomes an
' unqualified child element with the property's name. Taxa, Forn, DataCad and NumeroImp keep their
' values in Nullable backing fields, so they start out unassigned rather than zero. The remaining
' auto-properties fall back to Nothing, 0 or False. Those four must be set before the object is
' serialized or read, either in code or by their elements being present during deserialization.
Imports System.Xml
Imports System.Xml.Serialization


Namespace ClassesXML.ReimpressaoBoletoOffline
    Public Class DescontoContratoXML

        ''' <summary>
        ''' These backing stores stay Nothing until the matching setter runs. The getters return
        ''' .Value, so reading an unassigned one throws InvalidOperationException instead of
        ''' yielding 0 or a default date.
        ''' </summary>
        Private _Taxa As Double?
        Private _Forn As Int32?
        Private _DataCad As Date?
        Private _NumeroImp As Int32?

        ''' <summary>
        ''' Unqualified form writes the element without a namespace prefix. A Nothing string is left
        ''' out of the output rather than written as an empty element.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Codigo As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Descricao As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property AtInat As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Taxa As Double
            Get
                ' XmlSerializer calls this getter while writing, so serializing an object whose
                ' Taxa was never set fails instead of emitting 0. Assigning any value, including
                ' 0, marks the field as set.
                Return _Taxa.Value
            End Get
            Set(value As Double)
                _Taxa = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Vencimento As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ItemProc As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Forn As Int32
            Get
                Return _Forn.Value
            End Get
            Set(value As Int32)
                _Forn = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Cap As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Categoria As String

        ''' <summary>
        ''' DataType date writes DataCad as an xs:date in yyyy-MM-dd form, so any time of day is
        ''' dropped and reads back as midnight.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCad As Date
            Get
                Return _DataCad.Value
            End Get
            Set(value As Date)
                _DataCad = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property UsrCad As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Tipo As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoCmf As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ChqNominal As String

        ''' <summary>
        ''' Valor is a plain Double, so a missing element reads as 0 and cannot be told apart from
        ''' an explicit 0.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Valor As Double

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoPgto As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroImp As Int32
            Get
                Return _NumeroImp.Value
            End Get
            Set(value As Int32)
                _NumeroImp = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property FornProcPrincipal As Boolean

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property HistLanc As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property HistLancPago As String


    End Class
End Namespace
