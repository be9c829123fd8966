Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Namespace ConsultasGerais

    ''' <summary>
    ''' Classe de Object para retorno do Tipo do Parâmetro. Numero representado pelo valor 12.
    ''' </summary>
    ''' <remarks></remarks>
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Partial Class EscolhaTipoParametroEstado
        Implements IEscolhaTipoParametro

        ''' <summary>
        ''' Itens que o usuário selecionou na tela de consulta geral
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ItensSelecionados As ListItensSelecionados
            Get
                Return _ItensSelecionados
            End Get
            Set(value As ListItensSelecionados)
                _ItensSelecionados = value
            End Set
        End Property
        ''' <summary>
        ''' Verifica se o valor para este número é multi seleção ou não.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
        ''' <summary>
        ''' Retorna o número do tipo de parâmetro.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Numero As String Implements ConsultasGerais.IEscolhaTipoParametro.Numero
        ''' <summary>
        ''' Retorna ou seta o valor restrito a partir do número
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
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
                ' This returns "12 - Estado", matching the number 12 in the class summary.
                Return CStr(12) & " - Estado"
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
                ' The returned value is the UF description text, which is also the first grid
                ' column.
                Return New List(Of String) From {"Desc_uf"}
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
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                    ' The columns are filled once, on the first read. The nation code and
                    ' description are shown next to the state, but only Desc_uf is returned.
                    Dim ColunaAtual As New ColunaTipoParametro("Descr. UF", "Desc_uf", 90, GetType(String))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Nome UF", "Nome_uf", 150, GetType(String))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Cód. Nação", "Codigo_Nacao", 90, GetType(String))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Descr. Nação", "Descr_Nacao", 150, GetType(String))
                    listaColunas.Add(ColunaAtual)

                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' This uses ComAspasSeparandoCampos, the same formatter as the budget-description
                ' and work-code pickers.
                Return FormatarValoresSelecionados.ComAspasSeparandoCampos(ItensSelecionados)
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
        ''' Função que é responsável por montar a string e retornar um recordset com todos resultados da consulta
        ''' </summary>
        ''' <param name="parametros"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

            ' parametros is never read, so Nothing may be passed. The lookup always receives an
            ' empty filter argument.
            Dim objGerLocalidade As New Talledex.UAU.Comp.GerLocalidade

            ' CType throws InvalidCastException if the returned object is not a BusinessEntity.
            Return CType(objGerLocalidade.ConsultarCadastroUF(""), Talledex.UAU.DAL.BusinessEntity).DefaultView
        End Function

    End Class
End Namespace
