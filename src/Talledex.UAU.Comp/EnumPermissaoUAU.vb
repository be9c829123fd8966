''' <summary>
''' Values other than -1 are distinct powers of two and combine with Or. -1 has every bit set.
''' A member set to another member names the same right.
''' </summary>
Public Enum EnumPermissaoUAU
    SemValorAtribuido = -1
    SemAcesso = 1
    Consulta = 2
    Emissao = 4
    Inclusao = 8
    Alteracao = 16
    Exclusao = 32
    Autorizacao_Aprovacao = 64
    Coordenador = 128
    Executar = 256
    InclusaoOuInativacao = 512
    AderirRatearRenegociar = 1024
    Conceder = 2048
    Listar = Consulta
    Acessar = Consulta
    VERIFICAR = Consulta
    WEscrever = Alteracao
    Confirmar = 4096
    Leitura = Consulta
    LeituraComEscrita = Alteracao
    SalvarProposta = Alteracao
    AprovarPropostas = Autorizacao_Aprovacao
    IncluirEditarTotalizacao = Inclusao
    Contrato_ManterStatusAprov = Autorizacao_Aprovacao
    cpmPlanilha = Autorizacao_Aprovacao
End Enum
