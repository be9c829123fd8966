' Flat request payload made only of auto-properties for a terreno record. They group identifiers,
' area figures with their unit strings, lot figures, address fields and a coordinates array.
' Nothing validates or sets defaults beyond each type's own, so unset numeric fields arrive as
' zero and unset strings as Nothing.
Namespace UAUApi.Models.Terreno
Public Class GravarTerrenoRequest
    ''' <summary>
    ''' Properties declared without an access modifier are Public by default in a Visual Basic
    ''' class.
    ''' </summary>
    Property login_usuario As String
    Property cod_terreno As String
    Property desc_terreno As String
    Property cod_zoneamento As String
    Property coef_zoneamento As Double
    ''' <summary>
    ''' As a Byte, this value can only be 0 through 255.
    ''' </summary>
    Property tipo_area As Byte
    Property area_total As Double
    Property unidarea_total As String
    Property area_privativa As Double
    Property area_app As Double
    Property tammin_lote As Double
    Property unidtammin_lote As String
    Property qtde_lote As Integer
    Property valormedio_lote As Double
    Property num_habitantes As Double
    Property rendaper_capita As Double
    Property num_logradouro As Integer
    Property numendereco_logr As String
    Property num_bairro As Integer
    Property referencia As String
    Property infraestrutura_local As String
    Property numvt_wf As Integer
    Property cod_responsavel As Integer
    Property anexo As Double
    Property valor_vg_v As Double
    Property codigo_categ As String
    Property area_saldo As Double
    Property cod_corretor As Integer
    Property status_area As Byte
    Property codigo_origem As String
    Property descdetalhada_terreno As String
    Property origem_cad As Integer
    ''' <summary>
    ''' The empty parentheses are a parameter list, not an array suffix, so the type is an array of
    ''' string arrays whose inner arrays may differ in length.
    ''' </summary>
    Property coordenadas() As String()()
    Property endereco As String
    Property bairro As String
    Property cidade As String
    Property u_f As String
    Property cep As String
    Property msg_retorno As String
End Class
End Namespace
