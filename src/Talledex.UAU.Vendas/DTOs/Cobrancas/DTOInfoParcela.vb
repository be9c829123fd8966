' Holds one installment's identification, dates and amounts behind IInfoParcela, each property
' reading and writing its own private field with no check. A widening conversion at the end turns
' an instance into the services model class of the same name, copying field by field. That lets
' this class be handed to service code directly. Unset fields keep their type defaults: Nothing
' for strings, 0 for numbers, False for Antecipacao and Date.MinValue for dates.
Imports Talledex.UAU.Cobranca.Services.Interfaces

Namespace DTOs.Cobrancas
''' <summary>
''' One sale installment within a charge. Amounts are Double, so sums of cents can drift: 0.1 + 0.2
''' gives 0.30000000000000004, not 0.3.
''' </summary>
<ComClass()>
Public Class DTOInfoParcela
    Implements IInfoParcela

    ''' <summary>
    ''' Obra stays Nothing until set, and the conversion passes that Nothing on unchanged.
    ''' </summary>
    Private _obra As String
    Public Property Obra As String Implements IInfoParcela.Obra
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

    Private _NumVenda As Integer
    Public Property NumVenda As Integer Implements IInfoParcela.NumVenda
        Get
            Return _NumVenda
        End Get
        Set(value As Integer)
            _NumVenda = value
        End Set
    End Property

    ''' <summary>
    ''' NumParcela and NumParcelaGeral are independent fields: setting one does not change the
    ''' other, and the conversion copies each separately.
    ''' </summary>
    Private _NumParcela As Integer
    Public Property NumParcela As Integer Implements IInfoParcela.NumParcela
        Get
            Return _NumParcela
        End Get
        Set(value As Integer)
            _NumParcela = value
        End Set
    End Property

    ''' <summary>
    ''' TipoParcela and DescTipoParcela are stored apart; nothing here fills the description from
    ''' the type, so each must be set on its own.
    ''' </summary>
    Private _tipoParcela As String
    Public Property TipoParcela As String Implements IInfoParcela.TipoParcela
        Get
            Return _tipoParcela
        End Get
        Set(value As String)
            _tipoParcela = value
        End Set
    End Property

    Private _NumParcelaGeral As Integer
    Public Property NumParcelaGeral As Integer Implements IInfoParcela.NumParcelaGeral
        Get
            Return _NumParcelaGeral
        End Get
        Set(value As Integer)
            _NumParcelaGeral = value
        End Set
    End Property

    ''' <summary>
    ''' Empresa is an Integer; assigning it to the Short Empresa of DTOCredenciamentoConta is a
    ''' narrowing conversion that throws OverflowException above 32767.
    ''' </summary>
    Private _empresa As Integer
    Public Property Empresa As Integer Implements IInfoParcela.Empresa
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    ''' <summary>
    ''' An unset DataVencimento reads as Date.MinValue rather than Nothing, since Date is a value
    ''' type.
    ''' </summary>
    Private _dataVencimento As Date
    Public Property DataVencimento As Date Implements IInfoParcela.DataVencimento
        Get
            Return _dataVencimento
        End Get
        Set(value As Date)
            _dataVencimento = value
        End Set
    End Property

    Private _valorParcela As Double
    Public Property ValorParcela As Double Implements IInfoParcela.ValorParcela
        Get
            Return _valorParcela
        End Get
        Set(value As Double)
            _valorParcela = value
        End Set
    End Property

    ''' <summary>
    ''' DataCalculo is kept apart from DataVencimento, and no order between the two dates is
    ''' enforced here.
    ''' </summary>
    Private _dataCalculo As Date
    Public Property DataCalculo As Date Implements IInfoParcela.DataCalculo
        Get
            Return _dataCalculo
        End Get
        Set(value As Date)
            _dataCalculo = value
        End Set
    End Property

    Private _antecipacao As Boolean
    Public Property Antecipacao As Boolean Implements IInfoParcela.Antecipacao
        Get
            Return _antecipacao
        End Get
        Set(value As Boolean)
            _antecipacao = value
        End Set
    End Property

    ''' <summary>
    ''' TotalGrupoParcela is not checked against NumParcela, so a number above the group total is
    ''' accepted.
    ''' </summary>
    Private _totalGrupoParcela As Integer
    Public Property TotalGrupoParcela As Integer Implements IInfoParcela.TotalGrupoParcela
        Get
            Return _totalGrupoParcela
        End Get
        Set(value As Integer)
            _totalGrupoParcela = value
        End Set
    End Property

    ''' <summary>
    ''' ValorDesconto and ValorAcrecimo are kept apart from ValorParcela. No net amount is worked
    ''' out here.
    ''' </summary>
    Private _valorDesconto As Double
    Public Property ValorDesconto As Double Implements IInfoParcela.ValorDesconto
        Get
            Return _valorDesconto
        End Get
        Set(value As Double)
            _valorDesconto = value
        End Set
    End Property

    Private _valorAcrecimo As Double
    Public Property ValorAcrecimo As Double Implements IInfoParcela.ValorAcrecimo
        Get
            Return _valorAcrecimo
        End Get
        Set(value As Double)
            _valorAcrecimo = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field _descParcela is the one behind DescTipoParcela, not a separate
    ''' description.
    ''' </summary>
    Private _descParcela As String
    Public Property DescTipoParcela As String Implements IInfoParcela.DescTipoParcela
        Get
            Return _descParcela
        End Get
        Set(value As String)
            _descParcela = value
        End Set
    End Property

    ''' <summary>
    ''' Lets a DTOInfoParcela be passed wherever the service model is expected, without an explicit
    ''' cast. It copies all fourteen properties one by one, so a property added to this class is
    ''' dropped in conversion unless it is also added here. A Nothing argument throws
    ''' NullReferenceException.
    ''' </summary>
    Public Shared Widening Operator CType(infoParcela As DTOInfoParcela) As Talledex.UAU.Cobrancas.Services.Modelos.DTOInfoParcela
        ' The target type is written in full because it shares the name DTOInfoParcela with this
        ' class; an unqualified New here would build this class instead. The object initializer
        ' runs the target's parameterless constructor first, then assigns each listed property.
        Return New Talledex.UAU.Cobrancas.Services.Modelos.DTOInfoParcela() _
            With {
                .Antecipacao = infoParcela.Antecipacao,
                .DataCalculo = infoParcela.DataCalculo,
                .DataVencimento = infoParcela.DataVencimento,
                .Empresa = infoParcela.Empresa,
                .Obra = infoParcela.Obra,
                .NumParcela = infoParcela.NumParcela,
                .NumVenda = infoParcela.NumVenda,
                .NumParcelaGeral = infoParcela.NumParcelaGeral,
                .TipoParcela = infoParcela.TipoParcela,
                .TotalGrupoParcela = infoParcela.TotalGrupoParcela,
                .ValorParcela = infoParcela.ValorParcela,
                .ValorAcrecimo = infoParcela.ValorAcrecimo,
                .ValorDesconto = infoParcela.ValorDesconto,
                .DescTipoParcela = infoParcela.DescTipoParcela
            }
    End Operator
End Class
End Namespace
