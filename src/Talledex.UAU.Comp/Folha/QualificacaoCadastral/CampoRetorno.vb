' Pairs a column position in a return-file line with the list of messages for that column.
' RetornoArquivo finds a field by Posicao and calls Mensagem with the numeric code read from the
' line. Because this is a structure, a default instance has Listagem set to Nothing.
Namespace Folha.QualificacaoCadastral
<System.Runtime.InteropServices.ComVisible(False)> _
Public Structure CampoRetorno

#Region "Membros"
    'Posicao no array de retorno
    Private _Posicao As Integer
    'Listagem de retorno do campo
    Private _Listagem As ArrayList
#End Region

#Region "Construtores"
    Public Sub New(ByVal Posicao As Integer, ByVal Listagem As ArrayList)
        _Posicao = Posicao
        _Listagem = Listagem
    End Sub
#End Region

#Region "Propriedades"
    Public ReadOnly Property Posicao() As Integer
        Get
            Return _Posicao
        End Get
    End Property

    Public ReadOnly Property Listagem() As ArrayList
        Get
            Return _Listagem
        End Get
    End Property
#End Region

#Region "Métodos"
    Public Function Mensagem(ByVal Valor As Integer) As String
        ' Valor is used directly as a list index, so code 2 returns the text of the third entry. A
        ' code past the end of the list, or a call on a default instance, throws.
        Return _Listagem.Item(Valor).ToString
    End Function
#End Region


End Structure
End Namespace
