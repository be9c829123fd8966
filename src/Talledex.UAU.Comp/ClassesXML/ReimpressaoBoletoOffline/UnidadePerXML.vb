' Describes one customized unit record as XML for XmlSerializer, and each public property is
' serialized as an unqualified child element with the same name. Nine numeric members keep their
' values in Nullable fields: Quantidade, PorcentPr, Anexos, ValPreco, FracaoIdeal, NumeroObe,
' ObjEspelhoTop, ObjEspelhoLeft and PorcentComissao. All nine must be assigned before their
' getters are read or the instance is serialized. Everything else, including the forty-five string
' slots C1 to C45 and DataCad, is an auto-property that falls back to zero, Nothing or
' Date.MinValue when never set.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace ClassesXML.ReimpressaoBoletoOffline
    Public Class UnidadePerXML

        ''' <summary>
        ''' These are the backing stores for the properties below that have explicit getters.
        ''' Nothing here means the value was never assigned, and in that case the getter's .Value
        ''' throws InvalidOperationException instead of yielding 0.
        ''' </summary>
        Private _Quantidade As Double?
        Private _PorcentPr As Double?
        Private _Anexos As Byte?
        Private _ValPreco As Double?
        Private _FracaoIdeal As Double?
        Private _NumeroObe As Integer?
        Private _ObjEspelhoTop As Integer?
        Private _ObjEspelhoLeft As Integer?
        Private _PorcentComissao As Double?

        ''' <summary>
        ''' Empresa, Produto, NumeroPersonalizacao and Obra are auto-properties. When their elements
        ''' are absent, the numbers stay at 0 and Obra stays Nothing, and a Nothing Obra is left out
        ''' when writing.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Empresa As Short

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Produto As Integer

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroPersonalizacao As Integer

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Obra As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Quantidade As Double
            Get
                ' This read fails if _Quantidade was never set. That happens, for example, after
                ' deserializing input with no Quantidade element, because the setter is then never
                ' called.
                Return _Quantidade.Value
            End Get
            Set(value As Double)
                _Quantidade = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike Anexos, Vendido is a plain Byte, so missing input reads as 0. A value above 255
        ''' in the XML makes deserialization fail.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Vendido As Byte

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Codigo As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property PorcentPr As Double
            Get
                Return _PorcentPr.Value
            End Get
            Set(value As Double)
                _PorcentPr = value
            End Set
        End Property

        ''' <summary>
        ''' C1 through C45 are independent string elements with no shared storage. Any that is
        ''' Nothing is skipped when writing, and any that is absent stays Nothing after reading, so
        ''' a record can carry any subset of them.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C1 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C2 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C3 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C4 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C5 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C6 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C7 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C8 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C9 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C10 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C11 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C12 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C13 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C14 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C15 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C16 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C17 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C18 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C19 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C20 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C21 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C22 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C23 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C24 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C25 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C26 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C27 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C28 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C29 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C30 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C31 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C32 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C33 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C34 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C35 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C36 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C37 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C38 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C39 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C40 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C41 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C42 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C43 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C44 As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property C45 As String

        ''' <summary>
        ''' Anexos is a Byte backed by a Nullable field. It is limited to 0 through 255, and it must
        ''' also be assigned before it is read or serialized.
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

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Identificador As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property UsrCad As String

        ''' <summary>
        ''' Unlike the fee record's DataCad, this one is a plain auto-property rather than Nullable.
        ''' If it is never set, it holds Date.MinValue and is written as 0001-01-01. DataType date
        ''' keeps only the calendar part, so any time of day is lost on write.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCad As Date

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValPreco As Double
            Get
                ' Like the other Nullable-backed getters, this one throws when ValPreco was never
                ' assigned, so serializing a record without a price fails instead of writing 0.
                Return _ValPreco.Value
            End Get
            Set(value As Double)
                _ValPreco = value
            End Set
        End Property

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property FracaoIdeal As Double
            Get
                Return _FracaoIdeal.Value
            End Get
            Set(value As Double)
                _FracaoIdeal = value
            End Set
        End Property

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroObe As Integer
            Get
                Return _NumeroObe.Value
            End Get
            Set(value As Integer)
                _NumeroObe = value
            End Set
        End Property

        ''' <summary>
        ''' ObjEspelhoTop and ObjEspelhoLeft are independent Integer values. Setting one does not
        ''' make the other readable, so both must be assigned before serialization.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ObjEspelhoTop As Integer
            Get
                Return _ObjEspelhoTop.Value
            End Get
            Set(value As Integer)
                _ObjEspelhoTop = value
            End Set
        End Property

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ObjEspelhoLeft As Integer
            Get
                Return _ObjEspelhoLeft.Value
            End Get
            Set(value As Integer)
                _ObjEspelhoLeft = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores any Double as given, including negatives or NaN, because nothing here
        ''' checks the range.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property PorcentComissao As Double
            Get
                Return _PorcentComissao.Value
            End Get
            Set(value As Double)
                _PorcentComissao = value
            End Set
        End Property

        ''' <summary>
        ''' CodigoTipoProduto is a plain string. Like Identificador and UsrCad, it is left out of
        ''' the output when it is Nothing.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CodigoTipoProduto As String
    End Class
End Namespace
