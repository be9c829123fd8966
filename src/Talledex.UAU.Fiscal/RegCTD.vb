' Describes the fixed-width layout of the CTD record, which holds the accountant's identification,
' address and contact data, as one LayoutRegistro per field, exposed through IRegistroBase with
' level 2 and type "CTD". Each field is built from its sequence number, name and description,
' followed by numeric layout values. For example, Id's width of 14 matches its columns 4 to 17.
' Tipo starts at column 1 and is the only field created in the constructor and stored in a backing
' field. All the others come from auto-property initializers.
Imports Talledex.UAU.Comp

<ComClass()>
Public Class RegCTD
    Implements IRegistroBase

    Public Property Nivel As Integer = 2 Implements IRegistroBase.Nivel
    Public Property TipoReg As String = "CTD" Implements IRegistroBase.TipoReg
    ''' <summary>
    ''' Tipo is assigned here rather than by an initializer, so it exists only once this
    ''' parameterless constructor has run. Setting the property later replaces the whole layout
    ''' object.
    ''' </summary>
    Public Sub New()
        Tipo = New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'CTD'.", True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)
    End Sub
    Private tipoValue As LayoutRegistro
    ''' <summary>
    ''' Texto fixo contendo "CTD"
    ''' </summary>
    ''' <value>Alfanumérico</value>
    ''' <returns>Alfanumérico</returns>
    Public Property Tipo() As LayoutRegistro
        Get
            Return tipoValue
        End Get
        Set(value As LayoutRegistro)
            tipoValue = value
        End Set
    End Property
    Public Property Id As New LayoutRegistro(2, "Id", "Identificador do contabilista", True, 14, 0, 4, 17, LayoutRegistro.TipoCampo.Alfanumerico)
    ''' <summary>
    ''' TpId and Muni leave out the trailing field-type argument, so their type is whatever default
    ''' LayoutRegistro gives that parameter.
    ''' </summary>
    Public Property TpId As New LayoutRegistro(3, "TpId", "Tipo de Identificador do contabilista, vide tabela 13", True, 1, 0, 18, 18)
    Public Property Nome As New LayoutRegistro(4, "Nome", "Nome ou razão social do contabilista", True, 40, 0, 19, 58, LayoutRegistro.TipoCampo.Alfanumerico)
    Public Property CRC As New LayoutRegistro(5, "CRC", "Nº de registro no Conselho Regional de Contabilidade, sem a máscara de preenchimento", True, 15, 0, 59, 73, LayoutRegistro.TipoCampo.Alfanumerico)
    Public Property Logr As New LayoutRegistro(6, "Logr", "Endereço.", True, 40, 0, 74, 113, LayoutRegistro.TipoCampo.Alfanumerico)
    Public Property Nume As New LayoutRegistro(7, "Nume", "Número.", False, 5, 0, 114, 118, LayoutRegistro.TipoCampo.Alfanumerico)
    Public Property Comp As New LayoutRegistro(8, "Comp", "Complemento.", False, 20, 0, 119, 138, LayoutRegistro.TipoCampo.Alfanumerico)
    Public Property Bair As New LayoutRegistro(9, "Bair", "Bairro.", False, 15, 0, 139, 153, LayoutRegistro.TipoCampo.Alfanumerico)
    ''' <summary>
    ''' CEP is the only field here declared Numerico. Its 8 columns, 154 to 161, start right after
    ''' Bair ends at 153.
    ''' </summary>
    Public Property CEP As New LayoutRegistro(10, "CEP", "Código de endereçamento postal", False, 8, 0, 154, 161, LayoutRegistro.TipoCampo.Numerico)
    Public Property Muni As New LayoutRegistro(11, "Muni", "Código do município conforme tabela do IBGE", True, 5, 0, 162, 166)
    Public Property UF As New LayoutRegistro(12, "UF", "Unidade da Federação do contabilista", True, 2, 0, 167, 168, LayoutRegistro.TipoCampo.Alfanumerico)
    Public Property Emai As New LayoutRegistro(13, "Emai", "Endereço de correio eletrônico do contabilista.", False, 50, 0, 169, 218, LayoutRegistro.TipoCampo.Alfanumerico)
    Public Property Fone As New LayoutRegistro(14, "Fone", "Número do telefone para contato", False, 12, 0, 219, 230, LayoutRegistro.TipoCampo.Telefone)
    Public Property Fax As New LayoutRegistro(15, "Fax", "Número do fax para contato", True, 12, 0, 112, 131, LayoutRegistro.TipoCampo.Telefone)
End Class
