Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Namespace ConsultasGerais
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Partial Class EscolhaTipoParametroInsumoCodigo
        Implements IEscolhaTipoParametro

        ''' <summary>
        ''' Picker for material codes. It takes no parameters and lists every material.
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
                ' This returns "14 - Insumo - Código".
                Return CStr(14) & " - Insumo - Código"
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
                Return New List(Of String) From {"Cod_ins"}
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
                    ' The columns are filled once, on the first read. The Código column reads
                    ' Cod_ins, the value that ColunaRetorno returns.
                    Dim ColunaAtual As New ColunaTipoParametro("Código", "Cod_ins", 90, GetType(String))
                    listaColunas.Add(ColunaAtual)

                    ColunaAtual = New ColunaTipoParametro("Descrição", "Descr_ins", 300, GetType(String))
                    listaColunas.Add(ColunaAtual)
                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' This uses ComAspasNoInicioFim, the same formatter as the company-and-work
                ' picker.
                Return FormatarValoresSelecionados.ComAspasNoInicioFim(ItensSelecionados)
            End Get
        End Property

        Public Sub New()
            _parametros = New ListParametroConsulta
            listaColunas = New ListColunaParametro
        End Sub

        ''' <summary>
        ''' parametros is never read, so Nothing may be passed here.
        ''' </summary>
        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

            Dim objInsumoGeral As New Talledex.UAU.Comp.GerInsumosGeral

            ' CType throws InvalidCastException if the returned object is not a BusinessEntity.
            Return CType(objInsumoGeral.ConsultarTodosInsumos(), Talledex.UAU.DAL.BusinessEntity).DefaultView
        End Function
    End Class
End Namespace
