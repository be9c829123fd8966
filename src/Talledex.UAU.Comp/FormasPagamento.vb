''' <summary>
''' Holds one electronic payment form per instance and exposes it to COM clients: a bank number, a
''' form code kept as text, a description, a small numeric type and a flag. RetornarFormasPagamento
''' builds a fixed catalogue in memory, one block of new instances per bank, and never reads the
''' fields of the instance it is called on. ValidarFormaPagamentoBanco works the other way. It reads
''' Banco and FormaPgtoEletronico from the current instance, so both must be set before the call,
''' and looks that pair up in the FormaPagamentoEletronico table. The two methods share no state
''' besides those properties.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class FormasPagamento

    'variáveis privadas das propriedades
    Private _banco As Integer
    ''' <summary>
    ''' Kept as text so that padded codes such as "05" keep their leading zero. Bank 453 uses
    ''' unpadded codes such as "1", and the validation passes every code through Val, so both
    ''' spellings reduce to the same number.
    ''' </summary>
    Private _formaPgtoEletronico As String
    Private _descricaoPagamento As String
    ''' <summary>
    ''' In the catalogue this holds values from 0 to 7. Each one is converted at runtime from the
    ''' string handed to the setter.
    ''' </summary>
    Private _tipoFormaPagamento As Byte
    ''' <summary>
    ''' In the catalogue this is True mainly for account credits, DOC, TED and their same-owner
    ''' variants, and False for bill, tax and PIX entries.
    ''' </summary>
    Private _habilitarTipoRiscoSacado As Boolean

    ''' <summary>
    ''' Bill payment form codes of the catalogue below: 30 titles of the bank (275, 291, 356, 389
    ''' and most others), 31 titles of other banks (the one both 21 and 745 have), 4 the
    ''' compensable title of bank 453.
    ''' </summary>
    Public Enum CodigoFormaPagamentoEletronico
        BoletoBradesco = 4
        BoletoSantander_ItauAntigo_CEF = 30
        BoletoBB = 31
    End Enum

#Region " Propriedades da Interface "
    ''' <summary>
    ''' Declared Integer, while the catalogue assigns strings such as "246". The string is converted
    ''' to Integer on assignment, so text that is not numeric would fail here rather than later.
    ''' </summary>
    Public Property Banco() As Integer
        Get
            Banco = _banco
        End Get
        Set(ByVal Value As Integer)
            _banco = Value
        End Set
    End Property

    Public Property FormaPgtoEletronico() As String
        Get
            FormaPgtoEletronico = _formaPgtoEletronico
        End Get
        Set(ByVal Value As String)
            _formaPgtoEletronico = Value
        End Set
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

    Public Property HabilitarTipoRiscoSacado() As Boolean
        Get
            HabilitarTipoRiscoSacado = _habilitarTipoRiscoSacado
        End Get
        Set(ByVal Value As Boolean)
            _habilitarTipoRiscoSacado = Value
        End Set
    End Property
#End Region

