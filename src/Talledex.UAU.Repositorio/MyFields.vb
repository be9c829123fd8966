' Keeps one ADO Field slot per view column inside the private nested MyFields class. Each slot is
' a private backing field paired with a public read/write property. The getter hands back the
' stored reference, and the setter stores whatever it receives, Nothing included. Slots share no
' state and need no call order: a read before any assignment yields Nothing, and each assignment
' replaces the previous reference. The slots follow the same column order as the parameter
' factories and the COM column-name properties.
Partial Public MustInherit Class _VwContab_DecimoTerceiroRubrica
	#Region "MyFields Class"
	''' <summary>
	''' One slot per view column, typed as an ADO Field. Every slot starts as Nothing. The class
	''' is private, and the entity holds one instance in its fields member. The typed properties
	''' pass each slot to GetField together with the column name. A new column needs a slot and
	''' a property here, or the matching typed accessor in the entity does not compile.
	''' </summary>
	Private class MyFields
		''' <summary>
		''' Backing slots named after the columns with a leading underscore; nothing here
		''' assigns them.
		''' </summary>
		Private _Liquido As UAUADODB.Field
		''' <summary>
		''' The Empresa slots and the Obra slots below use the same four suffixes: Lot, Contab,
		''' Pagamento and Proc. Each of the eight is its own slot, so a Field stored as EmpresaLot
		''' is never returned through ObraLot or EmpresaContab.
		''' </summary>
		Private _EmpresaLot As UAUADODB.Field
		Private _EmpresaContab As UAUADODB.Field
		Private _EmpresaPagamento As UAUADODB.Field
		Private _EmpresaProc As UAUADODB.Field
		Private _ObraLot As UAUADODB.Field
		Private _ObraContab As UAUADODB.Field
		Private _ObraPagamento As UAUADODB.Field
		Private _ObraProc As UAUADODB.Field
		''' <summary>
		''' Every slot has the same Field type whatever the column holds, so date, text, number and
		''' flag columns are stored alike here, and nothing in this class converts or checks a
		''' value.
		''' </summary>
		Private _DataFolha As UAUADODB.Field
		Private _TipoFolha As UAUADODB.Field
		Private _Valor As UAUADODB.Field
		''' <summary>
		''' The backing names keep the column spelling, underscores and mixed case included
		''' (Valor_Pag, Tipo_PD, Cod_pes), and each property repeats that spelling without the
		''' leading underscore.
		''' </summary>
		Private _Valor_Pag As UAUADODB.Field
		Private _CAP As UAUADODB.Field
		Private _Tipo_PD As UAUADODB.Field
		Private _Retencao_PD As UAUADODB.Field
		Private _CodProvDesc As UAUADODB.Field
		Private _NumProc As UAUADODB.Field
		Private _NumProcPDC As UAUADODB.Field
		''' <summary>
		''' VB identifiers are case-insensitive, so a further slot that differed from _Cod_pes or
		''' _Nome_pes only in case would clash with it rather than add a new member.
		''' </summary>
		Private _Cod_pes As UAUADODB.Field
		Private _Nome_pes As UAUADODB.Field
		Private _Reintegrado As UAUADODB.Field
		Private _Tipo As UAUADODB.Field
		Private _Ord As UAUADODB.Field
		Private _DescCap As UAUADODB.Field
		Private _DataPgto As UAUADODB.Field
		Private _NumCapRH As UAUADODB.Field
		Private _NumResFer As UAUADODB.Field
		Private _DataAnoAqFerias As UAUADODB.Field
		Private _DataRetorno As UAUADODB.Field
		Private _NumReintegracao As UAUADODB.Field
		Private _DataRescisao As UAUADODB.Field
		Private _ContabilizaPagadora_CapEmp As UAUADODB.Field
		Private _Tipo_RatRes As UAUADODB.Field
		''' <summary>
		''' Last of the slots. A new column's slot goes into this list together with its property
		''' below, and keeping the column order makes the list easy to compare with the parameter
		''' factories.
		''' </summary>
		Private _Complementar_Res As UAUADODB.Field

		''' <summary>
		''' Plain get and set with no logic. If GetField takes its first argument ByRef, VB
		''' passes a property by copying the value back through this setter after the call, so a
		''' field assigned there is kept for later reads.
		''' </summary>
		Public Property Liquido() As UAUADODB.Field
			Get
				' Returns the reference as stored. Until the setter runs this is Nothing, so code
				' that reads Value or any other member of it without a check fails with a
				' NullReferenceException.
				Return _Liquido
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' Stores the reference without any check. Assigning Nothing clears the slot, and
				' assigning the same Field again leaves it unchanged.
				_Liquido = Value
			End Set
		End Property
		''' <summary>
		''' Each getter and setter must name its own backing field. A pasted pair that pointed at a
		''' neighbouring field would still compile and would make two properties share one slot,
		''' mixing up two columns.
		''' </summary>
		Public Property EmpresaLot() As UAUADODB.Field
			Get
				Return _EmpresaLot
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EmpresaLot = Value
			End Set
		End Property
		Public Property EmpresaContab() As UAUADODB.Field
			Get
				Return _EmpresaContab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EmpresaContab = Value
			End Set
		End Property
		Public Property EmpresaPagamento() As UAUADODB.Field
			Get
				Return _EmpresaPagamento
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EmpresaPagamento = Value
			End Set
		End Property
		Public Property EmpresaProc() As UAUADODB.Field
			Get
				Return _EmpresaProc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EmpresaProc = Value
			End Set
		End Property
		Public Property ObraLot() As UAUADODB.Field
			Get
				Return _ObraLot
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ObraLot = Value
			End Set
		End Property
		Public Property ObraContab() As UAUADODB.Field
			Get
				Return _ObraContab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ObraContab = Value
			End Set
		End Property
		Public Property ObraPagamento() As UAUADODB.Field
			Get
				Return _ObraPagamento
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ObraPagamento = Value
			End Set
		End Property
		Public Property ObraProc() As UAUADODB.Field
			Get
				Return _ObraProc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ObraProc = Value
			End Set
		End Property
		Public Property DataFolha() As UAUADODB.Field
			Get
				Return _DataFolha
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataFolha = Value
			End Set
		End Property
		Public Property TipoFolha() As UAUADODB.Field
			Get
				Return _TipoFolha
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoFolha = Value
			End Set
		End Property
		Public Property Valor() As UAUADODB.Field
			Get
				Return _Valor
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Valor = Value
			End Set
		End Property
		Public Property Valor_Pag() As UAUADODB.Field
			Get
				Return _Valor_Pag
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Valor_Pag = Value
			End Set
		End Property
		Public Property CAP() As UAUADODB.Field
			Get
				' The lowercase return is the same keyword as Return, since VB keywords ignore
				' case, so this getter behaves exactly like the others.
				return _CAP
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CAP = Value
			End Set
		End Property
		Public Property Tipo_PD() As UAUADODB.Field
			Get
				Return _Tipo_PD
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Tipo_PD = Value
			End Set
		End Property
		Public Property Retencao_PD() As UAUADODB.Field
			Get
				Return _Retencao_PD
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Retencao_PD = Value
			End Set
		End Property
		Public Property CodProvDesc() As UAUADODB.Field
			Get
				Return _CodProvDesc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodProvDesc = Value
			End Set
		End Property
		Public Property NumProc() As UAUADODB.Field
			Get
				Return _NumProc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProc = Value
			End Set
		End Property
		Public Property NumProcPDC() As UAUADODB.Field
			Get
				Return _NumProcPDC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProcPDC = Value
			End Set
		End Property
		Public Property Cod_pes() As UAUADODB.Field
			Get
				Return _Cod_pes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Cod_pes = Value
			End Set
		End Property
		Public Property Nome_pes() As UAUADODB.Field
			Get
				Return _Nome_pes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Nome_pes = Value
			End Set
		End Property
		Public Property Reintegrado() As UAUADODB.Field
			Get
				Return _Reintegrado
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Reintegrado = Value
			End Set
		End Property
		Public Property Tipo() As UAUADODB.Field
			Get
				Return _Tipo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Tipo = Value
			End Set
		End Property
		Public Property Ord() As UAUADODB.Field
			Get
				Return _Ord
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Ord = Value
			End Set
		End Property
		Public Property DescCap() As UAUADODB.Field
			Get
				Return _DescCap
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DescCap = Value
			End Set
		End Property
		Public Property DataPgto() As UAUADODB.Field
			Get
				Return _DataPgto
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataPgto = Value
			End Set
		End Property
		Public Property NumCapRH() As UAUADODB.Field
			Get
				Return _NumCapRH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCapRH = Value
			End Set
		End Property
		Public Property NumResFer() As UAUADODB.Field
			Get
				Return _NumResFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumResFer = Value
			End Set
		End Property
		Public Property DataAnoAqFerias() As UAUADODB.Field
			Get
				Return _DataAnoAqFerias
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAnoAqFerias = Value
			End Set
		End Property
		Public Property DataRetorno() As UAUADODB.Field
			Get
				Return _DataRetorno
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataRetorno = Value
			End Set
		End Property
		Public Property NumReintegracao() As UAUADODB.Field
			Get
				Return _NumReintegracao
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumReintegracao = Value
			End Set
		End Property
		Public Property DataRescisao() As UAUADODB.Field
			Get
				Return _DataRescisao
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataRescisao = Value
			End Set
		End Property
		Public Property ContabilizaPagadora_CapEmp() As UAUADODB.Field
			Get
				Return _ContabilizaPagadora_CapEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ContabilizaPagadora_CapEmp = Value
			End Set
		End Property
		Public Property Tipo_RatRes() As UAUADODB.Field
			Get
				Return _Tipo_RatRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Tipo_RatRes = Value
			End Set
		End Property
		''' <summary>
		''' Last property, for the last slot; the class has 35 backing fields and 35 properties, one
		''' property per field.
		''' </summary>
		Public Property Complementar_Res() As UAUADODB.Field
			Get
				Return _Complementar_Res
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Complementar_Res = Value
			End Set
		End Property
	End Class
	#End Region
End Class
