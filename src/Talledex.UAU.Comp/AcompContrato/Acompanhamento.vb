' Holds one contract execution tracking row as plain data for .NET callers and COM clients, and
' AutoDual exposes every public property, inherited ones included, through a dual class interface.
' It has no methods, so nothing checks these fields against each other.
Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices

Namespace AcompContrato
    ''' <summary>
    ''' Adds the _aec fields and the budget link data to the inherited AcompExecContratoInfo
    ''' members.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class Acompanhamento
        Inherits AcompExecContratoInfo

        Public Property QtdeAcomp_aec As Double
        Public Property TipoTotalizacao_aec As Byte
        Public Property DescrServico_aec As String
        Public Property StatusVincPl_aec As Byte
        Public Property ItemVinculadoPlan_aec As String
        Public Property SeqVincPlan_aec As String
        Public Property QtdeFaltaAcomp_aec As Double
        Public Property ProdVincPlan_aec As Integer
        Public Property ContratoVincPlan_aec As Integer
        Public Property numeroOrcamento As Integer
        ''' <summary>
        ''' Date, so an unset value stays at 1/1/0001.
        ''' </summary>
        Public Property mesVinculoOrcAcompanhamento As Date
        Public Property itemOrcamento As String
    End Class

End Namespace
