' Validates and writes batches of people, with their individual or company data, addresses,
' phones, sales flags and income, and builds the objects and file used to export people as XML.
' The public import calls first validate the whole batch, collecting every problem into one
' message, and write only when that message is empty; the XML call converts the file into Pessoa
' objects and then takes the same path. Validation describes each column as a Campo inside a
' Campos list, built in two passes matched by position. Validation also rewrites parts of the
' input that the writing methods then store, so it must run first.
Imports Talledex.UAU.Comp.ImportaDados
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Utils

Namespace ImportaDados
''' <summary>
''' Exposed to COM, which creates instances through the public parameterless constructor below. The
''' class itself holds no fields, so every call works only on its arguments and locals, and one
''' instance can serve any number of imports in any order.
''' </summary>
<ComClass()> _
Public Class GerPessoasImpDados

    Public Sub New()
        MyBase.New()
    End Sub

#Region " Classes Temporárias "

    ''' <summary>
    ''' Classe que será utilizada temporariamente para Preencher os dados
    ''' </summary>
    Private Class Campo

#Region " Atributos Privados da Classe "

        ''' <summary>
        ''' Human-readable label of the column, for example 'Nome da Pessoa'; it is what error
        ''' messages and change comments show to the user.
        ''' </summary>
        Private _Descricao As String
        ''' <summary>
        ''' Column name, for example 'Nome_pes'; the change-comment builders pass it to
        ''' GetValueColumn to read the stored value, and MontaMensagemComCamposGravadosDaPessoa
        ''' compares it to 'Tipo_pes' ignoring case.
        ''' </summary>
        Private _Nome As String
        ''' <summary>
        ''' Imported value as text. Non-string values such as dates, bytes and decimals are
        ''' converted to String when the constructors receive them, so validation and the old/new
        ''' comparison always work on text.
        ''' </summary>
        Private _Conteudo As String
        ''' <summary>
        ''' Kind of value MetodosGerais.CampoValido checks for (Texto, Numerico or Data); the error
        ''' messages also switch on it to name the expected type.
        ''' </summary>
        Private _Tipo As Enumeradores.TipoDoCampo
        ''' <summary>
        ''' Maximum size, taken from the size of the matching database parameter; for Texto fields
        ''' the error messages report it as the allowed number of characters.
        ''' </summary>
        Private _Tamanho As Integer
        ''' <summary>
        ''' Whether the value may be Nothing. Together with PermiteVazio it decides whether the
        ''' error text gets the note about blank values, which is added only when both are False and
        ''' the value is missing.
        ''' </summary>
        Private _PermiteNull As Boolean
        ''' <summary>
        ''' Whether the value may be empty text; passed to CampoValido next to PermiteNull.
        ''' </summary>
        Private _PermiteVazio As Boolean
        ''' <summary>
        ''' Semicolon-separated list of accepted values, such as '0;1;' for a flag, or Nothing for
        ''' no restriction; some messages quote it as the permitted range.
        ''' </summary>
        Private _ConteudoPermitido As String

#End Region

#Region " Atributos Públicos da Classe "

        Public Property Descricao() As String
            Get
                Return _Descricao
            End Get
            Set(ByVal value As String)
                _Descricao = value
            End Set
        End Property

        Public Property Nome() As String
            Get
                Return _Nome
            End Get
            Set(ByVal value As String)
                _Nome = value
            End Set
        End Property

        Public Property Conteudo() As String
            Get
                Return _Conteudo
            End Get
            Set(ByVal value As String)
                _Conteudo = value
            End Set
        End Property

        Public Property Tipo() As Enumeradores.TipoDoCampo
            Get
                Return _Tipo
            End Get
            Set(ByVal value As Enumeradores.TipoDoCampo)
                _Tipo = value
            End Set
        End Property

        Public Property Tamanho() As Integer
            Get
                Return _Tamanho
            End Get
            Set(ByVal value As Integer)
                _Tamanho = value
            End Set
        End Property

        Public Property PermiteNull() As Boolean
            Get
                Return _PermiteNull
            End Get
            Set(ByVal value As Boolean)
                _PermiteNull = value
            End Set
        End Property


        Public Property PermiteVazio() As Boolean
            Get
                Return _PermiteVazio
            End Get
            Set(ByVal value As Boolean)
                _PermiteVazio = value
            End Set
        End Property

        Public Property ConteudoPermitido() As String
            Get
                Return _ConteudoPermitido
            End Get
            Set(ByVal value As String)
                _ConteudoPermitido = value
            End Set
        End Property

#End Region

#Region " Contrutores da Classe "

        ''' <summary>
        ''' Construtor da classe
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Construtor da classe
        ''' </summary>
        Public Sub New(descricao As String, nome As String, conteudo As String, ByVal tipo As Enumeradores.TipoDoCampo, ByVal tamanho As Integer, ByVal permiteNull As Boolean, ByVal permiteVazio As Boolean, conteudoPermitido As String)
            ' Builds a complete Campo, label, column, value and rules in one step; the phone list
            ' uses it, so phone fields need no second rules pass through PreencherCampo.
            Me.Descricao = descricao
            Me.Nome = nome
            Me.Conteudo = conteudo
            Me.Tipo = tipo
            Me.Tamanho = tamanho
            Me.PermiteNull = permiteNull
            Me.PermiteVazio = permiteVazio
            Me.ConteudoPermitido = conteudoPermitido
        End Sub

        ''' <summary>
        ''' Construtor da classe
        ''' </summary>
        Public Sub New(ByVal tipo As Enumeradores.TipoDoCampo, ByVal tamanho As Integer, ByVal permiteNull As Boolean, ByVal permiteVazio As Boolean, conteudoPermitido As String)
            ' Rules-only Campo with no label, name or value. It is the second argument of
            ' Campos.PreencherCampo, which copies just these five rule properties onto a Campo
            ' already in the list.
            Me.Tipo = tipo
            Me.Tamanho = tamanho
            Me.PermiteNull = permiteNull
            Me.PermiteVazio = permiteVazio
            Me.ConteudoPermitido = conteudoPermitido
        End Sub


        ''' <summary>
        ''' Consturtor da classe
        ''' </summary>
        Public Sub New(descricao As String, nome As String, conteudo As String)
            ' Content-only Campo; the ListaDeCamposImport* builders use it, and the matching
            ' ListaDeCampos* method then adds the rules to each field by its position.
            Me.Descricao = descricao
            Me.Nome = nome
            Me.Conteudo = conteudo
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Classe que será utilizada temporariamente para Preencher os dados
    ''' </summary>
    Private Class Campos

#Region " Atributos Privados da Classe "

        ''' <summary>
        ''' Ordered fields of one record. It stays Nothing until the first AdicionarCampo, and the
        ''' index of each Campo is the position that the rules pass and several messages rely on.
        ''' </summary>
        Private _ListaCampo As List(Of GerPessoasImpDados.Campo)
        ''' <summary>
        ''' Text that names the record in error messages; the ListaDeCampos* builders set it to name
        ''' and CPF/CNPJ joined by ' - ', for example 'Loja Centro - 12345678000199'.
        ''' </summary>
        Private _Identificacao As String

#End Region

#Region " Atributos Públicos da Classe "

        Public Property ListaCampo() As List(Of GerPessoasImpDados.Campo)
            Get
                Return _ListaCampo
            End Get
            Set(ByVal value As List(Of GerPessoasImpDados.Campo))
                _ListaCampo = value
            End Set
        End Property

        Public Property Identificacao() As String
            Get
                Return _Identificacao
            End Get
            Set(ByVal value As String)
                _Identificacao = value
            End Set
        End Property

#End Region

#Region " Contrutores da Classe "

        ''' <summary>
        ''' Construtor da classe
        ''' </summary>
        Public Sub New()

        End Sub


#End Region

#Region " Adicionar Preencher Campo "


        ''' <summary>
        ''' Appends a Campo, creating the list on first use. The order of the calls fixes each
        ''' field's index, and later PreencherCampo calls and messages that read ListaCampo(0), (6),
        ''' (7) or (8) depend on that order.
        ''' </summary>
        Public Sub AdicionarCampo(ByVal cmp As GerPessoasImpDados.Campo)
            Try
                If Me.ListaCampo Is Nothing Then Me.ListaCampo = New List(Of GerPessoasImpDados.Campo)
                Me.ListaCampo.Add(cmp)
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Copies the rules of novoCampo onto the Campo cmp already in the list, leaving that
        ''' field's label, name and value intact. Callers pass ListaCampo(i), so each rule lands on
        ''' the field that the content pass built at the same position.
        ''' </summary>
        Public Sub PreencherCampo(ByVal cmp As GerPessoasImpDados.Campo, ByVal novoCampo As GerPessoasImpDados.Campo)

            ' With no list yet there is nothing to update, so the rules-only Campo is added as a
            ' field of its own, without label, name or value.
            If Me.ListaCampo Is Nothing Then
                Me.AdicionarCampo(novoCampo)
                Exit Sub
            End If

            Dim index As Integer = 0

            Dim campoExiste As GerPessoasImpDados.Campo

            ' Campo does not override Equals, so IndexOf matches by reference: only the very
            ' instance stored in the list is found, never a separate Campo with the same values.
            index = Me.ListaCampo.IndexOf(cmp)

            If index >= 0 Then
                campoExiste = Me.ListaCampo(index)
                ' Only Tipo, ConteudoPermitido, PermiteNull, PermiteVazio and Tamanho are copied;
                ' Descricao, Nome and Conteudo keep what the content pass put there.
                campoExiste.Tipo = novoCampo.Tipo
                campoExiste.ConteudoPermitido = novoCampo.ConteudoPermitido
                campoExiste.PermiteNull = novoCampo.PermiteNull
                campoExiste.PermiteVazio = novoCampo.PermiteVazio
                campoExiste.Tamanho = novoCampo.Tamanho
            Else
                ' An instance that is not in the list makes novoCampo a new entry at the end, so
                ' the indexes of the fields already present do not move.
                Me.AdicionarCampo(novoCampo)
            End If

        End Sub

#End Region

    End Class

#End Region

#Region " Funções Privadas "

    ''' <summary>
    ''' Builds the validated field list for the main person data. ListaDeCamposImportPessoa fills
    ''' labels and values as ten fields in a fixed order, and this method overlays type, size,
    ''' null/empty rules and accepted values on indexes 0 to 9, so both must keep the same order.
    ''' CamposPessoasValidos uses the result for validation and
    ''' MontaMensagemComCamposGravadosDaPessoa for the change comment.
    ''' </summary>
    Private Function ListaDeCamposPessoa(ByVal pes As Pessoa) As GerPessoasImpDados.Campos
        Dim Lista As New GerPessoasImpDados.Campos()
        Dim PermiteEmBranco As Boolean = True
        Dim configImpDados As GerConfiguracoesUAU = New GerConfiguracoesUAU()
        Dim configGerais As Repositorio.ConfigGerais = New Repositorio.ConfigGerais()

        Try

            ' A filled state registration makes its own field mandatory. InscrEst_pes of Nothing
            ' compares equal to String.Empty under VB string comparison, so Nothing leaves the
            ' field optional just like empty text.
            If Not pes.InscrEst_pes = String.Empty Then
                PermiteEmBranco = False
            End If

            ' The Campos created above is replaced here; the content list has to exist before
            ' rules can be attached to its fields by position.
            Lista = ListaDeCamposImportPessoa(pes)
            ' Joins name and CPF/CNPJ, for example 'Loja Centro - 12345678000199'; when called
            ' from CamposPessoasValidos the CPF/CNPJ is already unmasked.
            Lista.Identificacao = pes.Nome_pes + " - " + pes.Cpf_pes

            With Lista
                'Nome Pessoa
                .PreencherCampo(Lista.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Texto, _Pessoas.Parameters.Nome_pes.Size, False, False, Nothing))
                'Tipo
                .PreencherCampo(Lista.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Numerico, _Pessoas.Parameters.Tipo_pes.Size, False, False, "0;1;"))

                ' With CPF/CNPJ validation switched on, the field may be neither Nothing nor
                ' empty; with it off, empty text is allowed while PermiteNull stays False.
                If (configImpDados.DeveValidarCpfCnpj()) Then
                    'Cpf_pes
                    .PreencherCampo(Lista.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Texto, _Pessoas.Parameters.Cpf_pes.Size, False, False, Nothing))
                Else
                    'Cpf_pes
                    .PreencherCampo(Lista.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Texto, _Pessoas.Parameters.Cpf_pes.Size, False, True, Nothing))
                End If

                'Email
                .PreencherCampo(Lista.ListaCampo(3), New Campo(Enumeradores.TipoDoCampo.Texto, _Pessoas.Parameters.Email_pes.Size, True, True, Nothing))
                'EndWWW_pes
                .PreencherCampo(Lista.ListaCampo(4), New Campo(Enumeradores.TipoDoCampo.Texto, _Pessoas.Parameters.EndWWW_pes.Size, True, True, Nothing))
                'NomeFant_Pes
                .PreencherCampo(Lista.ListaCampo(5), New Campo(Enumeradores.TipoDoCampo.Texto, _Pessoas.Parameters.NomeFant_Pes.Size, True, True, Nothing))
                'InscrMunic_pes
                .PreencherCampo(Lista.ListaCampo(6), New Campo(Enumeradores.TipoDoCampo.Texto, _Pessoas.Parameters.InscrMunic_pes.Size, True, True, Nothing))
                'Inscrest_pes
                .PreencherCampo(Lista.ListaCampo(7), New Campo(Enumeradores.TipoDoCampo.Texto, _Pessoas.Parameters.Inscrest_pes.Size, PermiteEmBranco, PermiteEmBranco, Nothing))
                'Dtnasc_pes
                .PreencherCampo(Lista.ListaCampo(8), New Campo(Enumeradores.TipoDoCampo.Data, _Pessoas.Parameters.Dtnasc_pes.Size, True, True, Nothing))
                'HabilitadoRiscoSacado_pes
                .PreencherCampo(Lista.ListaCampo(9), New Campo(Enumeradores.TipoDoCampo.Numerico, _Pessoas.Parameters.HabilitadoRiscoSacado_pes.Size, False, False, "0;1"))
            End With

            Return Lista

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Field list for the sales data (person code, boleto by post, boleto by e-mail): content from
    ''' ListaDeCamposImportPessoaVenda, then numeric rules that allow neither Nothing nor empty,
    ''' with the two flags limited to '0;1;'.
    ''' </summary>
    Private Function ListaDeCamposPessoaVenda(ByVal pesVenda As Pessoa) As GerPessoasImpDados.Campos
        Dim Lista As New GerPessoasImpDados.Campos()

        Try

            ' ListaDeCamposImportPessoaVenda is declared without a return type, so it returns
            ' Object; this assignment converts it back to Campos.
            Lista = ListaDeCamposImportPessoaVenda(pesVenda)
            Lista.Identificacao = pesVenda.Nome_pes + " - " + pesVenda.Cpf_pes

            Lista.PreencherCampo(Lista.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesVenda.Parameters.CodPes_pven.Size, False, False, Nothing))
            Lista.PreencherCampo(Lista.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesVenda.Parameters.RecebeBoletoCorreio_pven.Size, False, False, "0;1;"))
            Lista.PreencherCampo(Lista.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesVenda.Parameters.RecebeBoletoEmail_pven.Size, False, False, "0;1;"))

            Return Lista

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Content pass for the person: ten fields in a fixed order, index 0 the name through index 9
    ''' the risk flag. ListaDeCamposPessoa adds rules by these indexes, so inserting or reordering a
    ''' field here must be mirrored there. Non-string values such as Tipo_pes and DtNasc_pes become
    ''' text through the String parameter of the Campo constructor.
    ''' </summary>
    Private Function ListaDeCamposImportPessoa(ByVal pes As Pessoa) As GerPessoasImpDados.Campos
        Dim Lista As New GerPessoasImpDados.Campos()

        Try

            'Nome Pessoa
            Lista.AdicionarCampo(New Campo("Nome da Pessoa", "Nome_pes", pes.Nome_pes))
            'Tipo
            Lista.AdicionarCampo(New Campo("Tipo", "Tipo_pes", pes.Tipo_pes))
            'Cpf_pes
            Lista.AdicionarCampo(New Campo("CPF/CNPJ", "Cpf_pes", pes.Cpf_pes))
            'Email
            Lista.AdicionarCampo(New Campo("Email", "Email_pes", pes.Email_pes))
            'EndWWW_pes
            Lista.AdicionarCampo(New Campo("Home Page", "EndWWW_pes", pes.EndWWW_pes))
            'NomeFant_Pes
            Lista.AdicionarCampo(New Campo("Nome Fantasia", "NomeFant_Pes", pes.NomeFant_pes))
            'InscrMunic_pes
            Lista.AdicionarCampo(New Campo("Inscrição Municipal", "InscrMunic_pes", pes.InscrMunic_pes))
            'Inscrest_pes
            Lista.AdicionarCampo(New Campo("Inscrição Estadual", "Inscrest_pes", pes.InscrEst_pes))
            'Dtnasc_pes
            Lista.AdicionarCampo(New Campo("Data de Nascimento", "Dtnasc_pes", pes.DtNasc_pes))
            'HabilitadoRiscoSacado_pes
            Lista.AdicionarCampo(New Campo("Risco Sacado", "HabilitadoRiscoSacado_pes", pes.HabilitadoRiscoSacado_pes))

            Return Lista

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Content pass for the sales record: three fields in order, code, boleto by post and boleto by
    ''' e-mail, all read from pes.PesVenda.
    ''' </summary>
    Private Function ListaDeCamposImportPessoaVenda(ByVal pes As Pessoa)
        Dim Lista As New GerPessoasImpDados.Campos()

        Try

            'Codigo pessoa
            Lista.AdicionarCampo(New Campo("Código Pessoa", "CodPes_pven", pes.PesVenda.CodPes_pven))
            'Recebe Boleto Correios
            Lista.AdicionarCampo(New Campo("Recebe boleto por correios", "RecebeBoletoCorreio_pven", pes.PesVenda.RecebeBoletoCorreio_pven))
            'Recebe Boleto Email
            Lista.AdicionarCampo(New Campo("Recebe boleto por e-mail", "RecebeBoletoEmail_pven", pes.PesVenda.RecebeBoletoEmail_pven))

            Return Lista

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    '''  Verifica se o conteúdo a ser gravado no banco está de acordo
    '''  com as definições do mesmo.
    ''' </summary>
    Private Function CamposPessoasValidos(ByVal numLinha As Int16, ByVal pes As Talledex.UAU.Comp.ImportaDados.Pessoa) As System.Text.StringBuilder
        ' Checks one person's main fields and returns every problem as text, empty when everything
        ' passes; numLinha is the 1-based record number shown in messages. As side effects it
        ' strips masks from Cpf_pes and trims CEI_pes on the input object, and those cleaned
        ' values are what ImportarPessoasParaUau later uses to find and store the person.
        Dim campos As New GerPessoasImpDados.Campos()
        Dim strBuilder As New System.Text.StringBuilder()
        Dim mensErro As String = String.Empty

        Try

            'Retirado máscaras do cpf/cnpj
            If (Not String.IsNullOrEmpty(pes.Cpf_pes)) Then
                ' Keeps only letters and digits and uppercases them, so '123.456.789-09' becomes
                ' '12345678909' and '12.ab3/0001-45' becomes '12AB3000145'. This runs before the
                ' field list is built, so the length check, the identification and CpfCnpjValido
                ' all see the cleaned value.
                pes.Cpf_pes = New String(pes.Cpf_pes.Where(Function(c) Char.IsLetterOrDigit(c)).ToArray()).ToUpper()
            End If

            CamposPessoasValidos = strBuilder

            ' Built after the CPF/CNPJ cleanup, so the Cpf_pes field and the record identification
            ' carry the unmasked number.
            campos = Me.ListaDeCamposPessoa(pes)

            'Método de validação dos campos.
            For Each cmp As Campo In campos.ListaCampo

                'Valida Campo
                If Not MetodosGerais.CampoValido(cmp.Conteudo, cmp.Tipo, cmp.Tamanho, cmp.PermiteNull, cmp.PermiteVazio, cmp.ConteudoPermitido) Then
                    ' One message per failing field: record number, record identification, then in
                    ' brackets the label, the value, the expected type and, where blanks are not
                    ' allowed, a note about blank values.
                    strBuilder.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                    strBuilder.Append("Identificação do Registro: " + campos.Identificacao)
                    strBuilder.Append("(''" + cmp.Descricao + "'' verifique se ")
                    strBuilder.Append(" o valor ")

                    ' Both Nothing and empty text are shown as 'Vazio'.
                    If String.IsNullOrEmpty(cmp.Conteudo) Then
                        strBuilder.Append("''Vazio''")
                    Else
                        strBuilder.Append("''" + cmp.Conteudo + "''")
                    End If

                    strBuilder.Append(" está com o tipo ")

                    Select Case cmp.Tipo
                        Case Enumeradores.TipoDoCampo.Texto
                            strBuilder.Append(" Texto de " + cmp.Tamanho.ToString() + " caracteres. ")
                        Case Enumeradores.TipoDoCampo.Numerico
                            strBuilder.Append(" Numérico. ")
                        Case Enumeradores.TipoDoCampo.Data
                            strBuilder.Append(" Data. ")
                    End Select

                    ' The blank note appears only when the field allows neither Nothing nor empty
                    ' and the value is one of the two, so a field that fails only on size or type
                    ' gets no blank note.
                    If Not cmp.PermiteVazio AndAlso Not cmp.PermiteNull AndAlso String.IsNullOrEmpty(cmp.Conteudo) Then
                        strBuilder.Append(" existem valores em branco.")
                    End If

                    'Tratamento para obrigatoriedade da Inscrição Estadual.
                    If cmp.Descricao.ToUpper() = "UF" Then
                        strBuilder.Append(" O registro possui inscrição estadual, o que torna obrigatório informar o ''UF''. ")
                    End If

                    strBuilder.Append(")")
                    strBuilder.AppendLine()
                End If
            Next


            'Verifica se o CPF/CNPJ é válido
            If Not MetodosGerais.CpfCnpjValido(pes.Cpf_pes, CType(pes.Tipo_pes, Enumeradores.NaturezaJuridica), 0, EnumStatus.Ativos, False, Enumeradores.TipoCadastro.Externo, True, mensErro, True, Enumeradores.TipoValidaCPFCNPJ.Importacao) Then
                ' CpfCnpjValido writes its reason into mensErro, which is appended right after the
                ' identification. Tipo_pes is passed cast to NaturezaJuridica, and the remaining
                ' arguments are fixed values for an import of active, externally registered
                ' records.
                strBuilder.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                strBuilder.Append("Identificação do Registro: ")
                strBuilder.Append(campos.Identificacao)
                strBuilder.Append(mensErro)
                strBuilder.AppendLine()
            End If


            'Verificação e validação do CEI
            If Not String.IsNullOrEmpty(pes.CEI_pes) Then
                ' Only a non-empty CEI is checked. It is trimmed on the input object first, so
                ' both the stored value and the error message show the trimmed text.
                pes.CEI_pes = pes.CEI_pes.Trim()

                If Not MetodosGerais.ValidaCEI(pes.CEI_pes) Then
                    strBuilder.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                    strBuilder.Append("Identificação do Registro: ")
                    strBuilder.Append(campos.Identificacao)
                    strBuilder.Append("O CEI informado '" + pes.CEI_pes + "' está inválido!")
                    strBuilder.AppendLine()
                End If
            End If


            ' Returns the builder, empty when every check passed;
            ' DadosValidosParaImportacaoDePessoas takes it as the start of the record's message.
            Return strBuilder


        Catch ex As Exception

            Throw
        Finally
        End Try
    End Function

#End Region

