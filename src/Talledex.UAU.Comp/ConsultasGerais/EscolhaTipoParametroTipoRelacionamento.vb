' Describes the parameter type labelled "24 - Tipo de Relacionamento" and exposes it to COM
' through the AutoDual attribute. BuscarDados loads the DefaultView of
' GerRelacionamento.ConsultarTodosRelacionamentos, and ColunasDaConsulta lists two fields for
' those rows. ColunaRetorno picks Num_rlc from a chosen row. ItensSelecionadosFormatados passes
' the current ItensSelecionados to FormatarValoresSelecionados.PadraoSemAspas. The constructor
' creates the column list before any read.
Imports Talledex.UAU.DAL
Imports UAUADODB

Namespace ConsultasGerais
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroTipoRelacionamento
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
            ' The & operator turns 24 into text, so the label reads "24 - Tipo de Relacionamento".
            Return 24 & " - " & "Tipo de Relacionamento"
        End Get
    End Property

    Public ReadOnly Property ColunaRetorno As System.Collections.Generic.List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim lista As New Collections.Generic.List(Of String)
            ' Num_rlc is the first column in ColunasDaConsulta; a fresh list is built on each
            ' read.
            lista.Add("Num_rlc")
            Return lista
        End Get
    End Property

    Public ReadOnly Property ParametrosDaConsulta() As ListParametroConsulta
        Get
            ' This returns Nothing, not the _parametros list created in the constructor.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ColunasDaConsulta() As ListColunaParametro
        Get
            ' The list is filled only while empty, with Num_rlc then Descr_rlc, and later reads
            ' return that same instance.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                Dim coluna As New ColunaTipoParametro("Código", "Num_rlc", 90, GetType(String))
                listaColunas.Add(coluna)
                coluna = New ColunaTipoParametro("Descrição", "Descr_rlc", 300, GetType(String))
                listaColunas.Add(coluna)
            End If
            Return listaColunas
        End Get
    End Property

    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            ' ItensSelecionados is read at call time, so the selection must be set before this
            ' property is read.
            Return FormatarValoresSelecionados.PadraoSemAspas(Me.ItensSelecionados)
        End Get
    End Property

    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

    Public Function BuscarDados(parametros As ListParametroConsulta) As Recordset
        Dim genRelacionamento As New GerRelacionamento
        ' Each call creates a new GerRelacionamento and returns the DefaultView of its result.
        Dim rst As Recordset = genRelacionamento.ConsultarTodosRelacionamentos().DefaultView
        Return rst
    End Function

End Class
End Namespace
