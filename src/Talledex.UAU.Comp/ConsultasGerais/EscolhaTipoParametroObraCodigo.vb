Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Namespace ConsultasGerais
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Partial Class EscolhaTipoParametroObraCodigo
        Implements IEscolhaTipoParametro

        ''' <summary>
        ''' Picker for work codes, filtered by company and, when a user is given, by that user as
        ''' well.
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
                ' This returns "3 - Obra - Código".
                Return CStr(3) & " - Obra - Código"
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
                Return New List(Of String) From {"Cod_obr"}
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
                ' The list is built only on the first read while it is empty. It gets two entries,
                ' Usuario then Empresa, and both start with no Valor.
                If IsNothing(_parametros) OrElse _parametros.Count <= 0 Then
                    Dim parametro As New Parametroconsulta

                    parametro.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario
                    _parametros.Add(parametro)

                    parametro = New Parametroconsulta

                    parametro.Identificador = Enumeradores.ParametrosConsultaGeral.Empresa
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
                    ' The columns are filled once, on the first read. The Código column reads
                    ' Cod_obr, the value that ColunaRetorno returns.
                    Dim ColunaAtual As New ColunaTipoParametro("Código", "Cod_obr", 90, GetType(String))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Descrição", "Descr_obr", 300, GetType(String))
                    listaColunas.Add(ColunaAtual)
                End If

                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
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
            Dim strEmpresa As String = ""

            ' If Usuario appears more than once, the last one wins. Values that are not found
            ' leave the strings empty. For Each throws if parametros is Nothing.
            For Each param As Parametroconsulta In parametros

                If param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                    strUsuario = param.Valor
                End If

                If param.Identificador = 0 Then
                    strEmpresa = param.Valor
                End If

            Next

            Dim resultado As UAUADODB.Recordset

            ' An empty user string switches to the company-only lookup. A Usuario entry with a
            ' blank Valor behaves the same as having no Usuario entry at all.
            If strUsuario.Equals("") Then
                resultado = CType(objGerObras.ConsultarObrasPorEmpresa(strEmpresa), Talledex.UAU.DAL.BusinessEntity).DefaultView
            Else
                resultado = CType(objGerObras.ConsultarGrupoDeObraPorUsuarioEmpresa(strUsuario, strEmpresa), Talledex.UAU.DAL.BusinessEntity).DefaultView
            End If

            ' Either branch throws InvalidCastException if the lookup result is not a
            ' BusinessEntity.
            Return resultado
        End Function
    End Class
End Namespace
