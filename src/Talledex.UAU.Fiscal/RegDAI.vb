' Defines the layout of the DAI record (type 88, subtype 18 per the descriptions), whose amount
' fields each span 14 columns with 2 decimals and run back to back from column 5. The constructor
' picks the end of the layout by reference year. Callers must therefore pass an AnoReferencia and
' check DIFAL for Nothing before using it.
Imports Talledex.UAU.Comp

Public Class RegDAI
    Implements IRegistroBase

    Public Property Nivel As Integer = 1 Implements IRegistroBase.Nivel
    Public Property TipoReg As String = "DAI" Implements IRegistroBase.TipoReg
    Public Property TpReg As New LayoutRegistro(1, "TpReg", "Registro Tipo=88", True, 2, 0, 1, 2, LayoutRegistro.TipoCampo.Numerico)
    Public Property SubTipo As New LayoutRegistro(2, "SubTipo", "Subtipo de Registro=18", True, 2, 0, 3, 4, LayoutRegistro.TipoCampo.Numerico)
    Public Property Saidas As New LayoutRegistro(3, "Saidas", "Por Saídas e/ou Prestação", True, 14, 2, 5, 18)
    Public Property Debitos As New LayoutRegistro(4, "Debitos", "Outros Débitos - Total", True, 14, 2, 19, 32)
    Public Property SdCredorGrupo As New LayoutRegistro(5, "SdCredorGrupo", "Saldo Credor Transferido entre Estabelecimento do mesmo Grupo", True, 14, 2, 33, 46)
    Public Property SdCredorOutros As New LayoutRegistro(6, "SdCredorOutros", "Saldos Credores Transferido para outro Estabelecimento", True, 14, 2, 47, 60)
    Public Property OutrosDebitos As New LayoutRegistro(7, "OutrosDebitos", "Outros Débitos", True, 14, 2, 61, 74)
    Public Property TotalEstornos As New LayoutRegistro(8, "TotalEstornos", "Estornos de Créditos - Total", True, 14, 2, 75, 88)
    Public Property TransCCM As New LayoutRegistro(9, "TransCCM", "Transferência de Crédito Cheque Moradia", True, 14, 2, 89, 102)
    Public Property OutrosEstornos As New LayoutRegistro(10, "OutrosEstornos", "Outros Estornos de Créditos", True, 14, 2, 103, 116)
    ''' <summary>
    ''' For ANO2015, Total is field 11 at columns 117 to 130 and DIFAL stays Nothing. For ANO2016,
    ''' DIFAL takes that slot and Total moves to field 12 at 131 to 144, so the record grows by 14
    ''' columns. Any other year leaves both Nothing.
    ''' </summary>
    Public Sub New(Ano As AnoReferencia)
        Select Case Ano
            Case AnoReferencia.ANO2015
                Total = New LayoutRegistro(11, "Total", "Total", True, 14, 2, 117, 130)
            Case AnoReferencia.ANO2016
                DIFAL = New LayoutRegistro(11, "DIFAL", "Débitos de Difal Saídas do PA para outra UF", True, 14, 2, 117, 130)
                Total = New LayoutRegistro(12, "Total", "Total", True, 14, 2, 131, 144)
        End Select
    End Sub
    Public Property DIFAL As LayoutRegistro
    Public Property Total As LayoutRegistro
End Class
