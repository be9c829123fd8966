Imports System.Runtime.InteropServices

<ComClass()>
Public Class DataComprasPagamentosSi

    ''' <summary>
    ''' The list is created here so Add, Count and Clear work on a new instance; if Itens is later
    ''' set to Nothing, those methods throw.
    ''' </summary>
    Sub New()
        _ListaDataSi = New List(Of DatasSi)
    End Sub


#Region "Propriedades e Metodos - Datas dos Planejamentos que Necessitam ser Alteradas"

    'Como Listas não são suportadas em COM, deve usa-las apenas Internamente, porem no externo, trasferir para um Datasset (facil comversão para o PHB) e na outra ponta converter novamente.
    'Funções (Métodos) Listar DatasSi => Qual Datasset

    Private _ListaDataSi As List(Of DatasSi)
    ''' <summary>
    ''' Hidden from COM because a generic List cannot be marshalled; COM callers go through the
    ''' Adicionar, Quantidade and limpar methods instead.
    ''' </summary>
    <ComVisible(False)>
    Public Property Itens As List(Of DatasSi)
        Get
            Return _ListaDataSi
        End Get
        Set(value As List(Of DatasSi))
            _ListaDataSi = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the entry but does not add it to the list; call AdicionarListaDatasSi afterwards. The
    ''' Int16 company code is widened to Integer, so codes above 32767 cannot be passed here.
    ''' </summary>
    Public Function PreencheDatasSi(codEmpresa As Int16, codObra As String, codInsumo As String, mesPl As Date) As DatasSi
        Try
            Dim DtSi As New DatasSi

            DtSi.EmpresaDataSi = codEmpresa
            DtSi.ObraDataSi = codObra
            DtSi.InsumoDataSi = codInsumo
            DtSi.MesDataSi = mesPl

            Return DtSi

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' No duplicate check: adding the same entry twice counts it twice.
    ''' </summary>
    Public Sub AdicionarListaDatasSi(DatasSi As DatasSi)
        Try
            Me._ListaDataSi.Add(DatasSi)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function QuantidadeItensListaDatasSi() As Integer
        Return _ListaDataSi.Count
    End Function

    Public Sub limparListaDatasSi()
        Try
            Me._ListaDataSi.Clear()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
