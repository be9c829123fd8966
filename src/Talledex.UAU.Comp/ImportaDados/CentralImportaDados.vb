' Holds person records for import as COM-visible classes. PessoasImpDados collects Pessoa objects
' in an array. Each Pessoa carries its own scalar fields plus nested objects for natural-person
' data, identity document, company contacts, three addresses, sales data and phones. Each data
' class exposes GetInfoData, which builds a fresh info object and copies only the fields that hold
' a value. A Pessoa's GetInfoData maps only its own scalar fields, so the nested objects are read
' through their own GetInfoData.
Imports Talledex.UAU.Comp.Cadastros
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports System.Xml.Serialization

Namespace ImportaDados

    ''' <summary>
    ''' ListaPessoas stays Nothing until the first call to AdicionarPessoas.
    ''' </summary>
    <ComClass()>
    Public Class PessoasImpDados

#Region " Propriedades "

        Public Property ListaPessoas() As Pessoa()

#End Region

#Region " Métodos "

        ''' <summary>
        ''' Appends pes by growing the array one slot per call, so each add copies the whole
        ''' existing array. A Nothing argument is stored like any other element.
        ''' </summary>
        Public Sub AdicionarPessoas(ByVal pes As Pessoa)

            Dim index As Integer = 0

            Try

                ' On the first call a one-element array is created and index stays 0.
                If ListaPessoas Is Nothing Then

                    ListaPessoas = New Pessoa(0) {}

                Else

                    ' The next free slot is one past the upper bound. With three people stored
                    ' (bound 2), index is 3 and the array grows to four elements while keeping the
                    ' existing entries.
                    index = ListaPessoas.GetUpperBound(0) + 1
                    ReDim Preserve ListaPessoas(index)

                End If

                'Adiciona a pessoa na posição do índice da lista.
                ListaPessoas.SetValue(pes, index)

            Catch ex As Exception
                ' The bare Throw rethrows the same exception with its original stack trace.
                Throw
            End Try

        End Sub

#End Region

    End Class

    <ComClass()>
    Public Class Pessoa

#Region " Propriedades "

        ''' <summary>
        ''' Overwritten on every read of GetInfoData, so it holds only the most recently built info
        ''' object.
        ''' </summary>
        Private infoPessoa As PessoasInfo
        Private _CEI As String

#End Region

#Region " Propriedades de Dados "

        Public Property Nome_pes() As String

        Public Property Tipo_pes() As Byte

        Public Property Cpf_pes() As String

        Public Property DtNasc_pes() As Date

        Public Property NomeFant_pes() As String

        Public Property InscrMunic_pes() As String

        Public Property InscrEst_pes() As String

        Public Property Email_pes() As String

        Public Property EndWWW_pes() As String

        Public Property CadastradoPrefeituraGyn_pes() As Boolean

        Public Property HabilitadoRiscoSacado_pes() As Byte

        Public Property CEI_pes() As String
            Get
                Return _CEI
            End Get
            Set(ByVal value As String)
                _CEI = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other nested objects, this one has no initializer and is Nothing until
        ''' assigned.
        ''' </summary>
        Public Property TelPesImpDados() As PesTelImpDados

        ''' <summary>
        ''' The nested objects start as empty instances, so their fields can be set without creating
        ''' them first.
        ''' </summary>
        Public Property PesFis() As PessoaFisica = New PessoaFisica

        Public Property PessoaDocCI() As PessoaDocCI = New PessoaDocCI()

        Public Property PesJur() As PessoaJuridica = New PessoaJuridica()

        Public Property PesEnderecoPrincipal() As PessoaEndereco = New PessoaEndereco

        Public Property PesEnderecoCobranca() As PessoaEndereco = New PessoaEndereco

        Public Property PesEnderecoComercial() As PessoaEndereco = New PessoaEndereco

        Public Property PesVenda() As PessoaVenda = New PessoaVenda

#End Region

#Region " Propriedades Read-Only "

        ''' <summary>
        ''' Builds a new PessoasInfo on every read. Null or empty strings are skipped, so the info
        ''' object keeps its own defaults for them.
        ''' </summary>
        Public ReadOnly Property GetInfoData As PessoasInfo

            Get

                infoPessoa = New PessoasInfo

                With infoPessoa

                    If String.IsNullOrEmpty(Nome_pes) = False Then .Nome_pes = Nome_pes
                    ' Tipo_pes is a Byte converted to text such as "0", which is never empty, so
                    ' this value is always copied.
                    If String.IsNullOrEmpty(Tipo_pes) = False Then .Tipo_pes = Tipo_pes
                    If String.IsNullOrEmpty(Cpf_pes) = False Then .Cpf_pes = Cpf_pes
                    ' Parsed as (DtNasc_pes = Nothing) = False. The date is copied only when it
                    ' differs from the default Date value, 01/01/0001 00:00:00.
                    If DtNasc_pes = Nothing = False Then .Dtnasc_pes = DtNasc_pes
                    If String.IsNullOrEmpty(NomeFant_pes) = False Then .NomeFant_Pes = NomeFant_pes
                    If String.IsNullOrEmpty(InscrMunic_pes) = False Then .InscrMunic_pes = InscrMunic_pes
                    If String.IsNullOrEmpty(InscrEst_pes) = False Then .Inscrest_pes = InscrEst_pes
                    If String.IsNullOrEmpty(Email_pes) = False Then .Email_pes = Email_pes
                    If String.IsNullOrEmpty(EndWWW_pes) = False Then .EndWWW_pes = EndWWW_pes
                    ' The Boolean becomes "True" or "False" as text, so the test always passes and
                    ' the flag is always copied.
                    If String.IsNullOrEmpty(CadastradoPrefeituraGyn_pes) = False Then .CadastradoPrefeituraGyn_pes = CadastradoPrefeituraGyn_pes
                    ' Always copied. The Byte becomes a Boolean, so 0 gives False and any other
                    ' value, such as 2, gives True.
                    If String.IsNullOrEmpty(HabilitadoRiscoSacado_pes) = False Then .HabilitadoRiscoSacado_pes = Not HabilitadoRiscoSacado_pes = 0
                    If String.IsNullOrEmpty(CEI_pes) = False Then .CEI_Pes = CEI_pes

                End With

                Return infoPessoa

            End Get

        End Property

#End Region

    End Class

    <ComClass()>
    Public Class PessoaFisica

#Region " Propriedades "

        ''' <summary>
        ''' Replaced with a new object on each read of GetInfoData.
        ''' </summary>
        Private infoPesFis As PesFisInfo

