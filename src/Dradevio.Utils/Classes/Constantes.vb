Imports System.Runtime.CompilerServices

Namespace Classes
	Public Module Constantes

		''' <summary>
		''' Tag usada em headers para se fazer uma requisicao autenticada para serviços Talledex
		''' </summary>
		Public ReadOnly Property TAG_HEADER_AUTORIZATION_TALLEDEX As String
			Get
				Return "X-TALLEDEX-Authorization"
			End Get
		End Property

		''' <summary>
		''' Token usado para autorizacao de requisicoes de sistemas Talledex
		''' </summary>
		Public ReadOnly Property TokenTalledex As String
			Get
				Return "<TOKEN_AUTORIZACAO>"
			End Get
		End Property

		Public ReadOnly Property TAG_HEADER_INTEGRATION_TALLEDEX As String
			Get
				Return "X-INTEGRATION-Authorization"
			End Get
		End Property

		Public ReadOnly Property TAG_HEADER_AUTORIZATION As String
			Get
				Return "Authorization"
			End Get
		End Property

	End Module
End Namespace
