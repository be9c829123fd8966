' XmlSerializer mapping for one ItensVenda row, with each property written as an unqualified
' element. PrecoProc, Quantidade and Contrato sit on Nullable backing fields and must be assigned
' before they are read or serialized. The other numeric properties default to 0 and always
' serialize.
Imports System.Xml
Imports System.Xml.Serialization


Namespace ClassesXML.ReimpressaoBoletoOffline

    Public Class ItensVendaXML

        ''' <summary>
        ''' These fields stay Nothing until set, and the getters use .Value. An absent PrecoProc,
        ''' Quantidade or Contrato element during deserialization therefore leaves a property whose
        ''' later read throws InvalidOperationException.
        ''' </summary>
        Private _PrecoProc As Double?
        Private _Quantidade As Double?
        Private _Contrato As Integer?

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Empresa As Int16

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroVenda As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Obra As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Produto As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoPersonalizacao As Integer
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property PrecoProc As Double
            Get
                Return _PrecoProc.Value
            End Get
            Set(value As Double)
                _PrecoProc = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Quantidade As Double
            Get
                Return _Quantidade.Value
            End Get
            Set(value As Double)
                _Quantidade = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Contrato As Integer
            Get
                Return _Contrato.Value
            End Get
            Set(value As Integer)
                _Contrato = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Item As String

        ''' <summary>
        ''' Plain Double auto-properties read as 0 when their element is missing, which is
        ''' indistinguishable from an explicit 0.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorComissaoDireta As Double

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property PorcentComissao As Double

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property PorcentItem As Double

    End Class
End Namespace
