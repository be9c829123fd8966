' Describes the query choice that lists categories of movement types. The same flow applies: the
' grid layout comes from ColunasDaConsulta, the key column from ColunaRetorno, and the rows from
' BuscarDados. ItensSelecionadosFormatados turns the caller's selection into text. The constructor
' prepares the lists that the getters fill on first use.
Namespace ConsultasGerais
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroCategoriasDeTipoDeMovimentacao
    Implements IEscolhaTipoParametro

#Region "Propriedades da Interface"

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
            ' CStr(32) gives "32", so the text reads "32 - Tipo de Movimentação".
            Return CStr(32) & " - Tipo de Movimentação"
        End Get
    End Property

    ''' <summary>
    ''' Creates a fresh list on every read, holding only Codigo_cger.
    ''' </summary>
    Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim colunas As New List(Of String)
            colunas.Add("Codigo_cger")

            Return colunas
        End Get
    End Property

    Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
        Get

            ' No parameters are declared here, and BuscarDados does not use its argument either.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
        Get

            ' The list is filled with two columns on the first read and reused afterwards. The
            ' field names match the insumo choice, but the rows come from a different query.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                Dim coluna As ColunaTipoParametro

                coluna = New ColunaTipoParametro("Código", "Codigo_cger", 90, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Descrição", "Desc_cger", 300, GetType(String))
                listaColunas.Add(coluna)

            End If

            Return listaColunas

        End Get
    End Property

    ''' <summary>
    ''' Applies the quoted formatter, ComAspasNoInicioFim, to the current selection.
    ''' </summary>
    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            Return FormatarValoresSelecionados.ComAspasNoInicioFim(ItensSelecionados)
        End Get
    End Property


    ''' <summary>
    ''' The lists must exist before ColunasDaConsulta calls Add on them.
    ''' </summary>
    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

    ''' <summary>
    ''' Calls ConsultarCategoriasDeTipoDeMovimentacao and returns its DefaultView; parametros is
    ''' never read.
    ''' </summary>
    Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

        Dim catDao As New GerCategorias


        Return catDao.ConsultarCategoriasDeTipoDeMovimentacao.DefaultView

    End Function

#End Region

End Class

End Namespace
