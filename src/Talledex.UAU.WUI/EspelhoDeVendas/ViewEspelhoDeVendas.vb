' Loads and shows the sales mirror form for a COM caller and serves it the data it needs.
' MostrarEspelhoDeVendas stores its arguments in fields, loads the icon size and key through
' DefinirBolas, and passes this object to a new frmEspelhoDeVendas. The remaining public methods
' read those fields, so MostrarEspelhoDeVendas has to run first. They turn the field values into
' pixel sizes, timer intervals, image paths and unit queries through GerEspelhoVenda and
' GerPersonalizacoes.
Imports Talledex.UAU.Comp
Imports UAUADODB


Namespace EspelhoDeVendas
<ComClass()> _
Public Class ViewEspelhoDeVendas
    Implements IDisposable

    ''' <summary>
    ''' This single instance serves DefinirBolas, RetornaImagemBackground, ConsultaClienteUnid and
    ''' CalculoVGV.
    ''' </summary>
    Private GerEspelhoVenda As New GerEspelhoVenda
    Private Empresa As Integer
    Private NumeroEspelho As Integer
    Private NumeroProduto As Integer
    Private LocalImagens As String
    Private usrLogin As String
    Private TempoAtualizar As Integer
    Private TamanhoBola As Integer
    Private TipoBola As String

    <Runtime.InteropServices.ComVisible(True)> Public Sub MostrarEspelhoDeVendas(ByVal Empresa As Integer, ByVal NumeroEspelho As Integer, ByVal NumeroProduto As Integer, ByVal LocalImagens As String, ByVal usrLogin As String, ByVal TempoAtualizar As Integer)

        Try
            Me.Empresa = Empresa
            Me.NumeroEspelho = NumeroEspelho
            Me.NumeroProduto = NumeroProduto
            Me.LocalImagens = LocalImagens
            Me.usrLogin = usrLogin
            Me.TempoAtualizar = TempoAtualizar

            ' Runs before the form is created, so the icon size and key are already set when the
            ' form receives this object.
            Me.DefinirBolas()

            Dim frm As New frmEspelhoDeVendas
            frm.CarregarEspelhoDeVendas(Me)

        Catch ex As IO.FileNotFoundException
            ' A missing file is rethrown as a plain Exception whose message names LocalImagens.
            ' The original exception is not attached as the inner exception.
            Throw New Exception("Diretório ou Arquivo não encontrado em " & LocalImagens)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function RetornaTamanhoBola() As Integer
        ' The stored size counts up from zero in steps of 8 pixels. For example, 0 gives 8 and 2
        ' gives 24.
        Return (TamanhoBola + 1) * 8
    End Function
    Public Function RetornaTipoBola() As String
        Return TipoBola
    End Function
    Public Sub DefinirBolas()
        Dim TamanhoBolaADO As Recordset
        TamanhoBolaADO = GerEspelhoVenda.RetornaPropriedadesBolas(Me.Empresa, Me.NumeroEspelho, Me.NumeroProduto)
        ' Only the fields of the recordset's current row are read.
        Me.TamanhoBola = TamanhoBolaADO.Fields("TamIcone_Une").Value
        Me.TipoBola = TamanhoBolaADO.Fields("ChaveIcone_Une").Value
    End Sub
    Public Function GetTempoAtualizar() As Integer
        ' For example, 5 minutes gives 300000. Values above 35791 minutes exceed Integer.MaxValue,
        ' and VB raises OverflowException.
        Return (Me.TempoAtualizar * 60 * 1000) ' O número da atualização está em minutos, o timer trabalha com milissegundos
    End Function
    Public Function RetornaImagemBackground() As String
        ' The two parts are joined directly, with no separator added between the folder and the
        ' name.
        Return Me.LocalImagens & Me.GerEspelhoVenda.BuscarImagemBackgound(Me.Empresa, Me.NumeroEspelho, Me.NumeroProduto)
    End Function
    Public Function RetornaUnidades() As Recordset
        ' The Using block disposes GerObra after the recordset is returned. The query covers all
        ' contract types, today's date and the stored mirror number.
        Using GerObra As New GerPersonalizacoes
            Return GerObra.ConsultarPersonalizacoesComPrecos(Me.usrLogin, Me.Empresa, Me.NumeroProduto, Nothing, Nothing, Nothing, GerPersonalizacoes.EnumTipoContratoUnidade.Todos, Date.Today, Nothing, Nothing, Me.NumeroEspelho, GerPersonalizacoes.EnumFiltroGraficoTipoContrato.SemFiltro)
        End Using
    End Function
    Public Function ConsultaClienteUnid(ByVal Empresa_unid As String, ByVal Obra_unid As String, ByVal Prod_unid As String, ByVal NumPer_unid As String) As String
        ' Forwards the unit keys unchanged and adds the stored login.
        Return Me.GerEspelhoVenda.ConsultaClienteUnid(Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Me.usrLogin)
    End Function
    Public Function CalculoVGV(ByVal Empresa_unid As Integer, ByVal Prod_unid As Integer, ByVal NumPer_unid As Integer, ByVal TipoContrato_udt As Integer, ByVal Vendido_Unid As Integer, ByVal PrecoMin As Double, ByVal Qtde_unid As Integer) As Double
        Return Me.GerEspelhoVenda.CalculoVGV(Empresa_unid, Prod_unid, NumPer_unid, TipoContrato_udt, Vendido_Unid, PrecoMin, Qtde_unid)
    End Function

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).

    Sub New()

    End Sub

    Private disposedValue As Boolean    ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
End Namespace
