' Builds a DocuSign JWT grant assertion and signs it with RS256 using an RSA private key in PEM
' form. The constructor fixes the key, audience, scope and both timestamps once. IdCliente and
' NomeUsuario start empty and are meant to be set before GetTokenDocuSign, which reads every field
' into the claims. Because the times are fixed at construction, later calls on the same instance
' reuse the same iat and exp.
Imports Jose
Imports System.Security.Cryptography
Imports System.Text
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Parameters
Imports Org.BouncyCastle.OpenSsl
Imports Org.BouncyCastle.Security
Imports System.IO
''' <summary>
''' Serve para criar um objeto JWT(JSON Web Token) que se comunica com o serviço DocuSign para o acesso do token(Promissória Digital)
''' recebido do DocuSign.
''' Possui um metodo chamado GetTokenDocuSign, este sim traz o token no formato JSON Web Token.
''' 
''' </summary>
''' <remarks></remarks>
Public Class JWTDocuSign

	Private _PrivateKey As String

	Private _Aud As String

	Private ReadOnly _Signature As Byte()

	Private ReadOnly _DataHoraExpicao As Date

	Private ReadOnly _ExpiresIn As Long

	Private ReadOnly _ExpireDate As Long

	Private _IdCliente As String

	Private _NomeUsuario As String

	Private _Scopo As String


	Public Sub New(urlAccountDocuSign As String, keyPrivate As String, Optional expiraEmHoras As Integer = 4, Optional scopoAss As String = "signature impersonation")
		Const TOLERANCIA_EM_MILISEGUNDOS As Integer = 4000

		' Each pair of spaces becomes a line feed, which restores the line breaks of a PEM block
		' that arrived flattened onto one line.
		Me.PrivateKey = keyPrivate.Replace("  ", vbLf)
		Me.Aud = urlAccountDocuSign
		' Holds the UTF-8 bytes of the restored key text; GetTokenDocuSign doesn't read it.
		Me._Signature = Encoding.UTF8.GetBytes(Me.PrivateKey)

		Dim hDataAgora = Date.UtcNow

		Me._DataHoraExpicao = hDataAgora.AddHours(expiraEmHoras)
		' Integer division binds tighter than +, so 4000 \ 1000 adds 4 to each timestamp. With the
		' default 4 hours, exp is ToUnixTimestamp(now + 4h) + 4 and iat is ToUnixTimestamp(now) +
		' 4.
		Me._ExpiresIn = DateExtensions.ToUnixTimestamp(hDataAgora) + TOLERANCIA_EM_MILISEGUNDOS \ 1000
		Me._ExpireDate = DateExtensions.ToUnixTimestamp(Me.DataHoraExpicao) + TOLERANCIA_EM_MILISEGUNDOS \ 1000

		Me.IdCliente = String.Empty
		Me.NomeUsuario = String.Empty
		Me.Scopo = scopoAss
	End Sub

	Private Property PrivateKey As String
		Get
			Return Me._PrivateKey
		End Get
		Set(value As String)
			Me._PrivateKey = value
		End Set
	End Property

	Private Property Aud As String
		Get
			Return Me._Aud
		End Get
		Set(value As String)
			Me._Aud = value
		End Set
	End Property

	Public ReadOnly Property Signature As Byte()
		Get
			Return Me._Signature
		End Get
	End Property

	Public ReadOnly Property DataHoraExpicao As Date
		Get
			Return Me._DataHoraExpicao
		End Get
	End Property

	Private ReadOnly Property ExpiresIn As Long
		Get
			Return Me._ExpiresIn
		End Get
	End Property

	Private ReadOnly Property ExpireDate As Long
		Get
			Return Me._ExpireDate
		End Get
	End Property

	Public Property IdCliente As String
		Get
			Return Me._IdCliente
		End Get
		Set(value As String)
			Me._IdCliente = value
		End Set
	End Property

	Public Property NomeUsuario As String
		Get
			Return Me._NomeUsuario
		End Get
		Set(value As String)
			Me._NomeUsuario = value
		End Set
	End Property

	Public Property Scopo As String
		Get
			Return Me._Scopo
		End Get
		Set(value As String)
			Me._Scopo = value
		End Set
	End Property

	''' <summary>
	''' Claims are iss, sub, iat, exp, aud and scope. The PEM must read back as a key pair holding
	''' an RSA CRT private key, or one of the casts throws. The result is the compact JWT string.
	''' </summary>
	Public Function GetTokenDocuSign() As Object

		Dim header As New Dictionary(Of String, Object)() From {
			{"alg", "RS256"},
			{"typ", "JWT"}
		}

		Dim dadosToken As New Dictionary(Of String, Object)() From {
			{"iss", IdCliente},
			{"sub", NomeUsuario}
		}

		dadosToken.Add("iat", Me.ExpiresIn)
		dadosToken.Add("exp", Me.ExpireDate)
		dadosToken.Add("aud", Me.Aud)
		dadosToken.Add("scope", Me.Scopo)


		Dim rsaPrivateKey = CType(New PemReader(New StringReader(PrivateKey)).ReadObject(), AsymmetricCipherKeyPair)

		'// Cria JWT
		Dim RSAParameters = DotNetUtilities.ToRSAParameters(CType(rsaPrivateKey.Private, RsaPrivateCrtKeyParameters))
		Dim item As String
		' The provider exists only for signing; the encoded string doesn't depend on it after
		' disposal.
		Using rsa As New RSACryptoServiceProvider()
			rsa.ImportParameters(RSAParameters)

			item = Jose.JWT.Encode(dadosToken, rsa, JwsAlgorithm.RS256, header, Nothing, Nothing)
		End Using

		Return item

	End Function
End Class
