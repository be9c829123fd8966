' Carries one service tracking entry as plain settable properties, with no methods or validation,
' so .NET callers and COM clients, through its AutoDual class interface, see the same members.
Imports System.Runtime.InteropServices

Namespace AcompContrato
    ''' <summary>
    ''' Servico is the value the lookups in AcompanhamentosServicosUnidades match on, and
    ''' retornaNumPer needs NumPerson to hold an integer.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class AcompanhamentoServico
        Public Property NumAcompServ As Integer
        ''' <summary>
        ''' Short, so company codes above 32767 do not fit.
        ''' </summary>
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Item As String
        Public Property Mes As Date
        Public Property Produto As Integer
        Public Property Contrato As Integer
        Public Property Servico As String
        Public Property ContratoServ As Integer
        Public Property QtdeAcomp As Double
        Public Property CodAcompExeContrato As Integer
        Public Property NumTar As Integer
        Public Property NumTarFunc As Integer
        Public Property Sequencia As String
        Public Property SequenciaTar As String
        ''' <summary>
        ''' The brackets escape the name, and callers still write Data.
        ''' </summary>
        Public Property [Data] As Date
        Public Property Usuario As String
        Public Property NumLoteProd As String
        ''' <summary>
        ''' Kept as text, so non-numeric values are accepted here without error.
        ''' </summary>
        Public Property NumPerson As String
        Public Property Retrabalho As Boolean
        Public Property CodExternoIntegracao As String
    End Class
End Namespace
