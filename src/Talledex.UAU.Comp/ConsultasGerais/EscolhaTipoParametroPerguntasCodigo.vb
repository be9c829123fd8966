Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Namespace ConsultasGerais
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Partial Class EscolhaTipoParametroPerguntasCodigo
        Implements IEscolhaTipoParametro

        ''' <summary>
        ''' Picker for form questions. It needs no query parameters and lists every question without
        ''' any user filter.
        ''' </summary>
        Public Property ItensSelecionados As ListItensSelecionados
            Get
                Return _ItensSelecionados
            End Get
            Set(value As ListItensSelecionados)
                _ItensSelecionados = value
            End Set
        End Property

        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
        Public Property Numero As String Implements ConsultasGerais.IEscolhaTipoParametro.Numero
        Public Property Restrito As Boolean Implements ConsultasGerais.IEscolhaTipoParametro.Restrito

        ''' <summary>
        ''' Retorna a Descrição que será colocada no object. A descrição é formada pelo número do identificador e a descrição 
        ''' fixa
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                ' This returns "29 - Perguntas - Código".
                Return CStr(29) & " - Perguntas - Código"
            End Get
        End Property

        ''' <summary>
        ''' Retorna uma lista com todos as colunas que serão utilizadas no array do retorno da consulta. 
        ''' É a lista das colunas que será utilizada para guardar o valor da primeira coluna
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ColunaRetorno As System.Collections.Generic.List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
            Get
                Return New List(Of String) From {"Num_PergForm"}
            End Get
        End Property

        ''' <summary>
        ''' Retorna uma lista com os parâmetros que será utilizado para realizar a query de consulta para achar os dados.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
            Get
                ' This returns Nothing, not an empty list. Iterating the result without a check
                ' throws NullReferenceException.
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Retorna uma lista de obects com as propriedades necessárias para montar uma coluna na grid da tela.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                ' The columns are filled once, on the first read. The Número column reads
                ' Num_PergForm, which is the value ColunaRetorno returns.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                    Dim ColunaAtual As New ColunaTipoParametro("Número", "Num_PergForm", 90, GetType(String))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Descrição", "Descr_PergForm", 300, GetType(String))
                    listaColunas.Add(ColunaAtual)
                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                Return FormatarValoresSelecionados.PadraoSemAspas(ItensSelecionados)
            End Get
        End Property

        ''' <summary>
        ''' listaColunas must exist before ColunasDaConsulta calls Count and Add on it.
        ''' </summary>
        Public Sub New()
            _parametros = New ListParametroConsulta
            listaColunas = New ListColunaParametro
        End Sub

        ''' <summary>
        ''' parametros is never read, so Nothing may be passed here.
        ''' </summary>
        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

            Dim objGerQuestionario As New Talledex.UAU.Comp.GerQuestionario

            ' CType throws InvalidCastException if the returned object is not a BusinessEntity.
            Return CType(objGerQuestionario.ConsultarTodasPerguntasFormularios(), Talledex.UAU.DAL.BusinessEntity).DefaultView
        End Function
    End Class
End Namespace
