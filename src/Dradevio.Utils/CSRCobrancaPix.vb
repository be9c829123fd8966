' Generates RSA key pairs and PKCS#10 certificate requests with BouncyCastle, exports them as PEM
' text, and turns an issued certificate plus its private key into PFX bytes; it also offers RSA
' and AES decryption helpers. In the usual path, GerarInfoCertificado (or
' GerarInfoCertificadoBoletoOnline, which reuses a stored PEM key through ObterPairAsymmetric)
' returns an InfoCertificado. Once the certificate comes back, GerarCertificadoExtensaoP12
' attaches the in-memory Pair.Private to it, or GerarCertificadoExtensaoP12ComChavePrivada does
' the same from the saved PrivateKey text. The class keeps no state between calls.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports Org.BouncyCastle.Asn1.Pkcs
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Encodings
Imports Org.BouncyCastle.Crypto.Engines
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Crypto.Parameters
Imports Org.BouncyCastle.Crypto.Prng
Imports Org.BouncyCastle.OpenSsl
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.X509

Public Class CSRCobrancaPix

	''' <summary>
	''' IdAlgoritmoAssinatura maps each value to an RSA signature OID; anything other than SHA1 or
	''' SHA256 ends up as SHA-512.
	''' </summary>
	Public Enum SignatureAlgorithm
		SHA1
		SHA256
		SHA512
	End Enum

	''' <summary>
	''' The numeric value is the key size in bits and is passed directly to KeyGenerationParameters
	''' as the strength.
	''' </summary>
	Public Enum RsaKeyLength
		Length2048Bits = 2048
		Length3072Bits = 3072
		Length4096Bits = 4096
	End Enum


	''' <summary>
	''' Carries one generation's results: PEM texts for storage, plus Name and Pair as live
	''' BouncyCastle objects. ImportPrivateKey and GerarCertificadoExtensaoP12 cast Pair.Private to
	''' RsaPrivateCrtKeyParameters. GerarParChavesPrivadaEPublica leaves Csr and Name unset.
	''' </summary>
	Public Class InfoCertificado

		Public Property PrivateKey As String

		Public Property PublicKey As String

		Public Property Csr As String

		Public Property Name As X509Name

		Public Property Pair As AsymmetricCipherKeyPair
	End Class

	Public Sub New()

	End Sub

	Public Function GerarInfoCertificado(ByVal commonName As String, ByVal organizationalUnit As String, ByVal locality As String, ByVal state As String, Optional countryIso2Characters As String = "BR", Optional signatureAlgorithm As SignatureAlgorithm = CSRCobrancaPix.SignatureAlgorithm.SHA256, Optional rsaKeyLength As RsaKeyLength = CSRCobrancaPix.RsaKeyLength.Length2048Bits) As InfoCertificado

		Dim retorno As New InfoCertificado
		Try


			Dim algoritmoSignature = IdAlgoritmoAssinatura(signatureAlgorithm)

			' OrderedDictionary keeps insertion order, and its Keys are passed as the ordering, so
			' the subject comes out as CN, OU, L, ST, C. A repeated key would throw on Add.
			Dim list As System.Collections.IDictionary = New System.Collections.Specialized.OrderedDictionary()
			list.Add(X509Name.CN, commonName)
			list.Add(X509Name.OU, organizationalUnit)
			list.Add(X509Name.L, locality)
			list.Add(X509Name.ST, state)
			list.Add(X509Name.C, countryIso2Characters)
			' X509Name walks the ordering list and looks up each OID's value in the dictionary.
			Dim nameObj As New X509Name(New ArrayList(list.Keys), list)

			retorno.Name = nameObj

			Dim gen As New RsaKeyPairGenerator()
			' Randomness comes from the platform's cryptographic generator through
			' CryptoApiRandomGenerator. The enum converts to an integer strength, for example
			' 2048.
			gen.Init(New KeyGenerationParameters(New SecureRandom(New CryptoApiRandomGenerator()), rsaKeyLength))

			'Generate the private & public key 
			Dim pair As AsymmetricCipherKeyPair = gen.GenerateKeyPair()

			retorno.Pair = pair

			' The request embeds the public key and is signed with the matching private key, which
			' proves possession. Passing Nothing means the request carries no attributes or
			' extensions.
			Dim sigFact As New Asn1SignatureFactory(algoritmoSignature, pair.Private)
			'Generate a new CSR with the Private key and the details provided 
			Dim request As New Pkcs10CertificationRequest(sigFact, nameObj, pair.Public, Nothing, pair.Private)

			' obtem CSR
			Dim sw As New StringWriter()
			' The CSR, the private key and the public key are each written to their own writer and
			' read back as text.
			Dim pw As New PemWriter(sw)
			pw.WriteObject(request)
			pw.Writer.Flush()
			retorno.Csr = sw.ToString()

			'Chave privada
			Dim sb As New StringBuilder()
			Dim sw2 As New StringWriter(sb)
			Dim pw2 As New PemWriter(sw2)
			' A CRT private key is written as a traditional RSA private key block, which PemReader
			' reads back as a whole key pair; ObterPairAsymmetric and DecriptografiaRSA depend on
			' that.
			pw2.WriteObject(pair.Private)
			pw2.Writer.Flush()
			retorno.PrivateKey = sb.ToString()

			'Chave publica
			Dim sb2 As New StringBuilder()
			Dim sw3 As New StringWriter(sb2)
			Dim pw3 As New PemWriter(sw3)
			' The public key is written as a subject public key info block.
			pw3.WriteObject(pair.Public)
			pw3.Writer.Flush()
			retorno.PublicKey = sb2.ToString()

			Return retorno

		Catch ex As Exception
			' A bare Throw rethrows with the original stack trace, so callers see the BouncyCastle
			' or cryptography exception itself.
			Throw
		End Try

	End Function

	''' <summary>
	''' Stores the certificate and the key under one alias (the subject DN text) in an in-memory
	''' PKCS#12 store. It saves the store to bytes and loads those bytes as an exportable
	''' X509Certificate2, using the same password for save and load.
	''' </summary>
	Private Shared Function AdicionarChavePrivadaCertificado(ByVal bouncyCastleCert As Org.BouncyCastle.X509.X509Certificate, ByVal privateKey As AsymmetricKeyParameter) As X509Certificate2
		' Crie um objeto Pkcs12Store e adicione o certificado e a chave privada
		Dim nomeCertificado As String = bouncyCastleCert.SubjectDN.ToString()
		Dim pkcs12Store As Pkcs12Store = New Pkcs12StoreBuilder().Build()
		Dim x509CertEntry = New X509CertificateEntry(bouncyCastleCert)
		pkcs12Store.SetCertificateEntry(nomeCertificado, x509CertEntry)

		Dim chaveEntry As AsymmetricKeyEntry = New AsymmetricKeyEntry(privateKey)

		' Adicione a chave privada ao armazenamento usando o alias
		pkcs12Store.SetKeyEntry(nomeCertificado, chaveEntry, {x509CertEntry})
		' Salve o PFX em memoria
		Dim pfxData As Byte()
		Using ms As New MemoryStream()
			pkcs12Store.Save(ms, "".ToCharArray(), New SecureRandom())
			ms.Flush()
			pfxData = ms.ToArray()
		End Using
		Dim password As String = ""
		' Carregue o certificado do PFX criado
		Return New X509Certificate2(pfxData, password, X509KeyStorageFlags.Exportable)
	End Function

	''' <summary>
	''' Holds the same PFX content twice: as raw bytes and as Base64 of those bytes.
	''' </summary>
	Public Class CertificadoP12OrPfx

		Public Property CertificadoEmBase64 As String

		Public Property CertificadoEmBytes As Byte()
	End Class

	''' <summary>
	''' certificadoBytes is the issued certificate in a form X509Certificate2 can load.
	''' infoCertificado.Pair must be the pair whose public key went into the CSR for that
	''' certificate, so the key matches it.
	''' </summary>
	Public Function GerarCertificadoExtensaoP12(certificadoBytes As Byte(), infoCertificado As InfoCertificado) As CertificadoP12OrPfx
		Try
			Dim retornoCertificadoP12Or23 = New CertificadoP12OrPfx
			Dim crtCobrancaPix As New CSRCobrancaPix


			' Importe a chave privada no certificado
			Using certificadoP12 As New X509Certificate2(certificadoBytes)
				Dim chaveParameters As AsymmetricKeyParameter = infoCertificado.Pair.Private
				' ToRSA builds a .NET RSA from the CRT parameters. Pairs from GerarInfoCertificado
				' are always of that type; any other key type fails the DirectCast.
				Dim rsaPrivateKey = DotNetUtilities.ToRSA(DirectCast(chaveParameters, RsaPrivateCrtKeyParameters))
				certificadoP12.PrivateKey = rsaPrivateKey
				' The PFX export contains the certificate together with the private key that was
				' just attached.
				Dim certificadoBytesP12 As Byte() = certificadoP12.Export(X509ContentType.Pfx)


				Dim certificadoStringBase64 As String = Convert.ToBase64String(certificadoBytesP12)
				retornoCertificadoP12Or23.CertificadoEmBase64 = certificadoStringBase64
				retornoCertificadoP12Or23.CertificadoEmBytes = certificadoBytesP12
			End Using
			Return retornoCertificadoP12Or23
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Produces only a fresh key pair and its PEM texts, with no CSR. The PEM output matches the
	''' blocks that GerarInfoCertificado writes inline.
	''' </summary>
	Public Function GerarParChavesPrivadaEPublica(Optional rsaKeyLength As RsaKeyLength = CSRCobrancaPix.RsaKeyLength.Length2048Bits) As InfoCertificado
		Try
			Dim retorno As New InfoCertificado
			Dim gen As New RsaKeyPairGenerator()
			gen.Init(New KeyGenerationParameters(New SecureRandom(New CryptoApiRandomGenerator()), rsaKeyLength))

			'Generate the private & public key 
			Dim pair As AsymmetricCipherKeyPair = gen.GenerateKeyPair()

			retorno.Pair = pair

			'Chave privada
			retorno.PrivateKey = ObtemChavePrivadaPEM(retorno.Pair)

			retorno.PublicKey = ObtemChavePublicaPEM(retorno.Pair)

			Return retorno

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' The OID of the RSA signature with the requested hash, for the CSR generators.
	''' </summary>
	Private Shared Function IdAlgoritmoAssinatura(algoritmo As SignatureAlgorithm) As String
		' Case Else also catches undefined values cast into the enum; for example, CType(7,
		' SignatureAlgorithm) yields the SHA-512 OID.
		Select Case algoritmo
			Case SignatureAlgorithm.SHA1
				Return PkcsObjectIdentifiers.Sha1WithRsaEncryption.Id
			Case SignatureAlgorithm.SHA256
				Return PkcsObjectIdentifiers.Sha256WithRsaEncryption.Id
			Case Else
				Return PkcsObjectIdentifiers.Sha512WithRsaEncryption.Id
		End Select
	End Function

	''' <summary>
	''' The text this returns can be fed back to ObterPairAsymmetric or DecriptografiaRSA.
	''' </summary>
	Public Function ObtemChavePrivadaPEM(pair As AsymmetricCipherKeyPair) As String
		Try
			'Chave privada
			Dim sb As New StringBuilder()
			Dim sw2 As New StringWriter(sb)
			Dim pw2 As New PemWriter(sw2)
			pw2.WriteObject(pair.Private)
			pw2.Writer.Flush()
			Return sb.ToString()
		Catch ex As Exception
			Throw
		End Try

	End Function

	Public Function ObtemChavePublicaPEM(pair As AsymmetricCipherKeyPair) As String
		Try
			'Chave Publica
			Dim sb As New StringBuilder()
			Dim sw2 As New StringWriter(sb)
			Dim pw2 As New PemWriter(sw2)
			pw2.WriteObject(pair.Public)
			pw2.Writer.Flush()
			Return sb.ToString()
		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' retorno.Pair must be set and hold an RSA CRT private key. The caller owns the returned
	''' provider and should dispose it.
	''' </summary>
	Public Function ImportPrivateKey(retorno As InfoCertificado) As RSACryptoServiceProvider
		Try
			Dim rsaParameters As RSAParameters = DotNetUtilities.ToRSAParameters(DirectCast(retorno.Pair.Private, RsaPrivateCrtKeyParameters))

			' Criar um objeto RSACryptoServiceProvider com base nos parâmetros RSA
			Dim rsa As New RSACryptoServiceProvider()
			rsa.ImportParameters(rsaParameters)

			Return rsa

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' The PEM must hold a private key that PemReader returns as a key pair. The Base64 input must
	''' decode to exactly one RSA block, for example 256 bytes for a 2048-bit key. Init(False)
	''' selects decryption, and Pkcs1Encoding removes the PKCS#1 v1.5 padding from the result.
	''' </summary>
	Public Function DecriptografiaRSA(ByVal base64Input As String, privateKey As String) As Byte()
		Dim toDecrypt As Byte() = Convert.FromBase64String(base64Input)

		Dim pair As AsymmetricCipherKeyPair

		' Create the cipher that we will use to decrypt
		Dim cipher = New Pkcs1Encoding(New RsaEngine())
		Using reader = New StringReader(privateKey) ' Get our RSA private key into BouncyCastle
			pair = CType(New PemReader(reader).ReadObject(), AsymmetricCipherKeyPair)
			cipher.Init(False, pair.Private)
		End Using
		' Use the cipher to decrypt our text
		Dim decrypted = cipher.ProcessBlock(toDecrypt, 0, toDecrypt.Length)
		Return decrypted
	End Function

	''' <summary>
	''' The key length chooses the AES variant: 16, 24 or 32 bytes. Aes.Create defaults to CBC with
	''' PKCS7 padding, and the IV is 16 bytes to match the block size.
	''' </summary>
	Public Function DecriptografiaAES(ByVal key As Byte(), ByVal cipherText As String) As String
		' Inicialize as chaves e IVs
		Dim iv As Byte() = New Byte(15) {}

		' Decodifique o texto cifrado de base64
		Dim cipherBytes As Byte() = Convert.FromBase64String(cipherText)

		' Config AES com a chave e IV
		Using aesAlg As Aes = Aes.Create()
			aesAlg.Key = key
			aesAlg.IV = iv

			' Crie o decifrador
			Dim encryptor As ICryptoTransform = aesAlg.CreateDecryptor(aesAlg.Key, aesAlg.IV)

			' Leia os bytes cifrados
			Using ms As New MemoryStream(cipherBytes)
				Using cs As New CryptoStream(ms, encryptor, CryptoStreamMode.Read)
					' StreamReader decodes the plaintext as UTF-8 unless a byte-order mark says
					' otherwise. A wrong key usually surfaces here as a padding
					' CryptographicException.
					Using sr As New StreamReader(cs)
						' Leia os bytes decodificados
						Dim deciphered As String = sr.ReadToEnd()
						Return deciphered
					End Using
				End Using
			End Using
		End Using
	End Function

	''' <summary>
	''' Works like GerarInfoCertificado but signs the CSR with an existing PEM private key instead
	''' of generating one. The returned PrivateKey and PublicKey are re-encoded from that key.
	''' </summary>
	Public Function GerarInfoCertificadoBoletoOnline(commonName As String, organizationalUnit As String, locality As String, state As String, chavePrivada As String, Optional countryIso2Characters As String = "BR", Optional signatureAlgorithm As SignatureAlgorithm = CSRCobrancaPix.SignatureAlgorithm.SHA256, Optional rsaKeyLength As RsaKeyLength = CSRCobrancaPix.RsaKeyLength.Length2048Bits) As InfoCertificado
		Try
			Dim retorno As New InfoCertificado

			Dim algoritmoSignature = IdAlgoritmoAssinatura(signatureAlgorithm)

			'' O common name só tem sentido chave atual, chave nova não precisamos do commonname, so deixamos passando commonname e gerador criado
			Dim list As System.Collections.IDictionary = New System.Collections.Specialized.OrderedDictionary()
			list.Add(X509Name.CN, commonName)
			list.Add(X509Name.OU, organizationalUnit)
			list.Add(X509Name.L, locality)
			list.Add(X509Name.ST, state)
			list.Add(X509Name.C, countryIso2Characters)
			Dim nameObj As New X509Name(New ArrayList(list.Keys), list)

			retorno.Name = nameObj

			'Obtem o par de chaves a partir da chave privada
			Dim pair As AsymmetricCipherKeyPair = ObterPairAsymmetric(chavePrivada)

			' pair comes from the supplied PEM, so the CSR's public key is the one derived from
			' chavePrivada.
			Dim sigFact As New Asn1SignatureFactory(algoritmoSignature, pair.Private)
			'Generate a new CSR with the Private key and the details provided 
			Dim request As New Pkcs10CertificationRequest(sigFact, nameObj, pair.Public, Nothing, pair.Private)

			' obtem CSR
			Dim sw As New StringWriter()
			Dim pw As New PemWriter(sw)
			pw.WriteObject(request)
			pw.Writer.Flush()
			retorno.Csr = sw.ToString()

			'Chave privada
			Dim sb As New StringBuilder()
			Dim sw2 As New StringWriter(sb)
			Dim pw2 As New PemWriter(sw2)
			pw2.WriteObject(pair.Private)
			pw2.Writer.Flush()
			retorno.PrivateKey = sb.ToString()

			'Chave publica
			Dim sb2 As New StringBuilder()
			Dim sw3 As New StringWriter(sb2)
			Dim pw3 As New PemWriter(sw3)
			pw3.WriteObject(pair.Public)
			pw3.Writer.Flush()
			retorno.PublicKey = sb2.ToString()

			Return retorno

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Reads the first PEM object. A block that PemReader does not return as a key pair, such as a
	''' public key block, makes DirectCast throw InvalidCastException.
	''' </summary>
	Public Function ObterPairAsymmetric(privateKey As String) As AsymmetricCipherKeyPair
		Try
			Dim chave As AsymmetricCipherKeyPair
			' Importando chave privada
			Using sr As New StringReader(privateKey)
				Dim pemReader As New PemReader(sr)
				chave = DirectCast(pemReader.ReadObject(), AsymmetricCipherKeyPair)
			End Using

			Return chave

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Same steps as GerarCertificadoExtensaoP12, but the key is rebuilt from stored PEM text, so
	''' no live Pair from the original generation is needed.
	''' </summary>
	Public Function GerarCertificadoExtensaoP12ComChavePrivada(certificadoBytes As Byte(), chavePrivada As String) As CertificadoP12OrPfx
		Try
			Dim retornoCertificadoP12Or23 = New CertificadoP12OrPfx
			Dim crtCobrancaPix As New CSRCobrancaPix

			' Obtem o par de chaves a partir da chave privada
			Dim pair As AsymmetricCipherKeyPair = ObterPairAsymmetric(chavePrivada)
			' Importe a chave privada no certificado
			Using certificadoP12 As New X509Certificate2(certificadoBytes)
				Dim chaveParameters As AsymmetricKeyParameter = pair.Private
				Dim rsaPrivateKey = DotNetUtilities.ToRSA(DirectCast(chaveParameters, RsaPrivateCrtKeyParameters))
				certificadoP12.PrivateKey = rsaPrivateKey
				Dim certificadoBytesP12 As Byte() = certificadoP12.Export(X509ContentType.Pfx)


				Dim certificadoStringBase64 As String = Convert.ToBase64String(certificadoBytesP12)
				retornoCertificadoP12Or23.CertificadoEmBase64 = certificadoStringBase64
				retornoCertificadoP12Or23.CertificadoEmBytes = certificadoBytesP12
			End Using
			Return retornoCertificadoP12Or23
		Catch ex As Exception
			Throw
		End Try
	End Function

End Class
