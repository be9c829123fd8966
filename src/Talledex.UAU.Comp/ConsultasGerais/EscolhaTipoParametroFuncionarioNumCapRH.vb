' Describes the query choice that lists employees by their RH number, restricted to a user.
' ParametrosDaConsulta declares one Usuario parameter. BuscarDados reads that parameter's value
' from the list it is given and queries employees with their company and site. Each selected row
' returns Num_CapRH, and the selection is formatted with PadraoSemAspas. The constructor creates
' the lists that the getters fill lazily.
Namespace ConsultasGerais
Partial Public Class EscolhaTipoParametroFuncionarioNumCapRH
    Implements IEscolhaTipoParametro

#Region "Propriedades da Interface"

    Private _Restrito As Boolean
    Private _MultiSelecao As Boolean
    Private _Numero As String

    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

    Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito
        Get
            Return _Restrito
        End Get
        Set(value As Boolean)
            _Restrito = value
        End Set
    End Property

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

    ''' <summary>
    ''' Scans all parameters for the Usuario identifier, and the last match wins. With no match, the
    ''' empty initial value is passed to the query.
    ''' </summary>
    Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

        Dim userDao As New GerFuncionario
        Dim codUsuario As String = ""

        For Each parametro As Parametroconsulta In parametros

            If parametro.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                codUsuario = parametro.Valor
            End If

        Next
        ' The result is cast to BusinessEntity, and a result of any other type raises
        ' InvalidCastException before DefaultView is reached.
        Return CType(userDao.ConsultarTodosFuncionariosComEmpresaObraComUsuario(codUsuario), Talledex.UAU.DAL.BusinessEntity).DefaultView
    End Function

    ''' <summary>
    ''' Builds a new list on each read, holding only Num_CapRH, which is also the first grid column.
    ''' </summary>
    Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim colunas As New List(Of String)

            colunas.Add("Num_CapRH")

            Return colunas
        End Get
    End Property

    Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
        Get

            ' Seven columns are added on the first read only: the registration number and person
            ' code are typed Integer and the rest String.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                Dim coluna As ColunaTipoParametro

                coluna = New ColunaTipoParametro("Matricula", "Num_CapRH", 90, GetType(Integer))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Código", "Cod_pes", 90, GetType(Integer))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Nome funcionário", "Nome_pes", 300, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Empresa lot", "Empresa_CapRH", 150, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Obra lot", "Obra_CapRH", 150, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Situação", "Descricao_SitF", 150, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Departamento", "Descr_cad", 150, GetType(String))
                listaColunas.Add(coluna)


            End If


            Return listaColunas

        End Get
    End Property

    Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
        Get
            ' CStr(34) gives "34", so the text reads "34 - Funcionário - NumCapRH".
            Return CStr(34) & " - Funcionário - NumCapRH"
        End Get
    End Property

    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            ' Formats the current selection through PadraoSemAspas.
            Return FormatarValoresSelecionados.PadraoSemAspas(ItensSelecionados)
        End Get
    End Property

    Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
        Get
            ' Adds the Usuario parameter once, while the list is empty, so later reads return the
            ' same single entry for the caller to fill.
            If IsNothing(_parametros) OrElse _parametros.Count <= 0 Then

                Dim parametro As New Parametroconsulta

                parametro = New Parametroconsulta
                parametro.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario

                _parametros.Add(parametro)

            End If
            Return _parametros
        End Get
    End Property

#End Region


End Class

End Namespace
