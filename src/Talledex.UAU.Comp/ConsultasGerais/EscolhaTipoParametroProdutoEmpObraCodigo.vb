' Describes the query choice that lists products with their company and site for a user.
' BuscarDados takes the Usuario value from the parameters it is given and returns the DAL
' recordset directly. Each selected row is identified by company, site and product, and the
' selection is formatted with ComAspasNoInicioFim. The constructor prepares the lists that the
' getters fill on first use.
Namespace ConsultasGerais
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroProdutoEmpObraCodigo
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

    Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
        Get
            ' CStr(33) gives "33", so the text reads "33 - Produto - Empresa - Obra".
            Return CStr(33) & " - Produto - Empresa - Obra"
        End Get
    End Property

    ''' <summary>
    ''' Each read returns a new list of three keys in this order: company, site, product. This
    ''' differs from the grid order, where the product comes first.
    ''' </summary>
    Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim teste As New List(Of String)
            teste.Add("Codigo_emp")
            teste.Add("Cod_obr")
            teste.Add("NumProd_psc")

            Return teste
        End Get
    End Property

    Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

        Dim prodDao As New GerProdutoServico

        ' Stays empty unless a Usuario parameter is found below, and in that case the empty value
        ' goes to the query.
        Dim codUsuario As String = ""

        ' Checks every parameter, so when Usuario appears more than once, its last value is used.
        For Each parametro As Parametroconsulta In parametros

            If parametro.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                codUsuario = parametro.Valor
            End If

        Next

        Return prodDao.ConsultarProdutosEmpresasObras(codUsuario)

    End Function

    Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
        Get

            ' Six columns are added only while the list is empty: a code and a description each
            ' for product, company and site.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                Dim coluna As ColunaTipoParametro

                coluna = New ColunaTipoParametro("Produto", "NumProd_psc", 90, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Descrição Produto", "Descricao_psc", 300, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Empresa", "Codigo_emp", 90, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Descrição Empresa", "Desc_emp", 300, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Obra", "Cod_obr", 90, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Descrição Obra", "Descr_obr", 300, GetType(String))
                listaColunas.Add(coluna)

            End If

            Return listaColunas

        End Get
    End Property

    ''' <summary>
    ''' Applies ComAspasNoInicioFim to whatever ItensSelecionados holds when the property is read.
    ''' </summary>
    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            Return FormatarValoresSelecionados.ComAspasNoInicioFim(ItensSelecionados)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing, so this choice declares no parameters of its own, yet BuscarDados still
    ''' reads a Usuario entry if the list passed to it holds one.
    ''' </summary>
    Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
        Get
            Return Nothing
        End Get
    End Property

#End Region

End Class

End Namespace
