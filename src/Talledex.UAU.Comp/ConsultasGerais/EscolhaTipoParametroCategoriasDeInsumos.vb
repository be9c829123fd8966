' Describes one choice in a general query that lists every insumo category. A caller reads
' Descricao, ColunasDaConsulta and ColunaRetorno to build and key the grid, and calls BuscarDados
' for the rows. After setting ItensSelecionados, it reads ItensSelecionadosFormatados. The
' constructor creates the parameter and column lists that the property getters later fill.
Namespace ConsultasGerais
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroCategoriasDeInsumos
    Implements IEscolhaTipoParametro
#Region "Propriedades da Interface"

    Private _MultiSelecao As Boolean
    Private _Numero As String

    Private _Restrito As Boolean

    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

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

    ''' <summary>
    ''' CStr(31) gives "31", so the text reads "31 - Categoria Insumo".
    ''' </summary>
    Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
        Get
            Return CStr(31) & " - Categoria Insumo"
        End Get
    End Property

    ''' <summary>
    ''' Builds a new list on each read, naming Codigo_cger as the single column to return.
    ''' </summary>
    Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim teste As New List(Of String)
            teste.Add("Codigo_cger")

            Return teste
        End Get
    End Property

    ''' <summary>
    ''' Ignores parametros and fetches all categories, then hands back the DefaultView of the result
    ''' as the recordset.
    ''' </summary>
    Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

        Dim dados As Talledex.UAU.DAL.BusinessEntity
        Dim car As New GerCategorias

        dados = car.ConsultarTodasCategoriasDeInsumos()

        Return dados.DefaultView

    End Function

    Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
        Get

            ' The list is filled only while it is empty, so repeated reads return the same two
            ' columns instead of appending duplicates.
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
    ''' Formats whatever ItensSelecionados holds at the moment of the read, using
    ''' ComAspasNoInicioFim.
    ''' </summary>
    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            Return FormatarValoresSelecionados.ComAspasNoInicioFim(ItensSelecionados)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing because this choice declares no query parameters, which matches BuscarDados
    ''' never reading them.
    ''' </summary>
    Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
        Get
            Return Nothing
        End Get
    End Property

#End Region

End Class

End Namespace
