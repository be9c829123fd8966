Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Namespace ConsultasGerais
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Partial Class EscolhaTipoParametroOrcamentoDescricao
        Implements IEscolhaTipoParametro

        ''' <summary>
        ''' Picker for budgets visible to the current user. It returns the budget description, not
        ''' the code.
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
                ' This returns "16 - Orçamento - Descrição".
                Return CStr(16) & " - Orçamento - Descrição"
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
                ' Desc_orc is the second grid column, not the first. This is the only return
                ' difference from EscolhaTipoParametroOrcamentoNumero.
                Return New List(Of String) From {"Desc_orc"}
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
                ' The list is built only on the first read while it is empty. Later reads return
                ' the same instance, so a Valor the caller sets on the Usuario entry is kept.
                If IsNothing(_parametros) OrElse _parametros.Count <= 0 Then
                    Dim parametro As New Parametroconsulta

                    parametro.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario
                    _parametros.Add(parametro)
                End If
                Return _parametros
            End Get
        End Property

        ''' <summary>
        ''' Retorna uma lista de obects com as propriedades necessárias para montar uma coluna na grid da tela.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                    ' The columns are filled once. The six widths total 720, matching the
                    ' budget-number picker column for column.
                    Dim ColunaAtual As New ColunaTipoParametro("Cód. Orçamento", "Cod_orc", 90, GetType(String))
                    listaColunas.Add(ColunaAtual)
                    ColunaAtual = New ColunaTipoParametro("Descr. Orçamento", "Desc_orc", 150, GetType(String))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Cód. Obra", "Cod_obr", 90, GetType(String))
                    listaColunas.Add(ColunaAtual)
                    ColunaAtual = New ColunaTipoParametro("Descr. Obra", "Descr_obr", 150, GetType(String))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Cód. Empresa", "Codigo_emp", 90, GetType(String))
                    listaColunas.Add(ColunaAtual)
                    ColunaAtual = New ColunaTipoParametro("Descr. Empresa", "Desc_emp", 150, GetType(String))
                    listaColunas.Add(ColunaAtual)
                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' This uses ComAspasSeparandoCampos, while the budget-number picker uses
                ' PadraoSemAspas.
                Return FormatarValoresSelecionados.ComAspasSeparandoCampos(ItensSelecionados)
            End Get
        End Property

        Public Sub New()
            _parametros = New ListParametroConsulta
            listaColunas = New ListColunaParametro
        End Sub

        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

            Dim objGerObras As New Talledex.UAU.Comp.GerObras

            Dim strUsuario As String = ""

            ' If Usuario appears more than once, the last one wins. If it is absent, an empty user
            ' string is passed. For Each throws if parametros is Nothing.
            For Each param As Parametroconsulta In parametros
                If param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                    strUsuario = param.Valor
                End If
            Next

            ' This is the same lookup as the budget-number picker. CType throws
            ' InvalidCastException if the result is not a BusinessEntity.
            Return CType(objGerObras.ConsultarOrcamentoPorUsuario(strUsuario), Talledex.UAU.DAL.BusinessEntity).DefaultView
        End Function
    End Class
End Namespace
