' Holds nineteen values for one configuration record as Overridable properties over protected
' fields, mixing Strings, Int16, Int32, Boolean and four Nullable fields. The Nullable fields sit
' behind plain-typed properties, so setters always store a value while getters narrow and raise
' InvalidOperationException on an empty field. The full constructor sets all nineteen through the
' properties, leaving no nullable field empty; the parameterless one leaves those four empty.
' Strings are stored as given, with no parsing, decoding or validation in this class. ColumnNames
' returns a column-names object cached per instance.
#Region "Imports"
Imports System

Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

#End Region



<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PixParametroCobInfo
	Inherits Info
	
	#Region "Variables"
	' Properties
	Protected _Empresa_Ppc as System.Int16
	Protected _Num_Ppc as System.Int32
	Protected _UrlWebhook_Ppc as System.String
	Protected _CorFundoCobImpressa_Ppc as System.String
	Protected _CorFonteCobImpressa_Ppc as System.String
	''' <summary>
	''' Kept as an ordinary String; nothing in this class decodes or checks its content.
	''' </summary>
	Protected _LogoBase64_Ppc as System.String
	Protected _YourClientId_Ppc as System.String
	Protected _YourClientSecret_Ppc as System.String
	''' <summary>
	''' A plain Boolean, so it reads False when not assigned.
	''' </summary>
	Protected _Ambiente_Ppc as System.Boolean
	Protected _Banco_Ppc as System.Int16
	Protected _Conta_Ppc as System.String
	Protected _Chave_Ppc as System.String
	''' <summary>
	''' This nullable Int16 sits behind an Int16 property; reading it before any assignment raises
	''' InvalidOperationException.
	''' </summary>
	Protected _NumPadraoEmail_Ppc as Nullable(Of System.Int16)
	Protected _CertificadoDigitalP12_Ppc as System.String
	''' <summary>
	''' The nullable DateTime and the nullable Int32 and DateTime below follow the same rule: empty
	''' on a parameterless-built instance until set, and failing if read while empty.
	''' </summary>
	Protected _DataCriacaoCert_Ppc as Nullable(Of System.DateTime)
	Protected _TokenCertificado_Ppc as System.String
	Protected _UsrCadCertificado_Ppc as System.String
	Protected _DiasExpiracaoPix_Ppc as Nullable(Of System.Int32)
	Protected _DataAtualizacaoCert_Ppc as Nullable(Of System.DateTime)
	#End Region
	
	Public Sub New()
	End Sub
	
	''' <summary>
	''' Nineteen positional parameters, ten of them String, so a call that swaps two String
	''' arguments compiles and silently stores each value in the other property. Callers must match
	''' this exact order.
	''' </summary>
	Public Sub New( _
		ByVal Empresa_Ppc as System.Int16 _
		, ByVal Num_Ppc as System.Int32 _
		, ByVal UrlWebhook_Ppc as System.String _
		, ByVal CorFundoCobImpressa_Ppc as System.String _
		, ByVal CorFonteCobImpressa_Ppc as System.String _
		, ByVal LogoBase64_Ppc as System.String _
		, ByVal YourClientId_Ppc as System.String _
		, ByVal YourClientSecret_Ppc as System.String _
		, ByVal Ambiente_Ppc as System.Boolean _
		, ByVal Banco_Ppc as System.Int16 _
		, ByVal Conta_Ppc as System.String _
		, ByVal Chave_Ppc as System.String _
		, ByVal NumPadraoEmail_Ppc as System.Int16 _
		, ByVal CertificadoDigitalP12_Ppc as System.String _
		, ByVal DataCriacaoCert_Ppc as System.DateTime _
		, ByVal TokenCertificado_Ppc as System.String _
		, ByVal UsrCadCertificado_Ppc as System.String _
		, ByVal DiasExpiracaoPix_Ppc as System.Int32 _
		, ByVal DataAtualizacaoCert_Ppc as System.DateTime _
	)                     
		' Explicit base construction, equivalent to VB's implicit call, so the base class is
		' initialised before any property here is set.
		MyBase.New()
            
		' Me. is needed since every parameter shadows a property. Assigning through the
		' Overridable setters means derived overrides run during construction.
		Me.Empresa_Ppc	=	Empresa_Ppc	
		Me.Num_Ppc	=	Num_Ppc	
		Me.UrlWebhook_Ppc	=	UrlWebhook_Ppc	
		Me.CorFundoCobImpressa_Ppc	=	CorFundoCobImpressa_Ppc	
		Me.CorFonteCobImpressa_Ppc	=	CorFonteCobImpressa_Ppc	
		Me.LogoBase64_Ppc	=	LogoBase64_Ppc	
		Me.YourClientId_Ppc	=	YourClientId_Ppc	
		Me.YourClientSecret_Ppc	=	YourClientSecret_Ppc	
		Me.Ambiente_Ppc	=	Ambiente_Ppc	
		Me.Banco_Ppc	=	Banco_Ppc	
		Me.Conta_Ppc	=	Conta_Ppc	
		Me.Chave_Ppc	=	Chave_Ppc	
		' The Int16 argument widens into the nullable field through the setter, so after this
		' constructor HasValue is True for all four nullable fields.
		Me.NumPadraoEmail_Ppc	=	NumPadraoEmail_Ppc	
		Me.CertificadoDigitalP12_Ppc	=	CertificadoDigitalP12_Ppc	
		Me.DataCriacaoCert_Ppc	=	DataCriacaoCert_Ppc	
		Me.TokenCertificado_Ppc	=	TokenCertificado_Ppc	
		Me.UsrCadCertificado_Ppc	=	UsrCadCertificado_Ppc	
		Me.DiasExpiracaoPix_Ppc	=	DiasExpiracaoPix_Ppc	
		Me.DataAtualizacaoCert_Ppc	=	DataAtualizacaoCert_Ppc	

	End Sub                                                     
       		
#Region "Public Properties"
	
	
	Public Overridable Property Empresa_Ppc() as System.Int16
		Get			
				Return _Empresa_Ppc
		End Get
		Set
               _Empresa_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property Num_Ppc() as System.Int32
		Get			
				Return _Num_Ppc
		End Get
		Set
               _Num_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property UrlWebhook_Ppc() as System.String
		Get			
				Return _UrlWebhook_Ppc
		End Get
		Set
               _UrlWebhook_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property CorFundoCobImpressa_Ppc() as System.String
		Get			
				Return _CorFundoCobImpressa_Ppc
		End Get
		Set
               _CorFundoCobImpressa_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property CorFonteCobImpressa_Ppc() as System.String
		Get			
				Return _CorFonteCobImpressa_Ppc
		End Get
		Set
               _CorFonteCobImpressa_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property LogoBase64_Ppc() as System.String
		Get			
				Return _LogoBase64_Ppc
		End Get
		Set
               _LogoBase64_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property YourClientId_Ppc() as System.String
		Get			
				Return _YourClientId_Ppc
		End Get
		Set
               _YourClientId_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property YourClientSecret_Ppc() as System.String
		Get			
				Return _YourClientSecret_Ppc
		End Get
		Set
               _YourClientSecret_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property Ambiente_Ppc() as System.Boolean
		Get			
				Return _Ambiente_Ppc
		End Get
		Set
               _Ambiente_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property Banco_Ppc() as System.Int16
		Get			
				Return _Banco_Ppc
		End Get
		Set
               _Banco_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property Conta_Ppc() as System.String
		Get			
				Return _Conta_Ppc
		End Get
		Set
               _Conta_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property Chave_Ppc() as System.String
		Get			
				Return _Chave_Ppc
		End Get
		Set
               _Chave_Ppc = Value
		End Set
	End Property		
		
	
	
	''' <summary>
	''' The getter narrows the Nullable(Of Int16) field to Int16. A stored value returns unchanged,
	''' and an empty field raises InvalidOperationException.
	''' </summary>
	Public Overridable Property NumPadraoEmail_Ppc() as System.Int16
		Get			
				Return _NumPadraoEmail_Ppc
		End Get
		Set
               _NumPadraoEmail_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property CertificadoDigitalP12_Ppc() as System.String
		Get			
				Return _CertificadoDigitalP12_Ppc
		End Get
		Set
               _CertificadoDigitalP12_Ppc = Value
		End Set
	End Property		
		
	
	
	''' <summary>
	''' The same narrowing applies here: the value set last is returned, but an instance never
	''' assigned this date fails on read instead of giving DateTime.MinValue.
	''' </summary>
	Public Overridable Property DataCriacaoCert_Ppc() as System.DateTime
		Get			
				Return _DataCriacaoCert_Ppc
		End Get
		Set
               _DataCriacaoCert_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property TokenCertificado_Ppc() as System.String
		Get			
				Return _TokenCertificado_Ppc
		End Get
		Set
               _TokenCertificado_Ppc = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property UsrCadCertificado_Ppc() as System.String
		Get			
				Return _UsrCadCertificado_Ppc
		End Get
		Set
               _UsrCadCertificado_Ppc = Value
		End Set
	End Property		
		
	
	
	''' <summary>
	''' The nullable Int32 field narrows on read, so a parameterless-built instance must set this
	''' before reading it.
	''' </summary>
	Public Overridable Property DiasExpiracaoPix_Ppc() as System.Int32
		Get			
				Return _DiasExpiracaoPix_Ppc
		End Get
		Set
               _DiasExpiracaoPix_Ppc = Value
		End Set
	End Property		
		
	
	
	''' <summary>
	''' Returns the date set last; as with the other nullable dates, a read while empty raises
	''' InvalidOperationException.
	''' </summary>
	Public Overridable Property DataAtualizacaoCert_Ppc() as System.DateTime
		Get			
				Return _DataAtualizacaoCert_Ppc
		End Get
		Set
               _DataAtualizacaoCert_Ppc = Value
		End Set
	End Property		
		
	#End Region
	
	#Region "Parsing Methods"
	
	#End Region
	
	#Region "Column Names Class"              
	
	Public Function ColumnNames() As _PixParametroCob.PixParametroCobColumnNames
		Static columnNamesCache As _PixParametroCob.PixParametroCobColumnNames
		' One cached names object per instance: the first call builds it and later calls return
		' the same reference.
		If columnNamesCache Is Nothing Then		columnNamesCache = New _PixParametroCob.PixParametroCobColumnNames()
		Return columnNamesCache
	End Function
	#End Region

End Class
