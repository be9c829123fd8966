' Holds string constants for the _PlanVenProd column names, so callers can refer to a column
' through a compile-checked name instead of a literal. Each constant's value is spelled exactly
' like its identifier.
#Region "Namespaces"
Imports System
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
#End Region

Partial Class _PlanVenProd

	''' <summary>
	''' ComVisible(false) keeps this nested class out of COM. These values are Const, so they are
	''' compiled into the assemblies that use them, and renaming one means rebuilding those callers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class ColumnNames
			Public Const Empresa_pv As String = "Empresa_pv"
			Public Const Obra_pv As String = "Obra_pv"
			Public Const Mes_pv As String = "Mes_pv"
			Public Const Prod_pv As String = "Prod_pv"
			Public Const Contrato_pv As String = "Contrato_pv"
			Public Const Plano_pv As String = "Plano_pv"
			Public Const NVen_pv As String = "NVen_pv"
			Public Const DtVen_pv As String = "DtVen_pv"
			Public Const Qdade_pv As String = "Qdade_pv"
			Public Const Preco_pv As String = "Preco_pv"
			Public Const QtdeVen_pv As String = "QtdeVen_pv"
			Public Const ObraSi_pv As String = "ObraSi_pv"
			Public Const InsumoSI_pv As String = "InsumoSI_pv"
			Public Const Anexos_pv As String = "Anexos_pv"
			Public Const UsrCad_pv As String = "UsrCad_pv"
			Public Const DataCad_pv As String = "DataCad_pv"
			Public Const EmpresaSi_pv As String = "EmpresaSi_pv"
			Public Const NumVenda_pv As String = "NumVenda_pv"
			Public Const Status_pv As String = "Status_pv"

		End Class
	End Class
