' Holds one contract measurement record and its child collections as plain properties that
' Newtonsoft.Json serializes. MedicaoCompleta is the root and owns lists of discounts, additions
' and discounts, items, advances and approvals. Each Item in turn owns its own list of
' DescontoAdiantamento. The only logic is in the DescrTipo and DescrModo setters, which turn
' numeric code strings into labels as they are assigned. The stored label therefore comes from the
' text passed in, not from Tipo or Modo.
Imports Newtonsoft.Json
Namespace UAUApi.Models.Medicao
Public Class MedicaoCompleta
    Public Property Empresa As Short
    Public Property DescrEmpresa As String

    ''' <summary>
    ''' JsonIgnore keeps Obra out of the serialized JSON and makes deserialization skip it, but code
    ''' can still read and write it.
    ''' </summary>
    <JsonIgnore()>
    Public Property Obra As String
    Public Property CodigoContratado As Integer
    Public Property DescrContratado As String
    Public Property CNPJContratado As String
    Public Property NumeroContrato As Integer
    Public Property DescrContrato As String
    Public Property NumeroMedicao As Integer
    Public Property Status As Byte
    Public Property DescrStatus As String
    Public Property CodigoFornecedor As Integer
    Public Property DescrFornecedor As String
    Public Property CNPJFornecedor As String
    Public Property NumCidadePrestacaoServ As Integer
    Public Property DescrCidade As String
    Public Property UFCidade As String
    Public Property Observacao As String
    Public Property UltimaMedicao As Boolean
    ''' <summary>
    ''' The Date? fields may be Nothing when there is no value. DataCadastro is a plain Date and
    ''' reads as Date.MinValue if it is never set.
    ''' </summary>
    Public Property DataBase As Date?
    Public Property SubTotal As Double
    Public Property Acrescimos As Double
    Public Property Descontos As Double
    Public Property DescontoVinculado As Double
    Public Property Excedente As Double
    Public Property Total As Double
    Public Property DataIniMedicao As Date?
    Public Property DataFimMedicao As Date?
    Public Property DataCadastro As Date
    Public Property UsrCadastro As String
    Public Property DataAprovacao As Date?
    Public Property QuemAprovou As String
    ''' <summary>
    ''' None of these list properties is initialized, so each starts as Nothing. Code that builds a
    ''' record must assign a list before calling Add.
    ''' </summary>
    Public Property DescontosMedicao As List(Of DescontoMedicao)
    Public Property AcrescimosDescontos As List(Of AcrescimoDesconto)
    Public Property Itens As List(Of Item)
    Public Property Adiantamentos As List(Of Adiantamento)
    Public Property Aprovacoes As List(Of Aprovacao)
End Class

Public Class DescontoMedicao
    Public Property Codigo As Integer
    Public Property Valor As Double
    Public Property Tipo As Byte
    Public Property DescrTipo As String
    Public Property Observacao As String
End Class

Public Class AcrescimoDesconto
    Private _DescrTipo As String
    Private _DescrModo As String

    ''' <summary>
    ''' Tipo is separate from DescrTipo. The DescrTipo setter translates only the string it receives
    ''' and never reads Tipo, so the two can disagree if they are set separately.
    ''' </summary>
    Public Property Tipo As Byte
    Public Property DescrTipo As String
        Get
            Return _DescrTipo
        End Get
        Set
            ' CStr(0) is "0", so "0" is stored as "Acréscimo" and "1" as "Desconto". Any other
            ' text, including a label that is already translated, is stored unchanged, so
            ' assigning the same label twice does no harm.
            Select Case Value
                Case CStr(0) : Value = "Acréscimo"
                Case CStr(1) : Value = "Desconto"
            End Select
            _DescrTipo = Value
        End Set
    End Property
    Public Property Modo As Byte
    Public Property DescrModo As String
        Get
            Return _DescrModo
        End Get
        Set
            ' This uses the same pattern with three codes. For example, assigning "2" stores
            ' "Adiantamento", while "3" is stored as "3".
            Select Case Value
                Case CStr(0) : Value = "Normal"
                Case CStr(1) : Value = "Vinculado"
                Case CStr(2) : Value = "Adiantamento"
            End Select
            _DescrModo = Value
        End Set
    End Property
    Public Property Valor As Double
