' Describes one parameter type that a caller can pick from, and exposes its public members to COM
' through the AutoDual attribute. BuscarDados loads every question row, and ColunasDaConsulta
' lists the two fields shown for those rows. ColunaRetorno names the single field taken from a
' chosen row. ItensSelecionadosFormatados turns whatever ItensSelecionados holds into a string.
' The constructor must run first, because it creates the column list that ColunasDaConsulta fills.
Imports Talledex.UAU.Repo
Imports UAUADODB

Namespace ConsultasGerais
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroPerguntasDescricao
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
            ' The & operator turns 22 into text, so the label reads "22 - Perguntas - Descrição".
            Return 22 & " - " & "Perguntas - Descrição"
        End Get
    End Property

    Public ReadOnly Property ColunaRetorno As System.Collections.Generic.List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            ' A new list is built on every read, so callers may change it freely; Descr_Perg is
            ' also the second column in ColunasDaConsulta.
            Dim lista As New Collections.Generic.List(Of String)
            lista.Add("Descr_Perg")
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
            ' Columns are added only while the list is empty, so the first read adds Num_Perg and
            ' then Descr_Perg, and later reads return that same instance.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                Dim coluna As New ColunaTipoParametro("Número", "Num_Perg", 90, GetType(String))
                listaColunas.Add(coluna)
                coluna = New ColunaTipoParametro("Descrição", "Descr_Perg", 300, GetType(String))
                listaColunas.Add(coluna)
            End If
            Return listaColunas
        End Get
    End Property
    
    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            ' ItensSelecionados is read at the moment this property is read, so the selection must
            ' be set before the formatted value is requested.
            Return FormatarValoresSelecionados.ComAspasSeparandoCampos(Me.ItensSelecionados)
        End Get
    End Property

    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub


    Public Function BuscarDados(parametros As ListParametroConsulta) As Recordset
        ' Each call creates a new GerQuestionario, so no rows are kept between calls.
        Dim genQuestionario As New GerQuestionario
        Dim rst As Recordset = genQuestionario.ConsultarTodasPerguntas().DefaultView
        Return rst
    End Function

End Class
End Namespace
