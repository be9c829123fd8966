''' <summary>
''' enumTipoParamOpcional is 0, so it is also the default value.
''' </summary>
Public Enum EnumTipoParametro
    'Tipo paraemtro opcional: Valor lógico para habilitar o cadastro de parametros ooptativos
    enumTipoParamOpcional = 0
    enumTipoParamTexto = 1
    enumTipoParamData = 2
    enumTipoParamNumerico = 3
    enumTipoParamEscolha = 4
End Enum
