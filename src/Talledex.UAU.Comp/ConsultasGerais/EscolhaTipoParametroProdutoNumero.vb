' Describes the parameter type labelled "20 - Produto - Nome" and exposes it to COM through the
' AutoDual attribute. BuscarDados loads rows from GerProdutoServico.ConsultarProdutoServico, and
' ColunasDaConsulta lists two fields for those rows. ColunaRetorno picks Descricao_psc from a
' chosen row. ItensSelecionadosFormatados formats the current ItensSelecionados with
' FormatarValoresSelecionados.ComAspasSeparandoCampos. The constructor must run before
' ColunasDaConsulta is read.
Imports Talledex.UAU.Repo
Imports UAUADODB

Namespace ConsultasGerais
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroProdutoNumero
    Implements IEscolhaTipoParametro

    Public Property ItensSelecionados() As ListItensSelecionados
        Get
            Return _ItensSelecionados
        End Get
        Set(value As ListItensSelecionados)
            _ItensSelecionados = value
        End Set
    End Property

    Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao

    Public Property Numero As String Implements IEscolhaTipoParametro.Numero

    Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito


    Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
        Get
            ' The label shown is "20 - Produto - Nome", built by joining the integer 20 with text.
            Return 20 & " - " & "Produto - Nome"
        End Get
    End Property

    Public ReadOnly Property ColunaRetorno As System.Collections.Generic.List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim lista As New Collections.Generic.List(Of String)
            ' Descricao_psc is the second column below; this is where the type differs from
            ' EscolhaTipoParametroProdutoCodigo, which returns NumProd_psc.
            lista.Add("Descricao_psc")
            Return lista
        End Get
    End Property

    Public ReadOnly Property ParametrosDaConsulta() As ListParametroConsulta
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ColunasDaConsulta() As ListColunaParametro
        Get
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                ' The columns and their order are the same as in
                ' EscolhaTipoParametroProdutoCodigo, and they are added only while the list is
                ' empty.
                Dim coluna As New ColunaTipoParametro("Número", "NumProd_psc", 90, GetType(String))
                listaColunas.Add(coluna)
                coluna = New ColunaTipoParametro("Descrição", "Descricao_psc", 300, GetType(String))
                listaColunas.Add(coluna)
            End If
            Return listaColunas
        End Get
    End Property

    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            ' This uses ComAspasSeparandoCampos, not the PadraoSemAspas used by
            ' EscolhaTipoParametroProdutoCodigo, on the selection held at read time.
            Return FormatarValoresSelecionados.ComAspasSeparandoCampos(Me.ItensSelecionados)
        End Get
    End Property

    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

    Public Function BuscarDados(parametros As ListParametroConsulta) As Recordset
        Dim genProdutoServico As New GerProdutoServico
        ' Each call creates a new GerProdutoServico and returns its Recordset without a
        ' DefaultView.
        Dim rst As Recordset = genProdutoServico.ConsultarProdutoServico()
        Return rst
    End Function

End Class
End Namespace
