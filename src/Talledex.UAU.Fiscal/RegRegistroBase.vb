' Defines three record types for a fixed-layout file. Each implements IRegistroBase through Nivel
' and a TipoReg code, plus one LayoutRegistro per field. DPI keeps lists of all three. RegAjuste
' and RegIniciais both use TipoReg "1" and RegCFOP uses "2", so the code alone doesn't tell the
' first two apart.
Imports Talledex.UAU.Comp

Public Class RegAjuste
	Implements IRegistroBase

	Public Property Nivel As Integer Implements IRegistroBase.Nivel
	Public Property TipoReg As String = "1" Implements IRegistroBase.TipoReg
	''' <summary>
	''' Auto-property initializers run for each instance, so every record gets its own
	''' LayoutRegistro objects and no two records share field state.
	''' </summary>
	Public Property Codigo As New LayoutRegistro(1, "Codigo", "Código do tipo de ajuste", False, 13, 2, 1, 13, LayoutRegistro.TipoCampo.Numerico)
	Public Property Valor As New LayoutRegistro(1, "Valor", "Valor do campo", False, 13, 2, 1, 13, LayoutRegistro.TipoCampo.Numerico)
	
End Class

Public Class RegCFOP
	Implements IRegistroBase

	Public Property Nivel As Integer Implements IRegistroBase.Nivel
	Public Property TipoReg As String = "2" Implements IRegistroBase.TipoReg
	Public Property CFOP As New LayoutRegistro(1, "CFOP", "CFOP", True, 4, 0, 1, 4, LayoutRegistro.TipoCampo.Numerico)
	Public Property ValorContabil As New LayoutRegistro(2, "ValorContabil", "Valor Contábil", True, 13, 2, 6, 19, LayoutRegistro.TipoCampo.Numerico)
	Public Property BaseCalculo As New LayoutRegistro(3, "BaseCalculo", "Base de Cálculo", True, 13, 2, 6, 19, LayoutRegistro.TipoCampo.Numerico)
	Public Property ImpostoDebCre As New LayoutRegistro(4, "ImpostoDebCre", "Imposto Debitado/Creditado", True, 13, 2, 6, 19, LayoutRegistro.TipoCampo.Numerico)
	''' <summary>
	''' Unlike its neighbours, ParcelaReduzida has no New initializer and starts as Nothing. The
	''' other fields' first arguments run 1 to 4 and 6 to 9 around it, so code walking every field
	''' must handle this Nothing.
	''' </summary>
	Public Property ParcelaReduzida As LayoutRegistro
	Public Property Isentas As New LayoutRegistro(6, "Isentas", "Isentas", True, 13, 2, 6, 19, LayoutRegistro.TipoCampo.Numerico)
	Public Property NaoTributadas As New LayoutRegistro(7, "NaoTributadas", "Não Tributadas", False, 13, 2, 6, 19, LayoutRegistro.TipoCampo.Numerico)
	Public Property SubTributaria As New LayoutRegistro(8, "SubTributaria", "Substituição Tributária", False, 13, 2, 6, 19, LayoutRegistro.TipoCampo.Numerico)
	Public Property Outras As New LayoutRegistro(9, "Outras", "Outras", True, 13, 2, 6, 19, LayoutRegistro.TipoCampo.Numerico)
	
End Class

Public Class RegIniciais
	 Implements IRegistroBase

	Public Property Nivel As Integer Implements IRegistroBase.Nivel
	Public Property TipoReg As String = "1" Implements IRegistroBase.TipoReg
	Public Property Valor As New LayoutRegistro(1, "Valor", "Valor do campo", False, 45, 2, 1, 13, LayoutRegistro.TipoCampo.Numerico)
	
End Class
