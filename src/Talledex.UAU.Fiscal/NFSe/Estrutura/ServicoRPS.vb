' Builds a Talledex.Consultas holding a single RPS together with its lot number and lot control
' number. The data comes from the note returned by GerNotaFiscal.ConsultarNotaFiscal. The
' constructor builds the NotaFiscal from the recordset, reads the two lot columns from the same
' recordset through ValidarValor, and then attaches Nota.Rps. ConsultasRps returns the result.
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports System
Imports System.Runtime.InteropServices

Namespace NFSe.Estrutura
    <ComVisible(False)> _
    Public Class ServicoRPS
        Private ConsultasRPSValue As Talledex.Consultas
        Private Consulta As UAUADODB.Recordset
        Sub New(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer)
            Dim gerador = New GerNotaFiscal
            ' Unlike the lot builders, there is no empty-result check, so the query must return a
            ' row; field reads on a missing or exhausted recordset fail.
            Consulta = gerador.ConsultarNotaFiscal(Empresa_nf, Num_nf, -1)
            ConsultasRPSValue = New Talledex.Consultas
            Dim Nota = New NotaFiscal(Consulta, True, False)
            CarregarLotesParaCancelamentoNFSe()
            ' Rps is always attached and flagged, whether or not the lot columns were found.
            ConsultasRPSValue.RpsSpecified = True
            ConsultasRPSValue.Rps = Nota.Rps
        End Sub
        Public ReadOnly Property ConsultasRps() As Talledex.Consultas
            Get
                Return ConsultasRPSValue
            End Get
        End Property

        ''' <summary>
        ''' Responsável pela validação dos valores recebidos dos recordsets
        ''' </summary>
        ''' <param name="coluna">Coluna a ser validada</param>
        ''' <param name="retorno">Valor que será modificado para o valor da coluna caso validado</param>
        ''' <param name="SoNumeros">Caso True, indica que deve ser validado apenas os numeros, provavelmente a coluna representa um</param>
        Private Function ValidarValor(ByVal coluna As MensagensServicosNFSe, ByVal retorno As Object, Optional ByVal SoNumeros As Boolean = False) As Object
            Dim Valor As Object = Consulta.Fields(coluna.ToString).Value
            ' The default's type chooses the conversion, and the default comes back unchanged
            ' whenever conversion fails.
            If Utilitarios.NFUtilitarios.ConverterValor(retorno.GetType, Valor, Valor) Then
                If SoNumeros Then
                    Valor = Utilitarios.NFUtilitarios.SomenteNumeros(Valor)
                End If
            Else
                Valor = retorno
            End If
            Return Valor
        End Function

        Private Sub CarregarLotesParaCancelamentoNFSe()

            ' Here 0 is the absent marker, so a lot number or control number of 0 is never copied.
            Dim ValorPadrao As Integer = 0
            Dim Numlote As Object = ValidarValor(MensagensServicosNFSe.NumLote_nflr, ValorPadrao)
            If Not Numlote = ValorPadrao Then
                ConsultasRPSValue.NumeroLote = CInt(Numlote)
                ConsultasRPSValue.NumeroLoteSpecified = True
            End If

            ValorPadrao = 0

            ' The control number is read from NumNflt_nfev, not from the Num_nflt column used by
            ' the lot builders.
            Dim NumControle As Object = ValidarValor(MensagensServicosNFSe.NumNflt_nfev, ValorPadrao)
            If Not NumControle = ValorPadrao Then
                ConsultasRPSValue.NumeroControle = CInt(NumControle)
                ConsultasRPSValue.NumeroControleSpecified = True
            End If
        End Sub
    End Class
End Namespace
