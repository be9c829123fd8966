' Manages the password rules and the checks built on them. It loads the rule row, or built-in
' defaults when none exists, and validates a new password for length, letters and digits, and
' reuse. It also computes expiry and counts failed logons until the user is inactivated. Almost
' every check re-reads the first rule row through ConsultarPrimeiraRegrasSenhaUau, so one row acts
' as the global configuration, and AlterarSenha runs validation, storage, history and change date
' in that order. Other members check this machine in Active Directory, offer DES, AES and
' delegated encryption helpers, and build and parse module launch command lines that carry a login
' and an encrypted password.
Option Explicit On
Imports System.DirectoryServices
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Interfaces.Infra.Criptografia

''' <summary>
''' ComClass exposes the public members of this class to COM clients as its interface, so renaming
''' or changing their signatures affects those callers.
''' </summary>
<ComClass()>
Public Class GerSeguranca

  Private Arquivo As FileInfo

  ''' <summary>
  ''' The shared 8-byte initialization vector is used by both Encriptar and Desencriptar. DES
  ''' requires exactly 8 bytes, and any change to these values makes previously encrypted strings
  ''' undecryptable.
  ''' </summary>
  Private Shared IV() As Byte = {&H18, &H34, &H54, &H72, &H85, &HAB, &HCD, &HDF}
  ''' <summary>
  ''' The DES key comes from the UTF-8 bytes of a literal. DES accepts only an 8-byte key, so the
  ''' literal must encode to 8 bytes or CreateEncryptor throws, and changing it breaks decryption of
  ''' stored values.
  ''' </summary>
  Private Shared key() As Byte = Encoding.UTF8.GetBytes("KEY_HERE")

  ''' <summary>
  ''' This field is created lazily by the two Helpers methods on their first call and then reused by
  ''' this instance.
  ''' </summary>
  Private criptografia As IUAUCriptografia

