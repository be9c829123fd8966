' Describes the parameter type labelled "23 - Resposta - Descrição" and exposes it to COM through
' the AutoDual attribute. BuscarDados loads the DefaultView of
' GerQuestionario.ConsultarTodasRespostas, and ColunasDaConsulta lists two fields for those rows.
' ColunaRetorno picks Descr_Resp from a chosen row. ItensSelecionadosFormatados formats the
' current ItensSelecionados with FormatarValoresSelecionados.ComAspasSeparandoCampos. The
' constructor creates the column list that ColunasDaConsulta fills.
Imports Talledex.UAU.Repo
Imports UAUADODB

Namespace ConsultasGerais
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroRespostasDescricao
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
            ' The & operator turns 23 into text, so the label reads "23 - Resposta - Descrição".
            Return 23 & " - " & "Resposta - Descrição"
        End Get
    End Property

    Public ReadOnly Property ColunaRetorno As System.Collections.Generic.List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim lista As New Collections.Generic.List(Of String)
            ' Descr_Resp is the second column in ColunasDaConsulta; a new list is returned on each
            ' read.
            lista.Add("Descr_Resp")
            Return lista
        End Get
    End Property

    Public ReadOnly Property ParametrosDaConsulta() As ListParametroConsulta
        Get
            ' This returns Nothing rather than the list the constructor builds, so callers must
            ' test for Nothing.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ColunasDaConsulta() As ListColunaParametro
        Get
            ' The list is filled only while empty, with Num_Resp then Descr_Resp, and the same
            ' instance is returned afterwards.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                Dim coluna As New ColunaTipoParametro("Número", "Num_Resp", 90, GetType(String))
                listaColunas.Add(coluna)
                coluna = New ColunaTipoParametro("Descrição", "Descr_Resp", 300, GetType(String))
                listaColunas.Add(coluna)
            End If
            Return listaColunas
        End Get
    End Property

    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            ' ItensSelecionados is read at call time, so the selection must be set before this
            ' property is read.
            Return FormatarValoresSelecionados.ComAspasSeparandoCampos(Me.ItensSelecionados)
        End Get
    End Property

    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

    Public Function BuscarDados(parametros As ListParametroConsulta) As Recordset
        Dim genQuestionario As New GerQuestionario
        ' Each call creates a new GerQuestionario and returns the DefaultView of the answer query.
        Dim rst As Recordset = genQuestionario.ConsultarTodasRespostas().DefaultView
        Return rst
    End Function

End Class
End Namespace
