Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._VendaCarteiraFIDC

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraFIDCInfo
	Inherits Info

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Id_vcf is taken as Int64 while Idvc_vcf is Int32, matching the field types. TipoJuros_vcf
	''' and PercentualJuros_vcf arrive as plain Byte and Double, so every object built here has both
	''' nullable fields filled.
	''' </summary>
	Public Sub New(ByVal Id_vcf As Int64, ByVal Idvc_vcf As Int32, ByVal CodOriginador_vcf As String, ByVal DescOriginador_vcf As String, ByVal InstCustodiante_vcf As String, ByVal NomeCustodiante_vcf As String, ByVal TaxaSpread_vcf As Double, ByVal CaracteristicasEsp_vcf As Int16, ByVal ModalidadeOp_vcf As Int16, ByVal ModalidadeOpSub_vcf As Int16, ByVal NaturezaOp_vcf As Int16, ByVal OrigemRecurso_vcf As Int16, ByVal OrigemRecursoSub_vcf As Int16, ByVal ClasseRisco_vcf As String, ByVal TipoJuros_vcf As Byte, ByVal PercentualJuros_vcf As Double)
		MyBase.New()
		Me.Id_vcf = Id_vcf
		Me.Idvc_vcf = Idvc_vcf
		Me.CodOriginador_vcf = CodOriginador_vcf
		Me.DescOriginador_vcf = DescOriginador_vcf
		Me.InstCustodiante_vcf = InstCustodiante_vcf
		Me.NomeCustodiante_vcf = NomeCustodiante_vcf
		Me.TaxaSpread_vcf = TaxaSpread_vcf
		Me.CaracteristicasEsp_vcf = CaracteristicasEsp_vcf
		Me.ModalidadeOp_vcf = ModalidadeOp_vcf
		Me.ModalidadeOpSub_vcf = ModalidadeOpSub_vcf
		Me.NaturezaOp_vcf = NaturezaOp_vcf
		Me.OrigemRecurso_vcf = OrigemRecurso_vcf
		Me.OrigemRecursoSub_vcf = OrigemRecursoSub_vcf
		Me.ClasseRisco_vcf = ClasseRisco_vcf
		Me.TipoJuros_vcf = TipoJuros_vcf
		Me.PercentualJuros_vcf = PercentualJuros_vcf
	End Sub

	''' <summary>
	''' Protected fields let a derived class read or write state without going through the
	''' Overridable properties, including leaving the two Nullable fields empty.
	''' </summary>
	Protected _Id_vcf As Int64
	Protected _Idvc_vcf As Int32
	Protected _CodOriginador_vcf As String
	Protected _DescOriginador_vcf As String
	Protected _InstCustodiante_vcf As String
	Protected _NomeCustodiante_vcf As String
	''' <summary>
	''' This is a plain Double, so TaxaSpread_vcf reads 0 when never set, unlike
	''' PercentualJuros_vcf.
	''' </summary>
	Protected _TaxaSpread_vcf As Double
	Protected _CaracteristicasEsp_vcf As Int16
	Protected _ModalidadeOp_vcf As Int16
	Protected _ModalidadeOpSub_vcf As Int16
	Protected _NaturezaOp_vcf As Int16
	Protected _OrigemRecurso_vcf As Int16
	Protected _OrigemRecursoSub_vcf As Int16
	Protected _ClasseRisco_vcf As String
	''' <summary>
	''' Both start empty. The getters call .Value, so reading either before assignment raises
	''' InvalidOperationException, while assigning 0 first makes the read return 0.
	''' </summary>
	Protected _TipoJuros_vcf As Nullable(Of Byte)
	Protected _PercentualJuros_vcf As Nullable(Of Double)

	Public Overridable Property Id_vcf() As Int64
		Get
			Id_vcf = _Id_vcf
		End Get
		Set(ByVal Value As Int64)
			_Id_vcf = Value
		End Set
	End Property


	Public Overridable Property Idvc_vcf() As Int32
		Get
			Idvc_vcf = _Idvc_vcf
		End Get
		Set(ByVal Value As Int32)
			_Idvc_vcf = Value
		End Set
	End Property


	Public Overridable Property CodOriginador_vcf() As String
		Get
			CodOriginador_vcf = _CodOriginador_vcf
		End Get
		Set(ByVal Value As String)
			_CodOriginador_vcf = Value
		End Set
	End Property


	Public Overridable Property DescOriginador_vcf() As String
		Get
			DescOriginador_vcf = _DescOriginador_vcf
		End Get
		Set(ByVal Value As String)
			_DescOriginador_vcf = Value
		End Set
	End Property


	Public Overridable Property InstCustodiante_vcf() As String
		Get
			InstCustodiante_vcf = _InstCustodiante_vcf
		End Get
		Set(ByVal Value As String)
			_InstCustodiante_vcf = Value
		End Set
	End Property


	Public Overridable Property NomeCustodiante_vcf() As String
		Get
			NomeCustodiante_vcf = _NomeCustodiante_vcf
		End Get
		Set(ByVal Value As String)
			_NomeCustodiante_vcf = Value
		End Set
	End Property


	Public Overridable Property TaxaSpread_vcf() As Double
		Get
			TaxaSpread_vcf = _TaxaSpread_vcf
		End Get
		Set(ByVal Value As Double)
			_TaxaSpread_vcf = Value
		End Set
	End Property


	Public Overridable Property CaracteristicasEsp_vcf() As Int16
		Get
			CaracteristicasEsp_vcf = _CaracteristicasEsp_vcf
		End Get
		Set(ByVal Value As Int16)
			_CaracteristicasEsp_vcf = Value
		End Set
	End Property


	Public Overridable Property ModalidadeOp_vcf() As Int16
		Get
			ModalidadeOp_vcf = _ModalidadeOp_vcf
		End Get
		Set(ByVal Value As Int16)
			_ModalidadeOp_vcf = Value
		End Set
	End Property


	Public Overridable Property ModalidadeOpSub_vcf() As Int16
		Get
			ModalidadeOpSub_vcf = _ModalidadeOpSub_vcf
		End Get
		Set(ByVal Value As Int16)
			_ModalidadeOpSub_vcf = Value
		End Set
	End Property


	Public Overridable Property NaturezaOp_vcf() As Int16
		Get
			NaturezaOp_vcf = _NaturezaOp_vcf
		End Get
		Set(ByVal Value As Int16)
			_NaturezaOp_vcf = Value
		End Set
	End Property


	Public Overridable Property OrigemRecurso_vcf() As Int16
		Get
			OrigemRecurso_vcf = _OrigemRecurso_vcf
		End Get
		Set(ByVal Value As Int16)
			_OrigemRecurso_vcf = Value
		End Set
	End Property


	Public Overridable Property OrigemRecursoSub_vcf() As Int16
		Get
			OrigemRecursoSub_vcf = _OrigemRecursoSub_vcf
		End Get
		Set(ByVal Value As Int16)
			_OrigemRecursoSub_vcf = Value
		End Set
	End Property


	Public Overridable Property ClasseRisco_vcf() As String
		Get
			ClasseRisco_vcf = _ClasseRisco_vcf
		End Get
		Set(ByVal Value As String)
			_ClasseRisco_vcf = Value
		End Set
	End Property


	Public Overridable Property TipoJuros_vcf() As Byte
		Get
			' The implicit return by property name unwraps the Nullable here, so this is where an
			' unset field fails.
			TipoJuros_vcf = _TipoJuros_vcf.Value
		End Get
		Set(ByVal Value As Byte)
			_TipoJuros_vcf = Value
		End Set
	End Property


	Public Overridable Property PercentualJuros_vcf() As Double
		Get
			' Uses the same unwrap as TipoJuros_vcf; a Double 0 stored through the setter counts
			' as a value, not an empty field.
			PercentualJuros_vcf = _PercentualJuros_vcf.Value
		End Get
		Set(ByVal Value As Double)
			_PercentualJuros_vcf = Value
		End Set
	End Property

	Public Function ColumnNames() As VendaCarteiraFIDCColumnNames
		' A Static local in an instance method gives one cached object per VendaCarteiraFIDCInfo,
		' built on the first call.
		Static colunas As VendaCarteiraFIDCColumnNames
		If colunas Is Nothing Then
			colunas = New VendaCarteiraFIDCColumnNames()
		End If
		Return colunas
	End Function

End Class