#Region "Métodos Públicos"

  ''' <summary>
  ''' Returns the rule with the given number. When no row matches, a default row is appended, so
  ''' callers always find one row. Setting the local to Nothing in Finally does not affect the
  ''' returned reference, because Return has already captured it.
  ''' </summary>
  Public Function ConsultarRegrasSenhaUAUPorChave(ByVal bytNumero As System.Byte) As Repositorio.RegrasSenhaUAU
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Try
      oRegrasSenhaUAU.LoadByPrimaryKey(bytNumero)

      ' The fallback row carries Num_RgrShUau 0, which GravarRegrasSenhaUau treats as a new rule
      ' to insert.
      If (oRegrasSenhaUAU.RowCount = 0) Then oRegrasSenhaUAU.AddNew(PadraoRegrasSenhaUau())

      Return oRegrasSenhaUAU
    Catch ex As Exception
      Throw ex
    Finally
      If Not oRegrasSenhaUAU Is Nothing Then oRegrasSenhaUAU = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Loads at most one rule row and falls back to defaults when the table is empty. Every rule
  ''' check in this class goes through here, so each check costs one query.
  ''' </summary>
  Public Function ConsultarPrimeiraRegrasSenhaUau() As Repositorio.RegrasSenhaUAU
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Try
      oRegrasSenhaUAU.Query.Top = 1
      oRegrasSenhaUAU.Query.Load()

      If (oRegrasSenhaUAU.RowCount = 0) Then oRegrasSenhaUAU.AddNew(PadraoRegrasSenhaUau())

      Return oRegrasSenhaUAU
    Catch ex As Exception
      Throw ex
    Finally
      If Not oRegrasSenhaUAU Is Nothing Then oRegrasSenhaUAU = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Default rules: minimum length 3, no strong-password requirement, no history, no expiry (0
  ''' days), no inactivation, login method 0, domain 1 and automatic login on. Number 0 marks the
  ''' rule as not yet stored.
  ''' </summary>
  Private Function PadraoRegrasSenhaUau() As RegrasSenhaUAUInfo
    Try
      Dim regrasSenhaUauInfo As New RegrasSenhaUAUInfo()
      regrasSenhaUauInfo.Num_RgrShUau = 0
      regrasSenhaUauInfo.TamanhoMinimo_RgrShUau = 3
      regrasSenhaUauInfo.SenhaForte_RgrShUau = False
      regrasSenhaUauInfo.QtdeHistorico_RgrShUau = 0
      regrasSenhaUauInfo.DiasExpiracao_RgrShUau = 0
      regrasSenhaUauInfo.InativarUsuario_RgrShUau = False
      regrasSenhaUauInfo.MetodoLogin_RgrShUau = 0
      regrasSenhaUauInfo.DominioAD_RgrShUau = 1
      regrasSenhaUauInfo.LoginAutomatico_RgrShUau = True

      Return regrasSenhaUauInfo

    Catch ex As Exception
      Throw
    End Try
  End Function

  ' Consulta qual o método de autenticação que está sendo utilizado
  Public Function ConsultarMetodoLogin() As MetodoLogin
    Try
      Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
      oRegrasSenhaUAU = ConsultarPrimeiraRegrasSenhaUau()

      ' An empty view falls back to the UsuarioUAU login method.
      If oRegrasSenhaUAU.DefaultView.EOF Then Return MetodoLogin.UsuarioUAU

      ' CType to an enum does not validate the value, so an unknown stored number becomes an
      ' undefined MetodoLogin value.
      Return CType(oRegrasSenhaUAU.MetodoLogin_RgrShUau, MetodoLogin)

    Catch ex As Exception
      Throw
    End Try
  End Function

  ' Consulta se o login automático está ativo
  Public Function RealizaLoginAutomatico() As Boolean
    Try
      Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
      oRegrasSenhaUAU = ConsultarPrimeiraRegrasSenhaUau()

      ' With the default row, automatic login is True, so an empty table still reports automatic
      ' login as active.
      If oRegrasSenhaUAU.DefaultView.EOF Then Return False

      Return oRegrasSenhaUAU.LoginAutomatico_RgrShUau

    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function ConsultaDominioAD() As String
    Try
      ' Creates a second instance only to read the first rule row. The result is the same as
      ' calling the method on this instance.
      Dim GerSeguranca As New GerSeguranca()
      Dim RegrasSenhaUAU As New Repositorio.RegrasSenhaUAU

      RegrasSenhaUAU = GerSeguranca.ConsultarPrimeiraRegrasSenhaUau()

      ' An empty view yields the text "False". Otherwise the domain value is converted to a
      ' string, so the default row gives "1".
      If RegrasSenhaUAU.DefaultView.EOF Then Return CStr(False)

      Return RegrasSenhaUAU.DominioAD_RgrShUau

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Binds to the LDAP path built from the domain. It searches for a computer object whose name
  ''' equals this machine's DNS host name and returns True when at least one exists.
  ''' </summary>
  Public Function ConsultaMaquinaAtivaAD(ByVal dominio As String) As Boolean
    Try
      Using entry As New DirectoryEntry("LDAP://" + dominio)
        Dim queryFilter As String = "(&(objectClass=computer)(objectCategory=computer)(name=" & Dns.GetHostName() & "))"
        Using searcher As New DirectorySearcher(entry, queryFilter)
          searcher.PropertiesToLoad.Add("cn")
          searcher.PropertiesToLoad.Add("name")
          searcher.Sort.PropertyName = "name"

          Return searcher.FindOne() IsNot Nothing
        End Using
      End Using

    Catch ex As Exception
      ' Only a NullReferenceException propagates. Any other failure, such as an unreachable domain
      ' or a rejected bind, is reported as "machine not found".
      If ex.GetType Is GetType(NullReferenceException) Then
        Throw
      Else
        Return False
      End If
    End Try
  End Function

  ''' <summary>
  ''' Inserts a new rule numbered one past the current maximum, or 1 when the table is empty. For
  ''' example, if the maximum is 4, the new rule gets 5.
  ''' </summary>
  Private Sub InserirRegrasSenhaUAU(ByVal oRegrasSenhaUAUInfo As RegrasSenhaUAUInfo)
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Try

      oRegrasSenhaUAU.Aggregate.Num_RgrShUau.Function = Dal.AggregateParameter.Func.Max
      oRegrasSenhaUAU.Aggregate.Num_RgrShUau.Alias = "MaxNumRgrShUAU"
      oRegrasSenhaUAU.Query.Load()

      Dim bytNumRegraSenhaUau As Byte

      If oRegrasSenhaUAU.IsColumnNull("MaxNumRgrShUAU") Then
        bytNumRegraSenhaUau = 1
      Else
        ' The number is held in a Byte. When the maximum is 255, the sum 256 cannot be assigned
        ' and an OverflowException is thrown.
        bytNumRegraSenhaUau = Byte.Parse(oRegrasSenhaUAU.DefaultView.Fields("MaxNumRgrShUAU").Value) + 1
      End If

      ' The insert runs on a new repository object rather than on the one that loaded the
      ' aggregate result.
      oRegrasSenhaUAU = New Repositorio.RegrasSenhaUAU

      oRegrasSenhaUAUInfo.Num_RgrShUau = bytNumRegraSenhaUau

      oRegrasSenhaUAU.Insert(oRegrasSenhaUAUInfo)

    Catch ex As Exception
      Throw
    End Try
  End Sub

  Private Sub AlterarRegrasSenhaUAU(ByVal oRegrasSenhaUAUInfo As RegrasSenhaUAUInfo)
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Try
      oRegrasSenhaUAU.Alter(oRegrasSenhaUAUInfo)
    Catch ex As Exception
      Throw ex
    Finally
      If Not oRegrasSenhaUAU Is Nothing Then oRegrasSenhaUAU = Nothing
    End Try
  End Sub

  ''' <summary>
  ''' Number 0 means the rule has never been stored and is inserted; any other number updates the
  ''' existing row.
  ''' </summary>
  Public Sub GravarRegrasSenhaUau(ByVal oRegrasSenhaUAUInfo As RegrasSenhaUAUInfo)
    Try
      If oRegrasSenhaUAUInfo.Num_RgrShUau = 0 Then
        InserirRegrasSenhaUAU(oRegrasSenhaUAUInfo)
      Else
        AlterarRegrasSenhaUAU(oRegrasSenhaUAUInfo)
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Changes a user's password. Validation runs first and throws one ExceptionValidacaoUAU listing
  ''' every broken rule, so nothing is written on rejection. The plain text is used for the length,
  ''' letter and digit checks, and the encrypted form is used for storage and history.
  ''' </summary>
  Public Sub AlterarSenha(ByVal strUsuario As String, ByVal strSenha As String, ByVal strSenhaCriptografada As String)
    Dim oGerConfiguracoesUAU As New GerConfiguracoesUAU
    Dim oGerUsuarios As New GerUsuarios
    Try
      ValidarSenhaUAU(strUsuario, strSenha, strSenhaCriptografada)

      oGerUsuarios.AlterarSenhaUsr(strUsuario, strSenhaCriptografada)

      ' History is recorded only when the rules keep at least one previous password.
      If ValidaInutilizacaoSenhaUsr() Then oGerConfiguracoesUAU.GravarUltimasSenhasUtilizadas(strUsuario, strSenhaCriptografada, True)

      ' The expiry calculations in FaltamDiasExpiracaoSenhaUsr start counting from this date.
      oGerConfiguracoesUAU.GravarDataUltimaAlteracaoSenha(strUsuario, Date.Today)
    Catch ex As Exception
      Throw
    Finally
      If Not oGerConfiguracoesUAU Is Nothing Then oGerConfiguracoesUAU = Nothing
      If Not oGerUsuarios Is Nothing Then oGerUsuarios = Nothing
    End Try
  End Sub

#End Region

#Region "Métodos Privados"

  ''' <summary>
  ''' Comparison is case-insensitive because both strings are upper-cased, so "Admin" and "ADMIN"
  ''' count as equal. A Nothing argument throws.
  ''' </summary>
  Private Function UsuarioESenhaIguais(ByVal strUsuario As String, ByVal strSenha As String) As Boolean
    Try
      UsuarioESenhaIguais = False
      If String.Compare(strSenha.ToUpper(), strUsuario.ToUpper()) = 0 Then UsuarioESenhaIguais = True
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Length and minimum are returned ByRef so ValidarSenhaUAU can put them in its message. The
  ''' valid range is minimum to 15 inclusive: with minimum 3, "ab" fails, 15 characters pass and 16
  ''' fail.
  ''' </summary>
  Private Function TamanhoSenhaUsrValido(ByVal strSenha As String, ByRef intTamSenha As Integer, ByRef bytTamMinimo As Byte) As Boolean
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Try
      TamanhoSenhaUsrValido = False

      oRegrasSenhaUAU = ConsultarPrimeiraRegrasSenhaUau()

      intTamSenha = strSenha.Length()
      bytTamMinimo = oRegrasSenhaUAU.TamanhoMinimo_RgrShUau

      If (intTamSenha >= bytTamMinimo) AndAlso (intTamSenha <= 15) Then TamanhoSenhaUsrValido = True
    Catch ex As Exception
      Throw
    Finally
      If Not oRegrasSenhaUAU Is Nothing Then oRegrasSenhaUAU = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Counts Unicode letters and digits and ignores other characters. At least one of each is
  ''' required: "abc123" passes, while "abcdef" and "" fail.
  ''' </summary>
  Private Function LetrasNumerosSenhaUsrValido(ByVal strSenha As String) As Boolean
    Dim intQtdeLetras As Integer
    Dim intQtdeNumeros As Integer
    Try
      For Each carac As Char In strSenha
        If Char.IsLetter(carac) Then
          intQtdeLetras += 1
        ElseIf Char.IsDigit(carac) Then
          intQtdeNumeros += 1
        End If
      Next

      If intQtdeLetras = 0 OrElse intQtdeNumeros = 0 Then Return False

      Return True
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' True when the rules require passwords with both letters and digits.
  ''' </summary>
  Private Function ValidaSenhaForteUsr() As Boolean
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Try
      ValidaSenhaForteUsr = False

      oRegrasSenhaUAU = ConsultarPrimeiraRegrasSenhaUau()

      If oRegrasSenhaUAU.SenhaForte_RgrShUau Then ValidaSenhaForteUsr = True

    Catch ex As Exception
      Throw
    Finally
      If Not oRegrasSenhaUAU Is Nothing Then oRegrasSenhaUAU = Nothing
    End Try
  End Function

  ''' <summary>
  ''' History checking is on when the rules keep one or more previous passwords.
  ''' </summary>
  Private Function ValidaInutilizacaoSenhaUsr() As Boolean
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Try
      ValidaInutilizacaoSenhaUsr = False

      oRegrasSenhaUAU = ConsultarPrimeiraRegrasSenhaUau()

      If oRegrasSenhaUAU.QtdeHistorico_RgrShUau > 0 Then ValidaInutilizacaoSenhaUsr = True

    Catch ex As Exception
      Throw
    Finally
      If Not oRegrasSenhaUAU Is Nothing Then oRegrasSenhaUAU = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Expiry is on only when the rules set a positive number of days.
  ''' </summary>
  Private Function ValidaExpiracaoSenhaUsr() As Boolean
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Try
      ValidaExpiracaoSenhaUsr = False

      oRegrasSenhaUAU = ConsultarPrimeiraRegrasSenhaUau()

      If oRegrasSenhaUAU.DiasExpiracao_RgrShUau > 0 Then ValidaExpiracaoSenhaUsr = True

    Catch ex As Exception
      Throw
    Finally
      If Not oRegrasSenhaUAU Is Nothing Then oRegrasSenhaUAU = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Public because InativarUsuarioPorSenhaErrada and outside callers use it to decide whether
  ''' failed logons are counted.
  ''' </summary>
  Public Function ValidaInativacaoUsr() As Boolean
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Try
      ValidaInativacaoUsr = False

      oRegrasSenhaUAU = ConsultarPrimeiraRegrasSenhaUau()

      If oRegrasSenhaUAU.InativarUsuario_RgrShUau Then ValidaInativacaoUsr = True
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Compares the encrypted password with each trimmed entry of the ';'-separated history and
  ''' returns True on an exact match. When the password is new, is about to be saved and the history
  ''' already holds at least the configured count, the history is rewritten keeping only the newest
  ''' entries.
  ''' </summary>
  Private Function SenhaExisteEmUltimasSenhasUsr(ByVal strUsuario As String, ByVal strSenha As String, ByVal blnSenhaSeraGravada As Boolean) As Boolean
    Dim oGerConfiguracoesUAU As New GerConfiguracoesUAU
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Dim arrultimasSenhasUtilizadas() As String
    Dim bytTamanhoVetor As Byte
    Dim status As Boolean
    Dim bytIndiceRemocao As Byte
    Dim bytProximoIndice As Byte
    Dim strNovasUltimasSenhas As String
    Dim intUltimoIndiceVetorUSenhasUtilizadas As Integer

    Try
      status = False
      ' An empty history string splits into one empty entry, so the vector length is 1 even when
      ' there is no history.
      arrultimasSenhasUtilizadas = oGerConfiguracoesUAU.UltimasSenhasUtilizadas(strUsuario).Split(";"c)

      ' CByte throws when the history has more than 255 entries.
      bytTamanhoVetor = CByte(arrultimasSenhasUtilizadas.Length)

      For i As Integer = 0 To arrultimasSenhasUtilizadas.Length - 1
        If arrultimasSenhasUtilizadas.GetValue(i).ToString().Trim() = strSenha Then
          status = True
          Exit For
        End If
      Next

      oRegrasSenhaUAU = ConsultarPrimeiraRegrasSenhaUau()

      ' Trimming is skipped when the password was found or the caller signals that validation
      ' already failed, so a rejected password never rewrites the history.
      If Not status AndAlso blnSenhaSeraGravada AndAlso bytTamanhoVetor >= oRegrasSenhaUAU.QtdeHistorico_RgrShUau Then

        ' With length n and configured count q, the loop keeps entries n-q+1 to n-1, which are the
        ' newest q-1. For example, "A ; B ; C" with q 3 becomes "B ; C", leaving one slot for the
        ' next password.
        bytIndiceRemocao = bytTamanhoVetor - oRegrasSenhaUAU.QtdeHistorico_RgrShUau
        strNovasUltimasSenhas = String.Empty

        For bytProximoIndice = bytIndiceRemocao + 1 To bytTamanhoVetor - 1
          strNovasUltimasSenhas &= arrultimasSenhasUtilizadas.GetValue(bytProximoIndice).ToString().Trim() + " ; "
        Next

        ' Removes the final ';' and the spaces around it. With q 1 the loop does not run and an
        ' empty history is written.
        If strNovasUltimasSenhas.EndsWith(" ; ") Then
          intUltimoIndiceVetorUSenhasUtilizadas = strNovasUltimasSenhas.LastIndexOf(";")
          strNovasUltimasSenhas = strNovasUltimasSenhas.Remove(intUltimoIndiceVetorUSenhasUtilizadas, strNovasUltimasSenhas.Length - intUltimoIndiceVetorUSenhasUtilizadas).Trim()
        End If

        oGerConfiguracoesUAU.GravarUltimasSenhasUtilizadas(strUsuario, strNovasUltimasSenhas, False)
      End If

      Return status
    Catch ex As Exception
      Throw
    Finally
      If Not oGerConfiguracoesUAU Is Nothing Then oGerConfiguracoesUAU = Nothing
      If Not oRegrasSenhaUAU Is Nothing Then oRegrasSenhaUAU = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Collects every broken rule into one message rather than stopping at the first. The order
  ''' matters: history trimming is told to proceed only when msg is still empty at that point.
  ''' </summary>
  Private Sub ValidarSenhaUAU(ByVal strUsuario As String, ByVal strSenha As String, ByVal strSenhaCriptografada As String)
    Dim msg As New StringBuilder()
    Dim bytTamMinimo As Byte
    Dim intTamSenha As Integer
    Try
      If UsuarioESenhaIguais(strUsuario, strSenha) Then msg.Append("A senha não pode ser igual ao login do usuário." + System.Environment.NewLine)
      If Not TamanhoSenhaUsrValido(strSenha, intTamSenha, bytTamMinimo) Then msg.Append("A senha informada contém " + intTamSenha.ToString + " caractere(s). O tamanho mínimo para a senha são " + bytTamMinimo.ToString + " e o máximo são 15 caracteres." + System.Environment.NewLine)
      If ValidaSenhaForteUsr() Then
        If Not LetrasNumerosSenhaUsrValido(strSenha) Then msg.Append("A senha deverá conter letras e números." + System.Environment.NewLine)
      End If
      If ValidaInutilizacaoSenhaUsr() Then
        If SenhaExisteEmUltimasSenhasUsr(strUsuario, strSenhaCriptografada, msg.Length = 0) Then msg.Append("Informe uma senha diferente, esta senha foi utilizada uma vez por este usuário." + System.Environment.NewLine)
      End If

      ' One exception carries all messages separated by new lines. The caller sees nothing when
      ' the password passes.
      If Not String.IsNullOrEmpty(msg.ToString) Then Throw New ExceptionValidacaoUAU(msg.ToString)
    Catch ex As Exception
      Throw
    Finally
      If Not msg Is Nothing Then msg = Nothing
    End Try
  End Sub

  ''' <summary>
  ''' Fills the expiry figures through ByRef parameters. When the user has no recorded change date,
  ''' it exits early and the day counts keep their incoming values. For example, a change 40 days
  ''' ago with 45-day expiry gives 40 days elapsed, warning start 40 and 5 days remaining.
  ''' </summary>
  Private Sub FaltamDiasExpiracaoSenhaUsr _
  (ByVal strUsuario As String, _
   ByRef dtDataUltimaAltSenha As Date, _
   ByRef intDiasUltimaAltSenha As Integer, _
   ByRef intDiasExpiracaoMenosCinco As Integer, _
   ByRef intDiasRestantesExp As Integer, _
   ByRef intDiasExpiracaoSenha As Integer)

    Dim oGerConfiguracoesUAU As New GerConfiguracoesUAU()
    Dim oRegrasSenhaUAU As New Repositorio.RegrasSenhaUAU
    Try
      dtDataUltimaAltSenha = oGerConfiguracoesUAU.DataUltimaAlteracaoSenha(strUsuario)

      If dtDataUltimaAltSenha.Equals(Date.MinValue) Then Exit Sub
      ' DateDiff returns a Long; the round trip through text converts it to Integer.
      intDiasUltimaAltSenha = Integer.Parse(DateDiff(DateInterval.Day, dtDataUltimaAltSenha, Date.Today()).ToString())
      oRegrasSenhaUAU = ConsultarPrimeiraRegrasSenhaUau()
      intDiasExpiracaoSenha = Integer.Parse(oRegrasSenhaUAU.DiasExpiracao_RgrShUau.ToString())
      intDiasExpiracaoMenosCinco = intDiasExpiracaoSenha - 5
      intDiasRestantesExp = intDiasExpiracaoSenha - intDiasUltimaAltSenha
    Catch ex As Exception
      Throw
    Finally
      If Not oGerConfiguracoesUAU Is Nothing Then oGerConfiguracoesUAU = Nothing
      If Not oRegrasSenhaUAU Is Nothing Then oRegrasSenhaUAU = Nothing
    End Try
  End Sub

  ''' <summary>
  ''' True only when the remaining days reach zero or below. The last five days before expiry
  ''' explicitly stay False. With 30-day expiry, 25 to 29 days elapsed is not expired and 30 or more
  ''' is; with expiry 3 the warning window starts at -2.
  ''' </summary>
  Public Function SenhaUsuarioExpirada(ByVal strUsuario As String) As Boolean
    Dim dtDataUltimaAltSenha As Date
    Dim intDiasUltimaAltSenha As Integer
    Dim intDiasExpiracaoMenosCinco As Integer
    Dim intDiasRestantesExp As Integer
    Dim intDiasExpiracaoSenha As Integer
    Try
      SenhaUsuarioExpirada = False

      If ValidaExpiracaoSenhaUsr() Then
        FaltamDiasExpiracaoSenhaUsr _
(strUsuario, dtDataUltimaAltSenha, intDiasUltimaAltSenha, intDiasExpiracaoMenosCinco, intDiasRestantesExp, intDiasExpiracaoSenha)

        ' A user with no recorded change date never counts as expired.
        If dtDataUltimaAltSenha.Equals(Date.MinValue) Then Exit Function

        If intDiasUltimaAltSenha >= intDiasExpiracaoMenosCinco AndAlso intDiasUltimaAltSenha < intDiasExpiracaoSenha Then
          SenhaUsuarioExpirada = False
        ElseIf intDiasRestantesExp <= 0 Then
          SenhaUsuarioExpirada = True
        End If
      End If
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Returns the remaining days only inside the final five days before expiry; otherwise it returns
  ''' 0. With 30-day expiry, 27 days elapsed gives 3, while 10 days or 31 days elapsed both give 0.
  ''' </summary>
  Public Function DiasRestantesExpiraSenhaUsr(ByVal strUsuario As String) As Integer
    Dim dtDataUltimaAltSenha As Date
    Dim intDiasUltimaAltSenha As Integer
    Dim intDiasExpiracaoMenosCinco As Integer
    Dim intDiasRestantesExp As Integer
    Dim intDiasExpiracaoSenha As Integer
    Try
      DiasRestantesExpiraSenhaUsr = 0
      If ValidaExpiracaoSenhaUsr() Then
        FaltamDiasExpiracaoSenhaUsr _
         (strUsuario, dtDataUltimaAltSenha, intDiasUltimaAltSenha, intDiasExpiracaoMenosCinco, intDiasRestantesExp, intDiasExpiracaoSenha)

        If dtDataUltimaAltSenha.Equals(Date.MinValue) Then Exit Function

        If intDiasUltimaAltSenha >= intDiasExpiracaoMenosCinco AndAlso intDiasUltimaAltSenha < intDiasExpiracaoSenha Then
          DiasRestantesExpiraSenhaUsr = intDiasRestantesExp
        End If
      End If
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Counts a failed logon when inactivation is enabled; when it is disabled, the method returns
  ''' without counting. The first and second failures throw a message with the attempts left (2,
  ''' then 1). The third inactivates the user, resets the counter to 0, sends an internal mail and
  ''' throws.
  ''' </summary>
  Public Sub InativarUsuarioPorSenhaErrada(ByVal strUsuario As String)
    Dim oGerConfiguracoesUAU As New GerConfiguracoesUAU
    Dim oGerUsuarios As New GerUsuarios
    Dim oMailInterno As New GerMailInterno
    Dim bytTentativasLogon As Byte
    Try
      If ValidaInativacaoUsr() Then
        bytTentativasLogon = oGerConfiguracoesUAU.TentativasLogon(strUsuario)
        bytTentativasLogon += CType(1, Byte)
        oGerConfiguracoesUAU.GravarTentativasLogon(strUsuario, bytTentativasLogon)

        ' The limit of 3 appears here, in the subtraction below and in the mail text, so all three
        ' must change together.
        If bytTentativasLogon < CType(3, Byte) Then
          Dim bytTentativasRestantes As Byte = CType(3 - bytTentativasLogon, Byte)

          Throw New ExceptionValidacaoUAU("Senha inválida. Você tem mais " + bytTentativasRestantes.ToString() + " tentativas para informar a senha. " _
                                          + System.Environment.NewLine + "Caso a senha seja informada mais " + bytTentativasRestantes.ToString() + " vezes seu usuário será inativado. " _
                                          + System.Environment.NewLine + "Caso isso ocorra entre em contato como o administrador do sistema.")
        End If

        ' The counter is reset after inactivation, so a reactivated user starts again from 0.
        oGerUsuarios.AlterarStatusUsr(strUsuario, GerUsuarios.EnumStatusUsuario.Inativo)
        oGerConfiguracoesUAU.GravarTentativasLogon(strUsuario, 0)
        oMailInterno.GerarMailInterno _
        ("O usuário " + strUsuario + " informou a senha errada por 3 vezes consecutivas, e por isso esse usuário foi inativado. " _
          + "Para ativá-lo novamente use a tela Usuários do Módulo Segurança.", _
         "ROOT", _
         strUsuario, _
         Now(), _
         "Inativação do Usuário " + strUsuario)

        Throw New ExceptionValidacaoUAU("Seu usuário foi inativado. Por favor, contate o administrador do sistema para recuperar sua senha.")
      End If
    Catch ex As Exception
      Throw
    Finally
      If Not oGerConfiguracoesUAU Is Nothing Then oGerConfiguracoesUAU = Nothing
      If Not oGerUsuarios Is Nothing Then oGerUsuarios = Nothing
      If Not oMailInterno Is Nothing Then oMailInterno = Nothing
    End Try
  End Sub

#End Region

#Region "Métodos Públicos para uso pelo ClassFactory"

  ''' <summary>
  ''' Encripta um valor usando DES.
  ''' </summary>
  ''' <param name="Valor">Valor a ser encriptado</param>
  ''' <returns>Valor encriptado</returns>
  ''' <remarks></remarks>
  Public Function Encriptar(ByVal Valor As String) As String
    ' UTF-8 bytes are encrypted with DES using the shared key and IV, which default to CBC mode
    ' and PKCS7 padding, and the result is encoded as Base64. The fixed IV makes equal inputs give
    ' equal outputs. A 5-byte input pads to 8 bytes (12 Base64 characters), and an 8-byte input
    ' gains a full pad block to 16 bytes (24 characters).
    Try
      ' Cria uma instância de DESCryptoServiceProvider
      Dim DES As New DESCryptoServiceProvider

      ' Constrói o vetor de bytes a encriptar
      Dim strBuffer() As Byte = Encoding.UTF8.GetBytes(Valor)

      ' Cria a memória stream que conterá a string encriptada
      Dim MStream As New MemoryStream

      ' Cria o fluxo criptográfico
      Dim CStream As New CryptoStream(MStream, DES.CreateEncryptor(key, IV), CryptoStreamMode.Write)

      ' Estabelece o fluxo do bloco criptográfico para bytes
      CStream.Write(strBuffer, 0, strBuffer.Length)

      ' Finaliza o bloco criptográfico
      CStream.FlushFinalBlock()

      ' Converte o fluxo de memória para uma string
      Encriptar = Convert.ToBase64String(MStream.ToArray())
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Desencripta um valor usando DES.
  ''' </summary>
  ''' <param name="Valor">Valor a ser desencriptado</param>
  ''' <returns>Valor desencriptado</returns>
  ''' <remarks></remarks>
  Public Function Desencriptar(ByVal Valor As String) As String
    ' This initial buffer is replaced by the Base64 decode result below. Input that is not valid
    ' Base64 throws FormatException, and ciphertext made with another key or IV fails on
    ' FlushFinalBlock.
    Dim strBuffer(Valor.Length) As Byte
    Try
      ' Cria uma instância de DESCryptoServiceProvider
      Dim DES As New DESCryptoServiceProvider

      ' Define homologicamente o tamanho da string para desencriptar
      strBuffer = Convert.FromBase64String(Valor)

      ' Cria a memória stream que conterá a string desencriptada
      Dim MStream As New MemoryStream

      ' Cria o fluxo criptográfico
      Dim CStream As New CryptoStream(MStream, DES.CreateDecryptor(key, IV), CryptoStreamMode.Write)

      ' Estabelece o fluxo do bloco criptográfico para bytes
      CStream.Write(strBuffer, 0, strBuffer.Length)

      ' Finaliza o bloco criptográfico
      CStream.FlushFinalBlock()

      ' The encoding must match the UTF-8 used by Encriptar, or non-ASCII characters come back
      ' altered.
      Dim codificacao As Encoding = Encoding.UTF8
      ' Converte o fluxo de memória para uma string
      Desencriptar = codificacao.GetString(MStream.ToArray())
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Delegates to the DES algorithm of the service created by the factory, creating it on first use
  ''' and caching it in the field.
  ''' </summary>
  Public Function HelpersEncriptografarSenhaDES(valor As String) As String
    If criptografia Is Nothing Then criptografia = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)()

    Return criptografia.AlgorithmDes.CriptografaSenhaSMTP(valor)

  End Function

  Public Function HelpersDescriptografarSenhaDES(valor As String) As String

    If criptografia Is Nothing Then criptografia = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)()

    Return criptografia.AlgorithmDes.DescriptografarSenhaSMTP(valor)

  End Function

  ''' <summary>
  ''' Monta a linha de comando que será usada pela aplicação para executar um módulo.
  ''' </summary>
  ''' <param name="modulo">módulo que será executado</param>
  ''' <param name="login">login do usuário</param>
  ''' <returns></returns>
  Public Function GerarLinhaDeComando(ByVal modulo As GerConfiguracoesUAU.EnumModulos, ByVal login As String, ByVal senha As String) As String
    ' Builds the current directory, the module executable with a trailing space, and either the
    ' login or "login;encrypted password". For example, directory C:\App, FINANCEIRO and login
    ' user1 give "C:\App\Finan.exe user1;" followed by the ciphertext.
    Dim oCriptografia As New Talledex.UAU.Utils.Criptografia()

    ' The result depends on the process working directory, unlike ComandoNovoModulo, which uses
    ' the assembly's folder.
    Dim strDiretorio = System.Environment.CurrentDirectory

    Dim strParametro As String = String.Empty

    If Not String.IsNullOrEmpty(senha) Then
      strParametro = login + ";" + oCriptografia.CriptografaGerSegurancaUAU(senha)
    Else
      strParametro = login
    End If

    Dim strModulo As String = String.Empty

    ' A module without a case leaves the name empty, so the directory is followed directly by the
    ' parameter.
    Select Case (modulo)
      Case GerConfiguracoesUAU.EnumModulos.SUPRIMENTOS : strModulo = "\Almox.exe "
      Case GerConfiguracoesUAU.EnumModulos.CRM : strModulo = "\Crm.exe "
      Case GerConfiguracoesUAU.EnumModulos.FINANCEIRO : strModulo = "\Finan.exe "
      Case GerConfiguracoesUAU.EnumModulos.FISCAL : strModulo = "\Fiscal.exe "
      Case GerConfiguracoesUAU.EnumModulos.FOLHA : strModulo = "\Folha.exe "
      Case GerConfiguracoesUAU.EnumModulos.NEWORCA : strModulo = "\NewOrca.exe "
      Case GerConfiguracoesUAU.EnumModulos.OBRAS : strModulo = "\Obras.exe "
      Case GerConfiguracoesUAU.EnumModulos.PATRIMONIO : strModulo = "\Patrimonio.exe "
      Case GerConfiguracoesUAU.EnumModulos.SEGURANÇA : strModulo = "\Security.exe "
      Case GerConfiguracoesUAU.EnumModulos.SGQ : strModulo = "\Sgq.exe "
      Case GerConfiguracoesUAU.EnumModulos.SHOPPING : strModulo = "\Shopping.exe "
      Case GerConfiguracoesUAU.EnumModulos.VENDAS : strModulo = "\Vendas.exe "
      Case GerConfiguracoesUAU.EnumModulos.VIABILIDADE : strModulo = "\Viabilidade.exe "
      Case GerConfiguracoesUAU.EnumModulos.PROUAU : strModulo = "\ProUau.exe "
    End Select

    Return strDiretorio & strModulo & strParametro

  End Function

  ''' <summary>
  ''' Appends modulo directly to the folder of the executing assembly, so it must start with a
  ''' backslash. With login and password it adds "login;ciphertext"; with only a login it adds
  ''' "login;"; with no login it returns the bare path.
  ''' </summary>
  Public Function ComandoNovoModulo(modulo As String, login As String, senha As String) As String

    Dim oCriptografia As New Talledex.UAU.Utils.Criptografia()
    Dim comando As String = System.Reflection.Assembly.GetExecutingAssembly().Location
    Dim path As String = comando.Substring(0, comando.LastIndexOf("\")) + modulo
    Dim strParametro As String = String.Empty

    If Not String.IsNullOrEmpty(login) And Not String.IsNullOrEmpty(senha) Then
      strParametro = login + ";" + oCriptografia.CriptografaGerSegurancaUAU(senha)
    ElseIf Not String.IsNullOrEmpty(login) And String.IsNullOrEmpty(senha) Then
      strParametro = login + ";"
    Else
      Return path
    End If

    Return path + " " + strParametro

  End Function

  ''' <summary>
  ''' Expects "login;ciphertext[;more]". It decrypts the second part and authenticates the login
  ''' with the result, returning "-1" when authentication fails and the password otherwise. An empty
  ''' second part skips authentication and returns "". Input without ';' returns String.Empty.
  ''' </summary>
  Public Function DescriptografarSenhaParametro(Command As String) As String

    Dim texto() As String = Command.Split(";"c)
    Dim objCriptografia As New Talledex.UAU.Utils.Criptografia()
    Dim objPermissao As New GerPermissoes

    If texto.Length > 1 Then

      If texto(1) <> "" Then
        texto(1) = objCriptografia.DesCriptografaGerSegurancaUAU(texto(1))

        ' A decryption result containing "Erro" is treated as failure and cleared.
        If texto(1).Contains("Erro") Then
          texto(1) = String.Empty
        End If

        If texto.Length > 2 Then
          ' When the third part before ':' mentions PROUAU and decryption failed, the command is
          ' split again, so the raw second part is authenticated and returned instead.
          If texto(2).Split(":"c)(0).ToUpper().Contains("PROUAU") And texto(1) = "" Then
            texto = Command.Split(";"c)
          End If
        End If

        If Not objPermissao.AutenticarUsuarioUAU(texto(0), texto(1)) Then
          Return "-1"
        End If

      End If

      Return texto(1)
    Else
      Return String.Empty
    End If

  End Function

  ''' <summary>
  ''' Both wrappers create a new helper object on each call and delegate to its matching routine.
  ''' </summary>
  Public Function CriptografarSenhaUau(senha As String) As String
    Return (New Talledex.UAU.Utils.Criptografia()).CriptografaGerSegurancaUAU(senha)
  End Function

  Public Function DesCriptografarSenhaUau(senha As String) As String
    Return (New Talledex.UAU.Utils.Criptografia()).DesCriptografaGerSegurancaUAU(senha)
  End Function

  ''' <summary>
  ''' Unlike the Helpers methods, the AES wrappers ask the factory for a new service on every call
  ''' instead of using the cached field.
  ''' </summary>
  Public Function CriptografarSenhaAES(senha As String) As String

    Return Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)().AlgorithmAes.Encriptografar(senha)

  End Function

  Public Function DesCriptografarSenhaAES(senha As String) As String

    Return Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)().AlgorithmAes.Descriptografar(senha)

  End Function

#End Region

End Class
