' Lays out an ODB line as three contiguous fields spanning positions 1 to 18, with the same widths
' and positions as the first three OCR fields.
Imports Talledex.UAU.Comp

Public Class RegODB : Implements Comp.IRegistroBase

  Public Property Nivel As Integer = 2 Implements Comp.IRegistroBase.Nivel
  Public Property TipoReg As String = "ODB" Implements Comp.IRegistroBase.TipoReg

  Public Property Tipo As New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'ODB'.", True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)
  Public Property Espe As New LayoutRegistro(2, "Espe", "Código da espécie do débito, vide tabela 09.", True, 2, 0, 4, 5, LayoutRegistro.TipoCampo.Numerico)
  ''' <summary>
  ''' Width 13 from position 6 ends at 18, the last position of the record.
  ''' </summary>
  Public Property Debi As New LayoutRegistro(3, "Debi", "Valor do Débito", True, 13, 2, 6, 18, LayoutRegistro.TipoCampo.Numerico)

End Class
