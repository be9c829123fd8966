' Holds importable person data (address, sale options and phones) in COM-visible classes that
' callers fill property by property and then turn into repository info objects through
' GetInfoData. PessoaEndereco and PessoaVenda copy a value only when its string form is not empty,
' while TelefonePessoa copies every value. PesTelImpDados gathers TelefonePessoa objects in an
' array that grows by one slot on each add. Neither the EnderecoPreenchido flag nor the
' PesVendaPreenchido flag is copied into the info objects.
Imports Talledex.UAU.Comp.DTOs
Imports Talledex.UAU.Repositorio

Namespace ImportaDados
<ComClass()> _
Public Class PessoaEndereco

    ''' <summary>
    ''' Every backing field is an Object, so each typed getter converts late-bound: an unset field
    ''' reads back as Nothing for strings, 0 for Byte properties and False for EnderecoPreenchido.
    ''' </summary>
    Private CodPesEnderecoValue As Object
    Private TipoPesEnderecoValue As Object
    Private EnderecoPesEnderecoValue As Object
    Private BairroPesEnderecoValue As Object
    Private CidadePesEnderecoValue As Object
    Private UFPesEnderecoValue As Object
    Private CEPPesEnderecoValue As Object
    Private NumEndPesEnderecoValue As Object
    Private ComplEnderecoPesEnderecoValue As Object
    Private ReferEndPesEnderecoValue As Object
    Private ProprioPesEnderecoValue As Object
    Private NumCidPesEnderecoValue As Object
    Private NumBrrPesEnderecoValue As Object
    Private NumLogrPesEnderecoValue As Object
    Private CodEmpPesEnderecoValue As Object
    Private NomeEmpPesEnderecoValue As Object
    Private TipoEndEmpPesEnderecoValue As Object
    Private EnderecoPreenchidoValue As Object

    ''' <summary>
    ''' Replaced by a new instance on every GetInfoData read, so results handed out earlier are not
    ''' touched by later reads.
    ''' </summary>
    Private infoPesEndereco As PesEnderecoInfo

    ''' <summary>
    ''' Strings are stored as given; an empty string is kept here and only filtered out in
    ''' GetInfoData.
    ''' </summary>
    Public Property CodPes_pend As String
        Get
            Return CodPesEnderecoValue
        End Get
        Set(value As String)
            CodPesEnderecoValue = value
        End Set
    End Property

    Public Property Tipo_pend As Byte
        Get
            Return TipoPesEnderecoValue
        End Get
        Set(value As Byte)
            TipoPesEnderecoValue = value
        End Set
    End Property

    Public Property Endereco_pend As String
        Get
            Return EnderecoPesEnderecoValue
        End Get
        Set(value As String)
            EnderecoPesEnderecoValue = value
        End Set
    End Property

    Public Property Bairro_pend As String
        Get
            Return BairroPesEnderecoValue
        End Get
        Set(value As String)
            BairroPesEnderecoValue = value
        End Set
    End Property

    Public Property Cidade_pend As String
        Get
            Return CidadePesEnderecoValue
        End Get
        Set(value As String)
            CidadePesEnderecoValue = value
        End Set
    End Property

    Public Property UF_pend As String
        Get
            Return UFPesEnderecoValue
        End Get
        Set(value As String)
            UFPesEnderecoValue = value
        End Set
    End Property

    Public Property CEP_pend As String
        Get
            Return CEPPesEnderecoValue
        End Get
        Set(value As String)
            CEPPesEnderecoValue = value
        End Set
    End Property

    Public Property NumEnd_pend As String
        Get
            Return NumEndPesEnderecoValue
        End Get
        Set(value As String)
            NumEndPesEnderecoValue = value
        End Set
    End Property

    Public Property ComplEndereco_pend As String
        Get
            Return ComplEnderecoPesEnderecoValue
        End Get
        Set(value As String)
            ComplEnderecoPesEnderecoValue = value
        End Set
    End Property

    Public Property ReferEnd_pend As String
        Get
            Return ReferEndPesEnderecoValue
        End Get
        Set(value As String)
            ReferEndPesEnderecoValue = value
        End Set
    End Property

    Public Property Proprio_pend As Byte
        Get
            Return ProprioPesEnderecoValue
        End Get
        Set(value As Byte)
            ProprioPesEnderecoValue = value
        End Set
    End Property

    Public Property NumCid_pend As String
        Get
            Return NumCidPesEnderecoValue
        End Get
        Set(value As String)
            NumCidPesEnderecoValue = value
        End Set
    End Property

    Public Property NumBrr_pend As String
        Get
            Return NumBrrPesEnderecoValue
        End Get
        Set(value As String)
            NumBrrPesEnderecoValue = value
        End Set
    End Property

    Public Property NumLogr_pend As String
        Get
            Return NumLogrPesEnderecoValue
        End Get
        Set(value As String)
            NumLogrPesEnderecoValue = value
        End Set
    End Property

    Public Property CodEmp_pend As String
        Get
            Return CodEmpPesEnderecoValue
        End Get
        Set(value As String)
            CodEmpPesEnderecoValue = value
        End Set
    End Property

    Public Property NomeEmp_pend As String
        Get
            Return NomeEmpPesEnderecoValue
        End Get
        Set(value As String)
            NomeEmpPesEnderecoValue = value
        End Set
    End Property

    Public Property TipoEndEmp_pend As Byte
        Get
            Return TipoEndEmpPesEnderecoValue
        End Get
        Set(value As Byte)
            TipoEndEmpPesEnderecoValue = value
        End Set
    End Property

    ''' <summary>
    ''' Kept only on this object for the caller; GetInfoData does not pass it on.
    ''' </summary>
    Public Property EnderecoPreenchido As Boolean
        Get
            Return EnderecoPreenchidoValue
        End Get
        Set(value As Boolean)
            EnderecoPreenchidoValue = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a fresh PesEnderecoInfo on each read and leaves unset string fields at the info
    ''' object's own defaults, since a Nothing or empty string is skipped.
    ''' </summary>
    Public ReadOnly Property GetInfoData As PesEnderecoInfo
        Get
            infoPesEndereco = New PesEnderecoInfo

            With infoPesEndereco
                If Not String.IsNullOrEmpty(CodPes_pend) Then
                    .CodPes_pend = CodPes_pend
                End If
                ' The Byte is converted to its string form before the test, and a Byte never
                ' yields an empty string (0 gives "0"), so Tipo_pend is always copied; the same
                ' holds for Proprio_pend and TipoEndEmp_pend.
                If Not String.IsNullOrEmpty(Tipo_pend) Then
                    .Tipo_pend = Tipo_pend
                End If
                ' An empty string counts as unset here, so the info object keeps its own default
                ' instead of receiving the empty text.
                If Not String.IsNullOrEmpty(Endereco_pend) Then
                    .Endereco_pend = Endereco_pend
                End If
                If Not String.IsNullOrEmpty(Bairro_pend) Then
                    .Bairro_pend = Bairro_pend
                End If
                If Not String.IsNullOrEmpty(Cidade_pend) Then
                    .Cidade_pend = Cidade_pend
                End If
                If Not String.IsNullOrEmpty(UF_pend) Then
                    .UF_pend = UF_Pend
                End If
                If Not String.IsNullOrEmpty(CEP_Pend) Then
                    .CEP_pend = CEP_Pend
                End If
                If Not String.IsNullOrEmpty(NumEnd_pend) Then
                    .NumEnd_pend = NumEnd_pend
                End If
                If Not String.IsNullOrEmpty(ComplEndereco_pend) Then
                    .ComplEndereco_pend = ComplEndereco_pend
                End If
                If Not String.IsNullOrEmpty(ReferEnd_pend) Then
                    .ReferEnd_pend = ReferEnd_pend
                End If
                If Not String.IsNullOrEmpty(Proprio_pend) Then
                    .Proprio_pend = Proprio_pend
                End If
                If Not String.IsNullOrEmpty(NumCid_pend) Then
                    .NumCid_pend = NumCid_pend
                End If
                If Not String.IsNullOrEmpty(NumBrr_pend) Then
                    .NumBrr_pend = NumBrr_pend
                End If
                If Not String.IsNullOrEmpty(NumLogr_pend) Then
                    .NumLogr_pend = NumLogr_pend
                End If
                If Not String.IsNullOrEmpty(CodEmp_pend) Then
                    .CodEmp_pend = CodEmp_pend
                End If
                If Not String.IsNullOrEmpty(NomeEmp_pend) Then
                    .NomeEmp_pend = NomeEmp_pend
                End If
                If Not String.IsNullOrEmpty(TipoEndEmp_pend) Then
                    .TipoEndEmp_pend = TipoEndEmp_pend
                End If
            End With

            Return infoPesEndereco
        End Get
    End Property

End Class

    
''' <summary>
''' Holds a person's sale options; GetInfoData turns the two Byte flags into Booleans on a new
''' PesVendaInfo.
''' </summary>
<ComClass()> _
Public Class PessoaVenda

    Private CodPeValue As Integer
    Private RecebeBoletoCorreioValue As Byte
    Private RecebeBoletoEmailValue As Byte
    Private pesVendaPreenchidoValue As Boolean

    ''' <summary>
    ''' Overwritten with a new PesVendaInfo on every GetInfoData read.
    ''' </summary>
    Private infoPesVenda As PesVendaInfo

    Public Property CodPes_pven As Integer
        Get
            Return CodPeValue
        End Get
        Set(value As Integer)
            CodPeValue = value
        End Set
    End Property

    Public Property RecebeBoletoCorreio_pven As Byte
        Get
            Return RecebeBoletoCorreioValue
        End Get
        Set(value As Byte)
            RecebeBoletoCorreioValue = value
        End Set
    End Property

    Public Property RecebeBoletoEmail_pven As Byte
        Get
            Return RecebeBoletoEmailValue
        End Get
        Set(value As Byte)
            RecebeBoletoEmailValue = value
        End Set
    End Property

    Public Property PesVendaPreenchido As Boolean
        Get
            Return pesVendaPreenchidoValue
        End Get
        Set(value As Boolean)
            pesVendaPreenchidoValue = value
        End Set
    End Property

    Public ReadOnly Property GetInfoData As PesVendaInfo
        Get
            infoPesVenda = New PesVendaInfo

            With infoPesVenda
                ' An Integer converted to string is never empty, so the code is always copied,
                ' including 0 when it was never set.
                If Not String.IsNullOrEmpty(CodPes_pven) Then
                    .CodPes_pven = CodPes_pven
                End If
                ' CBool maps 0 to False and any other Byte to True, so 1 and 2 both give True; the
                ' test itself always passes for the same reason as the code above.
                If Not String.IsNullOrEmpty(RecebeBoletoCorreio_pven) Then
                    .RecebeBoletoCorreio_pven = CBool(RecebeBoletoCorreio_pven)
                End If
                If Not String.IsNullOrEmpty(RecebeBoletoEmail_pven) Then
                    .RecebeBoletoEmail_pven = CBool(RecebeBoletoEmail_pven)
                End If
            End With

            Return infoPesVenda
        End Get
    End Property
