' Builds the Talledex.Consultas used to query a submitted lot's status, filling it from the row
' returned by GerNotaFiscal.ConsultarLoteRPS. The constructor runs the query and fills the object
' straight away; ConsultasSituacao then just returns it. Each of the three loaders reads one
' column through ValidarValor. It sets the value and its Specified flag only when the value
' differs from the sentinel default.
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports System
Imports System.Runtime.InteropServices

Namespace NFSe.Estrutura
    <ComVisible(False)> _
    Public Class ServicoLote

        Private ConsultasSituacaoValue As Talledex.Consultas
        Private RecordsetConsulta As UAUADODB.Recordset
        Private Gerenciadora As GerNotaFiscal
        Sub New(ByVal num_nflt As Integer)
            Gerenciadora = New GerNotaFiscal
            ConsultasSituacaoValue = New Talledex.Consultas
            RecordsetConsulta = Gerenciadora.ConsultarLoteRPS(num_nflt)

            CarregarEstruturaConsultaSituacao()
        End Sub
        ''' <summary>
        ''' Responsável pela validação dos valores recebidos dos recordsets
        ''' </summary>
        ''' <param name="coluna">Coluna a ser validada</param>
        ''' <param name="retorno">Valor que será modificado para o valor da coluna caso validado</param>
        ''' <param name="SoNumeros">Caso True, indica que deve ser validado apenas os numeros, provavelmente a coluna representa um</param>
        Private Function ValidarValor(ByVal coluna As MensagensServicosNFSe, ByVal retorno As Object, Optional ByVal SoNumeros As Boolean = False) As Object
            Dim Valor As Object = RecordsetConsulta.Fields(coluna.ToString).Value
            ' The runtime type of the default picks the conversion, and that default is returned
            ' whenever conversion fails. Each loader detects a missing column by getting its own
            ' sentinel back.
            If Utilitarios.NFUtilitarios.ConverterValor(retorno.GetType, Valor, Valor) Then
                If SoNumeros Then
                    Valor = Utilitarios.NFUtilitarios.SomenteNumeros(Valor)
                End If
            Else
                Valor = retorno
            End If
            Return Valor
        End Function


        Public ReadOnly Property ConsultasSituacao() As Talledex.Consultas
            Get
                Return ConsultasSituacaoValue
            End Get
        End Property
        Private Sub CarregarEstruturaConsultaSituacao()
            ' An empty result leaves ConsultasSituacao with nothing Specified; when rows exist,
            ' only the current row is read.
            If Not RecordsetConsulta Is Nothing AndAlso RecordsetConsulta.RecordCount >= 1 Then
                CarregarNumeroControle()
                CarregarNumeroLote()
                CarregarNumeroProtocolo()
            End If
        End Sub

        Private Sub CarregarNumeroControle()
            Dim ValorPadrao As Integer = -1
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.Num_nflt, ValorPadrao)
            ' With a -1 sentinel, a missing control number leaves NumeroControle unset.
            If Not Valor = ValorPadrao Then
                ConsultasSituacao.NumeroControle = CInt(Valor)
                ConsultasSituacao.NumeroControleSpecified = True
            End If
        End Sub

        Private Sub CarregarNumeroLote()
            Dim ValorPadrao As String = ""
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.NumLote_nflr, ValorPadrao)
            ' The lot number is read as text but stored as an Integer, so CInt throws on
            ' non-numeric text.
            If Not Valor = ValorPadrao Then
                ConsultasSituacao.NumeroLote = CInt(Valor)
                ConsultasSituacao.NumeroLoteSpecified = True
            End If
        End Sub
        Private Sub CarregarNumeroProtocolo()
            Dim ValorPadrao As String = ""
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.NumProtocoloRec_nflr, ValorPadrao)
            If Not Valor = ValorPadrao Then
                ' The protocol is kept as text with no digit filtering.
                ConsultasSituacao.Protocolo = Valor
                ConsultasSituacao.ProtocoloSpecified = True
            End If
        End Sub
    End Class
End Namespace
