' Exposes the view's column names to COM clients through the nested
' VwContab_DecimoTerceiroRubricaColumnNames class, each of whose read-only String properties
' returns the matching ColumnNames member. ComClass makes VB publish the class's public members as
' a COM interface, so every property here is callable from COM. The class holds no fields, so any
' instance returns the same strings, and nothing has to be set up before a property is read.
Partial Public MustInherit Class _VwContab_DecimoTerceiroRubrica

	''' <summary>
	''' COM-visible mirror of ColumnNames. COM does not see Const members, so each name is
	''' exposed again as a read-only property. Each property returns the constant directly, so
	''' the values cannot drift from ColumnNames. ColumnNamesCOM on the entity hands out an
	''' instance.
	''' </summary>
	<ComClass()>
	Public Class VwContab_DecimoTerceiroRubricaColumnNames

		''' <summary>
		''' Must stay public and parameterless: ComClass needs it so COM clients can create the
		''' object.
		''' </summary>
		Public Sub New()
		End Sub
			
		''' <summary>
		''' One property per column, in ColumnNames order. A column added to ColumnNames does
		''' not appear here until a property is added.
		''' </summary>
		Public ReadOnly Property Liquido() As String
			Get
				' Liquido comes first, as in the other column lists. The COM member name is the
				' property name, so renaming it here breaks COM callers that bind by name.
				Return ColumnNames.Liquido
			End Get
		End Property	
		''' <summary>
		''' Property and returned member are matched only by hand. A pasted getter that returned
		''' ColumnNames.Liquido here would compile and would give COM clients the wrong column's
		''' name.
		''' </summary>
		Public ReadOnly Property EmpresaLot() As String
			Get
				Return ColumnNames.EmpresaLot
			End Get
		End Property	
		Public ReadOnly Property EmpresaContab() As String
			Get
				Return ColumnNames.EmpresaContab
			End Get
		End Property	
		Public ReadOnly Property EmpresaPagamento() As String
			Get
				Return ColumnNames.EmpresaPagamento
			End Get
		End Property	
		Public ReadOnly Property EmpresaProc() As String
			Get
				Return ColumnNames.EmpresaProc
			End Get
		End Property	
		Public ReadOnly Property ObraLot() As String
			Get
				Return ColumnNames.ObraLot
			End Get
		End Property	
		Public ReadOnly Property ObraContab() As String
			Get
				Return ColumnNames.ObraContab
			End Get
		End Property	
		Public ReadOnly Property ObraPagamento() As String
			Get
				Return ColumnNames.ObraPagamento
			End Get
		End Property	
		Public ReadOnly Property ObraProc() As String
			Get
				Return ColumnNames.ObraProc
			End Get
		End Property	
		Public ReadOnly Property DataFolha() As String
			Get
				Return ColumnNames.DataFolha
			End Get
		End Property	
		Public ReadOnly Property TipoFolha() As String
			Get
				Return ColumnNames.TipoFolha
			End Get
		End Property	
		Public ReadOnly Property Valor() As String
			Get
				Return ColumnNames.Valor
			End Get
		End Property	
		Public ReadOnly Property Valor_Pag() As String
			Get
				Return ColumnNames.Valor_Pag
			End Get
		End Property	
		Public ReadOnly Property CAP() As String
			Get
				Return ColumnNames.CAP
			End Get
		End Property	
		Public ReadOnly Property Tipo_PD() As String
			Get
				Return ColumnNames.Tipo_PD
			End Get
		End Property	
		Public ReadOnly Property Retencao_PD() As String
			Get
				Return ColumnNames.Retencao_PD
			End Get
		End Property	
		Public ReadOnly Property CodProvDesc() As String
			Get
				Return ColumnNames.CodProvDesc
			End Get
		End Property	
		Public ReadOnly Property NumProc() As String
			Get
				Return ColumnNames.NumProc
			End Get
		End Property	
		Public ReadOnly Property NumProcPDC() As String
			Get
				Return ColumnNames.NumProcPDC
			End Get
		End Property	
		Public ReadOnly Property Cod_pes() As String
			Get
				Return ColumnNames.Cod_pes
			End Get
		End Property	
		Public ReadOnly Property Nome_pes() As String
			Get
				Return ColumnNames.Nome_pes
			End Get
		End Property	
		Public ReadOnly Property Reintegrado() As String
			Get
				Return ColumnNames.Reintegrado
			End Get
		End Property	
		''' <summary>
		''' Tipo and TipoFolha are separate properties returning separate ColumnNames members, and
		''' neither value is derived from the other.
		''' </summary>
		Public ReadOnly Property Tipo() As String
			Get
				Return ColumnNames.Tipo
			End Get
		End Property	
		Public ReadOnly Property Ord() As String
			Get
				Return ColumnNames.Ord
			End Get
		End Property	
		Public ReadOnly Property DescCap() As String
			Get
				Return ColumnNames.DescCap
			End Get
		End Property	
		Public ReadOnly Property DataPgto() As String
			Get
				Return ColumnNames.DataPgto
			End Get
		End Property	
		Public ReadOnly Property NumCapRH() As String
			Get
				Return ColumnNames.NumCapRH
			End Get
		End Property	
		Public ReadOnly Property NumResFer() As String
			Get
				Return ColumnNames.NumResFer
			End Get
		End Property	
		Public ReadOnly Property DataAnoAqFerias() As String
			Get
				Return ColumnNames.DataAnoAqFerias
			End Get
		End Property	
		Public ReadOnly Property DataRetorno() As String
			Get
				Return ColumnNames.DataRetorno
			End Get
		End Property	
		Public ReadOnly Property NumReintegracao() As String
			Get
				Return ColumnNames.NumReintegracao
			End Get
		End Property	
		Public ReadOnly Property DataRescisao() As String
			Get
				Return ColumnNames.DataRescisao
			End Get
		End Property	
		Public ReadOnly Property ContabilizaPagadora_CapEmp() As String
			Get
				Return ColumnNames.ContabilizaPagadora_CapEmp
			End Get
		End Property	
		Public ReadOnly Property Tipo_RatRes() As String
			Get
				Return ColumnNames.Tipo_RatRes
			End Get
		End Property	
		''' <summary>
		''' Last property; the class mirrors 35 columns, matching the 35 Field slots and the 35
		''' parameter factories.
		''' </summary>
		Public ReadOnly Property Complementar_Res() As String
			Get
				Return ColumnNames.Complementar_Res
			End Get
		End Property	
		
	End Class
End Class
