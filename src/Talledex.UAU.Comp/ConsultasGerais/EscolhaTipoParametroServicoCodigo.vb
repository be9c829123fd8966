' Describes the parameter type labelled "13 - Serviço - Código" and exposes it to COM through the
' AutoDual attribute. BuscarDados loads the DefaultView of
' GerComposicoes.ConsultarTodasComposicoes, and ColunasDaConsulta lists two fields for those rows.
' ColunaRetorno picks Cod_comp from a chosen row. ItensSelecionadosFormatados passes the current
' ItensSelecionados to FormatarValoresSelecionados.ComAspasNoInicioFim. The constructor must run
' first, because it creates the column list.
Imports Talledex.UAU.Repo
Imports UAUADODB

Namespace ConsultasGerais
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroServicoCodigo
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
            ' 13 is joined as text, giving "13 - Serviço - Código".
            Return 13 & " - " & "Serviço - Código"
        End Get
    End Property

    Public ReadOnly Property ColunaRetorno As System.Collections.Generic.List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim lista As New Collections.Generic.List(Of String)
            ' Cod_comp is the first column listed in ColunasDaConsulta.
            lista.Add("Cod_comp")
            Return lista
        End Get
    End Property

    Public ReadOnly Property ParametrosDaConsulta() As ListParametroConsulta
        Get
            ' Callers get Nothing here and must check for it.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ColunasDaConsulta() As ListColunaParametro
        Get
            ' Columns are added only while the list is empty, in the order Cod_comp then
            ' Descr_comp, and the same list is returned afterwards.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                Dim coluna As New ColunaTipoParametro("Código", "Cod_comp", 90, GetType(String))
                listaColunas.Add(coluna)
                coluna = New ColunaTipoParametro("Descrição", "Descr_comp", 300, GetType(String))
                listaColunas.Add(coluna)
            End If
            Return listaColunas
        End Get
    End Property

    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            ' Among these parameter types, only this one uses ComAspasNoInicioFim, and it reads
            ' the selection held at call time.
            Return FormatarValoresSelecionados.ComAspasNoInicioFim(Me.ItensSelecionados)
        End Get
    End Property

    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

    Public Function BuscarDados(parametros As ListParametroConsulta) As Recordset
        Dim genComposicoes As New GerComposicoes
        ' Each call creates a new GerComposicoes, so no rows are cached between calls.
        Dim rst As Recordset = genComposicoes.ConsultarTodasComposicoes().DefaultView
        Return rst
    End Function

End Class
End Namespace
