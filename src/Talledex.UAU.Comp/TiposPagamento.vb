''' <summary>
''' COM-visible catalogue entry of an electronic payment type (CNAB service type) of a bank, the
''' companion of FormasPagamento. The entries come from TipoPagamentoEletronico and the payment
''' forms each type is linked to (TipoFormaPagamentoEletronico); TipoFormaPagamento is the group
''' that FormasPagamento gives to the linked form, so a type can be matched to a form.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class TiposPagamento

    'variáveis privadas das propriedades
    Private _banco As Integer
    Private _tipoPgtoEletronico As String
    Private _descricaoPagamento As String
    Private _tipoFormaPagamento As Byte

    ''' <summary>
    ''' Type codes looked for when a bar code is put on a payment process: 20 is the CNAB 240
    ''' supplier payment type (the one the HCM integration sets with a Pix QR code form); 3 and 1
    ''' are the CNAB 240 "boleto de pagamento eletrônico" and "cobrança" types.
    ''' </summary>
    Public Enum CodigoTipoPagamentoEletronico
        CobrancaBradesco = 1
        Titulo = 3
        LiquidacaoTitulos = 20
    End Enum

#Region " Propriedades da Interface "
    Public Property Banco() As Integer
        Get
            Banco = _banco
        End Get
        Set(ByVal Value As Integer)
            _banco = Value
        End Set
    End Property

    ''' <summary>
    ''' The type code as stored (CodTipo_tpe), for example "20".
    ''' </summary>
    Public Property TipoPgtoEletronico() As String
        Get
            TipoPgtoEletronico = _tipoPgtoEletronico
        End Get
        Set(ByVal Value As String)
            _tipoPgtoEletronico = Value
        End Set
    End Property

    ''' <summary>
    ''' The type code under the name the API validation reads.
    ''' </summary>
    Public ReadOnly Property Codigo() As String
        Get
            Codigo = _tipoPgtoEletronico
        End Get
    End Property

    Public Property DescricaoPagamento() As String
        Get
            DescricaoPagamento = _descricaoPagamento
        End Get
        Set(ByVal Value As String)
            _descricaoPagamento = Value
        End Set
    End Property

    Public Property TipoFormaPagamento() As Byte
        Get
            TipoFormaPagamento = _tipoFormaPagamento
        End Get
        Set(ByVal Value As Byte)
            _tipoFormaPagamento = Value
        End Set
    End Property
#End Region

#Region " Métodos da Interface "
    ''' <summary>
    ''' One entry per bank, type and form group. A type linked to forms of two groups appears twice;
    ''' a link to a form that RetornarFormasPagamento does not list gives no entry.
    ''' </summary>
    Public Function RetornarTiposPagamento() As TiposPagamento()
        Dim listaTiposPagamento As New List(Of TiposPagamento)
        Dim tipoPagamento As TiposPagamento
        Dim repoBanco As New Talledex.UAU.Repositorio.BancoPagamentoEletronico
        Dim formas As List(Of FormasPagamento)
        Dim forma As FormasPagamento
        Dim rs As UAUADODB.Recordset
        Try
            formas = New FormasPagamento().RetornarFormasPagamento().ToList()

            Dim sql As String = " SELECT DISTINCT NumBanco_tpe, CodTipo_tpe, DescricaoTipo_tpe, CodForma_fpe " &
                                " FROM TipoPagamentoEletronico " &
                                " INNER JOIN TipoFormaPagamentoEletronico ON Numtpe_tfpe = Num_tpe " &
                                " INNER JOIN FormaPagamentoEletronico ON Num_fpe = Numfpe_tfpe " &
                                " ORDER BY NumBanco_tpe, CodTipo_tpe "

            rs = repoBanco.LoadSqlRecordset(sql)

            Do While Not rs.EOF
                ' Form codes compare as numbers, as in ValidarFormaPagamentoBanco ("05" and "5").
                forma = formas.Find(Function(f) f.Banco = CInt(rs.Fields("NumBanco_tpe").Value) AndAlso Val(f.FormaPgtoEletronico) = Val(rs.Fields("CodForma_fpe").Value & ""))

                If forma IsNot Nothing Then
                    tipoPagamento = New TiposPagamento
                    tipoPagamento.Banco = rs.Fields("NumBanco_tpe").Value
                    tipoPagamento.TipoPgtoEletronico = rs.Fields("CodTipo_tpe").Value & ""
                    tipoPagamento.DescricaoPagamento = rs.Fields("DescricaoTipo_tpe").Value & ""
                    tipoPagamento.TipoFormaPagamento = forma.TipoFormaPagamento

                    If Not listaTiposPagamento.Exists(Function(t) t.Banco = tipoPagamento.Banco AndAlso t.TipoPgtoEletronico = tipoPagamento.TipoPgtoEletronico AndAlso t.TipoFormaPagamento = tipoPagamento.TipoFormaPagamento) Then
                        listaTiposPagamento.Add(tipoPagamento)
                    End If
                End If

                rs.MoveNext()
            Loop

            RetornarTiposPagamento = listaTiposPagamento.ToArray

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
End Class

'fim da classe