#Region " Telefones da Pessoa "

    ''' <summary>
    ''' Funçao que Monta a Lista dos Telefones da Pessoa
    ''' </summary>
    Private Function ListaDeCamposTelefonesPessoa(ByVal telPes As TelefonePessoa) As GerPessoasImpDados.Campos
        ' Builds complete Campo objects for one phone in a single pass with the eight-argument
        ' constructor: person code, DDD and number allow neither Nothing nor empty, extension and
        ' type are optional, and the type is limited to 0 through 8.
        Dim Lista As New GerPessoasImpDados.Campos()
        Dim codPes As String = String.Empty

        Try

            With Lista
                'telPes.Pes_pes
                If telPes.Pes_tel.Equals(0) Then
                    ' A code of 0 means no person was given; it becomes empty text so the
                    ' person-code field, which allows neither Nothing nor empty, is checked as
                    ' blank rather than as the number 0.
                    codPes = String.Empty
                Else
                    codPes = telPes.Pes_tel
                End If

                .AdicionarCampo(New Campo("Codigo", "Pes_tel", codPes, Enumeradores.TipoDoCampo.Numerico, _PesTel.Parameters.Pes_tel.Size, False, False, Nothing))

                'telPes.Ddd_tel
                .AdicionarCampo(New Campo("DDD", "Ddd_tel", telPes.DDD_tel, Enumeradores.TipoDoCampo.Texto, _PesTel.Parameters.Ddd_tel.Size, False, False, Nothing))

                'telPes.Fone_tel
                .AdicionarCampo(New Campo("Telefone", "Fone_tel", telPes.Fone_tel, Enumeradores.TipoDoCampo.Texto, _PesTel.Parameters.Fone_tel.Size, False, False, Nothing))

                'telPes.Ram_tel
                .AdicionarCampo(New Campo("Ramal", "Ram_tel", telPes.Ram_tel, Enumeradores.TipoDoCampo.Texto, _PesTel.Parameters.Ram_tel.Size, True, True, Nothing))

                'telPes.Tipo_tel
                .AdicionarCampo(New Campo("Tipo", "Tipo_tel", telPes.Tipo_tel, Enumeradores.TipoDoCampo.Numerico, _PesTel.Parameters.Tipo_tel.Size, True, True, "0;1;2;3;4;5;6;7;8;"))

            End With

            Return Lista

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''  Verifica se o conteúdo a ser gravado no banco está de acordo
    '''  com as definições do mesmo.
    ''' </summary>
    Private Function CamposTelefonesPessoaValidos(ByVal telPes As TelefonePessoa) As System.Text.StringBuilder
        ' Validates one phone and returns its problems as text, one line per failing field, empty
        ' when all pass. Unlike the person checks, these messages carry no record number or
        ' identification, only the column label, the value and the expected type.
        Dim Lista As New Campos()
        Dim buffer As New System.Text.StringBuilder()

        Try

            Lista = Me.ListaDeCamposTelefonesPessoa(telPes)

            'Método de validação dos campos.
            For Each cmp As Campo In Lista.ListaCampo

                'Valida Campo
                If Not MetodosGerais.CampoValido(cmp.Conteudo, cmp.Tipo, cmp.Tamanho, cmp.PermiteNull, cmp.PermiteVazio, cmp.ConteudoPermitido) Then
                    buffer.Append("Na coluna '" + cmp.Descricao + "' ")
                    buffer.Append("existem dados incorretos, verifique se ")
                    buffer.Append(" o valor ")

                    If String.IsNullOrEmpty(cmp.Conteudo) Then
                        buffer.Append("''Vazio''")
                    Else
                        buffer.Append("''" + cmp.Conteudo + "''")
                    End If

                    buffer.Append(" está com o tipo ")

                    Select Case cmp.Tipo
                        Case Enumeradores.TipoDoCampo.Texto
                            buffer.Append(" Texto de " + cmp.Tamanho.ToString() + " caracteres ")
                        Case Enumeradores.TipoDoCampo.Numerico
                            buffer.Append(" Numérico. ")
                        Case Enumeradores.TipoDoCampo.Data
                            buffer.Append(" Data. ")
                    End Select

                    If Not cmp.PermiteVazio AndAlso Not cmp.PermiteNull AndAlso String.IsNullOrEmpty(cmp.Conteudo) Then
                        buffer.Append(" existem valores em branco.")
                    End If

                    buffer.AppendLine()
                End If
            Next

            Return buffer

        Catch ex As Exception

            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Função que obtém os códigos das pessoas separados por vírgula.
    ''' </summary>
    ''' <returns>string</returns>
    Private Function ObtemCodigosPessoas(listaTelefonesPessoas As TelefonePessoa()) As String
        ' Joins the person codes of the phones into a comma-separated list for a single database
        ' query. Codes equal to 0 are skipped and repeats are kept, so phones for persons 5, 0, 7
        ' and 5 give '5,7,5'; an empty array or only zero codes give empty text.
        Dim mensagem_erro = String.Empty

        Try
            Dim mensErro As String = String.Empty
            Dim codigosPessoas As String = String.Empty

            'Obtem código de cada pessoa do arquivo
            For Each telefonePessoa As TelefonePessoa In listaTelefonesPessoas
                If Not telefonePessoa.Pes_tel.Equals(0) Then
                    codigosPessoas = codigosPessoas & telefonePessoa.Pes_tel & ","
                End If
            Next

            'Remove ',' do final
            If codigosPessoas.EndsWith(",") Then
                ' Drops the trailing comma left by the loop: '5,7,' becomes '5,7'.
                codigosPessoas = codigosPessoas.Substring(0, codigosPessoas.Length - 1)
            End If

            Return codigosPessoas

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks that every person code referenced by the phones exists. Returns False when all are
    ''' found or when no phone carries a code; otherwise it throws an exception listing the missing
    ''' codes, which DadosValidosParaImportacaoDeTelefonesPessoas catches and adds to its own
    ''' message.
    ''' </summary>
    Private Function EncontrouCodigoPessoaInexistente(ByVal listaTelefones As TelefonePessoa()) As Boolean
        Dim strCodigosPessoas = String.Empty
        Dim pessoas As New GerPessoas
        Dim pessoas1 As New Pessoas
        Dim dtCodigoPessoas As New DataTable
        Dim strMensagemErro As New System.Text.StringBuilder

        Try

            EncontrouCodigoPessoaInexistente = False

            'Obtendo os códigos da pessoa.
            strCodigosPessoas = ObtemCodigosPessoas(listaTelefones)

            If Not String.IsNullOrEmpty(strCodigosPessoas) Then
                ' One query fetches all listed persons at once, and its result is turned into a
                ' DataTable so each code can then be searched locally without further queries.
                pessoas1 = pessoas.ConsultarPessoasPorVariasChaves(strCodigosPessoas)
                dtCodigoPessoas = MetodosGerais.RetornaDataTable(CType(pessoas1.DefaultView, UAUADODB.Recordset))

                'Verifica os códigos informados no arquivo que não existem no BD.
                Dim ar = strCodigosPessoas.Split(CChar(","))
                Dim strCodigo As String = String.Empty

                ' Loops over every code, repeats included, so a missing code referenced by two
                ' phones is listed twice.
                For i As Int16 = 0 To (ar.GetLength(0) - 1)
                    ' DataTable.Select with a filter such as Cod_pes in('9') returns the matching
                    ' rows; an empty result means code 9 is missing, and it is collected as "'9'
                    ' ".
                    If dtCodigoPessoas.Select("Cod_pes in('" + ar(i).ToString() + "')").Length = 0 Then
                        strCodigo = strCodigo + "'" + ar(i) + "' "
                    End If
                Next

                'Verifica se existe algum código de pessoa não encontrado
                If strCodigo.Trim().Length > 0 Then

                    strMensagemErro.Append("O(s) seguinte(s) código(s) de pessoa(s) não existe(m): " + vbCrLf)
                    strMensagemErro.Append(strCodigo)

                    EncontrouCodigoPessoaInexistente = True

                    ' Throwing is how the missing codes reach the caller; the Catch below passes
                    ' the exception on unchanged.
                    Throw New Exception(strMensagemErro.ToString())

                End If

            End If

        Catch ex As Exception
            EncontrouCodigoPessoaInexistente = False
            Throw
        Finally

            If pessoas IsNot Nothing Then pessoas = Nothing
            If pessoas1 IsNot Nothing Then pessoas1 = Nothing
            If dtCodigoPessoas IsNot Nothing Then dtCodigoPessoas = Nothing
            If strMensagemErro IsNot Nothing Then strMensagemErro = Nothing

        End Try
    End Function
#End Region

#Region " Atualizar Funcionario "

    ''' <summary>
    ''' Verifica na importação de pessoas, se existe CPF/CNPJ repetido no sistema.
    ''' </summary>
    ''' <returns>bool</returns>
    Private Function CpfCnpjRepetidosNoUau(ByVal listaPessoas As Pessoa(), ByVal status As EnumStatus) As Boolean
        ' Looks for CPF/CNPJ numbers repeated within the batch and, through
        ' ConsultarCpfCnpjRepetidos, repeated among stored persons with the given status. Returns
        ' False when nothing is found; otherwise it throws one exception whose message lists both
        ' kinds of repetition. DadosValidosParaImportacaoDePessoas calls it only when the
        ' WNaoDuplicarCpfCnpj setting is 'Sim'.
        Dim cpfCnpjExistentes As String = String.Empty
        Dim cpfCnpjRepetidosNoArquivo As String = String.Empty
        Dim pessoas As GerPessoas = New GerPessoas()
        Dim recordSet As UAUrecordset
        Dim mensagem_erro = New System.Text.StringBuilder()

        Try

            CpfCnpjRepetidosNoUau = False

            'Obtem o CPF de cada pessoa do arquivo
            For Each pessoa As Pessoa In listaPessoas

                If Not String.IsNullOrEmpty(pessoa.Cpf_pes) Then
                    ' Prefixing the accumulated list with a comma lets every entry, the first one
                    ' included, be matched as ',number,'. With '111,222,' accumulated, 222 gives
                    ' ',111,222,' containing ',222,' and is reported as repeated, while 22 is not
                    ' matched.
                    If Not ("," & cpfCnpjExistentes).Contains("," & pessoa.Cpf_pes & ",") Then
                        cpfCnpjExistentes = cpfCnpjExistentes & pessoa.Cpf_pes & ","
                    Else
                        ' Each extra occurrence is recorded, so a number appearing three times in
                        ' the batch is listed twice.
                        cpfCnpjRepetidosNoArquivo = cpfCnpjRepetidosNoArquivo & "'" & pessoa.Cpf_pes & "' "
                    End If

                End If
            Next

            ' -------------------------------------'
            ' Obtem se algum cpf/cnpj está repetido
            ' -------------------------------------'

            'Remove ',' do final
            If cpfCnpjExistentes.EndsWith(",") Then
                ' '111,222,' becomes '111,222' before being passed to the query; persons without
                ' CPF/CNPJ never enter the list.
                cpfCnpjExistentes = cpfCnpjExistentes.Substring(0, cpfCnpjExistentes.Length - 1)
            End If

            If cpfCnpjRepetidosNoArquivo.Length > 0 Then
                mensagem_erro.Append("O(s) seguinte(s) número(s) de CPF/CNPJ está(ão) informado(s) no arquivo para mais de uma pessoa: ")
                mensagem_erro.Append(cpfCnpjRepetidosNoArquivo)
            End If

            ' The stored-person query runs whether or not the batch itself had repetitions, with
            ' the status chosen by the caller.
            recordSet = pessoas.ConsultarCpfCnpjRepetidos(cpfCnpjExistentes, status)

            If recordSet.RecordCount > 0 Then
                mensagem_erro.Append("O(s) seguinte(s) número(s) de CPF/CNPJ está(ão) cadastrado(s) para mais de uma pessoa: ")
                ' Walks every returned row and quotes each Cpf_pes, giving for example "'111'
                ' '222' ".
                While (Not recordSet.EOF)
                    mensagem_erro.Append("'" & recordSet.Fields("Cpf_pes").Value & "' ")
                    recordSet.MoveNext()
                End While
            End If

            'Verifica se foi encontrado uma pessoa com o CpfCnpj informado
            If mensagem_erro.ToString().Trim().Length > 0 Then
                CpfCnpjRepetidosNoUau = True

                ' Both repetition messages, when present, travel together in this single
                ' exception.
                Throw New System.Exception(mensagem_erro.ToString())

            End If

        Catch

            Throw

        Finally

            If mensagem_erro IsNot Nothing Then mensagem_erro = Nothing
            If pessoas IsNot Nothing Then pessoas = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Verifica na importação de pessoas, se o e-mail esta repetido na mesma.
    ''' </summary>
    Private Function EmailRepetidoNaListaPessoas(ByVal email As String, ByVal listaPessoas As Pessoa()) As ResultadoExecucao
        ' Checks whether any address in email, which may hold several addresses separated by ';',
        ' is also given to another person of the same batch. Returns Sucesso True at once for an
        ' empty email or when the WPermiteEmailDuplicado setting is anything but 'NAO'; otherwise
        ' Sucesso turns False and Mensagem lists each repeated address.
        Dim EmailDuplicado As System.Collections.Generic.List(Of Pessoa) = New System.Collections.Generic.List(Of Pessoa)
        Dim ResultadoExecucao As ResultadoExecucao = New ResultadoExecucao()
        Dim MensagemErro As Object = String.Empty
        Dim ConfigGeraisUau As GerConfiguracoesUAU = New GerConfiguracoesUAU()
        Dim strEmail As String() = {}

        ' Success is the default; only a repeated address turns it False.
        ResultadoExecucao.Sucesso = True

        Try
            If (String.IsNullOrEmpty(email)) Then
                Return ResultadoExecucao
            End If

            ' The setting defaults to 'SIM' and is compared uppercased, so only 'NAO', in any
            ' letter case, turns the check on.
            If ConfigGeraisUau.ConsultarConfigGerais("ConfGeral", "WPermiteEmailDuplicado", "SIM").ToUpper() = "NAO" Then

                ' 'e1;e2' splits into two addresses; blank parts, such as the one after a trailing
                ' ';', are skipped below.
                strEmail = Split(email, ";")

                For i As Integer = 0 To UBound(strEmail)

                    If strEmail(i).Trim() <> "" Then

                        ' The whole batch is copied into a list for every address checked.
                        EmailDuplicado = Enumerable.ToList(listaPessoas)

                        ' Each person's Email_pes and the address are wrapped in ';' and
                        ' uppercased before the substring test, so only whole entries match and
                        ' case is ignored. The person being checked is part of the batch and
                        ' matches itself, so a count above 1 means someone else has it too: 'e2'
                        ' against 'e1;e2' gives ';E1;E2;' containing ';E2;'.
                        If EmailDuplicado.Count > 0 AndAlso EmailDuplicado.Where(Function(pes As Pessoa) UCase(";" + pes.Email_pes + ";").Contains(UCase(";" + strEmail(i) + ";"))).Count > 1 Then

                            MensagemErro += vbNewLine & "O e-mail [" & strEmail(i) & "] foi informado no arquivo para mais de uma pessoa. "
                            ResultadoExecucao.Sucesso = False

                        End If

                    End If

                Next

                'Verifica se existe algum e-mail duplicado para retornar a mensagem de erro.
                If MensagemErro <> "" Then
                    ' The check runs once per person, so an address shared by two people appears
                    ' in the messages of both records.
                    ResultadoExecucao.Mensagem = "O sistema está configurado para não permitir e-mail duplicado. " & MensagemErro
                End If

            End If

            Return ResultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validates a whole person batch before anything is written and returns True when it is clean.
    ''' Order: permission check, which throws at once on failure; the optional repeated CPF/CNPJ
    ''' check; then per person the field checks, the GerPessoas mandatory-field rules, address,
    ''' individual or company, sales and e-mail checks. All messages are gathered per record and
    ''' thrown in one exception, so the caller sees every problem of the batch at once. Some checks
    ''' rewrite the person objects, and ImportarPessoasParaUau relies on those values.
    ''' </summary>
    Private Function DadosValidosParaImportacaoDePessoas(ByVal usuarioLogado As String, ByVal listaPessoas As Pessoa()) As Boolean
        Dim configGerais As GerConfiguracoesUAU = New GerConfiguracoesUAU()
        Dim Contador As Int16 = 0
        Dim msgErroGeral As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim mensagem_erro = New System.Text.StringBuilder()
        Dim Pessoas As GerPessoas = New GerPessoas()
        Dim ResultadoExecucao As ResultadoExecucao = New ResultadoExecucao()
        Dim MsgValidacaoEndereco As String

        Try
            ' Used below to check that the currency of an individual's income is registered.
            Dim gerIndices As New GerIndices

            'Retorno Verdadeiro significa que não existe inconsistência para importação
            DadosValidosParaImportacaoDePessoas = True

            'Verifica Permissão do Usuário Responsável pela Importação
            PossuiPermissaoParaImportacao(usuarioLogado, PermissaoImportacao.Pessoa)

            'Verifica no sistema se existe CPF/CNPJ
            'repetido para alguma pessoa. 
            'Se achar, no verificarPessoaComMesmoCpfCnpj, lança uma excessão.
            Try
                ' The setting is compared with 'Sim' exactly, case included; its default '-1'
                ' leaves the check off.
                If configGerais.ConsultarConfigGerais("ConfGeral", "WNaoDuplicarCpfCnpj", "-1") = "Sim" Then
                    ' The Boolean result is not read: a repetition is reported only through the
                    ' exception, whose message and stack trace the Catch below adds to the general
                    ' message.
                    CpfCnpjRepetidosNoUau(listaPessoas, EnumStatus.Ativos)
                End If
            Catch ex As Exception
                msgErroGeral.AppendLine("CpfCnpjRepetidosNoUau:---" + ex.Message + "-----" + ex.StackTrace)
            End Try


            'Verificar a Permissão de Inclusão/Edição/Delete para Programa Pessoa
            For Each Pessoa As Pessoa In listaPessoas

                ' Numbers records from 1 in batch order; this is the 'registro/linha' shown to the
                ' user. As an Int16 it counts up to 32767.
                Contador = Contador + 1

                ' Replaced by each person's first check, so it starts fresh per person and
                ' collects only that person's messages.
                mensagem_erro = CamposPessoasValidos(Contador, Pessoa)
                'ValidarCamposObrigatorioPessoa
                ResultadoExecucao.LimparMensagem()
                ' LimparMensagem runs before each GerPessoas check because all of them report
                ' through the same ResultadoExecucao, read right after each call.
                Pessoas.ValidarCamposObrigatorioPessoa(Pessoa.GetInfoData(), 1, ResultadoExecucao)
                If (Not ResultadoExecucao.Sucesso) Then
                    mensagem_erro.AppendLine("ValidarCamposObrigatorioPessoa -- " + ResultadoExecucao.Mensagem)
                End If

                'ValidarCamposObrigatoriosEndereco
                mensagem_erro.Append(CamposPessoasEnderecoValidos(Contador, Pessoa, Enumeradores.TipoEnderecoPessoa.Principal).ToString())
                ResultadoExecucao.LimparMensagem()
                ' The principal address is always validated, the cobrança and commercial addresses
                ' only when flagged as filled. The numeric argument differs per address type in
                ' these calls: 0 principal, 1 cobrança, 2 comercial.
                Pessoas.ValidarCamposObrigatorioPessoaEndereco(Pessoa.PesEnderecoPrincipal.GetInfoData(), 0, ResultadoExecucao)

                If (Not ResultadoExecucao.Sucesso) Then
                    mensagem_erro.AppendLine("ValidarCamposObrigatorioPessoaEndereco  / Endereço principal   -- " + ResultadoExecucao.Mensagem)
                End If

                ' A filled cobrança address also goes through ValidarEndereco with street, number,
                ' district, city and complement; any non-empty text it returns is recorded as an
                ' error.
                If Pessoa.PesEnderecoCobranca.EnderecoPreenchido Then
                    mensagem_erro.Append(CamposPessoasEnderecoValidos(Contador, Pessoa, Enumeradores.TipoEnderecoPessoa.Cobranca).ToString())
                    ResultadoExecucao.LimparMensagem()
                    Pessoas.ValidarCamposObrigatorioPessoaEndereco(Pessoa.PesEnderecoCobranca.GetInfoData(), 1, ResultadoExecucao)

                    If (Not ResultadoExecucao.Sucesso) Then
                        mensagem_erro.AppendLine("ValidarCamposObrigatorioPessoaEndereco / Endereço cobrança  -- " + ResultadoExecucao.Mensagem)
                    End If

                    MsgValidacaoEndereco = Pessoas.ValidarEndereco(Pessoa.PesEnderecoCobranca.Endereco_pend,
                                                                   Pessoa.PesEnderecoCobranca.NumEnd_pend,
                                                                   Pessoa.PesEnderecoCobranca.Bairro_pend,
                                                                   Pessoa.PesEnderecoCobranca.Cidade_pend,
                                                                   Pessoa.PesEnderecoCobranca.ComplEndereco_pend)

                    If (MsgValidacaoEndereco <> "") Then
                        mensagem_erro.AppendLine("ValidarEndereco  -- " + MsgValidacaoEndereco)
                    End If

                End If

                ' Tipo_pes 0 runs the individual checks and 1 the company checks; any other value
                ' skips both.
                Select Case Pessoa.Tipo_pes
                    Case 0

                        ' Besides returning messages, CamposPessoasFisicaValidos can fill
                        ' PesFis.CodNacao_pf and PesFis.CidadeNat_pf from database lookups, values
                        ' that GravarDadosPessoaFisica stores later.
                        mensagem_erro.Append(CamposPessoasFisicaValidos(Contador, Pessoa).ToString())

                        'ValidarCampoObrigatorioPesFisica
                        ResultadoExecucao.LimparMensagem()
                        Pessoas.ValidarCamposObrigatorioPessoaFisica(Pessoa.PesFis.GetInfoData(), 1, ResultadoExecucao)
                        If (Not ResultadoExecucao.Sucesso) Then
                            mensagem_erro.AppendLine("ValidarCamposObrigatorioPessoaFisica  -- " + ResultadoExecucao.Mensagem)
                        End If

                        'ValidarCamposObrigatonosComercial
                        If (Pessoa.PesEnderecoComercial.EnderecoPreenchido) Then
                            mensagem_erro.Append(CamposPessoasEnderecoValidos(Contador, Pessoa, Enumeradores.TipoEnderecoPessoa.Comercial).ToString())
                            ResultadoExecucao.LimparMensagem()
                            Pessoas.ValidarCamposObrigatorioPessoaEndereco(Pessoa.PesEnderecoComercial.GetInfoData(), 2, ResultadoExecucao)
                            If (Not ResultadoExecucao.Sucesso) Then
                                mensagem_erro.AppendLine("ValidarCamposObrigatorioPessoaEndereco / Endereço comercial -- " + ResultadoExecucao.Mensagem)
                            End If
                        End If

                        ' Income rules: with both currency and a non-zero value, the currency must
                        ' exist and the value must be positive and fit 9 integer and 4 decimal
                        ' digits; with only one of the two filled, the Xor branch below asks for
                        ' both; with neither, nothing is checked.
                        If Not (String.IsNullOrWhiteSpace(Pessoa.PesFis.Moeda_pf)) AndAlso (Pessoa.PesFis.Valor_pf <> Decimal.Zero) Then

                            ' An unregistered currency gets its own message, and the amount checks
                            ' are then skipped.
                            If gerIndices.ValidaMoedaExistente(Pessoa.PesFis.Moeda_pf) Then
                                If Pessoa.PesFis.Valor_pf > Decimal.Zero Then

                                    ' The default text form of the value is searched for an
                                    ' exponent mark, 'E' or 'e'.
                                    Dim valorString As String = Pessoa.PesFis.Valor_pf.ToString()

                                    If valorString.IndexOf("E"c) >= 0 OrElse valorString.IndexOf("e"c) >= 0 Then
                                        mensagem_erro.AppendLine("ValidarCamposPessoaFisica -- O campo 'valor' excedeu o número máximo de dígitos permitido.")
                                    End If

                                    Dim valor As Decimal = Pessoa.PesFis.Valor_pf

                                    ' Integer digits are counted from the truncated absolute
                                    ' value: 1234567890.5 gives 1234567890, ten digits, over the
                                    ' limit of 9.
                                    Dim intPart As Decimal = Math.Truncate(Math.Abs(valor))
                                    Dim numIntDigts As Integer = intPart.ToString().Length

                                    ' Decimal.GetBits returns four integers; the fourth holds the
                                    ' scale in bits 16 to 23, and on a little-endian platform byte
                                    ' 2 of BitConverter.GetBytes is that scale. 12.34567 has scale
                                    ' 5 and fails; 12.3400 has scale 4 and passes, since decimal
                                    ' keeps trailing zeros in its scale.
                                    Dim scale As Integer = BitConverter.GetBytes(Decimal.GetBits(valor)(3))(2)

                                    If numIntDigts > 9 OrElse scale > 4 Then
                                        mensagem_erro.AppendLine("ValidarCamposPessoaFisica -- O campo 'valor' excedeu o número máximo de 9 dígitos inteiros e 4 decimais.")
                                    End If
                                Else
                                    ' A negative value reaches this branch; zero never does,
                                    ' because the outer test requires a non-zero value.
                                    mensagem_erro.AppendLine("ValidarCamposPessoaFisica -- O valor da renda deve ser maior que zero. Por favor, insira um valor válido para a renda.")
                                End If

                            Else
                                mensagem_erro.AppendLine("ValidarCamposPessoaFisica -- A moeda '" & Pessoa.PesFis.Moeda_pf & "' não está cadastrada no sistema. Verifique se escolheu a moeda correta.")
                            End If
                        ElseIf Not String.IsNullOrWhiteSpace(Pessoa.PesFis.Moeda_pf) Xor (Pessoa.PesFis.Valor_pf <> Decimal.Zero) Then
                            ' Xor is true when exactly one of the two is filled, for example a
                            ' currency code with value 0, or a value without currency.
                            mensagem_erro.AppendLine("ValidarCamposPessoaFisica -- Para cadastrar renda, é preciso preencher ambos os campos: Moeda e Valor.")
                        End If

                    Case 1
                        ' Contact checks run only when at least one contact name is filled, the
                        ' same condition ImportarPessoasParaUau uses before writing the company
                        ' row; the GerPessoas mandatory-field rules for companies run either way.
                        If (Pessoa.PesJur.Contato_pj <> String.Empty Or Pessoa.PesJur.Contato2_pj <> String.Empty) Then
                            mensagem_erro.Append(CamposPessoasJuridicaValidos(Contador, Pessoa).ToString())
                        End If
                        'ValidarCampoObrigatorioPesJuridica
                        ResultadoExecucao.LimparMensagem()
                        Pessoas.ValidarCamposObrigatorioPessoaJuridica(Pessoa.PesJur.GetInfoData(), 1, ResultadoExecucao)

                        If (Not ResultadoExecucao.Sucesso) Then
                            mensagem_erro.AppendLine("ValidarCamposObrigatorioPessoaJuridica -- " + ResultadoExecucao.Mensagem)
                        End If
                End Select

                ' Sales data is checked only when PesVendaPreenchido is set, the same condition
                ' under which ImportarPessoasParaUau writes it.
                If Pessoa.PesVenda.PesVendaPreenchido Then
                    mensagem_erro.Append(CamposPessoasVendaValidos(Contador, Pessoa).ToString())
                End If

                If Not String.IsNullOrEmpty(Pessoa.Email_pes) Then
                    'verifica e-mail duplicado
                    ResultadoExecucao.LimparMensagem()

                    ' First the batch check against every other person in the file, then
                    ' ValidarEmailDuplicadoPessoa against stored persons, passing the e-mail, the
                    ' cleaned CPF/CNPJ and -1.
                    ResultadoExecucao = EmailRepetidoNaListaPessoas(Pessoa.Email_pes, listaPessoas)
                    If ResultadoExecucao.Sucesso = False Then
                        mensagem_erro.Append("EmailRepetidoNaListaPessoas---" + ResultadoExecucao.Mensagem)
                    End If

                    ResultadoExecucao.LimparMensagem()

                    ResultadoExecucao = Pessoas.ValidarEmailDuplicadoPessoa(Pessoa.Email_pes, Pessoa.Cpf_pes, -1)
                    If ResultadoExecucao.Sucesso = False Then
                        mensagem_erro.Append("ValidarEmailDuplicadoPessoa---" + ResultadoExecucao.Mensagem)
                    End If

                End If

                'Resgata a Mensagem de erros de cada Pessoa
                If mensagem_erro.ToString().Trim().Length > 0 Then
                    ' A record's messages are added under a header with its number only when they
                    ' are not blank, so clean records leave no trace in the result.
                    msgErroGeral.AppendLine("Erros referentes ao registro/linha n.º: " + _
                                            Contador.ToString() + " ")
                    msgErroGeral.AppendLine(mensagem_erro.ToString())
                End If

            Next

            'Retorna se teve erro ou não
            If msgErroGeral.ToString().Trim().Length > 0 Then
                ' Any collected text, the repeated CPF/CNPJ message included, becomes one
                ' exception; the outer Catch rethrows it and ImportarDadosPessoasParaUau turns it
                ' into its returned message.
                DadosValidosParaImportacaoDePessoas = False
                Throw New Exception("DadosValidosParaImportacaoDePessoas ---- " + msgErroGeral.ToString())
            End If

        Catch ex As Exception
            DadosValidosParaImportacaoDePessoas = False
            Throw

        Finally

            If msgErroGeral IsNot Nothing Then msgErroGeral = Nothing
            If mensagem_erro IsNot Nothing Then mensagem_erro = Nothing
            If configGerais IsNot Nothing Then configGerais = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Validates a phone batch the same way: permission check first, then that every referenced
    ''' person code exists, then each phone's fields. Returns True when clean; otherwise throws one
    ''' exception holding all messages.
    ''' </summary>
    Private Function DadosValidosParaImportacaoDeTelefonesPessoas(ByVal usuarioLogado As String, ByVal listaTelefonesPessoas As TelefonePessoa()) As Boolean
        Dim msgErroGeral As New System.Text.StringBuilder()
        Dim mensagem_erro As New System.Text.StringBuilder()
        Dim mensagem_erro_temp As String = String.Empty

        Try

            'Retorno Verdadeiro significa que não existe inconsistência para importação
            DadosValidosParaImportacaoDeTelefonesPessoas = True

            'Verifica Permissão do Usuário Responsável pela Importação
            PossuiPermissaoParaImportacao(usuarioLogado, PermissaoImportacao.Telefone)

            'Verifica e exibe na importação de telefones de pessoas, se algum 
            'código de pessoa informado para algum telefone, não existe no UAU.
            Try

                ' Its exception carries the list of missing codes; keeping it as a message lets
                ' the field checks below still run, so all problems are reported together.
                EncontrouCodigoPessoaInexistente(listaTelefonesPessoas)

            Catch ex As Exception

                msgErroGeral.AppendLine(ex.Message())

            End Try

            'Verificar a Permissão de Inclusão/Edição/Delete para Programa Pessoa
            For Each telefonePessoa As TelefonePessoa In listaTelefonesPessoas

                ' Replaced per phone; each phone's messages join the general message only when
                ' they are not blank.
                mensagem_erro = CamposTelefonesPessoaValidos(telefonePessoa)

                'Resgata a Mensagem de erros de cada Pessoa
                If mensagem_erro.ToString().Trim().Length > 0 Then
                    msgErroGeral.AppendLine(mensagem_erro.ToString())
                End If
            Next

            'Retorna se teve erro ou não
            If msgErroGeral.ToString().Length > 0 Then
                DadosValidosParaImportacaoDeTelefonesPessoas = False
                Throw New Exception(msgErroGeral.ToString())
            End If

        Catch ex As Exception
            DadosValidosParaImportacaoDeTelefonesPessoas = False
            Throw

        Finally
            If msgErroGeral IsNot Nothing Then msgErroGeral = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Selects which program rights PossuiPermissaoParaImportacao checks in addition to the import
    ''' program itself.
    ''' </summary>
    Private Enum PermissaoImportacao
        Pessoa
        Telefone
        Ambos
    End Enum

    ''' <summary>
    ''' Returns True when the user may import and throws otherwise. Inclusion in OBIMPORTADADOS is
    ''' always checked; Pessoa adds inclusion and alteration in GECLI, Telefone the same in
    ''' GETELPES. Every missing right is joined into one message naming the user.
    ''' </summary>
    Private Function PossuiPermissaoParaImportacao(ByVal usuarioLogado As String, ByVal permImp As PermissaoImportacao) As Boolean
        Dim Permissoes As New GerPermissoes
        Dim mensagem_erro As String = String.Empty

        Try

            ' True is the default; a missing right throws instead of returning False.
            PossuiPermissaoParaImportacao = True

            'Primeiro Verifica se tem permissão de Inclusão no Programa IMPORTADORDEDADOS
            If (Not Permissoes.PossuiPermissao(usuarioLogado, "OBIMPORTADADOS", EnumPermissaoUAU.Inclusao)) Then
                ' Each missing right adds a fragment such as " 'Inclusão' no Programa
                ' 'OBIMPORTADADOS' ", so the final message can list several rights.
                mensagem_erro = mensagem_erro + " 'Inclusão' no Programa 'OBIMPORTADADOS' "
            End If

            'Depois Verifica se tem permissão de Inclusao / Alteração no Programa de Pessoa
            'Ou de Telefone de Pessoa
            Select Case permImp
                Case PermissaoImportacao.Pessoa
                    mensagem_erro = mensagem_erro & VerificaPermissaoParaImportacaoDePessoas(usuarioLogado)

                Case PermissaoImportacao.Telefone
                    mensagem_erro = mensagem_erro & VerificaPermissaoParaImportacaoTelefonesDePessoas(usuarioLogado)

                Case PermissaoImportacao.Ambos
                    mensagem_erro = VerificaPermissaoParaImportacaoDePessoas(usuarioLogado)
                    mensagem_erro = mensagem_erro & VerificaPermissaoParaImportacaoTelefonesDePessoas(usuarioLogado)
            End Select

            If mensagem_erro.Trim().Length > 0 Then
                ' The message names the user and every missing right, so one failed import lists
                ' all the rights that must be granted.
                Throw New Exception("Para importar os dados de pessoas é necessário que o usuário " + _
                                    usuarioLogado + ControlChars.NewLine + _
                                    "tenha permissão de " + _
                                    mensagem_erro)
            End If

        Catch ex As Exception
            Throw
        Finally
            If Permissoes IsNot Nothing Then Permissoes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the missing GECLI rights as text, inclusion and alteration checked separately; empty
    ''' text means the user holds both.
    ''' </summary>
    Private Function VerificaPermissaoParaImportacaoDePessoas(ByVal usuarioLogado As String) As String
        Dim Permissoes As New GerPermissoes

        Try

            VerificaPermissaoParaImportacaoDePessoas = String.Empty

            ''Verifica permissão de inclusão no GECLI
            If (Not Permissoes.PossuiPermissao(usuarioLogado, "GECLI", EnumPermissaoUAU.Inclusao)) Then
                VerificaPermissaoParaImportacaoDePessoas = VerificaPermissaoParaImportacaoDePessoas + " 'Inclusão' no Programa 'GECLI' "
            End If

            'Verifica permissão de alteração no GECLI
            If (Not Permissoes.PossuiPermissao(usuarioLogado, "GECLI", EnumPermissaoUAU.Alteracao)) Then
                VerificaPermissaoParaImportacaoDePessoas = VerificaPermissaoParaImportacaoDePessoas + " 'Alteração' no Programa 'GECLI' "
            End If

        Catch ex As Exception
            Throw
        Finally
            If Permissoes IsNot Nothing Then Permissoes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same as VerificaPermissaoParaImportacaoDePessoas, for the GETELPES program.
    ''' </summary>
    Private Function VerificaPermissaoParaImportacaoTelefonesDePessoas(ByVal usuarioLogado As String) As String
        Dim Permissoes As New GerPermissoes

        Try

            VerificaPermissaoParaImportacaoTelefonesDePessoas = String.Empty

            ''Verifica permissão de inclusão no GETELPES
            If (Not Permissoes.PossuiPermissao(usuarioLogado, "GETELPES", EnumPermissaoUAU.Inclusao)) Then
                VerificaPermissaoParaImportacaoTelefonesDePessoas = VerificaPermissaoParaImportacaoTelefonesDePessoas + " 'Inclusão' no Programa 'GETELPES' "
            End If

            'Verifica permissão de alteração no GETELPES
            If (Not Permissoes.PossuiPermissao(usuarioLogado, "GETELPES", EnumPermissaoUAU.Alteracao)) Then
                VerificaPermissaoParaImportacaoTelefonesDePessoas = VerificaPermissaoParaImportacaoTelefonesDePessoas + " 'Alteração' no Programa 'GETELPES' "
            End If

        Catch ex As Exception
            Throw
        Finally
            If Permissoes IsNot Nothing Then Permissoes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Monta mensagem com os campos gravados ou alterados para ser usado em um
    ''' comentário da pessoa.
    ''' </summary>
    Private Function MontaMensagemComCamposGravadosDaPessoa(ByVal acao As Enumeradores.AcaoRegistro, ByVal pesImp As Pessoa, Optional ByVal pesUauInfo As PessoasInfo = Nothing) As System.Text.StringBuilder
        ' Builds the change-comment text for the main person data. On an insert every field is
        ' listed with its new value; on an update only fields whose old and new text differ,
        ' ignoring case, are listed with both values. Each entry starts on a new line.
        Dim builder As New System.Text.StringBuilder()
        Dim Lista As New Campos()

        Try
            ' An update without the stored record has nothing to compare against, so an empty
            ' builder is returned and RegistrarComentarioParaPessoa then writes no comment.
            If acao = Enumeradores.AcaoRegistro.Alterar AndAlso pesUauInfo Is Nothing Then
                Return builder
            End If

            ' Uses the same field list as validation, so the labels in the comment match those in
            ' the error messages.
            Lista = Me.ListaDeCamposPessoa(pesImp)

            For Each cmp As Campo In Lista.ListaCampo

                Dim valor As String
                Dim valorNovo As String
                valorNovo = cmp.Conteudo

                ' Nothing and the texts '#12:00:00 AM#' and '00:00:00' are all shown as empty.
                If valorNovo Is Nothing OrElse valorNovo = "#12:00:00 AM#" OrElse valorNovo = "00:00:00" Then valorNovo = String.Empty

                ' The person type is shown as its code followed by its NaturezaJuridica name, for
                ' example '1 - ' and the name of value 1; Integer.Parse requires a numeric
                ' Conteudo here.
                If cmp.Nome.ToUpper() = "Tipo_pes".ToUpper() Then
                    valorNovo = cmp.Conteudo & " - " & System.Enum.GetName(GetType(Enumeradores.NaturezaJuridica), Integer.Parse(cmp.Conteudo))
                End If

                Select Case acao
                    Case Enumeradores.AcaoRegistro.Inserir
                        builder.Append(Chr(13) & Chr(10) & cmp.Descricao & " - Valor Novo: " & valorNovo)
                    Case Enumeradores.AcaoRegistro.Alterar

                        ' The stored value is read by column name from the record found by
                        ' CPF/CNPJ before the update.
                        valor = pesUauInfo.GetValueColumn(cmp.Nome)
                        If valor Is Nothing OrElse valor = "#12:00:00 AM#" OrElse valor = "00:00:00" Then valor = String.Empty

                        If cmp.Nome.ToUpper() = "Tipo_pes".ToUpper() Then
                            valor = valor & " - " & System.Enum.GetName(GetType(Enumeradores.NaturezaJuridica), Integer.Parse(valor))
                        End If

                        ' The comparison ignores case, so 'centro' changed to 'CENTRO' is not
                        ' reported. A reported line reads: label, ' - Valor Antigo: ' old value, '
                        ' Valor Novo: ' new value.
                        If Not valorNovo.ToUpper().Equals(valor.ToUpper()) Then
                            builder.Append(Chr(13) & Chr(10) & cmp.Descricao & " - Valor Antigo: " & valor & " Valor Novo: " & valorNovo)
                        End If
                End Select

            Next

            Return builder

        Catch ex As Exception
            Throw
        Finally
            If Lista IsNot Nothing Then Lista = Nothing
            If builder IsNot Nothing Then builder = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes the main person row and returns its code. An insert starts from an empty PessoasInfo,
    ''' sets active status, external origin, creator, today's date and zero attachments, and takes
    ''' the code returned by InserirPessoas; an update keeps codPes. Text fields pass through
    ''' TrocarCaracteresEspeciais before saving, and a change comment is recorded afterwards.
    ''' </summary>
    Private Function GravarDadosPessoa(ByVal acaoReg As Enumeradores.AcaoRegistro, ByVal codPes As Int32, ByVal pesImp As Pessoa, ByVal pesUau As PessoasInfo, ByVal usuarioLogado As String) As Int32
        Dim pessoasInfo As New PessoasInfo
        Dim pessoasRepos As New GerPessoas
        Dim mensagemComentario As New System.Text.StringBuilder()

        Try

            ' An update starts from the stored row, as the PesFis, PesJur and address saves do:
            ' AlterarPessoas writes every column it lists, the status, login and password among them.
            If acaoReg = Enumeradores.AcaoRegistro.Alterar Then pessoasInfo = pessoasRepos.ConsultarPessoasPorChave(codPes).GetInfoData()

            ' These values come from the import object after validation, so Cpf_pes is already
            ' unmasked.
            With pessoasInfo
                'Código Pessoa
                .Cod_pes = codPes
                'Nome Pessoa
                .Nome_pes = MetodosGerais.TrocarCaracteresEspeciais(pesImp.Nome_pes)
                'Fisica(0)/Juridica(1)
                .Tipo_pes = pesImp.Tipo_pes
                'Cpf_pes
                .Cpf_pes = pesImp.Cpf_pes
                'Dtnasc_pes
                If pesImp.DtNasc_pes = Date.MinValue OrElse pesImp.DtNasc_pes = CDate("#12:00:00 AM#") Then
                    ' Date.MinValue or the date converted from '#12:00:00 AM#' means no birth
                    ' date, stored as NULL.
                    .SetColumnNull("Dtnasc_pes")
                Else
                    ' .Date drops any time of day, so only the calendar date is stored.
                    .Dtnasc_pes = pesImp.DtNasc_pes.Date
                End If
                'NomeFant_Pes
                .NomeFant_Pes = MetodosGerais.TrocarCaracteresEspeciais(pesImp.NomeFant_pes)
                'InscrMunic_pes
                .InscrMunic_pes = MetodosGerais.TrocarCaracteresEspeciais(pesImp.InscrMunic_pes)
                'Inscrest_pes
                .Inscrest_pes = MetodosGerais.TrocarCaracteresEspeciais(pesImp.InscrEst_pes)
                'Email_pes
                .Email_pes = MetodosGerais.TrocarCaracteresEspeciais(pesImp.Email_pes)
                'EndWWW_pes
                .EndWWW_pes = MetodosGerais.TrocarCaracteresEspeciais(pesImp.EndWWW_pes)
                'CadastradoPrefeituraGyn_pes
                .CadastradoPrefeituraGyn_pes = pesImp.CadastradoPrefeituraGyn_pes
                'HabilitadoRiscoSacado_pes
                .HabilitadoRiscoSacado_pes = (pesImp.HabilitadoRiscoSacado_pes)
                'CEI
                .CEI_Pes = pesImp.CEI_pes
            End With

            Select Case acaoReg
                Case Enumeradores.AcaoRegistro.Inserir
                    ' Only inserts set status, origin, creator, creation date and attachment
                    ' count; an update leaves them as stored.
                    pessoasInfo.Status_pes = Repositorio.Pessoas.StatusPessoa.Ativo
                    pessoasInfo.IntExt_pes = Enumeradores.TipoCadastro.Externo
                    pessoasInfo.UsrCad_pes = usuarioLogado
                    pessoasInfo.Dtcad_pes = DateTime.Today
                    pessoasInfo.Anexos_pes = 0
                    ' The code returned by the insert replaces the 0 passed in and is what every
                    ' later write for this person uses.
                    codPes = pessoasRepos.InserirPessoas(pessoasInfo)
                    mensagemComentario = MontaMensagemComCamposGravadosDaPessoa(acaoReg, pesImp)
                Case Enumeradores.AcaoRegistro.Alterar
                    pessoasInfo.UsrAlt_pes = usuarioLogado
                    pessoasInfo.DataAlt_pes = DateTime.Today
                    ' The comment text is built from pesUau, the record found by CPF/CNPJ before
                    ' any write, so the old values are those before this import.
                    mensagemComentario = MontaMensagemComCamposGravadosDaPessoa(acaoReg, pesImp, pesUau)
                    pessoasRepos.AlterarPessoas(pessoasInfo)
            End Select

            ' Runs for both actions; an empty comment text makes it do nothing.
            RegistrarComentarioParaPessoa(acaoReg, mensagemComentario, codPes, usuarioLogado)

            Return codPes

        Catch ex As Exception
            Throw
        Finally
            If pessoasInfo IsNot Nothing Then pessoasInfo = Nothing
            If pessoasRepos IsNot Nothing Then pessoasRepos = Nothing
            If mensagemComentario IsNot Nothing Then mensagemComentario = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Registra comentário para a pessoa depois de uma inserção ou alteração
    ''' </summary>
    Private Sub RegistrarComentarioParaPessoa(ByVal acao As Enumeradores.AcaoRegistro, ByVal mensCamposGravados As System.Text.StringBuilder, ByVal codigoPes As Integer, ByVal usuarioLogado As String)
        ' Adds an internal comment to the person when the change text is not blank, then updates
        ' the comment links. The comment is keyed by 'Pessoas ' plus the code, for example
        ' 'Pessoas 42'.
        Dim anexos As New GerAnexo
        Dim identificador As String = String.Concat("Pessoas", " ", codigoPes.ToString())
        Dim mensagem As New System.Text.StringBuilder()

        Try
            ' Blank change text, such as an update that changed nothing, adds no comment.
            If mensCamposGravados.ToString().Trim().Length > 0 Then

                mensagem.Append("Registro ")

                Select Case acao
                    Case Enumeradores.AcaoRegistro.Inserir
                        mensagem.Append("inserido ")
                    Case Enumeradores.AcaoRegistro.Alterar
                        mensagem.Append("alterado ")
                End Select

                With mensagem
                    .Append("via importação de dados ")
                    ' For an update the header reads 'Registro alterado via importação de dados em
                    ' ' followed by the current date and time, ' por ' and the user, then the
                    ' change lines on the next line.
                    .Append("em " & System.DateTime.Now & " por " & usuarioLogado & vbNewLine)
                    .AppendLine(mensCamposGravados.ToString())
                End With

                anexos.InserirComentario(GerAnexo.TipoComentario.Interna, identificador, mensagem.ToString(), System.DateTime.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                anexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, identificador, String.Empty, True)
            End If
        Catch ex As Exception
            Throw
        Finally
            If mensagem IsNot Nothing Then mensagem = Nothing
            If anexos IsNot Nothing Then anexos = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se os campos PesEndereco sofreram alterações
    ''' </summary>
    Private Function AlterouCamposDeEndereco(ByVal pesImp As PesEndereco, ByVal pesUauInfo As PesEnderecoInfo) As Boolean
        ' Returns True when any of street, number, district, UF, city or CEP differs between the
        ' import and the stored address. Nothing counts as empty and case is ignored, so Nothing
        ' against '' or 'rua a' against 'RUA A' is no change; complement and reference are not
        ' compared.
        Dim vEndereco_pend As String = String.Empty
        Dim vNumEnd_pend As String = String.Empty
        Dim vBairro_pend As String = String.Empty
        Dim vUF_pend As String = String.Empty
        Dim vCidade_pend As String = String.Empty
        Dim vCEP_pend As String = String.Empty

        Dim uEndereco_pend As String = String.Empty
        Dim uNumEnd_pend As String = String.Empty
        Dim uBairro_pend As String = String.Empty
        Dim uUF_pend As String = String.Empty
        Dim uCidade_pend As String = String.Empty
        Dim uCEP_pend As String = String.Empty

        'Verifica se houve alteração no Endereço, Nro, Bairro, UF, Cidade e Cep
        Try

            AlterouCamposDeEndereco = False

            With pesUauInfo
                ' Nothing becomes empty text on both sides before comparing, so the Equals calls
                ' below never run on Nothing.
                If Not .Endereco_pend Is Nothing Then vEndereco_pend = .Endereco_pend
                If Not .NumEnd_pend Is Nothing Then vNumEnd_pend = .NumEnd_pend
                If Not .Bairro_pend Is Nothing Then vBairro_pend = .Bairro_pend
                If Not .UF_pend Is Nothing Then vUF_pend = .UF_pend
                If Not .Cidade_pend Is Nothing Then vCidade_pend = .Cidade_pend
                If Not .CEP_pend Is Nothing Then vCEP_pend = .CEP_pend
            End With

            With pesImp

                If Not .Endereco_pend Is Nothing Then uEndereco_pend = .Endereco_pend
                If Not .NumEnd_pend Is Nothing Then uNumEnd_pend = .NumEnd_pend
                If Not .Bairro_pend Is Nothing Then uBairro_pend = .Bairro_pend
                If Not .UF_pend Is Nothing Then uUF_pend = .UF_pend
                If Not .Cidade_pend Is Nothing Then uCidade_pend = .Cidade_pend
                If Not .CEP_pend Is Nothing Then uCEP_pend = .CEP_pend

            End With

            If Not (uEndereco_pend.ToUpper().Equals(vEndereco_pend.ToUpper()) AndAlso _
                    uNumEnd_pend.ToUpper().Equals(vNumEnd_pend.ToUpper()) AndAlso _
                    uBairro_pend.ToUpper().Equals(vBairro_pend.ToUpper()) AndAlso _
                    uUF_pend.ToUpper().Equals(vUF_pend.ToUpper()) AndAlso _
                    uCidade_pend.ToUpper().Equals(vCidade_pend.ToUpper()) AndAlso _
                     uCEP_pend.ToUpper().Equals(vCEP_pend.ToUpper())) Then

                AlterouCamposDeEndereco = True

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region " Importação de Pessoas "

    ''' <summary>
    ''' Importar pessoas.
    ''' </summary>
    Private Sub ImportarPessoasParaUau(ByVal usuarioLogado As String, ByVal listaPessoas As Pessoa())
        ' Writes a validated person batch in one transaction. For each person it decides insert or
        ' update by CPF/CNPJ, writes the main row, then individual or company data, collects the
        ' phones, writes the addresses and sales data; after the loop all collected phones are
        ' imported together. Any exception rolls the transaction back and is rethrown.
        Dim Pessoas As GerPessoas = New GerPessoas
        Dim PessoasInfo As PessoasInfo
        Dim PessoasRepos As Repositorio.Pessoas = New Repositorio.Pessoas
        Dim Ocorrencia As Enumeradores.AcaoRegistro
        Dim codPessoa As Int32 = 0
        Dim trans As TransactionMgr
        Dim telefonePessoas As New PesTelImpDados
        Dim msgErro As String = String.Empty
        Dim funcionario As New SalarioFunc
        Dim gerIndices As New GerIndices

        Dim configGerais As GerConfiguracoesUAU
        configGerais = New GerConfiguracoesUAU()

        ' The manager bound to the current thread; ImportarTelefonesPessoasParaUau, reached
        ' through the phone import at the end, also calls BeginTransaction on
        ' TransactionMgr.ThreadTransactionMgr while this transaction is open.
        trans = TransactionMgr.ThreadTransactionMgr

        Try
            ' Everything up to CommitTransaction belongs to this one transaction.
            trans.BeginTransaction()

            For Each pesImp As Pessoa In listaPessoas
                ' Reset per person so an insert never inherits the previous person's code.
                codPessoa = 0
                ' Without a CPF/CNPJ no lookup is possible and the person is always inserted.
                If pesImp.Cpf_pes Is Nothing Then
                    Ocorrencia = Enumeradores.AcaoRegistro.Inserir
                    PessoasInfo = Nothing
                Else
                    ' The ConfigValidarCpfCnpjPesInativa setting decides whether inactive persons
                    ' count: with it on, both active and inactive persons are searched.
                    PessoasRepos = Pessoas.ConsultarPessoasPorCpfCnpj(pesImp.Cpf_pes, If(configGerais.ConfigValidarCpfCnpjPesInativa, EnumStatus.Ambos, EnumStatus.Ativos))
                    PessoasInfo = PessoasRepos.GetInfoData()

                    ' No match inserts; exactly one match updates that person; several matches
                    ' insert again unless WNaoDuplicarCpfCnpj is 'Sim', in which case the
                    ' exception below cancels the whole batch.
                    If PessoasRepos.RowCount = 0 Then
                        Ocorrencia = Enumeradores.AcaoRegistro.Inserir
                    ElseIf PessoasRepos.RowCount = 1 Then
                        'Alterar
                        Ocorrencia = Enumeradores.AcaoRegistro.Alterar
                        ' The stored person's code; GravarDadosPessoa updates that row.
                        codPessoa = PessoasRepos.Cod_pes
                    Else
                        If (Not configGerais.ConsultarConfigGerais("ConfGeral", "WNaoDuplicarCpfCnpj", "-1") = "Sim") Then
                            Ocorrencia = Enumeradores.AcaoRegistro.Inserir
                        Else
                            Ocorrencia = Enumeradores.AcaoRegistro.Cancelar
                            Throw New Exception("A importação de pessoas para o Uau será cancelada devido o número de Cpf/Cnpj " + _
                                                PessoasRepos.Cpf_pes + " existir para mais de uma pessoa.")
                        End If
                    End If

                End If


                ' Returns the person's code, new for an insert, which all the following writes
                ' use.
                codPessoa = GravarDadosPessoa(Ocorrencia, codPessoa, pesImp, PessoasInfo, usuarioLogado)

                'PESSOA FISICA OU JURÍDICA
                If pesImp.Tipo_pes = 0 Then 'Fisica
                    ' Tipo_pes 0 always writes individual data; a company row is written only when
                    ' at least one contact name is filled.
                    GravarDadosPessoaFisica(codPessoa, pesImp, usuarioLogado)
                ElseIf pesImp.Tipo_pes = 1 And (Not String.IsNullOrEmpty(pesImp.PesJur.Contato_pj) Or Not String.IsNullOrEmpty(pesImp.PesJur.Contato2_pj)) Then  'Juridica
                    'Multiplas pessoas físicas podem estar associadas com uma física.Para tal, basta que
                    'Os e-mails não estejam nulos
                    'Gravar Pessoa Jurídica apenas quando tiver o nome do Contato 1 ou 2
                    GravarDadosPessoaJuridica(codPessoa, pesImp, usuarioLogado)
                End If

                'VERIFICA SE EXISTE ALGUM TELEFONE DA PESSOA
                If Not (pesImp.TelPesImpDados Is Nothing) Then
                    If Not (pesImp.TelPesImpDados.ListaTelefonesPessoas Is Nothing) Then

                        'Coloca o código de forma dinâmica e adiciona os telefones da pessoa importada
                        For Each _PesTelInfo As TelefonePessoa In pesImp.TelPesImpDados.ListaTelefonesPessoas
                            ' Each phone gets the code just written, so phones in the import need
                            ' no code of their own; all are gathered into one list imported after
                            ' the loop.
                            _PesTelInfo.Pes_tel = codPessoa
                            telefonePessoas.AdicionarTelefonesPessoas(_PesTelInfo)
                        Next

                    End If
                End If

                'ENDEREÇOS DE PESSOA (PRINCIPAL/COBRANÇA/COMERCIAL)
                GravarDadosPessoaEndereco(codPessoa, pesImp, usuarioLogado, Enumeradores.TipoEnderecoPessoa.Principal)
                ' Principal and cobrança addresses are handled for every person, the commercial
                ' one only for individuals. GravarDadosPessoaEndereco leaves a stored address
                ' untouched when the import did not fill it.
                GravarDadosPessoaEndereco(codPessoa, pesImp, usuarioLogado, Enumeradores.TipoEnderecoPessoa.Cobranca)
                If pesImp.Tipo_pes = 0 Then
                    GravarDadosPessoaEndereco(codPessoa, pesImp, usuarioLogado, Enumeradores.TipoEnderecoPessoa.Comercial)
                End If

                ' Ocorrencia is passed along, but GravarDadosPessoaVenda chooses insert or update
                ' itself from whether a stored sales row exists.
                If pesImp.PesVenda.PesVendaPreenchido Then
                    GravarDadosPessoaVenda(codPessoa, pesImp, Ocorrencia)
                End If

            Next

            'Importar Telefones (Se for o caso) da Pessoa
            If Not telefonePessoas.ListaTelefonesPessoas Is Nothing Then

                'Chama na importação dos dados de telefones a função de verificação de 
                'duplicidade de códigos compostos pelo DDD-TELEFONE para não numerados.
                'Além da validação dos parâmetros do ramal(para não numerados)
                msgErro = ImportarDadosTelefonesPessoasParaUau(usuarioLogado, telefonePessoas)

                ' The phone import reports its validation problems as text; turning them into an
                ' exception here sends control to the Catch, which rolls back this transaction.
                If Not String.IsNullOrEmpty(msgErro) Then Throw New Exception("ImportarDadosTelefonesPessoasParaUau-----" + msgErro)

            End If

            trans.CommitTransaction()

        Catch ex As Exception
            ' Rolls back before the exception is passed on, so an error in any person stops the
            ' batch.
            trans.RollbackTransaction()
            Throw
        Finally
            If Pessoas IsNot Nothing Then Pessoas = Nothing
            If PessoasRepos IsNot Nothing Then PessoasRepos = Nothing
            If telefonePessoas IsNot Nothing Then telefonePessoas = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Inserts or updates the sales flags of a person: the row is loaded by person code and, if
    ''' found, altered, otherwise inserted. AcaoReg plays no part in that choice.
    ''' </summary>
    Private Function GravarDadosPessoaVenda(ByVal codPes As Int32, ByVal pessoa As Pessoa, ByVal AcaoReg As Enumeradores.AcaoRegistro) As Boolean
        Dim pesVendaInfo As New PesVendaInfo
        Dim pesVendaRepos As New PesVenda
        Dim pvn As PesVenda

        Try
            pesVendaInfo.CodPes_pven = codPes
            pesVendaInfo.RecebeBoletoCorreio_pven = pessoa.PesVenda.RecebeBoletoCorreio_pven
            pesVendaInfo.RecebeBoletoEmail_pven = pessoa.PesVenda.RecebeBoletoEmail_pven

            pvn = New PesVenda
            ' The stored sales row, if any, is loaded by person code alone.
            pvn.LoadByPrimaryKey(codPes)

            If pvn.RowCount > 0 Then
                pesVendaRepos.Alter(pesVendaInfo)
            Else
                pesVendaRepos.Insert(pesVendaInfo)
            End If

            If pesVendaInfo IsNot Nothing Then pesVendaInfo = Nothing
            If pesVendaRepos IsNot Nothing Then pesVendaRepos = Nothing
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Função chamada para importar os dados de pessoas
    ''' </summary>
    ''' <param name="usuarioLogado">Login do usuário do uau.</param> 
    ''' <param name="pesImpDados">Retorna a pessoa atualizada</param>
    ''' <returns>Retorna a quantidade de pessoas processadas</returns>
    Public Function ImportarDadosPessoasParaUau(ByVal usuarioLogado As String, ByVal pesImpDados As PessoasImpDados) As String
        ' Public entry for a person batch. Returns empty text on success, or a message: one when
        ' the input or its list is missing, the validation message with stack trace when
        ' validation fails, or the import message when writing fails. Validation and import
        ' exceptions are turned into the returned text instead of being thrown.
        Try
            Dim msgErro As String = String.Empty
            Dim listaPessoas() As Pessoa = Nothing

            ImportarDadosPessoasParaUau = msgErro

            ' A missing batch or list returns a message rather than throwing.
            If pesImpDados Is Nothing OrElse pesImpDados.ListaPessoas Is Nothing Then
                ImportarDadosPessoasParaUau = "A Classe 'PessoasImpDados' deve ser instanciada e preenchida a " & _
                                              vbCrLf & "lista de pessoas para realizar a importação."
                Exit Function
            End If

            Try
                ' The Boolean result is ignored; failure is known only through the exception,
                ' captured here with its stack trace.
                DadosValidosParaImportacaoDePessoas(usuarioLogado, pesImpDados.ListaPessoas)

            Catch ex As Exception
                msgErro = "DadosValidosParaImportacaoDePessoas:---" & ex.Message & "----" & ex.StackTrace
            End Try

            ' Writing starts only after a clean validation, so no person of a batch with any error
            ' is written.
            If String.IsNullOrEmpty(msgErro.Trim()) Then
                Try
                    ImportarPessoasParaUau(usuarioLogado, pesImpDados.ListaPessoas)
                Catch ex As Exception
                    msgErro = "ImportarPessoasParaUau:----" & ex.Message & "----"
                End Try
            End If

            ' Empty text means every person was written and committed.
            Return msgErro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes a phone batch in one transaction. A phone whose padded DDD and number already exist
    ''' for the person is altered; otherwise it is inserted, with an extra check for phones marked
    ''' principal. Any exception rolls the batch back and is rethrown.
    ''' </summary>
    Private Sub ImportarTelefonesPessoasParaUau(ByVal usuarioLogado As String, ByVal listaTelefonesPessoas As TelefonePessoa())
        Dim objPessoas As GerPessoas = New GerPessoas
        Dim PesTelInfo As PesTelInfo
        Dim trans As TransactionMgr
        Dim DDD As String = String.Empty
        Dim fone As String = String.Empty

        trans = TransactionMgr.ThreadTransactionMgr

        Try
            trans.BeginTransaction()

            For Each telefonePessoa As TelefonePessoa In listaTelefonesPessoas

                ' A new info object per phone, filled with the values as imported.
                PesTelInfo = New PesTelInfo()
                'Fone
                With PesTelInfo
                    .Pes_tel = telefonePessoa.Pes_tel
                    .Ddd_tel = telefonePessoa.DDD_tel
                    ' DDD and fone are copies used only for the lookup; PesTelInfo keeps the
                    ' values as imported, so the padding below does not change what is stored.
                    DDD = .Ddd_tel
                    .Fone_tel = telefonePessoa.Fone_tel
                    fone = .Fone_tel
                    .Ram_tel = telefonePessoa.Ram_tel
                    .Tipo_tel = telefonePessoa.Tipo_tel
                    .Principal_tel = telefonePessoa.Principal_tel

                    'Tamanho do DDD deve ser 4
                    If .Ddd_tel.Trim().Length < 4 Then
                        ' A DDD shorter than 4 is left-padded with zeros for the lookup: '62'
                        ' becomes '0062'.
                        DDD = .Ddd_tel.PadLeft(4, "0"c)
                    End If

                    'Tamanho do Telefone deve ser 11
                    If .Fone_tel.Trim().Length < 11 Then
                        ' A number shorter than 11 is left-padded the same way: '32345678' becomes
                        ' '00032345678'.
                        fone = .Fone_tel.PadLeft(11, "0"c)
                    End If

                    'Verificar se Existe o DDD/Telefone para alterar

                    'Foi alterada a passagem de parametros para utilizar o método 'ExisteTelefonePessoa' usando 'fone' e 'DDD' quando com máscara.
                    If (objPessoas.ExisteTelefonePessoa(fone, DDD, .Pes_tel, False, GerPessoas.EnumTipoComparacao.Igual)) Then
                        'Alterar Telefone (ALTERAÇÃO)
                        objPessoas.AlterarPesTel(PesTelInfo)
                    Else
                        'Caso não queria inserir na base o ddd e o fone com máscara, utilizar .Ddd_tel e .Fone_tel.
                        If (.Principal_tel = 1) Then
                            ' A principal phone is inserted only when ExisteTelePrincipalPessoa
                            ' returns True for the person; otherwise the exception below rolls
                            ' back the whole batch.
                            If objPessoas.ExisteTelePrincipalPessoa(.Pes_tel) Then
                                'Inserir Telefone(INSERSÃO)
                                objPessoas.InserirPesTel(PesTelInfo)
                            Else
                                Throw New Exception("A importação de pessoas para o Uau será cancelada devido já existir um telefone principal cadastrado para pessoa. ")
                            End If
                        Else
                            'Inserir Telefone
                            objPessoas.InserirPesTel(PesTelInfo)
                        End If
                    End If


                End With

            Next

            trans.CommitTransaction()

        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        Finally
            If objPessoas IsNot Nothing Then objPessoas = Nothing
        End Try
    End Sub



    ''' <summary>
    ''' Função chamada para importar os dados de telefones da pessoa co DDD-Telefone já formatado.
    ''' Nota: o ramal poderá estar em branco.
    ''' </summary>
    ''' <param name="usuarioLogado">Login do usuário do uau.</param> 
    ''' <param name="telPesImpDados">Retorna a pessoa atualizada</param>
    ''' <returns>Retorna a quantidade de telefones de pessoas processados</returns>
    Public Function ImportarDadosTelefonesPessoasParaUau(ByVal usuarioLogado As String, ByVal telPesImpDados As PesTelImpDados) As String
        ' Public entry for a phone batch. Returns empty text on success, or a message when the
        ' input is missing or validation fails; exceptions from the write step itself are not
        ' turned into text and reach the caller. ImportarPessoasParaUau also calls it with the
        ' phones gathered from its persons.
        Try
            Dim msgErro As String = String.Empty

            ImportarDadosTelefonesPessoasParaUau = msgErro

            ' A missing batch or list returns a message rather than throwing.
            If telPesImpDados Is Nothing OrElse telPesImpDados.ListaTelefonesPessoas Is Nothing Then
                ImportarDadosTelefonesPessoasParaUau = "A Classe 'PesTelImpDados' deve ser instanciada e preenchida a " & _
                                              vbCrLf & "lista de telefones das pessoas para realizar a importação."
                Exit Function
            End If

            Try
                ' The Boolean result is ignored; failure is known only through the exception,
                ' whose message becomes the returned text.
                DadosValidosParaImportacaoDeTelefonesPessoas(usuarioLogado, telPesImpDados.ListaTelefonesPessoas)
            Catch ex As Exception
                msgErro = "DadosValidosParaImportacaoDeTelefonesPessoas-----" & ex.Message
            End Try

            ' Writing starts only after a clean validation.
            If String.IsNullOrEmpty(msgErro.Trim()) Then
                'Chama na importação dos dados de telefones a função de verificação de 
                'duplicidade de códigos compostos pelo DDD-TELEFONE para não numerados.
                'Além da validação dos parâmetros do ramal(para não numerados)
                ImportarTelefonesPessoasParaUau(usuarioLogado, telPesImpDados.ListaTelefonesPessoas)
            End If

            Return msgErro

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " Funções Privadas para Importação de dados PessoaFisica "

    ''' <summary>
    ''' Writes the individual data, the identity document and, when given, the income of a person,
    ''' returning codPes. When a PesFis row exists it is the base that is updated; otherwise a new
    ''' row is inserted. CodNacao_pf and CidadeNat_pf come from the import object, where
    ''' CamposPessoasFisicaValidos placed the values found in the database.
    ''' </summary>
    Private Function GravarDadosPessoaFisica(ByVal codPes As Int32, ByVal pesImp As Pessoa, ByVal usuarioLogado As String) As Int32
        Dim PesFisInfo As New PesFisInfo
        Dim PesFisInfo1 As New PesFisInfo
        Dim PessoasDocInfo As New PessoasDocInfo
        Dim PessoasRepos As New GerPessoas
        Dim PessoaFis As New PesFis
        Dim Ocorrencia As Enumeradores.AcaoRegistro
        Dim mensagemComentario As New System.Text.StringBuilder()
        Dim PessoasDoc As New PessoasDoc

        ' Decides insert or update from whether a PesFis row exists for the code.
        PessoaFis = PessoasRepos.ConsultarPesFisCodigo(codPes)
        Dim infoPesFis = PessoaFis.GetInfoData()

        If PessoaFis.RowCount = 0 Then
            Ocorrencia = Enumeradores.AcaoRegistro.Inserir
        Else
            'Alterar
            Ocorrencia = Enumeradores.AcaoRegistro.Alterar
            PesFisInfo = PessoaFis.GetInfoData()
        End If

        Try

            With PesFisInfo
                'Código pessoa
                .Cod_pf = codPes
                'NumPro_pf
                .NumPro_pf = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesFis.NumPro_pf)
                ' The final value is the profession code as imported when given and NULL when
                ' empty, replacing the cleaned value set just above.
                If String.IsNullOrEmpty(pesImp.PesFis.NumPro_pf) Then
                    .SetColumnNull("NumPro_pf")
                Else
                    .NumPro_pf = pesImp.PesFis.NumPro_pf
                End If
                'Cargo_pf
                .Cargo_pf = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesFis.Cargo_pf)
                'Dtadm_pf
                If pesImp.PesFis.Dtadm_pf = Date.MinValue OrElse pesImp.PesFis.Dtadm_pf = CDate("#12:00:00 AM#") Then
                    .SetColumnNull("Dtadm_pf")
                Else
                    .Dtadm_pf = pesImp.PesFis.Dtadm_pf
                End If
                'Sexo_pf
                If String.IsNullOrEmpty(pesImp.PesFis.Sexo_pf) Then
                    .SetColumnNull("Sexo_pf")
                Else
                    .Sexo_pf = pesImp.PesFis.Sexo_pf
                End If
                'Estciv_pf
                If String.IsNullOrEmpty(pesImp.PesFis.EstCiv_Pf) Then
                    .SetColumnNull("Estciv_pf")
                Else
                    .Estciv_pf = pesImp.PesFis.EstCiv_Pf
                End If
                'RegCasamento_pf
                If String.IsNullOrEmpty(pesImp.PesFis.RegCasamento_Pf) Then
                    .SetColumnNull("RegCasamento_pf")
                Else
                    .RegCasamento_pf = pesImp.PesFis.RegCasamento_Pf
                End If
                'Naturalid_pf
                If String.IsNullOrEmpty(pesImp.PesFis.Naturalid_pf) Then
                    ' An empty place of birth is stored as empty text, not NULL, unlike the other
                    ' optional fields here.
                    .Naturalid_pf = ""
                Else
                    .Naturalid_pf = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesFis.Naturalid_pf)
                End If
                'UfNasc_pf
                If String.IsNullOrEmpty(pesImp.PesFis.UfNasc_pf) Then
                    .SetColumnNull("UfNasc_pf")
                Else
                    .UfNasc_pf = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesFis.UfNasc_pf)
                End If
                'CidadeNat_pf
                .CidadeNat_pf = pesImp.PesFis.CidadeNat_pf
                'Nacion_pf
                .Nacion_pf = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesFis.Nacion_pf)
                'CodNacao_pf
                .CodNacao_pf = pesImp.PesFis.CodNacao_pf
                'Mae_pf
                .Mae_pf = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesFis.Mae_pf)
                'Pai_pf
                .Pai_pf = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesFis.Pai_pf)
                'UE_pf
                .UniaoEstavel_pf = pesImp.PesFis.UniaoEstavel_pf
            End With

            ' An update writes the stored row changed only by the fields set above, so columns not
            ' set here keep their stored values.
            Select Case Ocorrencia
                Case Enumeradores.AcaoRegistro.Inserir
                    ' New rows start with zero dependants; an update keeps the stored count
                    ' because PesFisInfo came from the stored row.
                    PesFisInfo.Numdep_pf = 0
                    PessoasRepos.InserirPesFis(PesFisInfo)
                    mensagemComentario = MontaMensagemComCamposGravadosDaPessoaFisica(Ocorrencia, pesImp, PesFisInfo)
                Case Enumeradores.AcaoRegistro.Alterar
                    PessoasRepos.AlterarPesFis(PesFisInfo)
            End Select

            ' The identity document is saved as document type 1 for this person on every import,
            ' insert or update alike; an empty date, UF or issuer becomes NULL.
            PessoasDocInfo.CodPes_Doc = codPes
            PessoasDocInfo.Tipo_Doc = 1
            PessoasDocInfo.Registro_Doc = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PessoaDocCI.Registro_Doc)
            'DataEmissao_Doc
            If pesImp.PessoaDocCI.DataEmissao_Doc = Date.MinValue Then
                PessoasDocInfo.SetColumnNull("DataEmissao_Doc")
            Else
                PessoasDocInfo.DataEmissao_Doc = pesImp.PessoaDocCI.DataEmissao_Doc
            End If

            'UF_Doc
            If pesImp.PessoaDocCI.UF_Doc = String.Empty Then
                PessoasDocInfo.SetColumnNull("UF_Doc")
            Else
                PessoasDocInfo.UF_Doc = pesImp.PessoaDocCI.UF_Doc
            End If
            'OrgaoEmissor_Doc
            If pesImp.PessoaDocCI.OrgaoEmissor_Doc = String.Empty Then
                PessoasDocInfo.SetColumnNull("OrgaoEmissor_Doc")
            Else
                PessoasDocInfo.OrgaoEmissor_Doc = pesImp.PessoaDocCI.OrgaoEmissor_Doc
            End If

            PessoasRepos.GravarPessoasDoc(PessoasDocInfo, usuarioLogado, True)

            ' Income is written only when both currency and a non-zero value are given, the same
            ' condition the validation checks.
            If Not (String.IsNullOrWhiteSpace(pesImp.PesFis.Moeda_pf)) AndAlso (pesImp.PesFis.Valor_pf <> Decimal.Zero) Then
                GravarSalarioFuncionario(codPes, pesImp, usuarioLogado)
            End If


            Return codPes

        Catch ex As Exception
            Throw
        Finally
            If PesFisInfo IsNot Nothing Then PesFisInfo = Nothing
            If PessoasRepos IsNot Nothing Then PessoasRepos = Nothing
            If mensagemComentario IsNot Nothing Then mensagemComentario = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Change text for individual data, built like MontaMensagemComCamposGravadosDaPessoa. On an
    ''' update the document UF, currency and income fields are skipped, since their sizes come from
    ''' the PessoasDoc and SalarioFunc parameters and they are not read from the PesFis record.
    ''' </summary>
    Private Function MontaMensagemComCamposGravadosDaPessoaFisica(ByVal acao As Enumeradores.AcaoRegistro, ByVal pesImp As Pessoa, Optional ByVal pesFisUauInfo As PesFisInfo = Nothing) As System.Text.StringBuilder
        Dim builder As New System.Text.StringBuilder()
        Dim Lista As New Campos()

        Try
            If acao = Enumeradores.AcaoRegistro.Alterar AndAlso pesFisUauInfo Is Nothing Then
                Return builder
            End If

            Lista = Me.ListaDeCamposPessoaFisica(pesImp)

            For Each cmp As Campo In Lista.ListaCampo

                Dim valor As String
                Dim valorNovo As String
                valorNovo = cmp.Conteudo

                If valorNovo Is Nothing OrElse valorNovo = "#12:00:00 AM#" OrElse valorNovo = "00:00:00" Then valorNovo = String.Empty
                Select Case acao
                    Case Enumeradores.AcaoRegistro.Inserir
                        builder.Append(Chr(13) & Chr(10) & cmp.Descricao & " - Valor Novo: " & valorNovo)
                    Case Enumeradores.AcaoRegistro.Alterar
                        Select Case cmp.Nome
                            ' Exit Select leaves only this inner Select, so the loop goes on with
                            ' the next field.
                            Case "UF_Doc", "Moeda_SalF", "Renda_SalF"

                                Exit Select
                            Case Else


                                valor = pesFisUauInfo.GetValueColumn(cmp.Nome)
                                If valor Is Nothing OrElse valor = "#12:00:00 AM#" OrElse valor = "00:00:00" Then valor = String.Empty

                                If Not valorNovo.ToUpper().Equals(valor.ToUpper()) Then
                                    builder.Append(Chr(13) & Chr(10) & cmp.Descricao & " - Valor Antigo: " & valor & " Valor Novo: " & valorNovo)
                                End If
                        End Select

                End Select

            Next

            Return builder

        Catch ex As Exception
            Throw
        Finally
            If Lista IsNot Nothing Then Lista = Nothing
            If builder IsNot Nothing Then builder = Nothing
        End Try

    End Function

    ''' <summary>
    '''  Verifica se o conteúdo a ser gravado no banco está de acordo
    '''  com as definições do mesmo.
    ''' </summary>
    Private Function CamposPessoasFisicaValidos(ByVal numLinha As Int16, ByVal pesFis As Talledex.UAU.Comp.ImportaDados.Pessoa) As System.Text.StringBuilder
        ' Checks an individual's data: first the format of every field, then, only if all formats
        ' passed, database lookups for the document UF, nationality, birth UF, the nation and UF
        ' pair, place of birth and profession. Returns all messages, empty when clean. Successful
        ' lookups write CodNacao_pf and CidadeNat_pf into the import object for
        ' GravarDadosPessoaFisica.
        Dim Lista As New Campos
        Dim mensagem_erro As New System.Text.StringBuilder
        Dim Pessoas As New GerPessoas
        Dim Cidades As New Repositorio.Cidades
        Dim UFs As New Repositorio.CadastroUF
        Dim naoErro As Boolean
        Dim nacao As New Repositorio.Nacao
        Dim profissao As New Repositorio.Profissao
        Dim gerIndices As New GerIndices

        Try

            CamposPessoasFisicaValidos = mensagem_erro
            ' Uses the same field list as the change text, so labels match; the lookup messages
            ' below take labels from its indexes 0, 6, 7 and 8.
            Lista = ListaDeCamposPessoaFisica(pesFis)

            'Método de validação dos campos.
            For Each cmp As Campo In Lista.ListaCampo

                'Valida Campo
                If Not MetodosGerais.CampoValido(cmp.Conteudo, cmp.Tipo, cmp.Tamanho, cmp.PermiteNull, cmp.PermiteVazio, cmp.ConteudoPermitido) Then
                    mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                    mensagem_erro.Append("Identificação do Registro: " + Lista.Identificacao)
                    mensagem_erro.Append("(''" + cmp.Descricao + "'' verifique se ")
                    mensagem_erro.Append(" o valor ")

                    If String.IsNullOrEmpty(cmp.Conteudo) Then
                        mensagem_erro.Append("''Vazio''")
                    Else
                        mensagem_erro.Append("''" + cmp.Conteudo + "''")
                    End If

                    mensagem_erro.Append(" está com o tipo ")

                    Select Case cmp.Tipo
                        Case Enumeradores.TipoDoCampo.Texto
                            mensagem_erro.Append(" Texto de " + cmp.Tamanho.ToString() + " caracteres. ")
                        Case Enumeradores.TipoDoCampo.Numerico
                            mensagem_erro.Append(" Numérico. ")
                        Case Enumeradores.TipoDoCampo.Data
                            mensagem_erro.Append(" Data. ")
                    End Select

                    ' Fields with a list of accepted values also show it, for example "Fora do
                    ' limite estabelecido ''0;1;''".
                    If Not String.IsNullOrEmpty(cmp.ConteudoPermitido) Then
                        mensagem_erro.Append("Fora do limite estabelecido ''" + cmp.ConteudoPermitido + "''")
                    End If

                    If Not cmp.PermiteVazio AndAlso Not cmp.PermiteNull AndAlso String.IsNullOrEmpty(cmp.Conteudo) Then
                        mensagem_erro.Append(" existem valores em branco.")
                    End If

                    mensagem_erro.Append(")")
                    mensagem_erro.AppendLine()
                End If
            Next

            'Validações de UF e executa as validações endividual das colunas do Cid_Nac_UF
            If mensagem_erro.ToString().Trim().Length > 0 Then
                naoErro = False
            Else
                naoErro = True
            End If

            ' Lookups run only on well-formed data, so a format error hides any lookup error until
            ' it is corrected.
            If naoErro Then
                '************Primeiro bloco*****************

                'validação de uf de doc

                If Not String.IsNullOrEmpty(pesFis.PessoaDocCI.UF_Doc) Then
                    'validar se existe a UF
                    UFs = Pessoas.ConsultarUf(pesFis.PessoaDocCI.UF_Doc)
                    ' Zero rows from ConsultarUf means the document UF does not exist.
                    If UFs.RowCount = 0 Then
                        mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                        mensagem_erro.Append("Coluna: UF CI ")
                        mensagem_erro.Append("Identificação do Registro: ")
                        mensagem_erro.Append("'" + pesFis.PessoaDocCI.UF_Doc + "' valor informado não existe na base de dados")
                        mensagem_erro.AppendLine()
                    End If
                End If

                'Validação mini-bloco Naturalidade

                '###Validação de mini-bloco Naturalidade, Nação e Ufnasc funciona assim, existe uma interdependencia para validação
                '###1- verifica se a Naturalidade é valida com base na Naturalidade, Ufnasc, Codigo Nação
                '###2- verifica se a UF da naturalidade é valida com base on codigo da Nação


                'Validando a Nacionalidade independentemente devido o ws
                If Not String.IsNullOrEmpty(pesFis.PesFis.Nacion_pf) Then
                    ' nacao keeps this result, and the pair and city checks below reuse it.
                    nacao = Pessoas.ConsultarNacionalidade(pesFis.PesFis.Nacion_pf)
                    If nacao.RowCount = 0 Then
                        mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                        ' Index 8 is the Nacionalidade field of ListaDeCamposImportPessoaFisica;
                        ' reordering that list changes which label appears here.
                        mensagem_erro.Append("Coluna: " + "'" + Lista.ListaCampo(8).Descricao + "' ")
                        mensagem_erro.Append("Identificação do Registro: ")
                        mensagem_erro.Append("'" + pesFis.PesFis.Nacion_pf + "' valor informado não existe na base de dados")
                        mensagem_erro.AppendLine()
                    End If
                End If

                'Validando a UF de Naturalidade
                If Not String.IsNullOrEmpty(pesFis.PesFis.UfNasc_pf) Then
                    'validando se UF NASC existe
                    UFs = Pessoas.ConsultarUf(pesFis.PesFis.UfNasc_pf)
                    ' When the birth UF is empty this lookup is skipped, and UFs still holds the
                    ' document UF lookup or its initial object; the checks below read its RowCount
                    ' either way.
                    If UFs.RowCount = 0 Then
                        mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                        mensagem_erro.Append("Coluna: " + "'" + Lista.ListaCampo(7).Descricao + "' ")
                        mensagem_erro.Append("Identificação do Registro: ")
                        mensagem_erro.Append("'" + pesFis.PesFis.UfNasc_pf + "' o valor informado não existe na base de dados")
                        mensagem_erro.AppendLine()
                    End If
                End If

                'Caso tenham Naturalidades informadas faz a validação corespondente
                If (Not String.IsNullOrEmpty(pesFis.PesFis.UfNasc_pf) And Not String.IsNullOrEmpty(pesFis.PesFis.Nacion_pf)) Then
                    ' The pair is checked only when both single lookups found rows.
                    If (nacao.RowCount > 0 And UFs.RowCount > 0) Then
                        nacao = Pessoas.ConsultarNacionalidade(pesFis.PesFis.Nacion_pf, pesFis.PesFis.UfNasc_pf)
                        If nacao.RowCount = 0 Then
                            mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                            mensagem_erro.Append("Coluna: " + "'" + Lista.ListaCampo(8).Descricao + "' ")
                            mensagem_erro.Append("Identificação do Registro: ")
                            mensagem_erro.Append(" A unidade federativa '" + pesFis.PesFis.UfNasc_pf + "' não existe para a nação '" + pesFis.PesFis.Nacion_pf + "', verifique!")
                            mensagem_erro.AppendLine()
                        Else
                            ' The nation code found for the pair is written into the import object
                            ' and stored later by GravarDadosPessoaFisica.
                            pesFis.PesFis.CodNacao_pf = nacao.Codigo_Nacao
                        End If

                    End If
                End If

                '********************* FIM DO BLOCO 1 *********************

                '*********************  INICO DO BLOCO 2 *********************
                '######## Validação de mini-bloco Naturalidade feito independentemente
                If (Not String.IsNullOrEmpty(pesFis.PesFis.Naturalid_pf)) And (UFs.RowCount > 0) Then
                    ' Cidade Se a mesma foi cadastrada
                    'preenche (Nome_cid , No Estado 'UFNASC')
                    If Not pesFis.PesFis.UfNasc_pf Is Nothing Then
                        ' The city is searched by name, birth UF and the nation result; a match
                        ' gives Num_cid, stored as CidadeNat_pf.
                        Cidades = Pessoas.ConsultarCidade(pesFis.PesFis.Naturalid_pf, pesFis.PesFis.UfNasc_pf, nacao)
                        If Cidades.RowCount = 0 Then
                            mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                            mensagem_erro.Append("Coluna: " + "'" + Lista.ListaCampo(6).Descricao + "' ")
                            mensagem_erro.Append("Identificação do Registro: ")
                            mensagem_erro.Append("Naturalidade: '" + pesFis.PesFis.Naturalid_pf + "' não existe para a unidade federativa '" + pesFis.PesFis.UfNasc_pf + "' ou nação '" + pesFis.PesFis.Nacion_pf + "' ou valor informado não existe na base de dados, verifique!")
                            mensagem_erro.AppendLine()
                        Else
                            pesFis.PesFis.CidadeNat_pf = Cidades.Num_cid
                        End If
                    Else
                        ' A place of birth without a birth UF is reported against the Uf
                        ' Naturalidade column.
                        mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                        mensagem_erro.Append("Coluna: " + "'" + Lista.ListaCampo(7).Descricao + "' ")
                        mensagem_erro.Append("Identificação do Registro: ")
                        mensagem_erro.Append("Quando informada a naturalidade, o campo UF Naturalidade também deve conter dados, verifique!")
                        mensagem_erro.AppendLine()
                    End If
                End If
                '######## FIM Validação de mini-bloco Naturalidade


                'Validação mini-bloco Profissão feito indepentemente
                If Not String.IsNullOrEmpty(pesFis.PesFis.NumPro_pf) Then
                    ' The profession code must exist; the message uses the label at index 0.
                    profissao = Pessoas.ConsultarProfissaoChave(pesFis.PesFis.NumPro_pf)
                    If profissao.RowCount = 0 Then
                        mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                        mensagem_erro.Append("Coluna: " + "'" + Lista.ListaCampo(0).Descricao + "' ")
                        mensagem_erro.Append("Identificação do Registro: ")
                        mensagem_erro.Append("'" + pesFis.PesFis.NumPro_pf + "' valor informado não existe na base de dados")
                        mensagem_erro.AppendLine()
                    End If
                End If

            End If

            Return mensagem_erro

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    '''  Verifica se o conteúdo a ser gravado no banco está de acordo
    '''  com as definições do mesmo.
    ''' </summary>
    Private Function CamposPessoasEnderecoValidos(ByVal numLinha As Int16, ByVal pesEnd As Talledex.UAU.Comp.ImportaDados.Pessoa, ByVal tipoEndereco As Talledex.UAU.Comp.Enumeradores.TipoEnderecoPessoa) As System.Text.StringBuilder
        ' Checks the format of one address type's fields and, when all passed, settles the company
        ' fields of the commercial address: an existing numeric company code clears the company
        ' name and sets TipoEndEmp_pend to 1, otherwise the code is cleared and the type set to 0.
        ' Returns the messages, empty when clean.
        Dim Lista As New Campos
        Dim mensagem_erro As New System.Text.StringBuilder
        Dim Pessoas As New GerPessoas
        Dim Cidades As New Repositorio.Cidades
        Dim UFs As New Repositorio.CadastroUF
        Dim naoErro As Boolean

        Try

            CamposPessoasEnderecoValidos = mensagem_erro
            ' The list depends on tipoEndereco, so one method checks principal, cobrança and
            ' commercial fields.
            Lista = ListaDeCamposPessoaEndereco(pesEnd, tipoEndereco)

            'Método de validação dos campos.
            For Each cmp As Campo In Lista.ListaCampo

                'Valida Campo
                If Not MetodosGerais.CampoValido(cmp.Conteudo, cmp.Tipo, cmp.Tamanho, cmp.PermiteNull, cmp.PermiteVazio, cmp.ConteudoPermitido) Then
                    mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                    mensagem_erro.Append("Identificação do Registro: " + Lista.Identificacao)
                    mensagem_erro.Append("(''" + cmp.Descricao + "'' verifique se ")
                    mensagem_erro.Append(" o valor ")

                    If String.IsNullOrEmpty(cmp.Conteudo) Then
                        mensagem_erro.Append("''Vazio''")
                    Else
                        mensagem_erro.Append("''" + cmp.Conteudo + "''")
                    End If

                    mensagem_erro.Append(" está com o tipo ")

                    Select Case cmp.Tipo
                        Case Enumeradores.TipoDoCampo.Texto
                            mensagem_erro.Append(" Texto de " + cmp.Tamanho.ToString() + " caracteres. ")
                        Case Enumeradores.TipoDoCampo.Numerico
                            mensagem_erro.Append(" Numérico. ")
                        Case Enumeradores.TipoDoCampo.Data
                            mensagem_erro.Append(" Data. ")
                    End Select

                    If Not String.IsNullOrEmpty(cmp.ConteudoPermitido) Then
                        mensagem_erro.Append("Fora do limite estabelecido ''" + cmp.ConteudoPermitido + "''")
                    End If

                    If Not cmp.PermiteVazio AndAlso Not cmp.PermiteNull AndAlso String.IsNullOrEmpty(cmp.Conteudo) Then
                        mensagem_erro.Append(" existem valores em branco.")
                    End If

                    mensagem_erro.Append(")")
                    mensagem_erro.AppendLine()
                End If
            Next

            If mensagem_erro.ToString().Trim().Length > 0 Then
                naoErro = False
            Else
                naoErro = True
            End If

            If naoErro Then

                ' Validação da TipoEndEmp_pend "Codigo empresa" caso tipoEndereco=Comercial
                If Not String.IsNullOrEmpty(pesEnd.PesEnderecoComercial.CodEmp_pend) And IsNumeric(pesEnd.PesEnderecoComercial.CodEmp_pend) Then
                    ' IsNumeric guards the conversion to Int64; an empty or non-numeric code is
                    ' left as it is.
                    If (Pessoas.ExisteCodigoEmpresa(CType(pesEnd.PesEnderecoComercial.CodEmp_pend, Int64))) Then
                        pesEnd.PesEnderecoComercial.NomeEmp_pend = String.Empty
                        pesEnd.PesEnderecoComercial.TipoEndEmp_pend = 1
                    Else
                        pesEnd.PesEnderecoComercial.CodEmp_pend = String.Empty
                        pesEnd.PesEnderecoComercial.TipoEndEmp_pend = 0
                    End If
                End If

            End If

            Return mensagem_erro

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    '''  Verifica se o conteúdo a ser gravado no banco está de acordo
    '''  com as definições do mesmo.
    ''' </summary>
    Private Function CamposPessoasVendaValidos(ByVal numLinha As Int16, ByVal pesVenda As Talledex.UAU.Comp.ImportaDados.Pessoa) As System.Text.StringBuilder
        ' Format checks for the sales fields of one person, with the same message layout as the
        ' other field checks and no database lookups.
        Dim Lista As New GerPessoasImpDados.Campos
        Dim mensagem_erro As New System.Text.StringBuilder
        Dim Pessoas As New GerPessoas
        Dim Cidades As New Repositorio.Cidades
        Dim UFs As New Repositorio.CadastroUF

        Try

            CamposPessoasVendaValidos = mensagem_erro
            Lista = ListaDeCamposPessoaVenda(pesVenda)

            'Método de validação dos campos.
            For Each cmp As Campo In Lista.ListaCampo

                'Valida Campo
                If Not MetodosGerais.CampoValido(cmp.Conteudo, cmp.Tipo, cmp.Tamanho, cmp.PermiteNull, cmp.PermiteVazio, cmp.ConteudoPermitido) Then
                    mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                    mensagem_erro.Append("Identificação do Registro: " + Lista.Identificacao)
                    mensagem_erro.Append("(''" + cmp.Descricao + "'' verifique se ")
                    mensagem_erro.Append(" o valor ")

                    If String.IsNullOrEmpty(cmp.Conteudo) Then
                        mensagem_erro.Append("''Vazio''")
                    Else
                        mensagem_erro.Append("''" + cmp.Conteudo + "''")
                    End If

                    mensagem_erro.Append(" está com o tipo ")

                    Select Case cmp.Tipo
                        Case Enumeradores.TipoDoCampo.Texto
                            mensagem_erro.Append(" Texto de " + cmp.Tamanho.ToString() + " caracteres. ")
                        Case Enumeradores.TipoDoCampo.Numerico
                            mensagem_erro.Append(" Numérico. ")
                        Case Enumeradores.TipoDoCampo.Data
                            mensagem_erro.Append(" Data. ")
                    End Select

                    If Not String.IsNullOrEmpty(cmp.ConteudoPermitido) Then
                        mensagem_erro.Append("Fora do limite estabelecido ''" + cmp.ConteudoPermitido + "''")
                    End If

                    If Not cmp.PermiteVazio AndAlso Not cmp.PermiteNull AndAlso String.IsNullOrEmpty(cmp.Conteudo) Then
                        mensagem_erro.Append(" existem valores em branco.")
                    End If

                    mensagem_erro.Append(")")
                    mensagem_erro.AppendLine()
                End If
            Next

            Return mensagem_erro

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Define a lista de campos com de pessoa fisica a ser exportado.
    ''' </summary>
    ''' <returns>Um objeto do tipo GerPessoasImpDados.Campos</returns>
    Private Function ListaDeCamposImportPessoaFisica(ByVal pes As Pessoa) As GerPessoasImpDados.Campos
        ' Content pass for individual data, fifteen fields in a fixed order: profession at 0,
        ' place of birth at 6, birth UF at 7, nationality at 8, then document UF, currency and
        ' income at 12 to 14. ListaDeCamposPessoaFisica and the messages of
        ' CamposPessoasFisicaValidos rely on these indexes.
        Dim Lista As New GerPessoasImpDados.Campos()

        Try

            'NumPro_pf
            Lista.AdicionarCampo(New Campo("Profissão", "NumPro_pf", pes.PesFis.NumPro_pf))
            'Cargo_pf
            Lista.AdicionarCampo(New Campo("Cargo", "Cargo_pf", pes.PesFis.Cargo_pf))
            'Dtadm_pf
            Lista.AdicionarCampo(New Campo("Data de Admissão", "Dtadm_pf", pes.PesFis.Dtadm_pf))
            'Sexo_pf
            Lista.AdicionarCampo(New Campo("Sexo", "Sexo_pf", pes.PesFis.Sexo_pf))
            'Estciv_pf
            Lista.AdicionarCampo(New Campo("Estado civil", "Estciv_pf", pes.PesFis.EstCiv_Pf))
            'RegCasamento_pf
            Lista.AdicionarCampo(New Campo("Regime de casamento", "RegCasamento_pf", pes.PesFis.RegCasamento_Pf))
            'Naturalid_pf
            Lista.AdicionarCampo(New Campo("Naturalidade", "Naturalid_pf", pes.PesFis.Naturalid_pf))
            'UfNasc_pf
            Lista.AdicionarCampo(New Campo("Uf Naturalidade", "UfNasc_pf", pes.PesFis.UfNasc_pf))
            'Nacion_pf
            Lista.AdicionarCampo(New Campo("Nacionalidade", "Nacion_pf", pes.PesFis.Nacion_pf))
            'Mae_pf
            Lista.AdicionarCampo(New Campo("Nome da mãe", "Mae_pf", pes.PesFis.Mae_pf))
            'Pai_pf
            Lista.AdicionarCampo(New Campo("Nome do pai", "Pai_pf", pes.PesFis.Pai_pf))
            'UE_pf
            Lista.AdicionarCampo(New Campo("União estável", "UniaoEstavel_pf", pes.PesFis.UniaoEstavel_pf))
            'UF
            Lista.AdicionarCampo(New Campo("UF Doc", "UF_Doc", pes.PessoaDocCI.UF_Doc))
            'Moeda_pf
            Lista.AdicionarCampo(New Campo("Moeda", "Moeda_SalF", pes.PesFis.Moeda_pf))
            'Valor_pf
            Lista.AdicionarCampo(New Campo("Valor", "Renda_SalF", pes.PesFis.Valor_pf))

            Return Lista

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Define a lista de pessoa com os campos inicias primeira aba.
    ''' </summary>
    ''' <returns>Um objeto do tipo GerPessoasImpDados.Campos</returns>
    Private Function ListaDeCamposPessoaFisica(ByVal pesFis As Pessoa) As GerPessoasImpDados.Campos
        ' Overlays rules on the individual fields by position. Every field may be Nothing or
        ' empty; coded ones are limited to their lists (sex '0;1;', marital status 0 to 6,
        ' marriage regime 0 to 3, stable union '0;1;'), and sizes come from the matching PesFis,
        ' PessoasDoc and SalarioFunc parameters.
        Dim Lista As New GerPessoasImpDados.Campos()
        Dim PermiteEmBranco As Boolean = True

        Try

            If Not pesFis.InscrEst_pes = String.Empty Then
                PermiteEmBranco = False
            End If

            ' Content first, then rules by index; both lists must keep the same order.
            Lista = ListaDeCamposImportPessoaFisica(pesFis)
            Lista.Identificacao = pesFis.Nome_pes + " - " + pesFis.Cpf_pes

            With Lista
                'NumPro_pf
                .PreencherCampo(Lista.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.NumPro_pf.Size, True, True, Nothing))
                'Cargo_pf
                .PreencherCampo(Lista.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Cargo_pf.Size, True, True, Nothing))
                'Dtadm_pf
                .PreencherCampo(Lista.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Data, _PesFis.Parameters.Dtadm_pf.Size, True, True, Nothing))
                'Sexo_pf
                .PreencherCampo(Lista.ListaCampo(3), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.Sexo_pf.Size, True, True, "0;1;"))
                'Estciv_pf
                .PreencherCampo(Lista.ListaCampo(4), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.Estciv_pf.Size, True, True, "0;1;2;3;4;5;6;"))
                'RegCasamento_pf
                .PreencherCampo(Lista.ListaCampo(5), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.RegCasamento_pf.Size, True, True, "0;1;2;3;"))
                'Naturalid_pf
                .PreencherCampo(Lista.ListaCampo(6), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Naturalid_pf.Size, True, True, Nothing))
                'UfNasc_pf
                .PreencherCampo(Lista.ListaCampo(7), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.UfNasc_pf.Size, True, True, Nothing))
                'Nacion_pf
                .PreencherCampo(Lista.ListaCampo(8), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Nacion_pf.Size, True, True, Nothing))
                'Mae_pf
                .PreencherCampo(Lista.ListaCampo(9), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Mae_pf.Size, True, True, Nothing))
                'Pai_pf
                .PreencherCampo(Lista.ListaCampo(10), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Pai_pf.Size, True, True, Nothing))
                'UE_pf
                .PreencherCampo(Lista.ListaCampo(11), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.UniaoEstavel_pf.Size, True, True, "0;1;"))
                'UF
                .PreencherCampo(Lista.ListaCampo(12), New Campo(Enumeradores.TipoDoCampo.Texto, _PessoasDoc.Parameters.UF_Doc.Size, True, True, Nothing))
                'Moeda_SalF
                .PreencherCampo(Lista.ListaCampo(13), New Campo(Enumeradores.TipoDoCampo.Texto, _SalarioFunc.Parameters.Moeda_SalF.Size, True, True, Nothing))
                'Renda_SalF
                .PreencherCampo(Lista.ListaCampo(14), New Campo(Enumeradores.TipoDoCampo.Numerico, _SalarioFunc.Parameters.Renda_SalF.Size, True, True, Nothing))
            End With
            Return Lista
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function


    ''' <summary>
    ''' Writes the company contacts of a person and returns codPes. An existing PesJur row is
    ''' updated, keeping its other columns; otherwise a new row is inserted. PesJurInfo1 holds the
    ''' stored values for the change-text comparison.
    ''' </summary>
    Private Function GravarDadosPessoaJuridica(ByVal codPes As Int32, ByVal pesImp As Pessoa, ByVal usuarioLogado As String) As Int32
        Dim PesJurInfo As New PesJurInfo
        Dim PesJurInfo1 As New PesJurInfo
        Dim PessoasRepos As New GerPessoas
        Dim PessoaJur As New PesJur
        Dim Ocorrencia As Enumeradores.AcaoRegistro
        Dim mensagemComentario As New System.Text.StringBuilder()

        PessoaJur = PessoasRepos.ConsultarPesJurCodigo(codPes)
        PesJurInfo1 = PessoaJur.GetInfoData()

        If PessoaJur.RowCount = 0 Then
            Ocorrencia = Enumeradores.AcaoRegistro.Inserir
        Else
            'Alterar
            Ocorrencia = Enumeradores.AcaoRegistro.Alterar
            ' An update works on the stored row, so columns other than the two contacts keep their
            ' values.
            PesJurInfo = PessoaJur.GetInfoData()
        End If

        Try

            With PesJurInfo
                'Código pessoa
                .Cod_pj = codPes
                'Contato_pj
                .Contato_pj = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesJur.Contato_pj)

                'Contato2_pj
                .Contato2_pj = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesJur.Contato2_pj)
            End With

            Select Case Ocorrencia
                Case Enumeradores.AcaoRegistro.Inserir

                    PessoasRepos.InserirPesJur(PesJurInfo)
                    mensagemComentario = MontaMensagemComCamposGravadosDaPessoaJuridica(Ocorrencia, pesImp, PesJurInfo)
                Case Enumeradores.AcaoRegistro.Alterar
                    mensagemComentario = MontaMensagemComCamposGravadosDaPessoaJuridica(Ocorrencia, pesImp, PesJurInfo1)
                    PessoasRepos.AlterarPesJur(PesJurInfo)
            End Select

            Return codPes

        Catch ex As Exception
            Throw
        Finally
            If PesJurInfo IsNot Nothing Then PesJurInfo = Nothing
            If PessoasRepos IsNot Nothing Then PessoasRepos = Nothing
            If mensagemComentario IsNot Nothing Then mensagemComentario = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Change text for the company contacts, built like MontaMensagemComCamposGravadosDaPessoa,
    ''' comparing both contact names ignoring case.
    ''' </summary>
    Private Function MontaMensagemComCamposGravadosDaPessoaJuridica(ByVal acao As Enumeradores.AcaoRegistro, ByVal pesImp As Pessoa, Optional ByVal pesJurUauInfo As Repositorio.PesJurInfo = Nothing) As System.Text.StringBuilder
        Dim builder As New System.Text.StringBuilder()
        Dim Lista As New Campos()

        Try
            If acao = Enumeradores.AcaoRegistro.Alterar AndAlso pesJurUauInfo Is Nothing Then
                Return builder
            End If

            Lista = Me.ListaDeCamposPessoaJuridica(pesImp)

            For Each cmp As Campo In Lista.ListaCampo

                Dim valor As String
                Dim valorNovo As String
                valorNovo = cmp.Conteudo

                If valorNovo Is Nothing OrElse valorNovo = "#12:00:00 AM#" OrElse valorNovo = "00:00:00" Then valorNovo = String.Empty
                Select Case acao
                    Case Enumeradores.AcaoRegistro.Inserir
                        builder.Append(Chr(13) & Chr(10) & cmp.Descricao & " - Valor Novo: " & valorNovo)
                    Case Enumeradores.AcaoRegistro.Alterar


                        valor = pesJurUauInfo.GetValueColumn(cmp.Nome)
                        If valor Is Nothing OrElse valor = "#12:00:00 AM#" OrElse valor = "00:00:00" Then valor = String.Empty

                        If Not valorNovo.ToUpper().Equals(valor.ToUpper()) Then
                            builder.Append(Chr(13) & Chr(10) & cmp.Descricao & " - Valor Antigo: " & valor & " Valor Novo: " & valorNovo)
                        End If

                End Select

            Next

            Return builder

        Catch ex As Exception
            Throw
        Finally
            If Lista IsNot Nothing Then Lista = Nothing
            If builder IsNot Nothing Then builder = Nothing
        End Try

    End Function

    ''' <summary>
    '''  Verifica se o conteúdo a ser gravado no banco está de acordo
    '''  com as definições do mesmo.
    ''' </summary>
    Private Function CamposPessoasJuridicaValidos(ByVal numLinha As Int16, ByVal pesJur As Talledex.UAU.Comp.ImportaDados.Pessoa) As System.Text.StringBuilder
        ' Format checks for the two contact names, with the same message layout as the person
        ' checks; DadosValidosParaImportacaoDePessoas calls it only when a contact is filled.
        Dim Lista As New Campos
        Dim mensagem_erro As New System.Text.StringBuilder
        Dim Pessoas As New GerPessoas

        Try

            CamposPessoasJuridicaValidos = mensagem_erro
            Lista = ListaDeCamposPessoaJuridica(pesJur)

            'Método de validação dos campos.
            For Each cmp As Campo In Lista.ListaCampo

                'Valida Campo
                If Not MetodosGerais.CampoValido(cmp.Conteudo, cmp.Tipo, cmp.Tamanho, cmp.PermiteNull, cmp.PermiteVazio, cmp.ConteudoPermitido) Then
                    mensagem_erro.Append("Erro referente registro/linha n.º: " + numLinha.ToString() + " ")
                    mensagem_erro.Append("Identificação do Registro: " + Lista.Identificacao)
                    mensagem_erro.Append("(''" + cmp.Descricao + "'' verifique se ")
                    mensagem_erro.Append(" o valor ")

                    If String.IsNullOrEmpty(cmp.Conteudo) Then
                        mensagem_erro.Append("''Vazio''")
                    Else
                        mensagem_erro.Append("''" + cmp.Conteudo + "''")
                    End If

                    mensagem_erro.Append(" está com o tipo ")

                    Select Case cmp.Tipo
                        Case Enumeradores.TipoDoCampo.Texto
                            mensagem_erro.Append(" Texto de " + cmp.Tamanho.ToString() + " caracteres. ")
                        Case Enumeradores.TipoDoCampo.Numerico
                            mensagem_erro.Append(" Numérico. ")
                        Case Enumeradores.TipoDoCampo.Data
                            mensagem_erro.Append(" Data. ")
                    End Select

                    If Not cmp.PermiteVazio AndAlso Not cmp.PermiteNull AndAlso String.IsNullOrEmpty(cmp.Conteudo) Then
                        mensagem_erro.Append(" existem valores em branco.")
                    End If

                    mensagem_erro.Append(")")
                    mensagem_erro.AppendLine()
                End If
            Next

            Return mensagem_erro

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Define a lista de pessoa com os campos inicias primeira aba.
    ''' </summary>
    ''' <returns>Um objeto do tipo GerPessoasImpDados.Campos</returns>
    Private Function ListaDeCamposImportPessoaJuridica(ByVal pes As Pessoa) As GerPessoasImpDados.Campos
        ' Content pass for the company: contact 1 at index 0 and contact 2 at index 1.
        Dim Lista As New GerPessoasImpDados.Campos()

        Try

            'Contato_pj
            Lista.AdicionarCampo(New Campo("Contato 1", "Contato_pj", pes.PesJur.Contato_pj))
            'Contato2_pj
            Lista.AdicionarCampo(New Campo("Contato 2", "Contato2_pj", pes.PesJur.Contato2_pj))

            Return Lista

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Define a lista de pessoa com os campos inicias primeira aba.
    ''' </summary>
    ''' <returns>Um objeto do tipo GerPessoasImpDados.Campos</returns>
    Private Function ListaDeCamposPessoaJuridica(ByVal pesJur As Pessoa) As GerPessoasImpDados.Campos
        ' Adds optional text rules to the two contacts, sized from the PesJur parameters.
        Dim Lista As New GerPessoasImpDados.Campos()

        Try
            Lista = ListaDeCamposImportPessoaJuridica(pesJur)
            Lista.Identificacao = pesJur.Nome_pes + " - " + pesJur.Cpf_pes

            'Contato_pj
            Lista.PreencherCampo(Lista.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Texto, _PesJur.Parameters.Contato_pj.Size, True, True, Nothing))
            'Contato2_pj
            Lista.PreencherCampo(Lista.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Texto, _PesJur.Parameters.Contato2_pj.Size, True, True, Nothing))

            Return Lista

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

