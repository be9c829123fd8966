''' <summary>
''' Process code passed to EstruturaEntidade.BuscarListaDeCamposCustomizado: the required-field
''' check of the custom fields, process 0 (the default codigoProcesso of ConsultarCamposDaTabela).
''' </summary>
Public Enum EnumValidacao As Short
    ValidaObrigatory = 0
End Enum