End Class

''' <summary>
''' Collects TelefonePessoa objects in a plain array; the list stays Nothing until the first add.
''' </summary>
<ComClass()> _
Public Class PesTelImpDados

    Private listaTelPesValue As TelefonePessoa()

    ''' <summary>
    ''' Returns the live array, so a caller can change its elements or replace it;
    ''' AdicionarTelefonesPessoas works on whatever array is set here.
    ''' </summary>
    Public Property ListaTelefonesPessoas As TelefonePessoa()
        Get
            Return listaTelPesValue
        End Get
        Set(value As TelefonePessoa())
            listaTelPesValue = value
        End Set
    End Property

    ''' <summary>
    ''' Appends one phone by growing the array by exactly one slot, which copies every existing
    ''' element on each call.
    ''' </summary>
    Public Sub AdicionarTelefonesPessoas(telPes As TelefonePessoa)
        Dim p As Integer = 0
        Try
            ' A Nothing list becomes a one-slot array and p stays 0, so the first phone lands at
            ' index 0.
            If (ListaTelefonesPessoas Is Nothing) Then
                ListaTelefonesPessoas = Array.CreateInstance(GetType(TelefonePessoa), 1)
            Else
                ' p is the new last index: with two phones the upper bound is 1, p is 2, the array
                ' grows to three slots and the new phone goes to index 2; an empty array set from
                ' outside has upper bound -1, so p is 0.
                p = ListaTelefonesPessoas.GetUpperBound(0) + 1
                ReDim Preserve ListaTelefonesPessoas(p)
            End If
            ' SetValue writes the phone into the new last slot; a Nothing telPes is stored as it
            ' is.
            ListaTelefonesPessoas.SetValue(telPes, p)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class

''' <summary>
''' Holds one phone of a person; unlike the other classes it copies every field into its info object
''' without checking for empty values.
''' </summary>
<ComClass()> _
Public Class TelefonePessoa

    Private pesValue As Integer
    Private foneValue As String
    Private dddValue As String
    Private ramValue As String
    Private tipoValue As Byte
    Private principalValue As Byte

    ''' <summary>
    ''' Created once with the object and reused: GetInfoData returns this same PesTelInfo every
    ''' time, so a result kept by a caller changes when the properties are changed and GetInfoData
    ''' is read again.
    ''' </summary>
    Private infoTelPes As New PesTelInfo

    Property Pes_tel As Integer
        Get
            Return pesValue
        End Get
        Set(value As Integer)
            pesValue = value
        End Set
    End Property

    Property Fone_tel As String
        Get
            Return foneValue
        End Get
        Set(value As String)
            foneValue = value
        End Set
    End Property
    Property DDD_tel As String
        Get
            Return dddValue
        End Get
        Set(value As String)
            dddValue = value
        End Set
    End Property

    Property Ram_tel As String
        Get
            Return ramValue
        End Get
        Set(value As String)
            ramValue = value
        End Set
    End Property

    Property Tipo_tel As Byte
        Get
            Return tipoValue
        End Get
        Set(value As Byte)
            tipoValue = value
        End Set
    End Property

    Property Principal_tel As Byte
        Get
            Return principalValue
        End Get
        Set(value As Byte)
            principalValue = value
        End Set
    End Property

    ReadOnly Property GetInfoData As PesTelInfo
        Get
            ' Each field is copied unconditionally, so Nothing strings and zero Bytes overwrite
            ' whatever the shared info object held before.
            With infoTelPes
                .Pes_tel = Pes_tel
                .Fone_tel = Fone_tel
                .Ddd_tel = DDD_tel
                .Ram_tel = Ram_tel
                .Tipo_tel = Tipo_tel
                .Principal_tel = Principal_tel
            End With
            Return infoTelPes
        End Get
    End Property
End Class
End Namespace
