Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Namespace ConsultasGerais

    ''' <summary>
    ''' Classe de Object para retorno do Tipo do Parâmetro. Numero representado pelo valor 1.
    ''' </summary>
    ''' <remarks></remarks>
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Partial Class EscolhaTipoParametroEmpresaObra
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
                ' This returns "1 - Empresa - Obra", matching the number 1 in the class summary.
                Return CStr(1) & " - Empresa - Obra"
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
                ' There are two return columns, so each selected row carries both the company code
                ' and the work code. Code that reads this list must not assume a single entry.
                Return New List(Of String) From {"Empresa_obr", "Cod_obr"}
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
                    ' Grupo is shown first but is not returned. The two returned fields are the
                    ' second and fourth columns. The widths add up to 590 (100 + 60 + 180 + 70 +
                    ' 180).
                    Dim ColunaAtual As New ColunaTipoParametro("Grupo", "Desc_cger", 100, Type.GetType("System.String"))
                    listaColunas.Add(ColunaAtual)
                    ColunaAtual = New ColunaTipoParametro("Cód. Emp", "Empresa_obr", 60, Type.GetType("System.String"))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Nome Empresa", "Desc_emp", 180, Type.GetType("System.String"))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Cód. Obra", "Cod_obr", 70, Type.GetType("System.String"))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Obra", "Descr_obr", 180, Type.GetType("System.String"))
                    listaColunas.Add(ColunaAtual)
                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' This uses ComAspasNoInicioFim, unlike the number pickers, which use
                ' PadraoSemAspas. Changing the formatter changes the text built from the two-field
                ' selections.
                Return FormatarValoresSelecionados.ComAspasNoInicioFim(ItensSelecionados)
            End Get
        End Property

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

            Dim objGerObras As New Talledex.UAU.Comp.GerObras

            Dim strUsuario As String = ""

            ' If Usuario appears more than once, the last one wins. If it is absent, an empty user
            ' string is passed. For Each throws if parametros is Nothing.
            For Each param As Parametroconsulta In parametros
                If param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                    strUsuario = param.Valor
                End If
            Next

            ' The second argument is 0 on every call. CType throws InvalidCastException if the
            ' result is not a BusinessEntity.
            Return CType(objGerObras.ConsultarEmpresaObraGrupoDeObraPorUsuario(strUsuario, 0), Talledex.UAU.DAL.BusinessEntity).DefaultView
        End Function
    End Class
End Namespace
