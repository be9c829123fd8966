' Describes the query choice that lists bank accounts filtered by user. ParametrosDaConsulta tells
' the caller that a Usuario parameter is needed. The caller fills it and passes the list to
' BuscarDados, which pulls out that value and runs the query. Each selected row is identified by
' company, bank number and account, which a three-value formatter turns into text.
Namespace ConsultasGerais
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class EscolhaTipoParametroEmpresaBancoContaBanco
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
            ' CStr(35) gives "35", so the text reads "35 - Empresa - Banco - Conta do Banco".
            Return CStr(35) & " - Empresa - Banco - Conta do Banco"
        End Get
    End Property

    ''' <summary>
    ''' A new list is built on each read, with three return columns in this order: company, bank
    ''' number, account.
    ''' </summary>
    Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
        Get
            Dim colunas As New List(Of String)
            colunas.Add("Empresa_banco")
            colunas.Add("Numero_banco")
            colunas.Add("Conta_banco")

            Return colunas
        End Get
    End Property

    Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
        Get
            ' Adds the single Usuario parameter only when the list is empty, so repeated reads
            ' keep exactly one entry; the caller supplies its Valor.
            If IsNothing(_parametros) OrElse _parametros.Count <= 0 Then

                Dim parametro As New Parametroconsulta

                parametro = New Parametroconsulta
                parametro.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario

                _parametros.Add(parametro)

            End If
            Return _parametros
        End Get
    End Property

    Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
        Get

            ' The grid order (account, description, bank, company) differs from the ColunaRetorno
            ' order, and the columns are added only on the first read.
            If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                Dim coluna As ColunaTipoParametro

                coluna = New ColunaTipoParametro("Conta", "Conta_banco", 90, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Descrição", "Descri_banco", 300, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Banco", "Numero_banco", 90, GetType(String))
                listaColunas.Add(coluna)

                coluna = New ColunaTipoParametro("Empresa", "Empresa_banco", 300, GetType(String))
                listaColunas.Add(coluna)

            End If

            Return listaColunas

        End Get
    End Property

    Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
        Get
            ' Uses the three-value variant of the quoted formatter on the current selection.
            Return FormatarValoresSelecionados.ComAspasNoInicioFimTresParametros(ItensSelecionados)
        End Get
    End Property


    Sub New()
        _parametros = New ListParametroConsulta
        listaColunas = New ListColunaParametro
    End Sub

    Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset

        Dim contaDao As New GerCCorrente

        ' Starts empty, and if no parameter carries the Usuario identifier, this empty value is
        ' what the query receives.
        Dim codUsuario As String = ""

        ' Every parameter is scanned, so when several carry Usuario, the last one wins.
        For Each parametro As Parametroconsulta In parametros

            If parametro.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                codUsuario = parametro.Valor
            End If

        Next

        ' The DAL result is returned directly, without the DefaultView step used by the other
        ' choices.
        Return contaDao.ConsultarBancoContaBancoPorUsuario(codUsuario)

    End Function

#End Region

End Class

End Namespace
