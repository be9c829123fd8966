''' <summary>
''' Hex literals above &amp;H7FFFFFFF are Integer with the high bit set, so these three are
''' negative.
''' </summary>
Public Enum EnumErrosUAU
    'Erro de comando gerado pelo COM (validações e inconsistências gerais do sistema UAU)
    ValidacaoUAU = &H80040001

    '10.4.11.57 - GP -  #65255 - Efetivar ações programadas de Jurídicos
    'Erro de inconsistência causado por Log (erro tratato)
    ErroLogInconsistencia = &H80040002


    'Erro de validação de registros do UAU
    RegistroUAU = &H80040003

    '10.4.0.132 - GP - 61736 - Melhorar a exibição das mensagens de erro de Tributação b)
    ErroLogUsoSistema = 13
    ErroLogSql = 14

    'Aviso: a mensagem informa, sem erro (eventos encadeados dos boletos)
    INFO = 15
    'Falha ao atualizar o mapa de lucro imobiliário
    ErroAtualizarMapaLucroImobiliario = 16
End Enum
