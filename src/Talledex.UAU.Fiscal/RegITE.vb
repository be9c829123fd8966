' Lays out an ITE line as eighteen fixed-width LayoutRegistro fields, alongside the Nivel and
' TipoReg members of IRegistroBase. Each field is built from its order, name, a Portuguese
' description, a boolean flag, a width, a second count, a start and an end position, and a
' Numerico or Alfanumerico type. The fields sit end to end from position 1 to 210, so each end
' equals start plus width minus one. Changing one width means shifting the start and end of every
' later field.
Imports Talledex.UAU.Comp

Public Class RegITE
  Implements Comp.IRegistroBase

  ''' <summary>
  ''' Nivel is 3 here, while the OCR and ODB layouts use 2; it is only a default and the property
  ''' can be reassigned.
  ''' </summary>
  Public Property Nivel As Integer = 3 Implements Comp.IRegistroBase.Nivel

  ''' <summary>
  ''' Matches the fixed text held by the three-position Tipo field.
  ''' </summary>
  Public Property TipoReg As String = "ITE" Implements Comp.IRegistroBase.TipoReg

  Public Property Tipo As New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'ITE'", True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)
  ''' <summary>
  ''' Width 4 from position 4 gives an end of 4 + 4 - 1 = 7, enough for four-digit item numbers such
  ''' as 0001.
  ''' </summary>
  Public Property Item As New LayoutRegistro(2, "Item", "Número seqüencial do item do documento fiscal iniciado por 0001. ", True, 4, 0, 4, 7, LayoutRegistro.TipoCampo.Numerico)
  Public Property Codi As New LayoutRegistro(3, "Codi", "Código do produto ou serviço do item. Deverá estar relacionado no registro PRD. ", True, 30, 0, 8, 37, LayoutRegistro.TipoCampo.Alfanumerico)
  ''' <summary>
  ''' The sixth argument is 8 here and 6 for VrUn, Desc and Acre, against 2 for the 13-wide tax
  ''' amounts and 0 for codes and text.
  ''' </summary>
  Public Property Qtde As New LayoutRegistro(4, "Qtde", "Quantidade do produto considerando a unidade informada no registro PRD.", False, 17, 8, 38, 54, LayoutRegistro.TipoCampo.Numerico)
  Public Property VrUn As New LayoutRegistro(5, "VrUn", "Valor unitário do item, considerando a unidade informada no registro PRD.", False, 15, 6, 55, 69, LayoutRegistro.TipoCampo.Numerico)
  ''' <summary>
  ''' CST is Alfanumerico even though it holds a code, so it is not treated as a number.
  ''' </summary>
  Public Property CST As New LayoutRegistro(6, "CST", "Código Situação Tributária para os documentos fiscais de saídas. Combinação das tabelas 16 e 17, exceto no caso do documento fiscal ser cupom, quando deve ser preenchido, vide tabela 18.", False, 3, 0, 70, 72, LayoutRegistro.TipoCampo.Alfanumerico)
  ''' <summary>
  ''' BCIc through ICSu and BCIp through IPI are two blocks of four fields of width 13, so each
  ''' block spans 52 positions (73 to 124, 127 to 178).
  ''' </summary>
  Public Property BCIc As New LayoutRegistro(7, "BCIc", "Valor da base de cálculo do ICMS normal.", False, 13, 2, 73, 85, LayoutRegistro.TipoCampo.Numerico)
  Public Property ICMS As New LayoutRegistro(8, "ICMS", "Valor do ICMS Normal.", False, 13, 2, 86, 98, LayoutRegistro.TipoCampo.Numerico)
  Public Property BCSu As New LayoutRegistro(9, "BCSu", "Valor da base de cálculo referente a substituição tributária.", False, 13, 2, 99, 111, LayoutRegistro.TipoCampo.Numerico)
  Public Property ICSu As New LayoutRegistro(10, "ICSu", "Valor do ICMS referente a substituição tributária.", False, 13, 2, 112, 124, LayoutRegistro.TipoCampo.Numerico)
  ''' <summary>
  ''' CVF and CVFI are two-position Numerico codes that follow the tax blocks, at 125 to 126 and 179
  ''' to 180.
  ''' </summary>
  Public Property CVF As New LayoutRegistro(11, "CVF", "Código Valor Fiscal do ICMS, vide tabela 15. Apenas nos documentos fiscais de entrada.", False, 2, 0, 125, 126, LayoutRegistro.TipoCampo.Numerico)
  Public Property BCIp As New LayoutRegistro(12, "BCIp", "Valor da base de cálculo referente ao IPI. Obs.: Apenas para os contribuintes do imposto (Indústrias ou equiparados).", False, 13, 2, 127, 139, LayoutRegistro.TipoCampo.Numerico)
  Public Property IIPI As New LayoutRegistro(13, "IIPI", "Valor de isentas referente ao IPI. Obs.: Apenas para os contribuintes do imposto (Indústrias ou equiparados).", False, 13, 2, 140, 152, LayoutRegistro.TipoCampo.Numerico)
  Public Property OIPI As New LayoutRegistro(14, "OIPI", "Valor de Outras referente ao IPI. Obs.: Apenas para os contribuintes do imposto (Indústrias ou equiparados).", False, 13, 2, 153, 165, LayoutRegistro.TipoCampo.Numerico)
  Public Property IPI As New LayoutRegistro(15, "IPI", "Valor do Imposto sobre Produtos Industrializados. Obs.: Apenas para os contribuintes do imposto (Indústrias ou equiparados), bem como os demais estabelecimentos, quando do recebimento de mercadorias sujeitos ao IPI.", False, 13, 2, 166, 178, LayoutRegistro.TipoCampo.Numerico)
  Public Property CVFI As New LayoutRegistro(16, "CVFI", "Código do valor fiscal do IPI referente às entradas vide tabela 15. Apenas nos Documentos Fiscais de Entrada", False, 2, 0, 179, 180, LayoutRegistro.TipoCampo.Numerico)
  Public Property Desc As New LayoutRegistro(17, "Desc", "Valor de descontos aplicados no item", False, 15, 6, 181, 195, LayoutRegistro.TipoCampo.Numerico)
  ''' <summary>
  ''' Acre ends at position 210, the highest end of any field here.
  ''' </summary>
  Public Property Acre As New LayoutRegistro(18, "Acre", "Valor de acréscimos aplicados no item", False, 15, 6, 196, 210, LayoutRegistro.TipoCampo.Numerico)

End Class