#Region " Métodos da Interface "
    ''' <summary>
    ''' Returns a new array of 253 entries on every call. The order is block by block as written
    ''' below, and within a block it follows the position of the Choose arguments. Entries are not
    ''' deduplicated across banks, so a code such as "30" appears once for each bank that offers it,
    ''' each time with that bank's own description. Any conversion error leaves through the rethrow
    ''' at the end.
    ''' </summary>
    Public Function RetornarFormasPagamento() As FormasPagamento()
        Dim listaFormasPagamento As New List(Of FormasPagamento)
        Dim formaPagamento As FormasPagamento
        ' One counter is reused by every block. Each For restarts it at 1, so no block depends on
        ' where the previous one stopped.
        Dim x As Integer
        Try
            ' Choose is 1-based and picks its x-th argument, so every Choose in a block must list
            ' its values in the same positional order. Here, x = 3 gives code "19", its municipal
            ' tax description, type "1" and flag False.
            For x = 1 To 5
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "246"
                ' Codes are stored as two-digit text here. Only bank 453 below drops the leading
                ' zero.
                formaPagamento.FormaPgtoEletronico = Choose(x, "05", "13", "19", "30", "31")
                formaPagamento.DescricaoPagamento = Choose(x, "TED", "Pagamento de Concessionária", "IPTU/ISS/Outros Tributos Municipais", "Pagamento de Títulos em Cobrança no Banco ABC", "Pagamento de Títulos em Cobrança em Outros Bancos")
                ' The strings become Byte on assignment; both bill entries of this bank get "2".
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "1", "2", "2")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' y selects the bank in a nested loop: y = 1 gives bank 341 and y = 2 gives bank 444.
            ' The 20 inner entries are shared, so this block adds 40 entries.
            Dim y As Byte
            For y = 1 To 2
                For x = 1 To 20
                    formaPagamento = New FormasPagamento
                    formaPagamento.Banco = Choose(y, "341", "444")
                    formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "06", "07", "08", "10", "11", "12", "13", "17", "30", "31", "16", "19", "21", "22", "35", "91", "47")
                    ' Only the twelfth description differs between the two banks, through a nested
                    ' Choose on y. Every other code, description, type and flag is the same for
                    ' 341 and 444.
                    formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "CRÉDITO C/C DE MESMA TITULARIDADE", "CRÉDITO EM CONTA POUPANÇA", "TED DE MESMA TITULARIDADE", "DOC DE MESMA TITULARIDADE", "PIX AGÊNCIA E CONTA", "PIX COM CHAVE", "PAG. CONCESSIONÁRIAS", "GPS", Choose(y, "PAG. TÍTULOS ITAÚ", "PAG. TÍTULOS TRINUS"), "PAG. TÍTULOS EM OUTROS BANCOS", "DARF Normal", "IPTU/ISS/OUTROS TRIBUTOS MUNICIPAIS", "DARJ", "GARE - SP ICMS", "FGTS - GFIP", "GNRE e Tributos Estaduais", "PIX QR CODE")
                    formaPagamento.TipoFormaPagamento = Choose(x, "0", "3", "3", "4", "4", "3", "3", "7", "7", "4", "1", "4", "4", "1", "1", "1", "1", "1", "1", "7")
                    ' The first seven entries (credits, DOC, TED and the same-owner variants) take
                    ' True. From the PIX entries onward every flag is False.
                    formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False, False, False)
                    listaFormasPagamento.Add(formaPagamento)
                Next
            Next

            ' For bank 356 only the first four entries use type "0". The four tax entries use "1".
            For x = 1 To 8
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "356"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "30", "16", "17", "22", "35")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "TITULO DE COBRANÇA", "DARF Normal", "GPS", "GARE - SP ICMS", "FGTS")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "1", "1", "1", "1")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 275 offers only transfers and bill payment, all with type "0".
            For x = 1 To 4
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "275"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "30")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "TITULO DE COBRANÇA")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 453 uses its own code set. "4" is the compensable bill, "8" is TED and "92" is
            ' the administrative cheque.
            For x = 1 To 5
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "453"
                ' These codes have no leading zero, unlike other banks. ValidarFormaPagamentoBanco
                ' compares through Val, so "1" and "01" give the same number there.
                formaPagamento.FormaPgtoEletronico = Choose(x, "1", "2", "4", "8", "92")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TÍTULO COMPENSÁVEL", "TED", "CHEQUE ADM/DTVM")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "0")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, False, True, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 409 gives GPS type "1" and every other entry type "0", including both bill
            ' codes "29" and "30".
            For x = 1 To 8
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "409"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "14", "17", "29", "30", "31")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "CARTÃO SALÁRIO", "GPS", "PAG. TÍTULOS UNIBANCO - CNR", "PAG. TÍTULOS UNIBANCO", "PAG. TÍTULOS EM OUTROS BANCOS")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "1", "0", "0", "0")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' The bank number is passed as the string "1" and converted to Integer like the
            ' others. Concessionaire payments come last, with type "4".
            For x = 1 To 12
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "1"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "07", "30", "31", "16", "17", "21", "22", "35", "13")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "CRÉDITO EM CONTA POUPANCA", "PAG. TÍTULOS BANCO DO BRASIL", "PAG. TÍTULOS EM OUTROS BANCOS", "DARF Normal", "GPS", "DARJ", "GARE - SP ICMS", "FGTS", "PAG. CONCESSIONÁRIAS")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "0", "0", "1", "1", "1", "1", "1", "4")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            For x = 1 To 11
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "422"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "30", "31", "16", "17", "22", "35", "13", "19")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "LIQ. DE COBRANÇA SAFRA", "LIQ. DE COBRANÇA EM OUTROS BANCOS", "DARF Normal", "GPS", "GARE - SP ICMS", "FGTS", "PAG. CONCESSIONÁRIAS", "IPTU/ISS/OUTROS TRIBUTOS MUNICIPAIS")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "0", "1", "1", "1", "1", "4", "1")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 291 splits DOC across codes "03", "04" and "05". Here "05" is not TED, as it is
            ' in most other blocks, which matters when matching a code without its bank.
            For x = 1 To 5
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "291"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "04", "05", "30")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC - CIP", "DOC - STR", "DOC - COMPE BB", "BLOQUETO COBRANÇA")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "0")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Banks 237 and 208 both start with type "6" for account credit and "3" for DOC and
            ' TED, where most banks use "0". Their PIX entries take "7".
            For x = 1 To 16
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "237"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "09", "11", "12", "30", "31", "16", "17", "19", "22", "35", "91", "13", "47")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED - STR", "CRÉDITO C/C REAL TIME", "PIX AGÊNCIA E CONTA", "PIX COM CHAVE", "PAG. TÍTULOS DO MESMO BANCO", "PAG. TÍTULOS DE OUTROS BANCOS", "DARF Normal Preto Europa", "GPS", "IPTU/ISS", "GARE-ICMS", "FGTS", "GNRE e Tributos Estaduais", "PAG. CONCESSIONÁRIAS", "PIX QR CODE")
                formaPagamento.TipoFormaPagamento = Choose(x, "6", "3", "3", "6", "7", "7", "0", "0", "1", "1", "1", "1", "1", "1", "4", "7")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            For x = 1 To 10
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "399"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "07", "30", "31", "16", "17", "35", "13")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "CRÉDITO POUPANÇA", "PAG. TÍTULOS HSBC", "PAG. TÍTULOS OUTROS BANCOS", "DARF Normal", "GPS", "FGTS", "PAG. CONCESSIONÁRIAS")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "0", "0", "1", "1", "1", "4")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 104 ends with PIX QR code under type "7". Only its first five transfer and
            ' credit entries carry the flag.
            For x = 1 To 14
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "104"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "07", "08", "13", "16", "17", "19", "30", "31", "35", "91", "47")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "CRÉDITO EM CONTA POUPANCA", "TED DE MESMA TITULARIDADE", "PAG. CONCESSIONÁRIAS", "DARF Normal", "GPS", "IPTU/ISS/OUTROS TRIBUTOS MUNICIPAIS", "PAG. TÍTULOS CEF", "PAG. TÍTULOS OUTROS BANCOS", "FGTS - GFIP", "GNRE e Tributos Estaduais", "Pix QR Code")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "0", "0", "1", "1", "1", "0", "0", "1", "1", "7")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, True, False, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 389 joins DOC and TED under the single code "03".
            For x = 1 To 3
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "389"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "30")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC/TED", "FICHA DE COMPENSAÇÃO")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 353 has the same codes as banks 8 and 33 below, plus the PIX agency and key
            ' codes "11" and "12" with type "7".
            For x = 1 To 16
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "353"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "07", "11", "12", "16", "17", "22", "23", "24", "30", "31", "35", "13", "47")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "CRÉDITO POUPANÇA", "PIX AGÊNCIA E CONTA", "PIX COM CHAVE", "DARF Normal", "GPS", "GARE-ICMS-SP", "GARE-SP-DR", "GARE-SP-ITCMD", "PAG. TÍTULOS SANTANDER", "PAG. TÍTULOS OUTROS BANCOS", "FGTS", "PAG. CONCESSIONÁRIAS", "Pix QR Code")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "7", "7", "1", "1", "1", "1", "1", "0", "0", "1", "3", "7")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, False, False, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Banks 8 and 33 carry identical codes, descriptions, types and flags. The blocks are
            ' independent, so a change meant for both has to be made in each.
            For x = 1 To 14
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "8"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "07", "16", "17", "22", "23", "24", "30", "31", "35", "13", "47")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "CRÉDITO POUPANÇA", "DARF Normal", "GPS", "GARE-ICMS-SP", "GARE-SP-DR", "GARE-SP-ITCMD", "PAG. TÍTULOS SANTANDER", "PAG. TÍTULOS OUTROS BANCOS", "FGTS", "PAG. CONCESSIONÁRIAS", "Pix QR Code")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "1", "1", "1", "1", "1", "0", "0", "1", "3", "7")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, False, False, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            For x = 1 To 14
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "33"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "07", "16", "17", "22", "23", "24", "30", "31", "35", "13", "47")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "CRÉDITO POUPANÇA", "DARF Normal", "GPS", "GARE-ICMS-SP", "GARE-SP-DR", "GARE-SP-ITCMD", "PAG. TÍTULOS SANTANDER", "PAG. TÍTULOS OUTROS BANCOS", "FGTS", "PAG. CONCESSIONÁRIAS", "Pix QR Code")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "1", "1", "1", "1", "1", "0", "0", "1", "3", "7")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, False, False, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 151 offers only credits, DOC and TED, all with type "0" and flag True.
            For x = 1 To 4
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "151"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "07")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "CRÉDITO POUPANÇA")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True)
                listaFormasPagamento.Add(formaPagamento)
            Next

            For x = 1 To 13
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "756"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "08", "11", "12", "13", "16", "17", "30", "31", "35", "47")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "TED DE MESMA TITULARIDADE", "PIX AGÊNCIA E CONTA", "PIX COM CHAVE", "PAG. CONCESSIONÁRIAS", "DARF NORMAL", "GPS", "PAG. TÍTULOS BANCOOB", "PAG. TÍTULOS OUTROS BANCOS", "FGTS", "PIX QR-CODE")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "0", "0", "0", "1", "1", "0", "0", "1", "0")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, False, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 748 repeats bank 756's codes without "08". It uses type "3" for concessionaire
            ' payments and "2" for PIX QR code where 756 uses "0", so the blocks differ even
            ' though their labels match.
            For x = 1 To 12
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "748"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "11", "12", "13", "16", "17", "30", "31", "35", "47")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "PIX AGÊNCIA E CONTA", "PIX COM CHAVE", "PAG. CONCESSIONÁRIAS", "DARF NORMAL", "GPS", "PAG. TÍTULOS BANCOOB", "PAG. TÍTULOS OUTROS BANCOS", "FGTS", "PIX QR-CODE")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "0", "3", "1", "1", "0", "0", "1", "2")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, False, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 745 has no "30" entry. Bills go only through "31", next to the cheque code
            ' "92".
            For x = 1 To 5
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "745"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "31", "92")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "PAG. DE TÍTULOS DE OUTROS BANCOS", "CHEQUE PAGAMENTO / ADMINISTRATIVO")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "0")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            For x = 1 To 13
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "21"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "07", "11", "12", "13", "16", "17", "30", "31", "35", "47")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "CRÉDITO EM CONTA POUPANCA", "PIX AGÊNCIA E CONTA", "PIX COM CHAVE", "PAG. CONCESSIONÁRIAS", "DARF Normal", "GPS", "PAG. TÍTULOS", "PAG. TÍTULOS OUTROS BANCOS", "FGTS", "PIX QR-CODE")
                ' Bank 21 gives type "2" to its PIX agency, key and QR code entries, and "0" or
                ' "1" to the rest.
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "0", "0", "2", "2", "0", "1", "1", "0", "0", "1", "2")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, True, False, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' This is a single-entry block. Choose with one value always returns that value, so
            ' bank 70 contributes only account credit, with type "2".
            For x = 1 To 1
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "70"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C")
                formaPagamento.TipoFormaPagamento = Choose(x, "2")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True)
                listaFormasPagamento.Add(formaPagamento)
            Next

            For x = 1 To 10
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "208"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "03", "05", "11", "12", "30", "31", "16", "13", "47")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "DOC", "TED", "PIX AGÊNCIA E CONTA", "PIX COM CHAVE", "PAG. TÍTULOS DO MESMO BANCO", "PAG. TÍTULOS DE OUTROS BANCOS", "DARF Normal", "PAG. CONCESSIONÁRIAS", "PIX QR-CODE")
                formaPagamento.TipoFormaPagamento = Choose(x, "6", "3", "3", "7", "7", "0", "0", "1", "4", "7")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, True, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' Bank 77 has no DOC entry. It adds codes "80" and "81" for municipal ISS, with type
            ' "1", and gives type "2" to all of its PIX and bill entries.
            For x = 1 To 10
                formaPagamento = New FormasPagamento
                formaPagamento.Banco = "77"
                formaPagamento.FormaPgtoEletronico = Choose(x, "01", "05", "11", "12", "13", "30", "31", "47", "80", "81")
                formaPagamento.DescricaoPagamento = Choose(x, "CRÉDITO C/C", "TED", "PIX AGÊNCIA E CONTA", "PIX COM CHAVE", "PAG. CONCESSIONÁRIAS", "PAG. TÍTULOS DO MESMO BANCO", "PAG. TÍTULOS DE OUTROS BANCOS", "PIX QRCODE", "TRIBUTOS MUNICIPAIS ISS PRÓPRIO BANCO", "TRIBUTOS MUNICIPAIS ISS OUTROS BANCOS")
                formaPagamento.TipoFormaPagamento = Choose(x, "0", "0", "2", "2", "2", "2", "2", "2", "1", "1")
                formaPagamento.HabilitarTipoRiscoSacado = Choose(x, True, True, False, False, False, False, False, False, False, False)
                listaFormasPagamento.Add(formaPagamento)
            Next

            ' ToArray copies the list into a fixed array for the caller; the list itself is not
            ' kept.
            RetornarFormasPagamento = listaFormasPagamento.ToArray

        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception unchanged and keeps its stack
            ' trace; the Try adds no handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports whether the current Banco and FormaPgtoEletronico pair exists in the
    ''' FormaPagamentoEletronico table. Sucesso ends True when at least one row matches and False
    ''' when none does. Database errors are not folded into the result; they are rethrown to the
    ''' caller.
    ''' </summary>
    Public Function ValidarFormaPagamentoBanco() As ResultadoExecucao

        Dim repoBanco As New Talledex.UAU.Repositorio.BancoPagamentoEletronico
        Dim rs As New UAUADODB.RecordsetClass
        Dim result As New ResultadoExecucao

        Try
            ' Starts as True; only an empty query result below turns it False.
            result.Sucesso = True

            ' Val reads the leading number of the code, so "05" becomes 5 and is written as "5",
            ' and an empty code gives 0. InvariantCulture keeps the period as the decimal
            ' separator, so a value such as "1.5" stays "1.5" in the SQL even under a culture that
            ' writes commas.
            Dim codigoForma As String = Val(FormaPgtoEletronico).ToString(Globalization.CultureInfo.InvariantCulture)

            Dim sql As String = " SELECT NumBanco_fpe As Banco,CodForma_fpe As Forma,DescricaoForma_fpe As Descrição "

            ' Both values enter the statement as bare numbers. For Banco 341 and code "05", the
            ' condition reads CodForma_fpe = 5 AND NumBanco_fpe = 341, so a padded code and an
            ' unpadded one match the same row.
            sql += $" FROM FormaPagamentoEletronico WHERE CodForma_fpe = {codigoForma} AND NumBanco_fpe = {Banco} "

            ' EOF on the fresh recordset means no row matched. The selected columns are never
            ' read; only whether a row exists matters.
            If (repoBanco.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0).EOF) Then
                result.Sucesso = False
            End If

            ' The result returns with Sucesso still True whenever the query produced at least one
            ' row.
            ValidarFormaPagamentoBanco = result
            Exit Function
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
End Class

'fim da classe
