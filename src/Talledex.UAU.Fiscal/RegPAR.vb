Imports Talledex.UAU.Comp

''' <summary>
''' PAR record layout, 115 positions in all. Fields are contiguous, so each start is the previous
''' end + 1.
''' </summary>
Public Class RegPAR : Implements Comp.IRegistroBase

  Public Property Nivel As Integer = 3 Implements Comp.IRegistroBase.Nivel
  Public Property TipoReg As String = "PAR" Implements Comp.IRegistroBase.TipoReg

  Public Property Tipo As New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'PAR'.", True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)
  Public Property Cond As New LayoutRegistro(2, "Cond", "Condição do participante informado no documento, vide tabela 12.", True, 2, 0, 4, 5, LayoutRegistro.TipoCampo.Numerico)
  ''' <summary>
  ''' CNPJ is Alfanumerico and optional so that it can be left blank for foreign operations or persons
  ''' without a CPF. Its 14 positions are the length of a CNPJ.
  ''' </summary>
  Public Property CNPJ As New LayoutRegistro(3, "CNPJ", "CNPJ ou CPF do participante. Tratando-se de operações com o exterior ou com pessoa física não inscrita no CPF, informar o campo em branco.", False, 14, 0, 6, 19, LayoutRegistro.TipoCampo.Alfanumerico)
  Public Property CGF As New LayoutRegistro(4, "CGF", "Inscrição Estadual do participante. Tratando-se de operações com o exterior ou com pessoas não obrigadas à inscrição estadual, informar o campo em branco.", False, 20, 0, 20, 39, LayoutRegistro.TipoCampo.Alfanumerico)
  Public Property Nome As New LayoutRegistro(5, "Nome", "Nome ou Razão Social.", True, 60, 0, 40, 99, LayoutRegistro.TipoCampo.Alfanumerico)
  Public Property UF As New LayoutRegistro(6, "UF", "Sigla deve existir na tabela de unidades da federação. Exemplos: CE, RJ, SP, PE, RN, AM, .... e EX quando a parte for do exterior.", True, 2, 0, 100, 101, LayoutRegistro.TipoCampo.Alfanumerico)
  ''' <summary>
  ''' Sufr is Numerico, unlike the Alfanumerico CNPJ and CGF, and ends the record at position 115.
  ''' </summary>
  Public Property Sufr As New LayoutRegistro(7, "Sufr", "Inscrição na SUFRAMA. Deverá ser informada nas saídas para a Zona Franca de Manaus.", False, 14, 0, 102, 115, LayoutRegistro.TipoCampo.Numerico)

End Class