End Class

Public Class Item
    ''' <summary>
    ''' This property has the same name as its class, which VB allows. Inside the class, the
    ''' unqualified name Item refers to this property.
    ''' </summary>
    Public Property Item As Integer
    Public Property Codigo As String
    Public Property Descricao As String
    Public Property Unid As String
    Public Property Quantidade As Double
    Public Property Preco As Double
    Public Property Total As Double
    Public Property Saldo As Double
    Public Property CodigoServicoFiscal As String
    Public Property DescrServicoFiscal As String
    Public Property NumServico As String
    ''' <summary>
    ''' This per-item list is separate from MedicaoCompleta.Adiantamentos and also starts as
    ''' Nothing.
    ''' </summary>
    Public Property DescontosAdiantamentos As List(Of DescontoAdiantamento)
    Public Property Seq As Integer
    Public Property UAUID As String
    Public Property Familia As String
    Public Property DescComplementar As String
    Public Property CodigoPlanilha As String
    Public Property Unidade As String
    Public Property QtdContrato As Double
    Public Property VlrUnitario As Double
    Public Property VlrQtdTotal As Double
    Public Property VlrContrato As Double
    Public Property PercentualAcumAnterior As Double
    Public Property QtdAcumAnterior As Double
    Public Property SaldoExecutar As Double
    Public Property PercentualExecutar As Double
    Public Property QtdExecutar As Double
    Public Property VlrExecutar As Double
    Public Property PercentualNovoAcumulado As Double
    Public Property QtdNovoAcumulado As Double
    Public Property VlrNovoAcumulado As Double
    Public Property ExecAnterior As Double
    Public Property VlrDescontoAdSiMed As Boolean
End Class

Public Class DescontoAdiantamento
    Private _DescrTipo As String

    ''' <summary>
    ''' JsonIgnore leaves this Item number out of serialized output, and deserialization does not
    ''' fill it in.
    ''' </summary>
    <JsonIgnore()>
    Public Property Item As Integer
    Public Property Codigo As Integer
    Public Property NumeroProcesso As Integer
    Public Property Valor As Double
    Public Property Tipo As Integer
    Public Property DescrTipo As String
        Get
            Return _DescrTipo
        End Get
        Set
            ' "0" becomes "Calc. Desc." and "1" becomes "Não Calc. Desc.". Adiantamento repeats
            ' this mapping, so a label change must be made in both classes to keep them
            ' consistent.
            Select Case Value
                Case CStr(0) : Value = "Calc. Desc."
                Case CStr(1) : Value = "Não Calc. Desc."
            End Select
            _DescrTipo = Value
        End Set
    End Property
End Class

Public Class Adiantamento
    Private _DescrTipo As String

    Public Property Codigo As Integer
    Public Property NumeroProcesso As Integer
    Public Property Valor As Double
    Public Property Tipo As Integer
    Public Property DescrTipo As String
        Get
            Return _DescrTipo
        End Get
        Set
            ' This is the same code-to-label translation as in DescontoAdiantamento.DescrTipo.
            ' Unrecognized text passes through untouched.
            Select Case Value
                Case CStr(0) : Value = "Calc. Desc."
                Case CStr(1) : Value = "Não Calc. Desc."
            End Select
            _DescrTipo = Value
        End Set
    End Property
    Public Property CodigoFornecedor As Integer
    Public Property DescrFornecedor As String
    Public Property CnpjFornecedor As String
    Public Property Nominal As String
End Class

Public Class Aprovacao
    Public Property Seq As Integer
    ''' <summary>
    ''' JsonIgnore keeps Confirmado out of the JSON, so serialized approvals carry no confirmation
    ''' flag and deserialized ones read False.
    ''' </summary>
    <JsonIgnore()>
    Public Property Confirmado As Boolean
    Public Property Quem As String
    Public Property CodigoDepartamento As String
    Public Property DescrDepartamento As String
    Public Property CodigoCargo As String
    Public Property DescrCargo As String
    ''' <summary>
    ''' Data is a non-nullable DateTime, so an approval without a date reads as DateTime.MinValue,
    ''' not Nothing.
    ''' </summary>
    Public Property Data As DateTime
    Public Property Justificativa As String
End Class

End Namespace