#End Region

#Region " Funções Privadas para Importação de dados PessoaEndereco "

    ''' <summary>
    ''' Writes one address type of a person and returns codPes. A stored address of that type is
    ''' updated only when the import flagged it as filled and left untouched otherwise; with no
    ''' stored one a new row is inserted. PreencheEnderecoInfo then adds street, district and city
    ''' numbers looked up from street and CEP.
    ''' </summary>
    Private Function GravarDadosPessoaEndereco(ByVal codPes As Int32, ByVal pesImp As Pessoa, ByVal usuarioLogado As String, ByVal tipoEndereco As Enumeradores.TipoEnderecoPessoa) As Int32
        Dim PesEnderecoInfo As New PesEnderecoInfo
        Dim PesEnderecoInfo1 As New PesEnderecoInfo
        Dim PessoasRepos As New GerPessoas
        Dim PessoaEndereco As New PesEndereco
        Dim Ocorrencia As Enumeradores.AcaoRegistro
        Dim mensagemComentario As New System.Text.StringBuilder()

        ' The address row is looked up by person code and address type.
        PessoaEndereco = PessoasRepos.ConsultarEnderecoPessoasPorChave(codPes, CType(tipoEndereco, Integer))
        PesEnderecoInfo1 = PessoaEndereco.GetInfoData()

        ' With no stored row the address is inserted whatever its flag, so principal and cobrança
        ' rows are created on a person's first import even when the import left them empty.
        If PessoaEndereco.RowCount = 0 Then
            Ocorrencia = Enumeradores.AcaoRegistro.Inserir
        Else
            'Alterar
            Ocorrencia = Enumeradores.AcaoRegistro.Alterar
            ' An update starts from the stored row, so columns not set below keep their stored
            ' values.
            PesEnderecoInfo = PessoaEndereco.GetInfoData()
            Select Case tipoEndereco
                Case Enumeradores.TipoEnderecoPessoa.Principal
                    ' Returning here means an address the import did not fill leaves the stored
                    ' one exactly as it was.
                    If Not pesImp.PesEnderecoPrincipal.EnderecoPreenchido Then
                        Return codPes
                    End If
                Case Enumeradores.TipoEnderecoPessoa.Cobranca
                    If Not pesImp.PesEnderecoCobranca.EnderecoPreenchido Then
                        Return codPes
                    End If
                Case Enumeradores.TipoEnderecoPessoa.Comercial
                    If Not pesImp.PesEnderecoComercial.EnderecoPreenchido Then
                        Return codPes
                    End If
            End Select
        End If

        Try

            With PesEnderecoInfo
                'Código pessoa
                .CodPes_pend = codPes

                'Tipo_pend
                .Tipo_pend = tipoEndereco

                Select Case tipoEndereco

                    ' Only the principal address sets Proprio_pend, always to 0.
                    Case Enumeradores.TipoEnderecoPessoa.Principal
                        'Bairro_pend
                        .Bairro_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoPrincipal.Bairro_pend)
                        'CEP_pend
                        .CEP_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoPrincipal.CEP_pend)

                        'Cidade_pend
                        .Cidade_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoPrincipal.Cidade_pend)
                        'ReferEnd_pend
                        .ReferEnd_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoPrincipal.ReferEnd_pend)
                        'ComplEndereco_pend
                        .ComplEndereco_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoPrincipal.ComplEndereco_pend)
                        'Endereco_pend
                        .Endereco_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoPrincipal.Endereco_pend)
                        'NumEnd_pend
                        .NumEnd_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoPrincipal.NumEnd_pend)
                        'UF_pend
                        .UF_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoPrincipal.UF_pend)
                        'Proprio_pend
                        .Proprio_pend = 0

                    ' The cobrança address copies the same eight fields and sets nothing else.
                    Case Enumeradores.TipoEnderecoPessoa.Cobranca
                        'Bairro_pend
                        .Bairro_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoCobranca.Bairro_pend)
                        'CEP_pend
                        .CEP_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoCobranca.CEP_pend)
                        'Cidade_pend
                        .Cidade_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoCobranca.Cidade_pend)
                        'ReferEnd_pend
                        .ReferEnd_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoCobranca.ReferEnd_pend)
                        'ComplEndereco_pend
                        .ComplEndereco_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoCobranca.ComplEndereco_pend)
                        'Endereco_pend
                        .Endereco_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoCobranca.Endereco_pend)
                        'NumEnd_pend
                        .NumEnd_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoCobranca.NumEnd_pend)
                        'UF_pend
                        .UF_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoCobranca.UF_pend)

                    ' The commercial address also carries company code, name and type; an empty
                    ' code or name is stored as NULL, and the type is the value
                    ' CamposPessoasEnderecoValidos may have set during validation.
                    Case Enumeradores.TipoEnderecoPessoa.Comercial
                        'Bairro_pend
                        .Bairro_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.Bairro_pend)
                        'CEP_pend
                        .CEP_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.CEP_pend)
                        'Cidade_pend
                        .Cidade_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.Cidade_pend)
                        'ReferEnd_pend
                        .ReferEnd_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.ReferEnd_pend)
                        'ComplEndereco_pend
                        .ComplEndereco_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.ComplEndereco_pend)
                        'Endereco_pend
                        .Endereco_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.Endereco_pend)
                        'NumEnd_pend
                        .NumEnd_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.NumEnd_pend)
                        'UF_pend
                        .UF_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.UF_pend)

                        'Tratamento para Código da empresa
                        '***********************************
                        If String.IsNullOrEmpty(pesImp.PesEnderecoComercial.CodEmp_pend) Then
                            .SetColumnNull("CodEmp_pend")
                        Else
                            'CodEmp_pend
                            .CodEmp_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.CodEmp_pend)
                        End If


                        If String.IsNullOrEmpty(pesImp.PesEnderecoComercial.NomeEmp_pend) Then
                            .SetColumnNull("NomeEmp_pend")
                        Else
                            'NomeEmp_pend
                            .NomeEmp_pend = MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.NomeEmp_pend)
                        End If

                        'TipoEndEmp_pend
                        .TipoEndEmp_pend = CByte(MetodosGerais.TrocarCaracteresEspeciais(pesImp.PesEnderecoComercial.TipoEndEmp_pend.ToString()))

                        '************************************************

                End Select
            End With

            ' Runs after all fields are set, since the lookup uses the street and CEP just
            ' assigned.
            PesEnderecoInfo = PreencheEnderecoInfo(PesEnderecoInfo)

            Select Case Ocorrencia
                Case Enumeradores.AcaoRegistro.Inserir
                    PessoasRepos.InserirEnderecoPessoa(PesEnderecoInfo)
                    mensagemComentario = MontaMensagemComCamposGravadosDaPessoaEndereco(Ocorrencia, pesImp, tipoEndereco, PesEnderecoInfo1)
                Case Enumeradores.AcaoRegistro.Alterar
                    mensagemComentario = MontaMensagemComCamposGravadosDaPessoaEndereco(Ocorrencia, pesImp, tipoEndereco, PesEnderecoInfo1)
                    PessoasRepos.AlterarEnderecoPessoa(PesEnderecoInfo)
            End Select

            Return codPes

        Catch ex As Exception
            Throw
        Finally
            If PesEnderecoInfo IsNot Nothing Then PesEnderecoInfo = Nothing
            If PessoasRepos IsNot Nothing Then PessoasRepos = Nothing
            If mensagemComentario IsNot Nothing Then mensagemComentario = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Change text for one address type, built like MontaMensagemComCamposGravadosDaPessoa from the
    ''' fields of that type.
    ''' </summary>
    Private Function MontaMensagemComCamposGravadosDaPessoaEndereco(ByVal acao As Enumeradores.AcaoRegistro, ByVal pesImp As Pessoa, ByVal tipoEndereco As Enumeradores.TipoEnderecoPessoa, Optional ByVal pesEndUauInfo As Repositorio.PesEnderecoInfo = Nothing) As System.Text.StringBuilder
        Dim builder As New System.Text.StringBuilder()
        Dim Lista As New Campos()

        Try
            If acao = Enumeradores.AcaoRegistro.Alterar AndAlso pesEndUauInfo Is Nothing Then
                Return builder
            End If

            Lista = Me.ListaDeCamposPessoaEndereco(pesImp, tipoEndereco)

            For Each cmp As Campo In Lista.ListaCampo

                Dim valor As String
                Dim valorNovo As String
                valorNovo = cmp.Conteudo

                If valorNovo Is Nothing OrElse valorNovo = "#12:00:00 AM#" OrElse valorNovo = "00:00:00" Then valorNovo = String.Empty
                Select Case acao
                    Case Enumeradores.AcaoRegistro.Inserir
                        builder.Append(Chr(13) & Chr(10) & cmp.Descricao & " - Valor Novo: " & valorNovo)
                    Case Enumeradores.AcaoRegistro.Alterar


                        valor = pesEndUauInfo.GetValueColumn(cmp.Nome)
                        If valor Is Nothing OrElse valor = "#12:00:00 AM#" OrElse valor = "00:00:00" Then valor = String.Empty

                        If Not valorNovo.ToUpper().Equals(valor.ToUpper()) Then
                            builder.Append(Chr(13) & Chr(10) & cmp.Descricao & " - Valor Antigo: " & valor & " Valor Novo: " & valorNovo)
                        End If

                End Select

            Next

            Return builder

        Catch ex As Exception
            Throw
        Finally
            If Lista IsNot Nothing Then Lista = Nothing
            If builder IsNot Nothing Then builder = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Define a lista de pessoa com os campos inicias primeira aba.
    ''' </summary>
    ''' <returns>Um objeto do tipo GerPessoasImpDados.Campos</returns>
    Private Function ListaDeCamposImportPessoaEndereco(ByVal pes As Pessoa, ByVal tipoEndereco As Talledex.UAU.Comp.Enumeradores.TipoEnderecoPessoa) As GerPessoasImpDados.Campos
        ' Content pass for an address: code and type at 0 and 1, then street, district, city, UF,
        ' CEP, number, complement and reference at 2 to 9 from the address of the requested type;
        ' the commercial type adds company code and name at 10 and 11.
        Dim Lista As New GerPessoasImpDados.Campos()

        Try

            With Lista
                .AdicionarCampo(New Campo("Código da Pessoa", "CodPes_pend", pes.PesEnderecoPrincipal.CodPes_pend))
                .AdicionarCampo(New Campo("Tipo Endereço", "Tipo_pend", pes.PesEnderecoPrincipal.Tipo_pend))

                Select Case tipoEndereco

                    Case Enumeradores.TipoEnderecoPessoa.Principal
                        .AdicionarCampo(New Campo("Endereco principal", "Endereco_pend", pes.PesEnderecoPrincipal.Endereco_pend))
                        .AdicionarCampo(New Campo("Bairro do endereço principal", "Bairro_pend", pes.PesEnderecoPrincipal.Bairro_pend))
                        .AdicionarCampo(New Campo("Cidade do endereço principal", "Cidade_pend", pes.PesEnderecoPrincipal.Cidade_pend))
                        .AdicionarCampo(New Campo("UF do endereço principal", "UF_pend", pes.PesEnderecoPrincipal.UF_pend))
                        .AdicionarCampo(New Campo("CEP do endereço principal", "CEP_pend", pes.PesEnderecoPrincipal.CEP_pend))
                        .AdicionarCampo(New Campo("Número do endereço principal", "NumEnd_pend", pes.PesEnderecoPrincipal.NumEnd_pend))
                        .AdicionarCampo(New Campo("Complemento do endereço principal", "ComplEndereco_pend", pes.PesEnderecoPrincipal.ComplEndereco_pend))
                        .AdicionarCampo(New Campo("Referência do endereço principal", "ReferEnd_pend", pes.PesEnderecoPrincipal.ReferEnd_pend))

                    Case Enumeradores.TipoEnderecoPessoa.Cobranca
                        .AdicionarCampo(New Campo("Endereco de cobrança", "Endereco_pend", pes.PesEnderecoCobranca.Endereco_pend))
                        .AdicionarCampo(New Campo("Bairro do endereço de cobrança", "Bairro_pend", pes.PesEnderecoCobranca.Bairro_pend))
                        .AdicionarCampo(New Campo("Cidade do endereço de cobrança", "Cidade_pend", pes.PesEnderecoCobranca.Cidade_pend))
                        .AdicionarCampo(New Campo("UF do endereço de cobrança", "UF_pend", pes.PesEnderecoCobranca.UF_pend))
                        .AdicionarCampo(New Campo("CEP do endereço de cobrança", "CEP_pend", pes.PesEnderecoCobranca.CEP_pend))
                        .AdicionarCampo(New Campo("Número do endereço de cobrança", "NumEnd_pend", pes.PesEnderecoCobranca.NumEnd_pend))
                        .AdicionarCampo(New Campo("Complemento do endereço de cobrança", "ComplEndereco_pend", pes.PesEnderecoCobranca.ComplEndereco_pend))
                        .AdicionarCampo(New Campo("Referência do endereço de cobrança", "ReferEnd_pend", pes.PesEnderecoCobranca.ReferEnd_pend))

                    Case Enumeradores.TipoEnderecoPessoa.Comercial
                        .AdicionarCampo(New Campo("Endereco comercial", "Endereco_pend", pes.PesEnderecoComercial.Endereco_pend))
                        .AdicionarCampo(New Campo("Bairro do endereço comercial", "Bairro_pend", pes.PesEnderecoComercial.Bairro_pend))
                        .AdicionarCampo(New Campo("Cidade do endereço comercial", "Cidade_pend", pes.PesEnderecoComercial.Cidade_pend))
                        .AdicionarCampo(New Campo("UF do endereço comercial", "UF_pend", pes.PesEnderecoComercial.UF_pend))
                        .AdicionarCampo(New Campo("CEP do endereço comercial", "CEP_pend", pes.PesEnderecoComercial.CEP_pend))
                        .AdicionarCampo(New Campo("Número do endereço comercial", "NumEnd_pend", pes.PesEnderecoComercial.NumEnd_pend))
                        .AdicionarCampo(New Campo("Complemento do endereço comercial", "ComplEndereco_pend", pes.PesEnderecoComercial.ComplEndereco_pend))
                        .AdicionarCampo(New Campo("Referência do endereço comercial", "ReferEnd_pend", pes.PesEnderecoComercial.ReferEnd_pend))
                        .AdicionarCampo(New Campo("Código da Empresa", "CodEmp_pend", pes.PesEnderecoComercial.CodEmp_pend))
                        .AdicionarCampo(New Campo("Nome Empresa", "NomeEmp_pend", pes.PesEnderecoComercial.NomeEmp_pend))
                End Select

            End With

            Return Lista

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Define a lista de pessoa com os campos inicias primeira aba.
    ''' </summary>
    ''' <returns>Um objeto do tipo GerPessoasImpDados.Campos</returns>
    Private Function ListaDeCamposPessoaEndereco(ByVal pesEnd As Pessoa, ByVal tipoEndereco As Enumeradores.TipoEnderecoPessoa) As GerPessoasImpDados.Campos
        ' Overlays optional text rules on indexes 0 to 9 for every type, plus 10 and 11 when the
        ' type is commercial, the only list with twelve fields.
        Dim Lista As New GerPessoasImpDados.Campos()

        Try
            Lista = ListaDeCamposImportPessoaEndereco(pesEnd, tipoEndereco)
            Lista.Identificacao = pesEnd.Nome_pes + " - " + pesEnd.Cpf_pes

            With Lista
                'CodPes_pend
                .PreencherCampo(Lista.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.CodPes_pend.Size, True, True, Nothing))
                'Tipo_pend
                .PreencherCampo(Lista.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.Tipo_pend.Size, True, True, Nothing))
                'Endereco_pend
                .PreencherCampo(Lista.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.Endereco_pend.Size, True, True, Nothing))
                'Bairro_pend
                .PreencherCampo(Lista.ListaCampo(3), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.Bairro_pend.Size, True, True, Nothing))
                'Cidade_pend
                .PreencherCampo(Lista.ListaCampo(4), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.Cidade_pend.Size, True, True, Nothing))
                'UF_pend
                .PreencherCampo(Lista.ListaCampo(5), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.UF_pend.Size, True, True, Nothing))
                'CEP_pend
                .PreencherCampo(Lista.ListaCampo(6), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.CEP_pend.Size, True, True, Nothing))
                'NumEnd_pend
                .PreencherCampo(Lista.ListaCampo(7), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.NumEnd_pend.Size, True, True, Nothing))
                'ComplEndereco_pend
                .PreencherCampo(Lista.ListaCampo(8), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.ComplEndereco_pend.Size, True, True, Nothing))
                'ReferEnd_pend
                .PreencherCampo(Lista.ListaCampo(9), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.ReferEnd_pend.Size, True, True, Nothing))

                If tipoEndereco = Enumeradores.TipoEnderecoPessoa.Comercial Then
                    'CodEmp_pend 
                    .PreencherCampo(Lista.ListaCampo(10), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.CodEmp_pend.Size, True, True, Nothing))
                    'NomeEmp_pend
                    .PreencherCampo(Lista.ListaCampo(11), New Campo(Enumeradores.TipoDoCampo.Texto, _PesEndereco.Parameters.NomeEmp_pend.Size, True, True, Nothing))

                End If
            End With

            Return Lista

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

