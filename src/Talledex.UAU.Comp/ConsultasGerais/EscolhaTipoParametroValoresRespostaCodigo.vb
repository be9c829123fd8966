Imports UAUADODB

Namespace ConsultasGerais

    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Partial Public Class EscolhaTipoParametroValoresRespostaCodigo
        Implements IEscolhaTipoParametro

        Private _MultiSelecao As Boolean
        Private _Numero As String
        Private _Restrito As Boolean

        Public Property ItensSelecionados As ListItensSelecionados

        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
            Get
                Return _MultiSelecao
            End Get
            Set(value As Boolean)
                _MultiSelecao = value
            End Set
        End Property

        Public Property Numero As String Implements IEscolhaTipoParametro.Numero
            Get
                Return _Numero
            End Get
            Set(value As String)
                _Numero = value
            End Set
        End Property

        Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito
            Get
                Return _Restrito
            End Get
            Set(value As Boolean)
                _Restrito = value
            End Set
        End Property

        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                ' The Integer is concatenated as text, giving "30 - Valores de Respostas -
                ' Código".
                Return 30 & " - " & "Valores de Respostas - Código"
            End Get
        End Property

        Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
            Get
                ' A new single-entry list is returned on each read.
                Return New List(Of String) From {"Num_ValResp"}
            End Get
        End Property

        Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
            Get
                ' Returns Nothing, so no parameter list is offered and callers must cope with
                ' null.
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                ' Adds the four columns only while the list is empty; repeated reads return the
                ' same four entries, in the order they were added.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                    Dim coluna = New ColunaTipoParametro("Número", "Num_ValResp", 90, GetType(String))

                    listaColunas.Add(coluna)

                    coluna = New ColunaTipoParametro("Resposta", "Resp_ValResp", 150, GetType(String))

                    listaColunas.Add(coluna)

                    coluna = New ColunaTipoParametro("Pergunta", "NumPerg_ValResp", 90, GetType(String))

                    listaColunas.Add(coluna)

                    coluna = New ColunaTipoParametro("Descrição", "Descr_Perg", 150, GetType(String))

                    listaColunas.Add(coluna)

                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' Single quotes are stripped from each value and written back into the item, ";"
                ' becomes "|", and the values are joined with commas, so "'7'" and "8;9" give
                ' "7,8|9".
                Return FormatarValoresSelecionados.PadraoSemAspas(ItensSelecionados)
            End Get
        End Property

        Public Sub New()
            _parametros = New ListParametroConsulta
            listaColunas = New ListColunaParametro
        End Sub

        Public Function BuscarDados(parametros As ListParametroConsulta) As Recordset
            Dim questionarioBLL As New GerQuestionario

            ' CType throws InvalidCastException if the result is not a BusinessEntity; its
            ' DefaultView serves as the Recordset.
            Return CType(questionarioBLL.ConsultarTodosValoresDasRespostas(), Global.Talledex.UAU.DAL.BusinessEntity).DefaultView
        End Function

    End Class

End Namespace
