' Gives the view class a nested set of string constants, each equal to its own name, so callers
' can name the view's columns through compile-time constants instead of repeating literals.
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _VwContab_DecimoTerceiroRubrica

	''' <summary>
	''' ComVisible(False) keeps this nested class out of COM exposure, and Shadows hides any
	''' inherited member named ColumnNames, so references through this view class resolve to this
	''' list.
	''' </summary>
	<ComVisible(False)> 
	Public Shadows class ColumnNames
		''' <summary>
		''' Each value is the constant's own name spelled identically, underscores and casing
		''' included, so renaming a constant does not change the string it yields.
		''' </summary>
		Public Const Liquido As String = "Liquido"
		Public Const EmpresaLot As String = "EmpresaLot"
		Public Const EmpresaContab As String = "EmpresaContab"
		Public Const EmpresaPagamento As String = "EmpresaPagamento"
		Public Const EmpresaProc As String = "EmpresaProc"
		Public Const ObraLot As String = "ObraLot"
		Public Const ObraContab As String = "ObraContab"
		Public Const ObraPagamento As String = "ObraPagamento"
		Public Const ObraProc As String = "ObraProc"
		Public Const DataFolha As String = "DataFolha"
		Public Const TipoFolha As String = "TipoFolha"
		Public Const Valor As String = "Valor"
		Public Const Valor_Pag As String = "Valor_Pag"
		Public Const CAP As String = "CAP"
		Public Const Tipo_PD As String = "Tipo_PD"
		Public Const Retencao_PD As String = "Retencao_PD"
		Public Const CodProvDesc As String = "CodProvDesc"
		Public Const NumProc As String = "NumProc"
		Public Const NumProcPDC As String = "NumProcPDC"
		Public Const Cod_pes As String = "Cod_pes"
		Public Const Nome_pes As String = "Nome_pes"
		Public Const Reintegrado As String = "Reintegrado"
		Public Const Tipo As String = "Tipo"
		Public Const Ord As String = "Ord"
		Public Const DescCap As String = "DescCap"
		Public Const DataPgto As String = "DataPgto"
		Public Const NumCapRH As String = "NumCapRH"
		Public Const NumResFer As String = "NumResFer"
		Public Const DataAnoAqFerias As String = "DataAnoAqFerias"
		Public Const DataRetorno As String = "DataRetorno"
		Public Const NumReintegracao As String = "NumReintegracao"
		Public Const DataRescisao As String = "DataRescisao"
		Public Const ContabilizaPagadora_CapEmp As String = "ContabilizaPagadora_CapEmp"
		Public Const Tipo_RatRes As String = "Tipo_RatRes"
		Public Const Complementar_Res As String = "Complementar_Res"

	End Class
End Class
