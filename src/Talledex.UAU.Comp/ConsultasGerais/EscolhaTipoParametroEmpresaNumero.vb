Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Namespace ConsultasGerais
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Partial Class EscolhaTipoParametroEmpresaNumero
        Implements IEscolhaTipoParametro

        ''' <summary>
        ''' Picker for company numbers visible to the current user. ItensSelecionados keeps the
        ''' reference it is given. ItensSelecionadosFormatados reads it on every call, so later
        ''' changes to that list show up in the formatted text.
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
                ' The leading number identifies the picker. This returns "2 - Empresa - Número".
                Return CStr(2) & " - Empresa - Número"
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
                Return New List(Of String) From {"Emp_uo"}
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
                ' the same instance, so a Valor the caller sets on the Usuario entry is kept. The
                ' entry is created with no Valor.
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
                ' The columns are filled once, on the first read. The Código column reads Emp_uo,
                ' the same field that ColunaRetorno returns.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                    Dim ColunaAtual As New ColunaTipoParametro
                    ColunaAtual.Caption = "Código"
                    ColunaAtual.DataField = "Emp_uo"
                    ColunaAtual.Largura = 90
                    ColunaAtual.Tipo = GetType(Integer)

                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro
                    ColunaAtual.Caption = "Descrição"
                    ColunaAtual.DataField = "Desc_emp"
                    ColunaAtual.Largura = 300
                    ColunaAtual.Tipo = GetType(String)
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
        ''' Both lists are created here because the getters call Count and Add on them.
        ''' </summary>
        Public Sub New()
            _parametros = New ListParametroConsulta
            listaColunas = New ListColunaParametro
        End Sub

        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

            Dim objGerObras As New Talledex.UAU.Comp.GerObras

            Dim strUsuario As String = ""

            ' If Usuario appears more than once, the last one wins. If it is absent, an empty user
            ' string goes to the lookup. For Each throws if parametros is Nothing.
            For Each param As Parametroconsulta In parametros
                If param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                    strUsuario = param.Valor
                End If
            Next

            ' CType throws InvalidCastException if the returned object is not a BusinessEntity.
            Return CType(objGerObras.ConsultarEmpresaObraPorUsuario(strUsuario), Talledex.UAU.DAL.BusinessEntity).DefaultView
        End Function
    End Class
End Namespace
