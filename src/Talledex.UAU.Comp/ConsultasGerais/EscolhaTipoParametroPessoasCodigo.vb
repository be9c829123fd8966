' Describes the parameter type labelled "17 - Pessoas - Código" and exposes it to COM through the
' AutoDual attribute. BuscarDados loads rows from GerPessoas.ConsultarPessoasAtivas, and
' ColunasDaConsulta lists three fields for those rows. ColunaRetorno picks Cod_pes from a chosen
' row. ItensSelecionadosFormatados passes the current ItensSelecionados to
' FormatarValoresSelecionados.PadraoSemAspas. The constructor creates the column list before any
' read of ColunasDaConsulta.
Imports Talledex.UAU.Repo
Imports UAUADODB

Namespace ConsultasGerais
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroPessoasCodigo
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
            ' The integer 17 is joined as text, which gives "17 - Pessoas - Código".
            Return 17 & " - " & "Pessoas - Código"
        End Get
    End Property

    Public ReadOnly Property ColunaRetorno As System.Collections.Generic.List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim lista As New Collections.Generic.List(Of String)
            ' Cod_pes is the first of the three columns in ColunasDaConsulta; a fresh list is
            ' returned on each read.
            lista.Add("Cod_pes")
            Return lista
        End Get
    End Property

    Public ReadOnly Property ParametrosDaConsulta() As ListParametroConsulta
        Get
            ' Callers receive Nothing here, not the list the constructor creates, so they must
            ' test for Nothing before iterating.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ColunasDaConsulta() As ListColunaParametro
        Get
            ' An empty list is filled on the first read in the order Cod_pes, Nome_pes, Cpf_pes,
            ' and that same instance is returned afterwards.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                Dim coluna As New ColunaTipoParametro("Cód.", "Cod_pes", 90, GetType(String))
                listaColunas.Add(coluna)
                coluna = New ColunaTipoParametro("Descrição", "Nome_pes", 300, GetType(String))
                listaColunas.Add(coluna)
                coluna = New ColunaTipoParametro("Cnpj", "Cpf_pes", 90, GetType(String))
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
        Dim genPessoas As New GerPessoas
        ' This query is shared with EscolhaTipoParametroPessoasNome, and the Recordset is returned
        ' as the call gives it, with no DefaultView taken.
        Dim rst As Recordset = genPessoas.ConsultarPessoasAtivas()
        Return rst
    End Function

End Class
End Namespace
