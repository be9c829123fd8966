' Defines FluentValidation rule sets for three Pix key request types: creating a key, updating
' one, and looking up a key type. Each constructor registers its rules once, and a caller runs
' Validate on an instance to collect the messages of every failing rule. Rules on separate
' properties run independently.
Imports FluentValidation

Namespace UAUApi.Models.ChavePix
Public Class CriarChavePixRequestValidation
    Inherits AbstractValidator(Of CriarChavePixRequest)


    Sub New()
        RuleFor(Function(c) c.CodigoComprador).NotEmpty().WithMessage("O código do comprador deve ser informado.")

        RuleFor(Function(c) c.CodigoEstabelecimento).NotEmpty().WithMessage("O código do estabelecimento deve ser informado.")

        RuleFor(Function(c) c.ChavePix).NotEmpty().WithMessage("A chave Pix deve ser informada.")
        ' Two rules on one property both run. A 78-character key fails only this length rule, and
        ' an empty key fails only NotEmpty, since MaximumLength accepts null and short text.
        RuleFor(Function(c) c.ChavePix).MaximumLength(77).WithMessage("A chave Pix deve ter no máximo 77 Caracteres.")

        ' Each flag must hold exactly one visible character. NotEmpty rejects missing or blank
        ' values, and MaximumLength(1) rejects two or more characters.
        RuleFor(Function(c) c.FlagAtivo).NotEmpty().WithMessage("O campo Ativo deve ser informado.")
        RuleFor(Function(c) c.FlagAtivo).MaximumLength(1).WithMessage("O campo Ativo deve ter no máximo 1 Caractere.")

        RuleFor(Function(c) c.Usuario).NotEmpty().WithMessage("O código do usuário deve ser informado.")
        RuleFor(Function(c) c.Usuario).MaximumLength(8).WithMessage("O código do usuário deve ter no máximo 8 caracteres.")

        RuleFor(Function(c) c.FlagPrincipal).NotEmpty().WithMessage("O campo Principal deve ser informado.")
        RuleFor(Function(c) c.FlagPrincipal).MaximumLength(1).WithMessage("O campo Principal deve ter no máximo 1 Caractere.")

    End Sub
End Class

''' <summary>
''' An update requires only the three identifying codes. No other field is checked here.
''' </summary>
Public Class AtualizarChavePixRequestValidation
    Inherits AbstractValidator(Of AtualizarChavePixRequest)


    Sub New()
        RuleFor(Function(c) c.CodigoUnico).NotEmpty().WithMessage("O código único da chave deve ser informado.")
        RuleFor(Function(c) c.CodigoEstabelecimento).NotEmpty().WithMessage("O código do estabelecimento deve ser informado.")
        RuleFor(Function(c) c.CodigoComprador).NotEmpty().WithMessage("O código do comprador deve ser informado.")

    End Sub
End Class

''' <summary>
''' All six fields are required, and none has a length limit.
''' </summary>
Public Class ObterTipoChaveRequestValidation
    Inherits AbstractValidator(Of TipoChavePix)

    Sub New()
        RuleFor(Function(c) c.CodigoEmpresa).NotEmpty().WithMessage("O código da empresa deve ser informado.")
        RuleFor(Function(c) c.Usuario).NotEmpty().WithMessage("O usuário deve ser informado.")
        RuleFor(Function(c) c.ProvedorChave).NotEmpty().WithMessage("O provedor da chave deve ser informado.")
        RuleFor(Function(c) c.Ambiente).NotEmpty().WithMessage("O ambiente da chave deve ser informado.")
        RuleFor(Function(c) c.Obra).NotEmpty().WithMessage("O código da obra deve ser informado.")
        RuleFor(Function(c) c.UnidadeFuncional).NotEmpty().WithMessage("A unidade funcional deve ser informada.")

    End Sub
End Class
End Namespace
