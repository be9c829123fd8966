' Describes the parameter type labelled "18 - Pessoas - Nome" and exposes it to COM through the
' AutoDual attribute. BuscarDados loads rows from GerPessoas.ConsultarPessoasAtivas, and
' ColunasDaConsulta lists three fields for those rows. ColunaRetorno picks Nome_pes from a chosen
' row. ItensSelecionadosFormatados formats the current ItensSelecionados with
' FormatarValoresSelecionados.ComAspasSeparandoCampos. The constructor must run first, because it
' creates the column list.
Imports Talledex.UAU.Repo
Imports UAUADODB

Namespace ConsultasGerais
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroPessoasNome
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
            ' 17 is joined with the label text, giving "18 - Pessoas - Nome".
            Return 18 & " - " & "Pessoas - Nome"
        End Get
    End Property

    Public ReadOnly Property ColunaRetorno As System.Collections.Generic.List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim lista As New Collections.Generic.List(Of String)
            ' Nome_pes is the second column listed below, and it is the only field in which this
            ' type differs from EscolhaTipoParametroPessoasCodigo in what it returns.
            lista.Add("Nome_pes")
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
            ' These columns match EscolhaTipoParametroPessoasCodigo, except that the third
            ' argument of the Nome_pes column is 150 here and 300 there; they are added only while
            ' the list is empty.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                Dim coluna As New ColunaTipoParametro("Cód.", "Cod_pes", 90, GetType(String))
                listaColunas.Add(coluna)
                coluna = New ColunaTipoParametro("Descrição", "Nome_pes", 150, GetType(String))
                listaColunas.Add(coluna)
                coluna = New ColunaTipoParametro("Cnpj", "Cpf_pes", 90, GetType(String))
                listaColunas.Add(coluna)
            End If
            Return listaColunas
        End Get
    End Property
    
    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            ' This calls ComAspasSeparandoCampos, not the PadraoSemAspas that
            ' EscolhaTipoParametroPessoasCodigo uses, on the selection held at read time.
            Return FormatarValoresSelecionados.ComAspasSeparandoCampos(Me.ItensSelecionados)
        End Get
    End Property

    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

    Public Function BuscarDados(parametros As ListParametroConsulta) As Recordset
        ' Each call creates a new GerPessoas and returns its Recordset directly, without a
        ' DefaultView.
        Dim genPessoas As New GerPessoas
        Dim rst As Recordset = genPessoas.ConsultarPessoasAtivas()
        Return rst
    End Function

End Class
End Namespace
