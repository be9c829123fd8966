Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual exposes the public members to COM in declaration order. Changing them alters the
''' interface that early-bound clients compiled against.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TaxaAdquirentesInfo
	Inherits Info

	''' <summary>
	''' These fields are Protected, so subclasses can write them without going through the
	''' overridable setters.
	''' </summary>
	Protected _Num_tad As Short
	Protected _CAPTarifa_tad As String
	Protected _CodCategFinan_tad As String
	Protected _CodBandeira_tad As Byte
	Protected _NumModalidade_tad As Byte
	Protected _NumAdq_tad As Byte
	''' <summary>
	''' NumParcelas is the only nullable field. After the parameterless constructor it has no value,
	''' and the Byte setter cannot clear it again.
	''' </summary>
	Protected _NumParcelas_tad As Nullable(Of Byte)
	Protected _Taxa_tad As Double
	Protected _UsrCad_tad As String
	Protected _DataCad_tad As DateTime
	Protected _TipoMovimentacao_tad As Byte

	Public Sub New()
	End Sub

	''' <summary>
	''' This constructor always gives NumParcelas a value. Its assignments run through overridable
	''' properties, so a subclass override executes before construction ends.
	''' </summary>
	Public Sub New(Num_tad As Short, CAPTarifa_tad As String, CodCategFinan_tad As String, CodBandeira_tad As Byte, NumModalidade_tad As Byte, NumAdq_tad As Byte, NumParcelas_tad As Byte, Taxa_tad As Double, UsrCad_tad As String, DataCad_tad As DateTime, TipoMovimentacao_tad As Byte)
	    Me.Num_tad = Num_tad
	    Me.CAPTarifa_tad = CAPTarifa_tad
	    Me.CodCategFinan_tad = CodCategFinan_tad
	    Me.CodBandeira_tad = CodBandeira_tad
	    Me.NumModalidade_tad = NumModalidade_tad
	    Me.NumAdq_tad = NumAdq_tad
	    Me.NumParcelas_tad = NumParcelas_tad
	    Me.Taxa_tad = Taxa_tad
	    Me.UsrCad_tad = UsrCad_tad
	    Me.DataCad_tad = DataCad_tad
	    Me.TipoMovimentacao_tad = TipoMovimentacao_tad
	End Sub


	Public overridable Property Num_tad As Short
	    Get
	        Return _Num_tad
	    End Get

	    Set(value As Short)
	        _Num_tad = value
	    End Set
	End Property

	Public overridable Property CAPTarifa_tad As String
	    Get
	        Return _CAPTarifa_tad
	    End Get

	    Set(value As String)
	        _CAPTarifa_tad = value
	    End Set
	End Property

	Public overridable Property CodCategFinan_tad As String
	    Get
	        Return _CodCategFinan_tad
	    End Get

	    Set(value As String)
	        _CodCategFinan_tad = value
	    End Set
	End Property

	Public overridable Property CodBandeira_tad As Byte
	    Get
	        Return _CodBandeira_tad
	    End Get

	    Set(value As Byte)
	        _CodBandeira_tad = value
	    End Set
	End Property

	Public overridable Property NumModalidade_tad As Byte
	    Get
	        Return _NumModalidade_tad
	    End Get

	    Set(value As Byte)
	        _NumModalidade_tad = value
	    End Set
	End Property

	Public overridable Property NumAdq_tad As Byte
	    Get
	        Return _NumAdq_tad
	    End Get

	    Set(value As Byte)
	        _NumAdq_tad = value
	    End Set
	End Property

	Public overridable Property NumParcelas_tad As Byte
	    Get
	        ' Converting the empty Nullable(Of Byte) to Byte throws InvalidOperationException.
	        ' Read it only after a value has been assigned.
	        Return _NumParcelas_tad
	    End Get

	    Set(value As Byte)
	        _NumParcelas_tad = value
	    End Set
	End Property

	Public overridable Property Taxa_tad As Double
	    Get
	        Return _Taxa_tad
	    End Get

	    Set(value As Double)
	        _Taxa_tad = value
	    End Set
	End Property

	Public overridable Property UsrCad_tad As String
		Get
			Return _UsrCad_tad
		End Get

		Set(value As String)
			_UsrCad_tad = value
		End Set
	End Property

		Public overridable Property DataCad_tad As DateTime
		Get
			Return _DataCad_tad
		End Get

		Set(value As DateTime)
			_DataCad_tad = value
		End Set
	End Property

	Public overridable Property TipoMovimentacao_tad As Byte
		Get
			Return _TipoMovimentacao_tad
		End Get

		Set(value As Byte)
			_TipoMovimentacao_tad = value
		End Set
	End Property

	Private _ColumnNames As _TaxaAdquirentes.TaxaAdquirentesColumnNames
	''' <summary>
	''' Retorna um objeto _TaxaAdquirentes.TaxaAdquirentesColumnNames que pode ser utilizado para obter nomes de colunas fortemente tipados.
	''' Cada membro do objeto retornado é do tipo string e contém o nome da coluna ao qual faz referência.
	''' <example>Exemplo de uso: TaxaAdquirentesInfo.ColumnNames.NomeDaColuna</example>
	''' </summary>
	''' <returns>Um objeto _TaxaAdquirentes.TaxaAdquirentesColumnNames.</returns>
	''' <remarks>Utilize os nomes de coluna fortemente tipados em substituição aos seus respectivos literais no SQL, assim suas consultas ficarão menos suscetíveis a erros relacionados à alterações na estrutura da tabela e à utilização de nomes de colunas incorreto, além de facilitar manutenções futuras e refatorações do código.</remarks>
	Public Function ColumnNames() As _TaxaAdquirentes.TaxaAdquirentesColumnNames
		' The object is created lazily on the first call and cached for the lifetime of this
		' record.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _TaxaAdquirentes.TaxaAdquirentesColumnNames
		End If
		Return _ColumnNames
	End Function
	
End Class
