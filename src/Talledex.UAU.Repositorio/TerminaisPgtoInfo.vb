Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual builds the COM interface from the public members in declaration order. Changing them
''' breaks early-bound COM clients until they are rebuilt.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TerminaisPgtoInfo
	Inherits Info

	''' <summary>
	''' These fields are Protected, so a derived class can change them without calling the
	''' overridable setters.
	''' </summary>
	Protected _Num_ter As Int32
	Protected _NumEst_ter As Short
	Protected _CodTerminal_ter As String
	Protected _Descr_ter As String
	Protected _AtInat_ter As Boolean
	Protected _DataCad_ter As DateTime
	Protected _UsrCad_ter As String
	''' <summary>
	''' EmpLocacaoFisica is the only nullable field. A record from the parameterless constructor has
	''' no value in it, and the Short setter cannot restore that.
	''' </summary>
	Protected _EmpLocacaoFisica_ter As Nullable(Of Short)

	Public Sub New()
	End Sub

	''' <summary>
	''' EmpLocacaoFisica always receives a value here. Assignments run through overridable
	''' properties, so subclass overrides execute during construction.
	''' </summary>
	Public Sub New(Num_ter As Int32, NumEst_ter As Short, CodTerminal_ter As String, Descr_ter As String, AtInat_ter As Boolean, DataCad_ter As DateTime, UsrCad_ter As String, EmpLocacaoFisica_ter As Short)
	    Me.Num_ter = Num_ter
	    Me.NumEst_ter = NumEst_ter
	    Me.CodTerminal_ter = CodTerminal_ter
	    Me.Descr_ter = Descr_ter
	    Me.AtInat_ter = AtInat_ter
	    Me.DataCad_ter = DataCad_ter
	    Me.UsrCad_ter = UsrCad_ter
	    Me.EmpLocacaoFisica_ter = EmpLocacaoFisica_ter
	End Sub


	Public overridable Property Num_ter As Int32
		Get
			Return _Num_ter
		End Get

		Set(value As Int32)
			_Num_ter = value
		End Set
	End Property

	Public overridable Property NumEst_ter As Short
		Get
			Return _NumEst_ter
		End Get

		Set(value As Short)
			_NumEst_ter = value
		End Set
	End Property

	Public overridable Property CodTerminal_ter As String
		Get
			Return _CodTerminal_ter
		End Get

		Set(value As String)
			_CodTerminal_ter = value
		End Set
	End Property

	Public overridable Property Descr_ter As String
		Get
			Return _Descr_ter
		End Get

		Set(value As String)
			_Descr_ter = value
		End Set
	End Property

	Public overridable Property AtInat_ter As Boolean
	    Get
	        Return _AtInat_ter
	    End Get

	    Set(value As Boolean)
	        _AtInat_ter = value
	    End Set
	End Property

	Public overridable Property DataCad_ter As DateTime
		Get
			Return _DataCad_ter
		End Get

		Set(value As DateTime)
			_DataCad_ter = value
		End Set
	End Property

	Public overridable Property UsrCad_ter As String
		Get
			Return _UsrCad_ter
		End Get

		Set(value As String)
			_UsrCad_ter = value
		End Set
	End Property

	Public overridable Property EmpLocacaoFisica_ter As Short
		Get
			' The conversion from Nullable(Of Short) to Short throws InvalidOperationException if
			' the field was never set.
			Return _EmpLocacaoFisica_ter
		End Get

		Set(value As Short)
			_EmpLocacaoFisica_ter = value
		End Set
	End Property

	Private _ColumnNames As _TerminaisPgto.TerminaisPgtoColumnNames
	''' <summary>
	''' Retorna um objeto _TerminaisPgto.TerminaisPgtoColumnNames que pode ser utilizado para obter nomes de colunas fortemente tipados.
	''' Cada membro do objeto retornado é do tipo string e contém o nome da coluna ao qual faz referência.
	''' <example>Exemplo de uso: TerminaisPgtoInfo.ColumnNames.NomeDaColuna</example>
	''' </summary>
	''' <returns>Um objeto _TerminaisPgto.TerminaisPgtoColumnNames.</returns>
	''' <remarks>Utilize os nomes de coluna fortemente tipados em substituição aos seus respectivos literais no SQL, assim suas consultas ficarão menos suscetíveis a erros relacionados à alterações na estrutura da tabela e à utilização de nomes de colunas incorreto, além de facilitar manutenções futuras e refatorações do código.</remarks>
	Public Function ColumnNames() As _TerminaisPgto.TerminaisPgtoColumnNames
		' The object is created on the first call and cached for this instance.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _TerminaisPgto.TerminaisPgtoColumnNames
		End If
		Return _ColumnNames
	End Function
	
End Class
