' Describes the query choice that lists contracts together with their companies. The grid shows
' two company columns and two contract columns, and only the contract code is returned for each
' selected row. BuscarDados ignores parameters, and the selection is formatted with
' PadraoSemAspas. The constructor sets up the lists that the getters fill.
Namespace ConsultasGerais
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroContratoMaterialServico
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
            ' CStr(36) gives "36", so the text reads "36 - Contrato - Código".
            Return CStr(36) & " - Contrato - Código"
        End Get
    End Property

    ''' <summary>
    ''' Only Cod_cont is listed, so the company columns shown in the grid are not among the returned
    ''' columns.
    ''' </summary>
    Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim colunas As New List(Of String)
            colunas.Add("Cod_cont")
            Return colunas
        End Get
    End Property

    Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
        Get
            ' Returns Nothing, meaning this choice takes no query parameters.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
        Get

            ' Four columns are added once, in the order company code, company description,
            ' contract code, contract object; later reads return that same list.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                Dim coluna As ColunaTipoParametro

                coluna = New ColunaTipoParametro("Cód. empresa", "Codigo_emp", 90, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Descr. empresa", "Desc_emp", 200, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Cód. contrato", "Cod_cont", 90, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Descr. contrato", "Objeto_cont", 200, GetType(String))
                listaColunas.Add(coluna)

            End If
            Return listaColunas

        End Get
    End Property

    ''' <summary>
    ''' Formats through PadraoSemAspas, not through the ComAspasNoInicioFim formatter that the
    ''' category choices use.
    ''' </summary>
    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            Return FormatarValoresSelecionados.PadraoSemAspas(ItensSelecionados)
        End Get
    End Property


    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

    Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

        Dim contratoDao As New GerContratos


        ' CType requires the query result to be a BusinessEntity before DefaultView is read, and
        ' any other type raises InvalidCastException.
        Return CType(contratoDao.ConsultarContratoComEmpresas(), Talledex.UAU.DAL.BusinessEntity).DefaultView

    End Function

#End Region

End Class

End Namespace
