''' <summary>
''' Maps each EnumOrigemExclusaoBoleto member to a readable text saying where a boleto deletion came
''' from, exposed to COM. RetornaOrigem finds by reflection the private constant whose name equals
''' the member's name, so both must be spelled alike.
''' </summary>
<System.Runtime.InteropServices.ComVisible(True)>
Public Class MensagemOrigemExclusaoBoleto

    Private Const ConsultaDeBoletos As String = "Consulta de Boletos"
    Private Const ServicoExpiraBoletoUAUApi As String = "Serviço ExpiraBoleto UauApi"
    Private Const ParcelasTemp As String = "ParcelasTemp"
    Private Const ProUAU As String = "ProUAU"
    Private Const GeracaoRemessaCobranca As String = "Geração de Remessa de Cobrança"
    Private Const GerBoleto As String = "GerBoleto"
    Private Const ConsultaParcelasDaVenda As String = "Consulta de Parcelas da Venda"

    ''' <summary>
    ''' Método que retorna a constante da origem em MensagemOrigemExclusaoBoleto referente ao enumerador EnumOrigemExclusaoBoleto.
    ''' </summary>
    ''' <param name="Coluna"></param>
    ''' <returns></returns>
    Public Shared Function RetornaOrigem(ByVal Coluna As EnumeradoresBoleto.EnumOrigemExclusaoBoleto) As String

        ' Negative members have no text and give an empty string.
        If CInt(Coluna) < 0 Then
            Return String.Empty
        End If

        ' A member with no constant of that name makes GetField return Nothing, and the call then
        ' fails.
        Return CType(GetType(MensagemOrigemExclusaoBoleto).GetField(Coluna.ToString(), Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.FlattenHierarchy).GetValue(Nothing), String)

    End Function

End Class