#End Region

#Region " Propriedades de Dados "

        Public Property NumPro_pf() As String

        Public Property Cargo_pf() As String

        Public Property Dtadm_pf() As Date

        Public Property Sexo_pf() As String

        Public Property EstCiv_Pf() As String

        Public Property RegCasamento_Pf() As String

        Public Property Naturalid_pf() As String

        Public Property CidadeNat_pf() As String

        Public Property UfNasc_pf() As String

        Public Property Nacion_pf() As String

        Public Property CodNacao_pf() As String

        Public Property Mae_pf() As String

        Public Property Pai_pf() As String

        Public Property UniaoEstavel_pf() As Byte

        ''' <summary>
        ''' XmlSerializer writes these two elements without namespace qualification. GetInfoData
        ''' does not copy either of them into PesFisInfo.
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Moeda_pf() As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Valor_pf() As Decimal

#End Region

#Region " Propriedades Read-Only "

        ''' <summary>
        ''' Declared without an As clause, so it returns Object, and callers reach the PesFisInfo
        ''' members through late binding.
        ''' </summary>
        Public ReadOnly Property GetInfoData()
            Get

                infoPesFis = New PesFisInfo

                With infoPesFis
                    ' Only numeric text above zero is copied. Empty text is skipped, and so is
                    ' non-numeric text, which the field checks report.
                    If IsNumeric(NumPro_pf) AndAlso NumPro_pf > 0 Then .NumPro_pf = NumPro_pf
                    If String.IsNullOrEmpty(Cargo_pf) = False Then .Cargo_pf = Cargo_pf
                    ' The admission date is copied only when it differs from the default Date.
                    If Dtadm_pf = Nothing = False Then .Dtadm_pf = Dtadm_pf
                    If String.IsNullOrEmpty(Sexo_pf) = False Then .Sexo_pf = Sexo_pf
                    If String.IsNullOrEmpty(EstCiv_Pf) = False Then .Estciv_pf = EstCiv_Pf
                    If String.IsNullOrEmpty(RegCasamento_Pf) = False Then .RegCasamento_pf = RegCasamento_Pf
                    If String.IsNullOrEmpty(Naturalid_pf) = False Then .Naturalid_pf = Naturalid_pf
                    If String.IsNullOrEmpty(CidadeNat_pf) = False Then .CidadeNat_pf = CidadeNat_pf
                    If String.IsNullOrEmpty(UfNasc_pf) = False Then .UfNasc_pf = UfNasc_pf
                    If String.IsNullOrEmpty(Nacion_pf) = False Then .Nacion_pf = Nacion_pf
                    If String.IsNullOrEmpty(CodNacao_pf) = False Then .CodNacao_pf = CodNacao_pf
                    If String.IsNullOrEmpty(Mae_pf) = False Then .Mae_pf = Mae_pf
                    If String.IsNullOrEmpty(Pai_pf) = False Then .Pai_pf = Pai_pf
                    ' Always assigned, with zero mapping to False and any non-zero Byte mapping to
                    ' True.
                    .UniaoEstavel_pf = Not UniaoEstavel_pf = 0
                End With

                Return infoPesFis

            End Get
        End Property

#End Region

    End Class

    <ComClass()>
    Public Class PessoaDocCI

#Region " Propriedades "

        Private infoPessoaDoc As PessoasDocInfo

#End Region

#Region " Propriedades de Dados "

        Public Property Registro_Doc() As String

        Public Property DataEmissao_Doc() As Date

        Public Property OrgaoEmissor_Doc() As String

        Public Property UF_Doc() As String

#End Region

#Region " Propriedades Read-Only "

        ''' <summary>
        ''' Builds a fresh PessoasDocInfo from the four document fields, skipping empty text and the
        ''' default date.
        ''' </summary>
        Public ReadOnly Property GetInfoData() As PessoasDocInfo
            Get

                infoPessoaDoc = New PessoasDocInfo

                With infoPessoaDoc

                    If String.IsNullOrEmpty(Registro_Doc) = False Then .Registro_Doc = Registro_Doc
                    If DataEmissao_Doc = Nothing = False Then .DataEmissao_Doc = DataEmissao_Doc
                    If String.IsNullOrEmpty(OrgaoEmissor_Doc) = False Then .OrgaoEmissor_Doc = OrgaoEmissor_Doc
                    If String.IsNullOrEmpty(UF_Doc) = False Then .UF_Doc = UF_Doc

                End With

                Return infoPessoaDoc

            End Get
        End Property

#End Region

    End Class

    <ComClass()>
    Public Class PessoaJuridica

#Region " Propriedades "

        Private infoPessoaJuridica As PesJurInfo

#End Region

#Region " Propriedades de Dados "

        Public Property Contato_pj() As String
            Get
                Return contatoPesJur
            End Get
            Set(ByVal value As String)
                contatoPesJur = value
            End Set
        End Property
        ''' <summary>
        ''' Declared without an As clause, so the field is an Object. The property converts it to
        ''' String when read.
        ''' </summary>
        Private contatoPesJur

        Public Property Contato2_pj() As String
            Get
                Return contatoPesJur2
            End Get
            Set(ByVal value As String)
                contatoPesJur2 = value
            End Set
        End Property
        Private contatoPesJur2

#End Region

#Region " Propriedades Read-Only "

        ''' <summary>
        ''' Builds a new PesJurInfo on each read, copying each contact only when it is non-empty.
        ''' </summary>
        Public ReadOnly Property GetInfoData() As PesJurInfo
            Get

                infoPessoaJuridica = New PesJurInfo

                With infoPessoaJuridica
                    If String.IsNullOrEmpty(Contato_pj) = False Then .Contato_pj = Contato_pj
                    If String.IsNullOrEmpty(Contato2_pj) = False Then .Contato2_pj = Contato2_pj
                End With

                Return infoPessoaJuridica
            End Get
        End Property

#End Region

    End Class

End Namespace
