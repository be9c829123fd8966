' Holds the data of one purchase-order item under a material contract and checks it with a
' FluentValidation validator. The item class carries the raw values plus shared message strings,
' and the validator's constructor registers conditional rules that choose those messages when a
' value is missing, too long or out of range. Callers construct the validator, pass it an item and
' read the failures, which come back in the order the rules are registered.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
    Partial Public Class DadosItemPedidoCompraContratoMaterial
        ''' <summary>
        ''' Shared, non-constant message texts; the validator copies each one into its rule when it
        ''' is constructed, so reassigning a field afterwards only affects validators built later.
        ''' </summary>
        Public Shared edMSG_CODIGO_INSUMO_OBRIGATORIO As String = "O código do insumo deve ser informado."
        Public Shared edMSG_CODIGO_INSUMO_MAXIMO As String = "O código do insumo deve ter no máximo 10 caracteres."
        Public Shared edMSG_CODIGO_CAP_OBRIGATORIO As String = "O CAP deve ser informado."
        Public Shared edMSG_CODIGO_CAP_MAXIMO As String = "O código do CAP deve ter no máximo 30 caracteres."
        Public Shared edMSG_CATEGORIA_FINANCEIRA_CONTRATO_MAXIMO As String = "A categoria de movimentação financeira deve ter no máximo 5 caracteres."
        Public Shared edMSG_UNIDADE_OBRIGATORIO As String = "A unidade deve ser informada."
        Public Shared edMSG_UNIDADE_MAXIMO As String = "A unidade deve ter no máximo 5 caracteres."
        Public Shared edMSG_CONTOLE_ESTOQUE_OBRIGATORIO As String = "O controle de estoque deve ser informado."
        Public Shared edMSG_CONTOLE_ESTOQUE_VALORES_INVALIDOS As String = "O Controle de estoque só poderá ser (0 - NÃO ou 1 - SIM)."
        Public Shared edMSG_DT_ENTREGA_INVALIDA As String = "A data da entrega não poderá ser menor que a data atual e deve ser uma data válida."
        Public Shared edMSG_DT_ENTREGA_OBRIGATORIO As String = "A data de entrega deve ser informada."
        Public Shared edMSG_QUANTIDADE_OBRIGATORIO As String = "A quantidade deve ser informada."
        Public Shared edMSG_QUANTIDADE_INVALIDA As String = "A quantidade deve ser numérica e maior que zero."
        Public Shared edMSG_PRECO_INVALIDA As String = "O preço deve ser numérico e não pode ser negativo."

        Public Property codigoInsumo() As String
        Public Property CAP() As String
        ''' <summary>
        ''' No required rule exists for this property, so Nothing passes and only a length above 5
        ''' fails.
        ''' </summary>
        Public Property CategoriaMovimentacaoFinanceira() As String
        Public Property unidade() As String
        ''' <summary>
        ''' Only 0 and 1 pass the validator; an item that never sets this keeps the default 0 and
        ''' therefore passes.
        ''' </summary>
        Public Property controleEstoque() As Integer
        ''' <summary>
        ''' Compared against the local current date, so a default Date in year 1 fails the delivery
        ''' rule.
        ''' </summary>
        Public Property dataEntrega() As Date
        ''' <summary>
        ''' Any value above zero passes; zero and negatives fail.
        ''' </summary>
        Public Property quantidade() As Double
        ''' <summary>
        ''' Negative values fail; e.g. -0.01 is rejected with the price message.
        ''' </summary>
        Public Property precoOrcado() As Double

    End Class

    ''' <summary>
    ''' Item validator. Each string property gets a "required" rule when it is Nothing or empty and a
    ''' length rule when it is not Nothing, so at most one of those two messages appears per property.
    ''' </summary>
    Public Class DadosItemPedidoCompraContratoMaterialValidation : Inherits AbstractValidator(Of DadosItemPedidoCompraContratoMaterial)
        ''' <summary>
        ''' Registers every rule once per validator instance; each When block wraps its rules so
        ''' they run only for items whose predicate holds at validation time.
        ''' </summary>
        Public Sub New()
            'código insumo
            [When](Function(c) String.IsNullOrEmpty(c.codigoInsumo),
                 Sub()
                     ' Nothing or an empty string triggers this message.
                     RuleFor(Function(c) c.codigoInsumo).NotEmpty _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_CODIGO_INSUMO_OBRIGATORIO)
                 End Sub)
            'CAP
            [When](Function(c) String.IsNullOrEmpty(c.CAP),
                 Sub()
                     RuleFor(Function(c) c.CAP).NotEmpty _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_CODIGO_CAP_OBRIGATORIO)
                 End Sub)
            'unidade
            [When](Function(c) String.IsNullOrEmpty(c.unidade),
                 Sub()
                     RuleFor(Function(c) c.unidade).NotEmpty _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_UNIDADE_OBRIGATORIO)
                 End Sub)
            'controleEstoque
            [When](Function(c) IsNothing(c.controleEstoque),
                 Sub()
                     RuleFor(Function(c) c.controleEstoque).NotEmpty _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_CONTOLE_ESTOQUE_OBRIGATORIO)
                 End Sub)
            'dataEntrega
            [When](Function(c) IsNothing(c.dataEntrega),
                 Sub()
                     RuleFor(Function(c) c.dataEntrega).NotEmpty _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_DT_ENTREGA_OBRIGATORIO)
                 End Sub)
            'quantidade
            [When](Function(c) IsNothing(c.quantidade),
                 Sub()
                     RuleFor(Function(c) c.quantidade).NotEmpty _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_QUANTIDADE_OBRIGATORIO)
                 End Sub)


            'quantidade 2
            [When](Function(c) Not IsNothing(c.quantidade),
                 Sub()
                     ' The When condition holds for every item because a Double cannot be Nothing.
                     ' WithMessage attaches only to GreaterThan, so 0 fails both checks and yields
                     ' NotEmpty's default message alongside the custom one, while -3 passes
                     ' NotEmpty and fails only GreaterThan.
                     RuleFor(Function(c) c.quantidade).NotEmpty().GreaterThan(0) _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_QUANTIDADE_INVALIDA)
                 End Sub)
            'dataEntrega 2
            [When](Function(c) Not IsNothing(c.dataEntrega),
                    Sub()
                        ' The rule targets the whole item, so its failure is not tied to the
                        ' dataEntrega property name. IsDate on a Date value is always True,
                        ' leaving the comparison with DateTime.Today to decide: a delivery at
                        ' 08:00 today passes, one at 23:59 yesterday fails.
                        RuleFor(Function(c) c) _
                        .Must(Function(x) IsDate(x.dataEntrega) And x.dataEntrega >= DateTime.Today) _
                        .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_DT_ENTREGA_INVALIDA)

                    End Sub)
            'controleEstoque 2
            [When](Function(c) Not IsNothing(c.controleEstoque),
                    Sub()
                        ' Also targets the whole item rather than the property; 0 or 1 passes, and
                        ' any other integer such as 2 or -1 fails with the single custom message.
                        RuleFor(Function(c) c) _
                .Must(Function(x) x.controleEstoque = 0 Or x.controleEstoque = 1) _
                .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_CONTOLE_ESTOQUE_VALORES_INVALIDOS)
                    End Sub)
            'Chv_8750
            'precoOrcado
            [When](Function(c) Not IsNothing(c.precoOrcado),
                 Sub()
                     ' Runs for every item because a Double is never Nothing; -5 passes NotEmpty,
                     ' fails GreaterThanOrEqualTo and so gets the custom message.
                     RuleFor(Function(c) c.precoOrcado).NotEmpty().GreaterThanOrEqualTo(0) _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_PRECO_INVALIDA)
                 End Sub)
            'Fim Chv_8750

            'codigoInsumo 3
            [When](Function(c) Not IsNothing(c.codigoInsumo),
                 Sub()
                     ' An empty string passes here and is caught by the required rule above; an
                     ' 11-character code such as ABCDEFGHIJK fails.
                     RuleFor(Function(c) c.codigoInsumo).MaximumLength(10) _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_CODIGO_INSUMO_MAXIMO)
                 End Sub)
            'CAP 3
            [When](Function(c) Not IsNothing(c.CAP),
                 Sub()
                     ' A 30-character CAP passes and a 31-character one fails; empty strings are
                     ' left to the required rule.
                     RuleFor(Function(c) c.CAP).MaximumLength(30) _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_CODIGO_CAP_MAXIMO)
                 End Sub)
            'CategoriaMovimentacaoFinanceira 3
            [When](Function(c) Not IsNothing(c.CategoriaMovimentacaoFinanceira),
                 Sub()
                     ' The only check for this property: Nothing or empty passes, while a
                     ' 6-character category fails.
                     RuleFor(Function(c) c.CategoriaMovimentacaoFinanceira).MaximumLength(5) _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_CATEGORIA_FINANCEIRA_CONTRATO_MAXIMO)
                 End Sub)
            'unidade 3
            [When](Function(c) Not IsNothing(c.unidade),
                 Sub()
                     ' Five characters pass and six fail, so "UNIDAD" is rejected while "UNID" is
                     ' accepted.
                     RuleFor(Function(c) c.unidade).MaximumLength(5) _
                         .WithMessage(DadosItemPedidoCompraContratoMaterial.edMSG_UNIDADE_MAXIMO)
                 End Sub)
        End Sub
    End Class
End Namespace
