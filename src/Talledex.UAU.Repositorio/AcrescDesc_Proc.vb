' Reads, updates and deletes rows of the inherited _AcrescDesc_Proc, mostly by putting values on
' the inherited Where parameters and then calling Query.Load or DeleteFromQuery. The searches
' narrow by Empresa_acd, Obra_acd and NumProc_acd, plus NumParc_acd, NumDev_acd or NumEdm_acd.
' ExcluirPorExtratoDevolucao and ConsultarDescontoPorIDCreditoDeDevolucao set the same NumEdm_acd
' filter, so the lookup selects the rows the delete would remove.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Repositorio.Classes_Financeiro

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcrescDesc_Proc
    Inherits _AcrescDesc_Proc

#Region "Métodos de Acesso a Dados"

    Public Sub loadDefaultView(ByVal sql As String)

        Try

            LoadFromSql(sql)

        Catch ex As Exception

            Throw

        End Try

    End Sub


    Public Sub Alterar(ByVal info As AcrescDesc_ProcInfo)

        Try
            Me.Alter(info)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Sub Excluir(ByVal info As AcrescDesc_ProcInfo)

        Try
            Me.Delete(info)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Removes the rows matching NumEdm_acd through the query itself, without loading them first.
    ''' </summary>
    Public Sub ExcluirPorExtratoDevolucao(ByVal numeroExtratoDevolucao As Integer)

        Try
            With Where
                .NumEdm_acd.Value = numeroExtratoDevolucao
            End With
            MyBase.Query.DeleteFromQuery()
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Pesquisas generalizadas"

    ''' <summary>
    ''' Besides the three columns every search here uses, sets NumParc_acd, Tipo_acd and Numero_acd.
    ''' Tipo_acd is always filtered, unlike in ConsultarAcrescDescProc.
    ''' </summary>
    Public Sub ConsultarAcrescDescProcPorChave(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer, ByVal tipo As Byte, ByVal numeroACD As Integer)
        Try

            With Me.Where
                .Empresa_acd.Value = empresa
                .Obra_acd.Value = obra
                .NumProc_acd.Value = processo
                .NumParc_acd.Value = parcela
                .Tipo_acd.Value = tipo
                .Numero_acd.Value = numeroACD
            End With
            Query.Load()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' tipo defaults to 1 and modo to -1, and any value below zero leaves that column out of the
    ''' filter. A call with only the four required arguments therefore filters Tipo_acd = 1 and
    ''' ignores Modo_acd. Passing tipo:=-1 and modo:=0 instead drops the type filter and keeps only
    ''' rows with Modo_acd = 0.
    ''' </summary>
    Public Sub ConsultarAcrescDescProc(ByVal empresa As Integer,
                                       ByVal obra As String, ByVal processo As Integer, ByVal devolucao As Integer, Optional ByVal modo As Integer = -1, Optional tipo As Integer = 1)
        Try

            With Me.Where
                .Empresa_acd.Value = empresa
                .Obra_acd.Value = obra
                .NumProc_acd.Value = processo
                .NumDev_acd.Value = devolucao
                If tipo > -1 Then .Tipo_acd.Value = tipo
                If modo > -1 Then .Modo_acd.Value = modo
            End With
            Query.Load()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ConsultarDescontoAdvindoDeCreditoDeDevolucao(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer)
        Dim info As New AcrescDesc_Proc

        Try

            With Me.Where

                .Empresa_acd.Value = empresa
                .Obra_acd.Value = obra
                .NumProc_acd.Value = processo
                ' Uses the IsNotNull operator instead of a value, so any row with a NumEdm_acd set
                ' qualifies, whatever its number.
                .NumEdm_acd.Operator = WhereParameter.Operand.IsNotNull
            End With
            Query.Load()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets the same NumEdm_acd filter as ExcluirPorExtratoDevolucao, but loads the rows instead of
    ''' deleting them.
    ''' </summary>
    Public Sub ConsultarDescontoPorIDCreditoDeDevolucao(ByVal IDExtratoDevolucao As Integer)
        Dim info As New AcrescDesc_Proc

        Try

            With Me.Where
                .NumEdm_acd.Value = IDExtratoDevolucao
            End With
            Query.Load()

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Mode of a row (Modo_acd): 0 a row of the instalment itself, as the instalment surcharge
    ''' sums read it (Tipo_acd 0, Modo_acd 0, TipoAcrescDesc_acd 0).
    ''' </summary>
    Public Enum ModoAcrescDesc As Byte
        Parcela = 0
    End Enum

    ''' <summary>
    ''' Kind of a row (TipoAcrescDesc_acd): 0 other surcharges (3 is the fine, 4 late interest).
    ''' </summary>
    Public Enum TipoAcrescDesc As Byte
        Outros = 0
    End Enum

End Class
