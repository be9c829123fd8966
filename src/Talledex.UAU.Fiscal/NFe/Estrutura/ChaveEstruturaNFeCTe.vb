' Splits a 44-digit key into fixed-width fields. CarregarChave checks and stores the key. Each
' field property then cuts its piece with Substring, taking the width from TAMANHO_CAMPOS and the
' start offset from InicioCorte.
Imports Talledex.UAU.Fiscal.NFe.Classes
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios

Namespace NFe.Estrutura
<ComClass()>
Public Class ChaveEstruturaNFeCTe

    ''' <summary>
    ''' Widths of the eight key fields, in order. They add up to 44, the length CarregarChave
    ''' requires. The array is declared as strings, so every use converts the values back to
    ''' integers.
    ''' </summary>
    Private TAMANHO_CAMPOS() As String = {2, 4, 14, 2, 3, 9, 9, 1}

    Private ChaveNFeValue As String
    Private OperacaoValidaValue As Boolean = False

#Region "Propriedades"

    Public ReadOnly Property UFFornecedor As String
        Get
            ' Casts the numeric code to the TCodUfIBGE enum and removes square brackets from the
            ' member name. A code with no matching enum member prints as its number.
            Return CType(CofigoIBGE, NFe.Classes.Serializar.TCodUfIBGE).ToString().Replace("[", "").Replace("]", "")
        End Get
    End Property
    Public ReadOnly Property CofigoIBGE As Integer
        Get
            Return ChaveNFe.Substring(InicioCorte(1), TAMANHO_CAMPOS(0))
        End Get
    End Property
    Public ReadOnly Property SerieNF As String
        Get
            Return ChaveNFe.Substring(InicioCorte(5), TAMANHO_CAMPOS(4))
        End Get
    End Property
    Public ReadOnly Property ModeloNF As String
        Get
            Return ChaveNFe.Substring(InicioCorte(4), TAMANHO_CAMPOS(3))
        End Get
    End Property
    Public ReadOnly Property CNPJFornecedor As String
        Get
            Return ChaveNFe.Substring(InicioCorte(3), TAMANHO_CAMPOS(2))
        End Get
    End Property
    Public ReadOnly Property NumeroNFe As String
        Get
            Return ChaveNFe.Substring(InicioCorte(6), TAMANHO_CAMPOS(5))
        End Get
    End Property
    Public ReadOnly Property AnoMesEmissao As String
        Get
            Return ChaveNFe.Substring(InicioCorte(2), TAMANHO_CAMPOS(1))
        End Get
    End Property
    Public ReadOnly Property ChaveNFe As String
        Get
            Return ChaveNFeValue
        End Get
    End Property
    ''' <summary>
    ''' Input that has non-digits or is not 44 long only sets OperacaoValida to False and keeps the
    ''' previous key. Until a valid key is loaded, ChaveNFe is Nothing and the field getters fail,
    ''' so check OperacaoValida first.
    ''' </summary>
    Public Sub CarregarChave(numeroChave As String)
        If (Not NFUtilitarios.ESomenteNumeros(numeroChave)) OrElse (numeroChave.Length <> 44) Then
            OperacaoValidaValue = False
            Exit Sub
        End If
        ChaveNFeValue = numeroChave
        OperacaoValidaValue = True
    End Sub

    Public ReadOnly Property OperacaoValida As Boolean
        Get
            Return OperacaoValidaValue
        End Get
    End Property

    ''' <summary>
    ''' Adds up the widths of the fields before the given 1-based position. For position 1 the loop
    ''' does not run and the result is 0. Example: InicioCorte(3) = 2 + 4 = 6, so CNPJFornecedor
    ''' reads 14 characters starting at offset 6.
    ''' </summary>
    Private Function InicioCorte(posicaoCampo As Integer) As Integer
        Dim InicioCorteValue As Integer = 0
        For i = 0 To posicaoCampo - 2
            InicioCorteValue += TAMANHO_CAMPOS(i)
        Next
        Return InicioCorteValue
    End Function

#End Region

End Class

End Namespace
