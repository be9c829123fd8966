' Lays out an OCR line as four contiguous fields covering positions 1 to 118, with Nivel 2 and a
' TipoReg matching the Tipo text.
Imports Talledex.UAU.Comp

Public Class RegOCR : Implements Comp.IRegistroBase

  Public Property Nivel As Integer = 2 Implements Comp.IRegistroBase.Nivel
  Public Property TipoReg As String = "OCR" Implements Comp.IRegistroBase.TipoReg

  Public Property Tipo As New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'OCR'.", True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)
  Public Property Espe As New LayoutRegistro(2, "Espe", "Código da espécie do crédito, vide tabela 08.", True, 2, 0, 4, 5, LayoutRegistro.TipoCampo.Numerico)
  Public Property Cred As New LayoutRegistro(3, "Cred", "Valor do crédito", True, 13, 2, 6, 18, LayoutRegistro.TipoCampo.Numerico)
  ''' <summary>
  ''' DsOC is the only field here whose flag is False, and its 100 positions end at 19 + 100 - 1 =
  ''' 118.
  ''' </summary>
  Public Property DsOC As New LayoutRegistro(4, "DsOC", "Descrição de outro crédito. Se foi usado o código 91, especificar.", False, 100, 0, 19, 118, LayoutRegistro.TipoCampo.Alfanumerico)

End Class
