' Describes the parameter type labelled "19 - Produto - Código" and exposes it to COM through the
' AutoDual attribute. BuscarDados loads rows from GerProdutoServico.ConsultarProdutoServico, and
' ColunasDaConsulta lists two fields for those rows. ColunaRetorno picks NumProd_psc from a chosen
' row. ItensSelecionadosFormatados passes the current ItensSelecionados to
' FormatarValoresSelecionados.PadraoSemAspas. The constructor creates the column list that
' ColunasDaConsulta fills.
Imports Talledex.UAU.Repo
Imports UAUADODB

Namespace ConsultasGerais
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroProdutoCodigo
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
            ' The & operator turns 19 into text, so the label reads "19 - Produto - Código".
            Return 19 & " - " & "Produto - Código"
        End Get
    End Property

    Public ReadOnly Property ColunaRetorno As System.Collections.Generic.List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim lista As New Collections.Generic.List(Of String)
            ' NumProd_psc is the first column in ColunasDaConsulta; a new list is built on every
            ' read.
            lista.Add("NumProd_psc")
            Return lista
        End Get
    End Property

    Public ReadOnly Property ParametrosDaConsulta() As ListParametroConsulta
        Get
            ' This returns Nothing, not the _parametros list built in the constructor.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ColunasDaConsulta() As ListColunaParametro
        Get
            ' The list is filled only while empty, with NumProd_psc then Descricao_psc, and the
            ' same instance is returned on every later read.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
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
            Return FormatarValoresSelecionados.PadraoSemAspas(Me.ItensSelecionados)
        End Get
    End Property

    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

    Public Function BuscarDados(parametros As ListParametroConsulta) As Recordset
        Dim genProdutoServico As New GerProdutoServico
        ' EscolhaTipoParametroProdutoNumero runs this same query, and the Recordset is returned
        ' without a DefaultView.
        Dim rst As Recordset = genProdutoServico.ConsultarProdutoServico()
        Return rst
    End Function

End Class
End Namespace
