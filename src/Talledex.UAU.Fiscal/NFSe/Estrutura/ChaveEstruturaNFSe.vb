' Splits a 50-digit NFS-e key into fixed-width fields. CarregarChave checks and stores the key and
' sets OperacaoValida. The read-only properties then slice the stored key at offsets that
' InicioCorte adds up from TAMANHO_CAMPOS, so they need a key loaded first.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
Imports System.Runtime.InteropServices

Namespace NFSe.Estrutura
    <ComClass()> Public Class ChaveEstruturaNFSe

#Region " Variáveis "
        ''' <summary>
        ''' Widths of the key's fields, in order. They add up to 50, the only length CarregarChave
        ''' accepts, so every slice stays in range.
        ''' </summary>
        Dim TAMANHO_CAMPOS As String() = {7, 1, 1, 14, 13, 4, 9, 1}
        Private ChaveNFSeValue As String
        Private OperacaoValidaValue As Boolean = False
#End Region

#Region " Propriedades "
        Public ReadOnly Property UFPrestador() As String
            Get
                ' The first two digits of the IBGE code pick the enum member, for example 1234567
                ' \ 100000 = 12.
                Return CType(CodigoIBGE \ 100000, TCodUfIBGE).ToString().Replace("[", "").Replace("]", "")
            End Get
        End Property

        Public ReadOnly Property CodigoIBGE() As Integer
            Get
                Return CInt(ChaveNFSe.Substring(InicioCorte(1), TAMANHO_CAMPOS(0)))
            End Get
        End Property

        Public ReadOnly Property CNPJPrestador() As String
            Get
                Return ChaveNFSe.Substring(InicioCorte(4), TAMANHO_CAMPOS(3))
            End Get
        End Property

        Public ReadOnly Property NumeroNFSe() As String
            Get
                Return ChaveNFSe.Substring(InicioCorte(5), TAMANHO_CAMPOS(4))
            End Get
        End Property

        Public ReadOnly Property AnoMesEmissao() As String
            Get
                Return ChaveNFSe.Substring(InicioCorte(6), TAMANHO_CAMPOS(5))
            End Get
        End Property

        Public ReadOnly Property ChaveNFSe() As String
            Get
                Return ChaveNFSeValue
            End Get
        End Property
#End Region

#Region " Métodos "
        Public Sub CarregarChave(ByVal numeroChave As String)
            ' A rejected key leaves any earlier key in place, so the properties still read that
            ' key while OperacaoValida is False.
            If (Not ESomenteNumeros(numeroChave)) OrElse (numeroChave.Length <> 50) Then
                OperacaoValidaValue = False
                Exit Sub
            End If

            ChaveNFSeValue = numeroChave
            OperacaoValidaValue = True

        End Sub

#End Region

#Region " Metodos Privados "

        ''' <summary>
        ''' Returns the start offset of the 1-based field posicaoCampo by adding the widths of the
        ''' fields before it. For example, field 4 starts at 7 + 1 + 1 = 9, and field 1 starts at 0.
        ''' </summary>
        Private Function InicioCorte(ByVal posicaoCampo As Integer) As Integer
            Dim inicio As Integer = 0
            For i As Integer = 0 To posicaoCampo - 2
                inicio += TAMANHO_CAMPOS(i)
            Next i

            Return inicio
        End Function


#End Region

        Public ReadOnly Property OperacaoValida() As Boolean
            Get
                Return OperacaoValidaValue
            End Get
        End Property

    End Class
End Namespace
