''' <summary>
''' Replaces the set of closing months stored for one hours bank in the BancoHoraFechamento table.
''' GravarMesesFechamentoBancoHoras reads the bank number from codBancoHoras, so that property must
''' be set first. It deletes the bank's existing rows through ExcluirBancoHoraFechamento and then
''' inserts one row per month taken from a comma-separated list.
''' </summary>
<ComClass()> _
Public Class FecharMesBancoHoras
    Implements IDisposable

    Private Property _listaMesesBancoHoras As New List(Of Integer)
    Private Property _codBancoHoras As Integer

    ''' <summary>
    ''' Codigo do Banco de horas do Funcionario.
    ''' </summary>
    Public Property codBancoHoras() As Integer
        Get
            Return _codBancoHoras
        End Get
        Set(ByVal Value As Integer)
            _codBancoHoras = Value
        End Set
    End Property

    ''' <summary>
    ''' Lista contendo os meses que foram marcados para fechar o banco de horas.
    ''' </summary>

    Public Property listaMesesBancoHoras() As List(Of Integer)
        Get
            Return _listaMesesBancoHoras
        End Get
        Set(ByVal Value As List(Of Integer))
            _listaMesesBancoHoras = Value
        End Set
    End Property


    ''' <summary>
    ''' Deleta e Grava Meses de Fechamento Banco de Horas da Tabela BancoHoraFechamento.
    ''' </summary>

    Public Function GravarMesesFechamentoBancoHoras(mesesFechamento As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao
        Dim Funcoes As New Repositorio.BancoHoras
        Dim TabelaMesesFechamento As Repositorio.BancoHoraFechamento = New Repositorio.BancoHoraFechamento
        Dim BancoHoras As New GerBancoHoras

        Try

            resultadoExecucao.Sucesso = False

            ' An empty string returns Sucesso False and leaves the stored months untouched.
            If mesesFechamento <> "" Then

                Dim vetor() As String
                Dim contador As Integer
                ' Every entry is converted before anything is deleted. A non-numeric entry throws
                ' InvalidCastException and a value outside 0 to 255 throws OverflowException, and
                ' either way the existing rows stay in place. For example, "1,6,12" gives months
                ' 1, 6 and 12, and repeated entries are inserted repeatedly.
                vetor = Split(mesesFechamento, ",")
                Dim meses As New List(Of Byte)
                For contador = 0 To UBound(vetor)
                    meses.Add(CByte(CInt(vetor(contador))))
                Next

                'EXCLUIR OS MESES DE FECHAMENTO ANTES DE ATUALIZAR (para regravar)
                ExcluirBancoHoraFechamento(codBancoHoras)
                ' Each month is inserted separately after the delete, so an exception part-way
                ' keeps only the months inserted before it.
                For Each mes As Byte In meses
                    TabelaMesesFechamento.Insert(New Repositorio.BancoHoraFechamentoInfo With {.Numbh_bchf = codBancoHoras, _
                                                                                               .MesFechamento_bchf = mes})
                Next

                resultadoExecucao.Sucesso = True
            Else
                Return resultadoExecucao
            End If

            Return resultadoExecucao

        Catch ex As Exception

            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Excluir Banco de horas da ocorrencia BH
    ''' </summary>


    Public Function ExcluirBancoHoraFechamento(ByVal numBh As Integer) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao
        Dim TabelaMesesFechamento As Repositorio.BancoHoraFechamento = New Repositorio.BancoHoraFechamento
        Dim sqlBuilder As New Text.StringBuilder

        Try

            ' Removes every closing month of the given bank; the Integer formats as plain digits.
            ' Sucesso is set only when the statement completes without an exception.
            sqlBuilder.Append(String.Format("DELETE FROM BancoHoraFechamento WHERE Numbh_bchf = {0}", numBh))

            TabelaMesesFechamento.ExecuteSql(sqlBuilder.ToString)

            resultadoExecucao.Sucesso = True

            Return resultadoExecucao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#Region "Construtor"

    Public Sub New()
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        MyBase.Finalize()
    End Sub

#End Region

End Class
