' Builds ADO command parameters for the view's columns: each shared read-only property of
' Parameters calls UAUADODBUtil.CriaADODBAParameter with a parameter name, a data type and a size.
' VarChar columns pass their declared width, and the Int, SmallInt, TinyInt, Bit and DateTime
' columns pass 0. Valor and Valor_Pag take the DataTypeEnum overload instead. The properties do
' not depend on each other and can be read in any order. The imports let ComVisible, UAUADODBUtil
' and DataTypeEnum be written unqualified.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _VwContab_DecimoTerceiroRubrica

	''' <summary>
	''' One factory property per column. Each read calls CriaADODBAParameter again instead of
	''' returning a stored object. Names must be "@" followed by the exact column name, because
	''' GetInsertCommand turns them into the INSERT column list by removing "@".
	''' CreateParameters reads each property once per command.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters 
	
		''' <summary>
		''' Shared and read-only: callers use Parameters.Liquido with no instance, and a column's
		''' name, type and size can change only by editing its getter.
		''' </summary>
		Public Shared ReadOnly Property Liquido() As UAUADODB.Parameter
			Get
				' Size 0 is used for the fixed-width types (Int, SmallInt, Bit, TinyInt,
				' DateTime); only VarChar entries give a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Liquido", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaLot() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaLot", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' The four Empresa columns are SmallInt, with a range of -32768 to 32767, whereas Liquido
		''' above and the NumProc group below are Int.
		''' </summary>
		Public Shared ReadOnly Property EmpresaContab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaContab", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaPagamento() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPagamento", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraLot() As UAUADODB.Parameter
			Get
				' The four Obra parameters share a declared width of 5 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraLot", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' Changing the width of one Obra parameter alone would give the four Obra parameters
		''' different maximum lengths.
		''' </summary>
		Public Shared ReadOnly Property ObraContab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraContab", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ObraPagamento() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraPagamento", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' DataFolha is one of five DateTime parameters, with DataPgto, DataAnoAqFerias,
		''' DataRetorno and DataRescisao, and all five pass size 0.
		''' </summary>
		Public Shared ReadOnly Property DataFolha() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoFolha() As UAUADODB.Parameter
			Get
				' TipoFolha is required and declared 15 characters wide.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoFolha", SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property Valor() As UAUADODB.Parameter
			Get
				' Valor and Valor_Pag use the DataTypeEnum overload with two numeric
				' arguments, unlike the SqlDbType entries; the matching entity properties are
				' Double.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor", DataTypeEnum.adDouble, 38, 6)
			End Get
		End Property

		''' <summary>
		''' Valor_Pag repeats the 38 and 6 given for Valor exactly, so both parameters are described
		''' the same way.
		''' </summary>
		Public Shared ReadOnly Property Valor_Pag() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_Pag", DataTypeEnum.adDouble, 38, 6)
			End Get
		End Property

		Public Shared ReadOnly Property CAP() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CAP", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_PD() As UAUADODB.Parameter
			Get
				' Declared one character wide; Tipo_PD is required.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PD", SqlDbType.VarChar, 1)
			End Get
		End Property

		''' <summary>
		''' Retencao_PD and ContabilizaPagadora_CapEmp are Bit, a SQL type that holds only 0 or 1
		''' besides null.
		''' </summary>
		Public Shared ReadOnly Property Retencao_PD() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PD", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDesc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' NumProc, NumProcPDC, Cod_pes, Ord, NumCapRH, NumResFer and NumReintegracao all use Int
		''' with size 0, a 32-bit range wider than the SmallInt Empresa columns.
		''' </summary>
		Public Shared ReadOnly Property NumProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProcPDC() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProcPDC", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cod_pes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_pes", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Nome_pes() As UAUADODB.Parameter
			Get
				' Nome_pes is the widest text column at 150 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Nome_pes", SqlDbType.VarChar, 150)
			End Get
		End Property

		''' <summary>
		''' Reintegrado is TinyInt rather than Bit. SQL Server TinyInt is unsigned, 0 to 255, so it
		''' takes more than two values but no negative ones.
		''' </summary>
		Public Shared ReadOnly Property Reintegrado() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Reintegrado", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo() As UAUADODB.Parameter
			Get
				' Tipo is required and declared 54 characters wide.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo", SqlDbType.VarChar, 54)
			End Get
		End Property

		Public Shared ReadOnly Property Ord() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ord", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' DescCap is VarChar 50, CAP is 30 and Nome_pes is 150. Each text width is set on its own
		''' line, and nothing ties one to another.
		''' </summary>
		Public Shared ReadOnly Property DescCap() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescCap", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property DataPgto() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumResFer() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumResFer", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAnoAqFerias() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFerias", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataRetorno() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumReintegracao() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumReintegracao", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataRescisao() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRescisao", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContabilizaPagadora_CapEmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", SqlDbType.Bit, 0)
			End Get
		End Property

		''' <summary>
		''' Tipo_RatRes and Complementar_Res are Int rather than Bit, so unlike the two Bit flags
		''' they are not limited to two values.
		''' </summary>
		Public Shared ReadOnly Property Tipo_RatRes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Complementar_Res() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
End Class
