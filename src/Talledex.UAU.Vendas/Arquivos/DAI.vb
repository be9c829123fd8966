' Describes a text file layout made of one header record and a list of further records. DAI owns a
' Reg00 and a List(Of Reg10), creates both in its constructor, and reports ".txt" through the
' getNomeArquivo override it owes EstruturaBase. Reg00 builds one LayoutRegistro per header field
' in its constructor, giving each field its number, name, description, width and start/end pair.
Imports Talledex.UAU.Comp
Namespace Arquivos
Public Class DAI
    Inherits EstruturaBase

#Region "Atributos"
    Private Reg10Value As List(Of Reg10)
    Private Reg00Value As Reg00
#End Region

#Region "Propriedades"
    Public Property Reg10List As List(Of Reg10)
        Get
            Return Reg10Value
        End Get
        Set(value As List(Of Reg10))
            Reg10Value = value
        End Set
    End Property
    Public Property Reg00DAI As Reg00
        Get
            Return Reg00Value
        End Get
        Set(value As Reg00)
            Reg00Value = value
        End Set
    End Property

#Region "Propriedades"

    ''' <summary>
    ''' Returns only the extension ".txt", with no file name before it, whatever the property name
    ''' suggests.
    ''' </summary>
    Public Overrides ReadOnly Property getNomeArquivo() As String
        Get
            Dim Extensao As String = ".txt"
            Return Extensao
        End Get
    End Property
#End Region
#End Region

#Region "construtor"
    ''' <summary>
    ''' Both members are created here, so Reg10List and Reg00DAI are never Nothing on a new
    ''' instance. The public setters can still replace them, including with Nothing.
    ''' </summary>
    Public Sub New()
        Reg10List = New List(Of Reg10)
        Reg00DAI = New Reg00
    End Sub
#End Region
End Class

Public Class Reg00
    Implements Comp.IRegistroBase

#Region "Propriedades"
    Public Property Nivel As Integer Implements IRegistroBase.Nivel
    Public Property TipoReg As String Implements IRegistroBase.TipoReg
    Public Property Tipo As LayoutRegistro
    Public Property TipoPessoa As LayoutRegistro
    Public Property CpfCnpj As LayoutRegistro
    Public Property RazaoSocial As LayoutRegistro
    Public Property MatrizFilial As LayoutRegistro
    Public Property Ano As LayoutRegistro
    Public Property Mes As LayoutRegistro
#End Region

#Region "construtor"
    ''' <summary>
    ''' The start/end pairs run back to back with no gap: 1–2, 3–3, 4–17, 18–117, 118–118, 119–122
    ''' and 123–124, so the header ends at 124. In every call the fifth argument equals end − start
    ''' + 1; for RazaoSocial, 117 − 18 + 1 = 100. Nivel is never assigned, so it stays 0.
    ''' </summary>
    Public Sub New()
        ' TipoReg gets "00", the same fixed text that the Tipo field's description calls for.
        TipoReg = "00"
        Tipo = New LayoutRegistro(1, "Tipo", "Texto fixo contendo '00'", True, 2, 0, 1, 2, LayoutRegistro.TipoCampo.Numerico)
        TipoPessoa = New LayoutRegistro(2, "TipoPessoa", " 1 - PF ou 2 - PJ", True, 1, 0, 3, 3, LayoutRegistro.TipoCampo.Numerico)
        CpfCnpj = New LayoutRegistro(3, "CpfCnpj", "CPF ou CNPJ", True, 14, 0, 4, 17, LayoutRegistro.TipoCampo.Numerico)
        RazaoSocial = New LayoutRegistro(4, "RazaoSocial", "Razão social", True, 100, 0, 18, 117, LayoutRegistro.TipoCampo.Alfanumerico)
        MatrizFilial = New LayoutRegistro(5, "MatrizFilial", "1 - Matriz ou 2 - filial", True, 1, 0, 118, 118, LayoutRegistro.TipoCampo.Numerico)
        Ano = New LayoutRegistro(6, "Ano", "Ano de referência", True, 4, 0, 119, 122, LayoutRegistro.TipoCampo.Numerico)
        Mes = New LayoutRegistro(7, "Mes", "Mês de referência", True, 2, 0, 123, 124, LayoutRegistro.TipoCampo.Numerico)
    End Sub
#End Region
End Class

End Namespace