#End Region

#Region " Importação de Pessoas via XML "
    ''' <summary>
    ''' Função responsável por inserir os dados da pessoa contidos no arquivo XML
    ''' baseado no módulo de “Capitação de pessoas”.  
    ''' </summary>
    ''' <param name="xml">String com o XML para gerar a pessoa e inserir no UAU.</param> 
    ''' <param name="usuarioLogado">Login do usuário do uau.</param> 
    ''' <returns>String</returns>
    Private Function ImportarDadosPessoasParaUauWS(ByVal xml As String, ByVal usuarioLogado As String) As String
        ' Imports persons from XML text: deserializes it into PessoaXSD, converts each tcPessoa
        ' into a Pessoa, and runs ImportarDadosPessoasParaUau on the whole batch. Returns 'OK' on
        ' success, the deserialization error message, or the import message.
        Dim PessoaSerial As PessoaXSD = New PessoaXSD()
        'Instancia a classe GerPessoasImpDados
        Dim PessoasImpDados As PessoasImpDados = New PessoasImpDados()
        Dim PessoaImp As Pessoa

        Dim msgErro As String = String.Empty

        Try
            Try
                'Deserializa o XML para um objeto Pessoas
                Me.DeserializouXML(xml,
                                   PessoaSerial)

            Catch ex As Exception
                ' A deserialization error is returned as text, so malformed XML yields a message,
                ' not an exception.
                Return ex.Message
            End Try

            'Pode ser adicionada uma única pessoa ou várias que serão importadas para UAU
            For Each pessoavalue In PessoaSerial.Pessoa
                ' Every person, phones included, joins one batch, so the file is validated and
                ' written as a whole.
                PessoaImp = ConvertePessoasXSDemPessoa(pessoavalue)
                PessoasImpDados.AdicionarPessoas(PessoaImp)
            Next

            'Realiza a importação dos dados
            msgErro = ImportarDadosPessoasParaUau(usuarioLogado, PessoasImpDados)

            ' Blank text from the import means success, reported as 'OK'.
            If String.IsNullOrEmpty(msgErro.Trim()) Then
                Return "OK"
            Else
                Return msgErro
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Função responsável por Converter os dados da pessoa contidos no Objeto Pessoas
    ''' baseado no módulo de “Capitação de pessoas” em Objeto Pessoa.  
    ''' </summary>
    ''' <param name="tcPes">Objeto Pessoas com os dados da pessoa a ser inseridos no UAU.</param> 
    ''' <returns>Objeto Pessoa.</returns>
    Private Function ConvertePessoasXSDemPessoa(ByVal tcPes As tcPessoa) As Pessoa
        ' Maps one deserialized tcPessoa onto the import model. Each text value follows one
        ' pattern: Nothing leaves the target at its default, empty gives String.Empty, anything
        ' else is trimmed and passed through TrocarCaracteresEspeciais. Phones become a
        ' PesTelImpDados attached to the person; cobrança and sales data are copied only when
        ' flagged as specified.
        Dim PessoaImp As Talledex.UAU.Comp.ImportaDados.Pessoa = New Pessoa()
        Dim PesTelImpDados As PesTelImpDados = New PesTelImpDados()
        Dim TelPesImp As TelefonePessoa

        Try
            With PessoaImp
                'nome_pes
                If tcPes.Descricao IsNot Nothing Then
                    ' IIf evaluates both of its branches, so .Trim() runs even for empty text; the
                    ' outer IsNot Nothing test is what keeps it from running on Nothing.
                    .Nome_pes = CType(IIf(String.IsNullOrEmpty(tcPes.Descricao),
                                           String.Empty,
                                           MetodosGerais.TrocarCaracteresEspeciais((tcPes.Descricao.Trim()))), String)
                End If

                'cpf_pes
                If tcPes.CpfCnpj.Item IsNot Nothing Then
                    .Cpf_pes = CType(IIf(String.IsNullOrEmpty(tcPes.CpfCnpj.Item),
                                          String.Empty,
                                          MetodosGerais.TrocarCaracteresEspeciais(tcPes.CpfCnpj.Item.Trim())), String)
                End If
                'Tipo_pes
                .Tipo_pes = CByte(tcPes.FisJur)
                'Dtnasc_pes
                .DtNasc_pes = tcPes.DtNasc
                'NomeFant_Pes
                If tcPes.NomeFantasia IsNot Nothing Then
                    .NomeFant_pes = CType(IIf(String.IsNullOrEmpty(tcPes.NomeFantasia),
                                           String.Empty,
                                           MetodosGerais.TrocarCaracteresEspeciais(tcPes.NomeFantasia.Trim())), String)
                End If

                'InscrMunic_pes
                If tcPes.InscMunicipal IsNot Nothing Then
                    .InscrMunic_pes = CType(IIf(String.IsNullOrEmpty(tcPes.InscMunicipal),
                                             String.Empty,
                                             MetodosGerais.TrocarCaracteresEspeciais(tcPes.InscMunicipal.Trim())), String)
                End If

                'Inscrest_pes
                If tcPes.InscEstadual IsNot Nothing Then
                    .InscrEst_pes = CType(IIf(String.IsNullOrEmpty(tcPes.InscEstadual),
                                         String.Empty,
                                         MetodosGerais.TrocarCaracteresEspeciais(tcPes.InscEstadual.Trim())), String)
                End If

                'Email_pes
                If tcPes.Email IsNot Nothing Then
                    .Email_pes = CType(IIf(String.IsNullOrEmpty(tcPes.Email),
                                             String.Empty,
                                             MetodosGerais.TrocarCaracteresEspeciais(tcPes.Email.Trim())), String)
                End If

                'EndWWW_pes
                If tcPes.HomePage IsNot Nothing Then
                    .EndWWW_pes = CType(IIf(String.IsNullOrEmpty(tcPes.HomePage),
                                             String.Empty,
                                             MetodosGerais.TrocarCaracteresEspeciais(tcPes.HomePage.Trim())), String)
                End If

                'CadastradoPrefeituraGyn_pes não é preenchido
                'HabilitadoRiscoSacado_pes
                .HabilitadoRiscoSacado_pes = tcPes.HabilitaRiscoSacado

                'Contato_pj
                If tcPes.PessoaJuridica.Contato1 IsNot Nothing Then
                    .PesJur.Contato_pj = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaJuridica.Contato1),
                                                String.Empty,
                                                MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaJuridica.Contato1.Trim())), String)
                End If
                'Contato2_pj
                If tcPes.PessoaJuridica.Contato2 IsNot Nothing Then
                    .PesJur.Contato2_pj = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaJuridica.Contato2),
                                                 String.Empty,
                                                 MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaJuridica.Contato2.Trim())), String)
                End If


                ' ***********************PessoaDocCI*****************************

                'Registro_Doc (NumeroRG)
                If tcPes.PessoaFisica.NumeroRG IsNot Nothing Then
                    .PessoaDocCI.Registro_Doc = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.NumeroRG),
                                                           String.Empty,
                                                           MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.NumeroRG.Trim())), String)
                End If
                'OrgaoEmissor_Doc (OrgaoExpRG)
                If tcPes.PessoaFisica.OrgaoExpRG IsNot Nothing Then
                    .PessoaDocCI.OrgaoEmissor_Doc = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.OrgaoExpRG),
                                                           String.Empty,
                                                           MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.OrgaoExpRG.Trim())), String)
                End If
                'DataEmissao_Doc (DataEmissaoRG)
                .PessoaDocCI.DataEmissao_Doc = tcPes.PessoaFisica.DataEmissaoRG

                'UF_Doc (UfRG)
                If tcPes.PessoaFisica.UfRG IsNot Nothing Then
                    .PessoaDocCI.UF_Doc = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.UfRG),
                                                           String.Empty,
                                                           MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.UfRG.Trim())), String)
                End If

                'NumPro_pf (Profissao)
                If tcPes.PessoaFisica.Profissao IsNot Nothing Then
                    .PesFis.NumPro_pf = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.Profissao),
                                              String.Empty,
                                              MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.Profissao.Trim())), String)
                End If

                'Cargo_pf (Cargo)
                If tcPes.PessoaFisica.Cargo IsNot Nothing Then
                    .PesFis.Cargo_pf = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.Cargo),
                                             String.Empty,
                                             MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.Cargo.Trim())), String)
                End If

                'Dtadm_pf (DataAdmissao)
                .PesFis.Dtadm_pf = tcPes.PessoaFisica.DataAdmissao

                'Sexo_pf (Sexo)
                If tcPes.PessoaFisica.Sexo IsNot Nothing Then
                    .PesFis.Sexo_pf = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.Sexo),
                                             String.Empty,
                                             MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.Sexo.Trim())), String)
                End If

                'Estciv_pf (EstadoCivil)
                If tcPes.PessoaFisica.EstadoCivil IsNot Nothing Then
                    .PesFis.EstCiv_Pf = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.EstadoCivil),
                                                 String.Empty,
                                                 MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.EstadoCivil.Trim())), String)
                End If

                'RegCasamento_pf (RegimeCasamento)
                If tcPes.PessoaFisica.RegimeCasamento IsNot Nothing Then
                    .PesFis.RegCasamento_Pf = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.RegimeCasamento),
                                                         String.Empty,
                                                         MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.RegimeCasamento.Trim())), String)
                End If

                'Naturalid_pf (Naturalidade)
                If tcPes.PessoaFisica.Naturalidade IsNot Nothing Then
                    ' The place of birth is only trimmed, without TrocarCaracteresEspeciais,
                    ' unlike the other text fields.
                    .PesFis.Naturalid_pf = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.Naturalidade),
                                                             String.Empty,
                                                             tcPes.PessoaFisica.Naturalidade.Trim()), String)
                End If

                'UfNasc_pf (UFNaturalidade)
                If tcPes.PessoaFisica.UFNaturalidade IsNot Nothing Then
                    .PesFis.UfNasc_pf = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.UFNaturalidade),
                                                     String.Empty,
                                                     MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.UFNaturalidade.Trim())), String)
                End If

                'Nacion_pf (Nacionalidade)
                If tcPes.PessoaFisica.Nacionalidade IsNot Nothing Then
                    .PesFis.Nacion_pf = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.Nacionalidade),
                                                     String.Empty,
                                                     MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.Nacionalidade.Trim())), String)
                End If

                'Mae_pf (NomeMae)
                If tcPes.PessoaFisica.NomeMae IsNot Nothing Then
                    .PesFis.Mae_pf = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.NomeMae),
                                                     String.Empty,
                                                     MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.NomeMae.Trim())), String)
                End If

                'Pai_pf (NomePai)
                If tcPes.PessoaFisica.NomePai IsNot Nothing Then
                    .PesFis.Pai_pf = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.NomePai),
                                                     String.Empty,
                                                     MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.NomePai.Trim())), String)
                End If

                'UniaoEstavel_pf (UniaoEstavel)
                .PesFis.UniaoEstavel_pf = CByte(tcPes.PessoaFisica.UniaoEstavel)

                'PesEndereco -> PesEnderecoPrincipal
                'Endereco_pend (Endereco)
                If tcPes.Endereco IsNot Nothing Then
                    .PesEnderecoPrincipal.Endereco_pend = CType(IIf(String.IsNullOrEmpty(tcPes.Endereco),
                                                                     String.Empty,
                                                                     MetodosGerais.TrocarCaracteresEspeciais(tcPes.Endereco.Trim()
                                                                     )), String)
                End If
                'Bairro_pend (Setor)
                If tcPes.Setor IsNot Nothing Then
                    .PesEnderecoPrincipal.Bairro_pend = CType(IIf(String.IsNullOrEmpty(tcPes.Setor),
                                                                   String.Empty,
                                                                   MetodosGerais.TrocarCaracteresEspeciais(tcPes.Setor.Trim()
                                                                   )), String)
                End If
                'Cidade_pend (Cidade)
                If tcPes.Cidade IsNot Nothing Then
                    .PesEnderecoPrincipal.Cidade_pend = CType(IIf(String.IsNullOrEmpty(tcPes.Cidade),
                                                                   String.Empty,
                                                                   MetodosGerais.TrocarCaracteresEspeciais(tcPes.Cidade.Trim()
                                                                   )), String)
                End If
                'UF_pend (Uf)
                If tcPes.Uf IsNot Nothing Then
                    .PesEnderecoPrincipal.UF_pend = CType(IIf(String.IsNullOrEmpty(tcPes.Uf),
                                                               String.Empty,
                                                               MetodosGerais.TrocarCaracteresEspeciais(tcPes.Uf.Trim()
                                                               )), String)
                End If
                'CEP_pend (Cep)
                If CDbl(tcPes.Cep) = 0 Then
                    ' A CEP whose numeric value is zero, such as '00000000', becomes empty text.
                    .PesEnderecoPrincipal.CEP_pend = String.Empty
                ElseIf tcPes.Cep IsNot Nothing Then
                    .PesEnderecoPrincipal.CEP_pend = CType(IIf(String.IsNullOrEmpty(tcPes.Cep),
                                                                String.Empty,
                                                                MetodosGerais.TrocarCaracteresEspeciais(tcPes.Cep.Trim()
                                                                    )), String)
                End If
                'NumEnd_pend (Numero)
                If tcPes.Numero IsNot Nothing Then
                    .PesEnderecoPrincipal.NumEnd_pend = CType(IIf(String.IsNullOrEmpty(tcPes.Numero),
                                                                   String.Empty,
                                                                   MetodosGerais.TrocarCaracteresEspeciais(tcPes.Numero.Trim()
                                                                   )), String)
                End If

                'ComplEndereco_pend (Complemento)
                If tcPes.Complemento IsNot Nothing Then
                    .PesEnderecoPrincipal.ComplEndereco_pend = CType(IIf(String.IsNullOrEmpty(tcPes.Complemento),
                                                                          String.Empty,
                                                                          MetodosGerais.TrocarCaracteresEspeciais(tcPes.Complemento.Trim()
                                                                          )), String)
                End If

                'ReferEnd_pend (Referencia)
                If tcPes.Referencia IsNot Nothing Then
                    .PesEnderecoPrincipal.ReferEnd_pend = CType(IIf(String.IsNullOrEmpty(tcPes.Referencia),
                                                                 String.Empty,
                                                                 MetodosGerais.TrocarCaracteresEspeciais(tcPes.Referencia.Trim()
                                                                 )), String)
                End If


                'PesEndereco -> PesEnderecoCobranca ('EnderecoCobranca)
                If tcPes.EnderecoCobrancaSpecified Then

                    'PesEndereco -> PesEnderecoCobranca
                    'Endereco_pend (EnderecoCobranca.Endereco)
                    If tcPes.EnderecoCobranca.Endereco IsNot Nothing Then
                        .PesEnderecoCobranca.Endereco_pend = CType(IIf(String.IsNullOrEmpty(tcPes.EnderecoCobranca.Endereco),
                                                                        String.Empty,
                                                                        MetodosGerais.TrocarCaracteresEspeciais(tcPes.EnderecoCobranca.Endereco.Trim())), String)
                    End If
                    'Bairro_pend (EnderecoCobranca.Bairro)
                    If tcPes.EnderecoCobranca.Bairro IsNot Nothing Then
                        .PesEnderecoCobranca.Bairro_pend = CType(IIf(String.IsNullOrEmpty(tcPes.EnderecoCobranca.Bairro),
                                                 String.Empty,
                                                 MetodosGerais.TrocarCaracteresEspeciais(tcPes.EnderecoCobranca.Bairro.Trim())), String)
                    End If
                    'Cidade_pend (EnderecoCobranca.Cidade)
                    If tcPes.EnderecoCobranca.Cidade IsNot Nothing Then
                        .PesEnderecoCobranca.Cidade_pend = CType(IIf(String.IsNullOrEmpty(tcPes.EnderecoCobranca.Cidade),
                                                 String.Empty,
                                                 MetodosGerais.TrocarCaracteresEspeciais(tcPes.EnderecoCobranca.Cidade.Trim())), String)
                    End If
                    'UF_pend (EnderecoCobranca.Uf)
                    If tcPes.EnderecoCobranca.Uf IsNot Nothing Then
                        .PesEnderecoCobranca.UF_pend = CType(IIf(String.IsNullOrEmpty(tcPes.EnderecoCobranca.Uf),
                                                 String.Empty,
                                                 MetodosGerais.TrocarCaracteresEspeciais(tcPes.EnderecoCobranca.Uf.Trim())), String)
                    End If
                    'CEP_pend (EnderecoCobranca.Cep)
                    If CDbl(tcPes.EnderecoCobranca.Cep) = 0 Then
                        .PesEnderecoCobranca.CEP_pend = String.Empty
                    ElseIf tcPes.EnderecoCobranca.Cep IsNot Nothing Then
                        .PesEnderecoCobranca.CEP_pend = CType(IIf(String.IsNullOrEmpty(tcPes.EnderecoCobranca.Cep),
                                                 String.Empty,
                                                 MetodosGerais.TrocarCaracteresEspeciais(tcPes.EnderecoCobranca.Cep.Trim())), String)
                    End If
                    'NumEnd_pend (EnderecoCobranca.Numero)
                    If tcPes.EnderecoCobranca.Numero IsNot Nothing Then
                        .PesEnderecoCobranca.NumEnd_pend = CType(IIf(String.IsNullOrEmpty(tcPes.EnderecoCobranca.Numero),
                                                 String.Empty,
                                                 MetodosGerais.TrocarCaracteresEspeciais(tcPes.EnderecoCobranca.Numero.Trim())), String)
                    End If
                    'ComplEndereco_pend (EnderecoCobranca.Complemento)
                    If tcPes.EnderecoCobranca.Complemento IsNot Nothing Then
                        .PesEnderecoCobranca.ComplEndereco_pend = CType(IIf(String.IsNullOrEmpty(tcPes.EnderecoCobranca.Complemento),
                                                 String.Empty,
                                                 MetodosGerais.TrocarCaracteresEspeciais(tcPes.EnderecoCobranca.Complemento.Trim())), String)
                    End If
                    'ReferEnd_pend (EnderecoCobranca.Referencia)
                    If tcPes.EnderecoCobranca.Referencia IsNot Nothing Then
                        .PesEnderecoCobranca.ReferEnd_pend = CType(IIf(String.IsNullOrEmpty(tcPes.EnderecoCobranca.Referencia),
                                                 String.Empty,
                                                 MetodosGerais.TrocarCaracteresEspeciais(tcPes.EnderecoCobranca.Referencia.Trim())), String)
                    End If

                    ' Marks the cobrança address as filled, which turns on its validation and lets
                    ' it replace a stored one.
                    .PesEnderecoCobranca.EnderecoPreenchido = True

                End If


                'PesEndereco -> PesEnderecoComercial (PessoaFisica)
                'CodEmp_pend
                If tcPes.PessoaFisica.CodigoEmpresa IsNot Nothing AndAlso Not String.IsNullOrEmpty(tcPes.PessoaFisica.CodigoEmpresa) Then

                    ' Only company code and name are mapped for the commercial address.
                    .PesEnderecoComercial.CodEmp_pend = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.CodigoEmpresa),
                                                                    String.Empty,
                                                                    MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.CodigoEmpresa.Trim())), String)
                End If
                'NomeEmp_pend
                If tcPes.PessoaFisica.NomeEmpresa IsNot Nothing AndAlso Not String.IsNullOrEmpty(tcPes.PessoaFisica.NomeEmpresa) Then

                    .PesEnderecoComercial.NomeEmp_pend = CType(IIf(String.IsNullOrEmpty(tcPes.PessoaFisica.NomeEmpresa),
                                                             String.Empty,
                                                             MetodosGerais.TrocarCaracteresEspeciais(tcPes.PessoaFisica.NomeEmpresa.Trim())), String)

                    ' The commercial address counts as filled only when a company name is given; a
                    ' code alone leaves the flag as it was.
                    .PesEnderecoComercial.EnderecoPreenchido = True
                End If


            End With

            ' Each phone is mapped with the same text pattern; Pes_tel keeps its default because
            ' ImportarPessoasParaUau assigns the person's code later.
            For Each tcTel In tcPes.Telefones
                TelPesImp = New TelefonePessoa()
                With TelPesImp
                    'DDD_tel
                    If tcTel.DDD IsNot Nothing Then
                        .DDD_tel = CType(IIf(String.IsNullOrEmpty(tcTel.DDD),
                                               String.Empty,
                                               MetodosGerais.TrocarCaracteresEspeciais(tcTel.DDD.Trim())), String)

                    End If

                    'Fone_tel (Fone)
                    If tcTel.Fone IsNot Nothing Then
                        .Fone_tel = CType(IIf(String.IsNullOrEmpty(tcTel.Fone),
                                               String.Empty,
                                               MetodosGerais.TrocarCaracteresEspeciais(tcTel.Fone.Trim())), String)
                    End If

                    'Ram_tel
                    If tcTel.Ramal IsNot Nothing Then
                        .Ram_tel = CType(IIf(String.IsNullOrEmpty(tcTel.Ramal),
                                              String.Empty,
                                              MetodosGerais.TrocarCaracteresEspeciais(tcTel.Ramal.Trim())), String)
                    End If

                    'Tipo_tel
                    .Tipo_tel = CByte(tcTel.Tipo)

                    'Principal_tel
                    .Principal_tel = CByte(tcTel.Principal)

                End With
                PesTelImpDados.AdicionarTelefonesPessoas(TelPesImp)
            Next

            If PesTelImpDados.ListaTelefonesPessoas IsNot Nothing Then
                PessoaImp.TelPesImpDados = PesTelImpDados
            End If


            'PessoaVendaSpecified
            If tcPes.PessoaVendaSpecified Then
                ' Sales flags are copied only when present in the XML; PesVendaPreenchido, which
                ' decides whether they are validated and written, is not set here.
                PessoaImp.PesVenda.RecebeBoletoCorreio_pven = tcPes.PessoaVenda.RecebeBoletoCorreio
                PessoaImp.PesVenda.RecebeBoletoEmail_pven = tcPes.PessoaVenda.RecebeBoletoEmail
            End If

            Return PessoaImp

        Catch ex As Exception
            Throw
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Deserializa uma string XML para um objeto XML
    ''' </summary>
    ''' <param name="xml">String com o xml a deserializar.</param> 
    ''' <param name="classeDeRetorno">Classe que será retornada na deserialização do xml.</param>
    Private Function DeserializouXML(ByVal xml As String, ByRef classeDeRetorno As Object) As Boolean

        ' Deserializes xml into classeDeRetorno, passed ByRef so the filled object reaches the
        ' caller; an error the serializer reports through ex1 is rethrown as a new exception with
        ' the same message.
        Dim Serializador As New Utilitarios.Web.XML.XMLSerializador()
        Dim ex1 As System.Exception = Nothing

        Try
            ' The Boolean returned by Deserializar becomes this method's result; the caller relies
            ' on the exception instead.
            DeserializouXML = Serializador.Deserializar(xml, classeDeRetorno, ex1)

            If Not ex1 Is Nothing Then
                Throw New System.Exception(ex1.Message)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Caminho Xml com o Caminho e nome do arquivo XML que a ser realizada a importação para o UAU.
    ''' </summary>
    ''' <param name="UsuarioLogado">Login do usuário do uau.</param> 
    ''' <param name="CaminhoXml">Caminho de geração do arquivo XML.</param> 
    Public Function ImportarPessoasParaUau(ByVal UsuarioLogado As String,
                                           ByVal CaminhoXml As String) As String

        ' Public XML entry: loads the file, validates it against the embedded PessoasXSD schema
        ' and, when valid, imports it through ImportarDadosPessoasParaUauWS. Returns 'OK',
        ' validation text or an import message.
        Dim _XMLValidador As New Utilitarios.Web.XML.XMLValidador
        Dim xmlDoc As New Xml.XmlDocument()
        Dim PessoasImpDados1 As PessoasImpDados = New PessoasImpDados()
        Dim oGerPessoasImpDados As New GerPessoasImpDados
        Dim sbMensagemErro As New System.Text.StringBuilder()

        Try

            ' With XmlResolver set to Nothing the document resolves no external resources, such as
            ' external DTDs or entities, while loading.
            xmlDoc.XmlResolver = Nothing
            ' Load reads the file at CaminhoXml; a missing or malformed file throws, and the Catch
            ' passes it on.
            xmlDoc.Load(CaminhoXml)


            'Realiza a Validação da estrutura Xml
            If Not _XMLValidador.ValidarXML(xmlDoc.OuterXml,
                                            New String() {My.Resources.ImportacaoPessoa.PessoasXSD},
                                            New String() {String.Empty}) Then

                For X As Int16 = 0 To _XMLValidador.ErrosValidacaoCount - 1
                    sbMensagemErro.AppendLine(_XMLValidador.Erros(X))
                    sbMensagemErro.AppendLine()
                    Return sbMensagemErro.ToString()
                Next
            End If

            ' The loaded document is passed on as text and deserialized again there.
            Return ImportarDadosPessoasParaUauWS(xmlDoc.OuterXml, UsuarioLogado)

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

#End Region

#Region " Exportação de Pessoas (Tag Pessoa) via XML "

    ''' <summary>
    ''' Builds the export phone list of one person from a table that may hold phones of many
    ''' persons; only rows whose pes_tel equals CodigoPessoa are mapped, and DBNull columns are left
    ''' unset.
    ''' </summary>
    Public Function PreencherPessoaTelSerializada(ByVal TabelaTelefone As DataTable, ByVal CodigoPessoa As Int32) As List(Of tcTelefone)
        Dim ListaTel As New List(Of tcTelefone)
        Try
            Dim tcTel As tcTelefone
            For Each LinhaTel As System.Data.DataRow In TabelaTelefone.Rows
                Dim CodigoPessoaTel As Int32 = CType(LinhaTel("pes_tel"), Int32)
                tcTel = New tcTelefone

                If (CodigoPessoaTel = CodigoPessoa) Then

                    If (Not IsDBNull(LinhaTel("ram_tel"))) Then
                        tcTel.Ramal = CType(LinhaTel("ram_tel"), String)
                    End If
                    If (Not IsDBNull(LinhaTel("tipo_tel"))) Then
                        tcTel.Tipo = CType(LinhaTel("tipo_tel"), Int16)
                        ' Setting the Specified flags is what makes XmlSerializer write the type
                        ' and principal elements; without them those values are left out of the
                        ' XML.
                        tcTel.TipoSpecified = True
                    End If
                    If (Not IsDBNull(LinhaTel("ddd_tel"))) Then
                        tcTel.DDD = CType(LinhaTel("ddd_tel"), String)
                    End If
                    If (Not IsDBNull(LinhaTel("fone_tel"))) Then
                        tcTel.Fone = CType(LinhaTel("fone_tel"), String)
                    End If
                    If (Not IsDBNull(LinhaTel("principal_tel"))) Then
                        tcTel.Principal = CType(LinhaTel("principal_tel"), Int16)
                        tcTel.PrincipalSpecified = True
                    End If
                    ListaTel.Add(tcTel)
                End If
            Next
            Return ListaTel
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps an individual's row and identity document into the export object. The document is read
    ''' only when oPessoasDoc has rows; the row must contain the 'Comercial.'-prefixed company
    ''' columns, since indexing a DataRow by a missing column name throws.
    ''' </summary>
    Public Function PreencherPessoaFisSerializada(ByVal RegistroPesFis As System.Data.DataRow, ByVal oPessoasDoc As Repositorio.PessoasDoc) As tcPessoaFisica
        Dim tcPesFis As New tcPessoaFisica
        Dim ocampos As New Repositorio.PessoasDocInfo
        Dim cabecalho As String = "Comercial."
        Try

            With tcPesFis
                If oPessoasDoc.RowCount > 0 Then
                    ocampos = oPessoasDoc.GetInfoData()
                    If Not ocampos.IsColumnNull("Registro_Doc") Then .NumeroRG = ocampos.Registro_Doc
                    ' The colon joins two statements under the same single-line If, so
                    ' DataEmissaoRGSpecified is set only when a date exists.
                    If Not ocampos.IsColumnNull("DataEmissao_Doc") Then .DataEmissaoRG = ocampos.DataEmissao_Doc : .DataEmissaoRGSpecified = True
                    If Not ocampos.IsColumnNull("OrgaoEmissor_Doc") Then .OrgaoExpRG = ocampos.OrgaoEmissor_Doc
                    If Not ocampos.IsColumnNull("UF_Doc") Then .UfRG = ocampos.UF_Doc
                End If

                If (Not IsDBNull(RegistroPesFis("NumPro_pf"))) Then
                    .Profissao = CType(RegistroPesFis("NumPro_pf"), String)
                    .ProfissaoSpecified = True
                End If

                If (Not IsDBNull(RegistroPesFis(cabecalho + "CodEmp_pend"))) Then
                    .CodigoEmpresa = CType(RegistroPesFis(cabecalho + "CodEmp_pend"), String)
                End If
                If (Not IsDBNull(RegistroPesFis(cabecalho + "NomeEmp_pend"))) Then
                    .NomeEmpresa = CType(RegistroPesFis(cabecalho + "NomeEmp_pend"), String)
                End If

                If (Not IsDBNull(RegistroPesFis("cargo_pf"))) Then .Cargo = CType(RegistroPesFis("cargo_pf"), String)
                If (Not IsDBNull(RegistroPesFis("dtadm_pf"))) Then .DataAdmissao = CType(RegistroPesFis("dtadm_pf"), Date) : .DataAdmissaoSpecified = True
                If (Not IsDBNull(RegistroPesFis("sexo_pf"))) Then .Sexo = CType(RegistroPesFis("sexo_pf"), String)
                If (Not IsDBNull(RegistroPesFis("estciv_pf"))) Then .EstadoCivil = CType(RegistroPesFis("estciv_pf"), String)
                If (Not IsDBNull(RegistroPesFis("RegCasamento_pf"))) Then .RegimeCasamento = CType(RegistroPesFis("RegCasamento_pf"), String)
                If (Not IsDBNull(RegistroPesFis("naturalid_pf"))) Then .Naturalidade = CType(RegistroPesFis("naturalid_pf"), String)
                If (Not IsDBNull(RegistroPesFis("UfNasc_pf"))) Then .UFNaturalidade = CType(RegistroPesFis("UfNasc_pf"), String)
                If (Not IsDBNull(RegistroPesFis("nacion_pf"))) Then .Nacionalidade = CType(RegistroPesFis("nacion_pf"), String)
                If (Not IsDBNull(RegistroPesFis("mae_pf"))) Then .NomeMae = CType(RegistroPesFis("mae_pf"), String)
                If (Not IsDBNull(RegistroPesFis("pai_pf"))) Then .NomePai = CType(RegistroPesFis("pai_pf"), String)
                If (Not IsDBNull(RegistroPesFis("UniaoEstavel_pf"))) Then .UniaoEstavel = Convert.ToInt32(RegistroPesFis("UniaoEstavel_pf")) : .UniaoEstavelSpecified = True
            End With
            Return tcPesFis
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the 'Cobranca.'-prefixed columns into an export address; an empty CEP is left unset
    ''' just like a DBNull one.
    ''' </summary>
    Public Function PreencherPessoaEnderecoCobrancaSerializada(ByVal RegistroPesEnd As System.Data.DataRow) As tcPessoaEndereco
        Dim tcPesEnd As New tcPessoaEndereco
        Dim cabecalho As String = "Cobranca."
        Try
            With tcPesEnd
                If (Not IsDBNull(RegistroPesEnd(cabecalho + "Endereco_pend"))) Then .Endereco = CType(RegistroPesEnd(cabecalho + "Endereco_pend"), String)
                If (Not IsDBNull(RegistroPesEnd(cabecalho + "Bairro_pend"))) Then .Bairro = CType(RegistroPesEnd(cabecalho + "Bairro_pend"), String)
                If (Not IsDBNull(RegistroPesEnd(cabecalho + "Cidade_pend"))) Then .Cidade = CType(RegistroPesEnd(cabecalho + "Cidade_pend"), String)
                If (Not IsDBNull(RegistroPesEnd(cabecalho + "UF_pend"))) Then .Uf = CType(RegistroPesEnd(cabecalho + "UF_pend"), String)
                If (Not IsDBNull(RegistroPesEnd(cabecalho + "CEP_pend"))) Then
                    If (Not String.IsNullOrEmpty(CType(RegistroPesEnd(cabecalho + "CEP_pend"), String))) Then
                        .Cep = CType(RegistroPesEnd(cabecalho + "CEP_pend"), String)
                    End If
                End If
                If (Not IsDBNull(RegistroPesEnd(cabecalho + "NumEnd_pend"))) Then .Numero = CType(RegistroPesEnd(cabecalho + "NumEnd_pend"), String)
                If (Not IsDBNull(RegistroPesEnd(cabecalho + "ComplEndereco_pend"))) Then .Complemento = CType(RegistroPesEnd(cabecalho + "ComplEndereco_pend"), String)
                If (Not IsDBNull(RegistroPesEnd(cabecalho + "ReferEnd_pend"))) Then .Referencia = CType(RegistroPesEnd(cabecalho + "ReferEnd_pend"), String)
            End With
            Return tcPesEnd
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the two boleto flags into the export sales object, each only when not DBNull, converted
    ''' to Byte.
    ''' </summary>
    Public Function PreencherPessoaVendaSerializada(ByVal RegistroPesVenda As System.Data.DataRow) As tcPessoaVenda
        Dim tcPesVenda As New tcPessoaVenda
        Try
            With tcPesVenda
                If (Not IsDBNull(RegistroPesVenda("RecebeBoletoCorreio_pven"))) Then .RecebeBoletoCorreio = Convert.ToByte(RegistroPesVenda("RecebeBoletoCorreio_pven"))
                If (Not IsDBNull(RegistroPesVenda("RecebeBoletoEmail_pven"))) Then .RecebeBoletoEmail = Convert.ToByte(RegistroPesVenda("RecebeBoletoEmail_pven"))
            End With
            Return tcPesVenda
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the two contact names into the export company object, each only when not DBNull.
    ''' </summary>
    Public Function PreencherPessoaJurSerializada(ByVal RegistroPesJur As System.Data.DataRow) As tcPessoaJuridica
        Dim tcPesJur As New tcPessoaJuridica
        Try
            If (Not IsDBNull(RegistroPesJur("contato_pj"))) Then tcPesJur.Contato1 = CType(RegistroPesJur("contato_pj"), String)
            If (Not IsDBNull(RegistroPesJur("contato2_pj"))) Then tcPesJur.Contato2 = CType(RegistroPesJur("contato2_pj"), String)
            Return tcPesJur
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the main person row and its 'Principal.'-prefixed address columns into the export
    ''' person; the row must contain those prefixed columns.
    ''' </summary>
    Public Function PreencherPessoaSerializada(ByVal RegistroPessoa As System.Data.DataRow) As tcPessoa
        Dim tcpes As New tcPessoa
        Dim cabecalho As String = "Principal."
        Try
            With tcpes
                If (Not IsDBNull(RegistroPessoa("nome_pes"))) Then .Descricao = CType(RegistroPessoa("nome_pes"), String)
                If (Not IsDBNull(RegistroPessoa("tipo_pes"))) Then .FisJur = CType(RegistroPessoa("tipo_pes"), Int16)
                ' Type 1 writes the number as a Cnpj element; any other type, a missing one
                ' included, as Cpf.
                If (.FisJur = 1) Then
                    .CpfCnpj.ItemElementName = ItemChoiceType.Cnpj
                Else
                    .CpfCnpj.ItemElementName = ItemChoiceType.Cpf
                End If
                If (Not IsDBNull(RegistroPessoa("cpf_pes"))) Then .CpfCnpj.Item = CType(RegistroPessoa("cpf_pes"), String)
                If (Not IsDBNull(RegistroPessoa("dtnasc_pes"))) Then .DtNasc = CType(RegistroPessoa("dtnasc_pes"), Date) : .DtNascSpecified = True
                If (Not IsDBNull(RegistroPessoa("NomeFant_Pes"))) Then .NomeFantasia = CType(RegistroPessoa("NomeFant_Pes"), String)
                If (Not IsDBNull(RegistroPessoa("InscrMunic_pes"))) Then .InscMunicipal = CType(RegistroPessoa("InscrMunic_pes"), String)
                If (Not IsDBNull(RegistroPessoa("inscrest_pes"))) Then .InscEstadual = CType(RegistroPessoa("inscrest_pes"), String)
                If (Not IsDBNull(RegistroPessoa("Email_pes"))) Then .Email = CType(RegistroPessoa("Email_pes"), String)
                If (Not IsDBNull(RegistroPessoa("EndWWW_pes"))) Then .HomePage = CType(RegistroPessoa("EndWWW_pes"), String)
                If (Not IsDBNull(RegistroPessoa(cabecalho + "Endereco_pend"))) Then .Endereco = CType(RegistroPessoa(cabecalho + "Endereco_pend"), String)
                If (Not IsDBNull(RegistroPessoa(cabecalho + "Bairro_pend"))) Then .Setor = CType(RegistroPessoa(cabecalho + "Bairro_pend"), String)
                If (Not IsDBNull(RegistroPessoa(cabecalho + "Cidade_pend"))) Then .Cidade = CType(RegistroPessoa(cabecalho + "Cidade_pend"), String)
                If (Not IsDBNull(RegistroPessoa(cabecalho + "UF_pend"))) Then .Uf = CType(RegistroPessoa(cabecalho + "UF_pend"), String)
                If (Not IsDBNull(RegistroPessoa(cabecalho + "CEP_pend"))) Then
                    If (Not String.IsNullOrEmpty(CType(RegistroPessoa(cabecalho + "CEP_pend"), String))) Then
                        .Cep = CType(RegistroPessoa(cabecalho + "CEP_pend"), String)
                    End If
                End If
                If (Not IsDBNull(RegistroPessoa(cabecalho + "NumEnd_pend"))) Then .Numero = CType(RegistroPessoa(cabecalho + "NumEnd_pend"), String)
                If (Not IsDBNull(RegistroPessoa(cabecalho + "ComplEndereco_pend"))) Then .Complemento = CType(RegistroPessoa(cabecalho + "ComplEndereco_pend"), String)
                If (Not IsDBNull(RegistroPessoa(cabecalho + "ReferEnd_pend"))) Then .Referencia = CType(RegistroPessoa(cabecalho + "ReferEnd_pend"), String)
                If (Not IsDBNull(RegistroPessoa("HabilitadoRiscoSacado_pes"))) Then .HabilitaRiscoSacado = Convert.ToByte(RegistroPessoa("HabilitadoRiscoSacado_pes"))
                ' The stored person code is exported as Codigo.
                If (Not IsDBNull(RegistroPessoa("Cod_pes"))) Then .Codigo = CType(RegistroPessoa("Cod_pes"), Integer)
            End With
            Return tcpes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Serializes the persons and writes the XML to CaminhoArquivo in UTF-8, replacing any existing
    ''' file. Returns Sucesso True; errors are rethrown.
    ''' </summary>
    Public Function GerarXMLPessoas(ByVal Pessoas As PessoaXSD, ByVal CaminhoArquivo As String) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Try
            '*********************************GERA O ARQUIVO XML***************************************************

            Dim Serializador As New Utilitarios.Web.XML.XMLSerializador()
            Dim ex1 As New System.Exception
            Dim xmlPessoas As String = Serializador.Serializar(Pessoas)

            ' False means overwrite, not append.
            Dim oStream As New IO.StreamWriter(CaminhoArquivo, False, System.Text.Encoding.UTF8)
            oStream.Write(xmlPessoas.Trim)
            oStream.Close()
            Resultado.Sucesso = True
        Catch ex As System.Exception
            Throw ex
        End Try
        Return Resultado
    End Function

    ''' <summary>
    ''' Looks up the address by street and CEP and, when a match exists, fills street, district and
    ''' city numbers from the first row; without a match the info is returned with those fields as
    ''' they were.
    ''' </summary>
    Public Function PreencheEnderecoInfo(ByVal pesEnderecoInfo As PesEnderecoInfo) As PesEnderecoInfo
        Try
            Dim PessoasRepos As New GerPessoas
            Dim rec As UAUADODB.Recordset
            rec = PessoasRepos.ConsultarEnderecoPorLogradouroEndereco(pesEnderecoInfo.Endereco_pend, pesEnderecoInfo.CEP_pend, False)
            If Not rec.EOF Then
                pesEnderecoInfo.NumLogr_pend = rec.Fields("NumLogr_logBrr").Value
                pesEnderecoInfo.NumBrr_pend = rec.Fields("NumBrr_logBrr").Value
                pesEnderecoInfo.NumCid_pend = rec.Fields("NumCid_brr").Value
            End If

            Return pesEnderecoInfo
        Catch ex As Exception
            Throw ex
        Finally
        End Try
    End Function

#End Region

#Region " Gerar Salario Funcionario "

    ''' <summary>
    ''' Realiza a inclusão/alteração da renda do funcionário.
    ''' </summary>
    Private Sub GravarSalarioFuncionario(ByVal codPes As Int32, ByVal pesImp As Pessoa, ByVal usuarioLogado As String)
        ' Writes an individual's income into the SalarioFunc row that has no NumCapRH_SalF. With
        ' no such row a new one is inserted with the next Num_SalF; with one, it is updated when
        ' amount or currency changed.
        Try

            Dim RepoSalarioFunc As New SalarioFunc
            Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder()
            Dim rsUAU As UAUADODB.Recordset = New UAUADODB.RecordsetClass()
            Dim numFun As Integer = 0

            ' Only rows with NumCapRH_SalF NULL are considered, so the person's other salary rows
            ' are never touched.
            rsUAU = RepoSalarioFunc.LoadSqlRecordset(String.Format("SELECT * FROM SalarioFunc WHERE NumCapRH_SalF IS NULL " & _
                                                                   " AND CodPes_SalF = {0}", codPes), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            ' EOF means no open salary row exists, so a new one is inserted.
            If rsUAU.EOF Then
                '******Inclusão******
                rsUAU = RepoSalarioFunc.LoadSqlRecordset(String.Format("SELECT max(Num_SalF) as Num_SalF FROM SalarioFunc WHERE CodPes_SalF = {0}", codPes))
                ' MAX without GROUP BY always returns one row, NULL when the person has no salary
                ' rows: none gives 1, rows numbered 1 and 2 give 3.
                If Not rsUAU.EOF Then
                    If IsDBNull(rsUAU.Fields("Num_SalF").Value) Then
                        numFun = 1
                    Else
                        numFun = rsUAU.Fields("Num_SalF").Value + 1
                    End If
                End If

                sql.Clear()
                sql.AppendLine("INSERT INTO SalarioFunc (CodPes_SalF, Num_SalF, NumCapRH_SalF, Renda_SalF, Moeda_SalF, UsrCad_SalF, DataCad_SalF, UsrAlt_SalF, DataAlt_SalF)")
                ' The amount is turned into text and its comma replaced by a dot, so 1234,56 in a
                ' comma-decimal culture becomes 1234.56 in the SQL; single quotes in currency and
                ' user are doubled to stay inside their literals.
                sql.AppendLine(String.Format("Values ({0}, {1}, NULL, {2},'{3}', '{4}', {5}, NULL, NULL)", codPes, numFun, Replace(pesImp.PesFis.Valor_pf, ",", "."), Replace(pesImp.PesFis.Moeda_pf, "'", "''"), Replace(usuarioLogado, "'", "''"), MetodosGerais.FormatarDataBD(Date.Today, False)))
                Dim retAfectados As Integer
                RepoSalarioFunc.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, retAfectados)

            Else
                '******Alteração******
                numFun = CType(rsUAU.Fields("Num_SalF").Value, Integer)

                ' When the amount matches to 4 decimal places and the currency is the same, nothing
                ' is written, and UsrAlt_SalF and DataAlt_SalF stay as they were.
                If Math.Round(rsUAU.Fields("Renda_SalF").Value, 4) = Math.Round(pesImp.PesFis.Valor_pf, 4) AndAlso rsUAU.Fields("Moeda_SalF").Value.ToString() = pesImp.PesFis.Moeda_pf Then
                    Return
                End If

                ' sql is cleared before the update text is built.
                sql.Clear()
                sql.AppendLine("UPDATE SalarioFunc SET ")
                ' Amount and currency get the same formatting and quoting as in the insert;
                ' UsrAlt_SalF and DataAlt_SalF record who changed the row and on which day.
                sql.AppendLine(String.Format("Renda_SalF = {0}, ", Replace(pesImp.PesFis.Valor_pf, ",", ".")))
                sql.AppendLine(String.Format("Moeda_SalF = '{0}', ", Replace(pesImp.PesFis.Moeda_pf, "'", "''")))
                sql.AppendLine(String.Format("UsrAlt_SalF = '{0}', ", Replace(usuarioLogado, "'", "''")))
                sql.AppendLine(String.Format("DataAlt_SalF = {0} ", MetodosGerais.FormatarDataBD(Date.Today, False)))
                ' The update targets the same person, number and NULL NumCapRH_SalF as the row
                ' read above.
                sql.AppendLine(String.Format("WHERE CodPes_SalF = {0} AND Num_SalF = {1} AND NumCapRH_SalF IS NULL ", codPes, numFun))
                Dim retAfectados As Integer
                RepoSalarioFunc.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, retAfectados)

            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class


End Namespace
