''' <summary>
''' Tipo_Doc codes of a foreigner's documents, numbered after the eight document types of
''' EnumTipoDocumento.
''' </summary>
Public Enum EnumManipulacaoDocumento
    EstrangeiroRNE = 9
    EstrangeiroPassaporte = 10
End Enum
