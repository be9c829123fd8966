' Describes a lookup that picks a bank and one of its accounts as a general query parameter. It
' provides the text shown for the lookup, the fields handed back for the chosen row, the grid
' columns and the input parameters its query needs. A caller reads ParametrosDaConsulta, sets each
' entry's Valor, and passes that list to BuscarDados, which takes out the user value and asks
' GerCCorrente for the rows. The column and parameter lists are built on first read and reused for
' the life of the instance. The AutoDual attribute gives COM clients a class interface that also
' covers the members outside IEscolhaTipoParametro.
Namespace ConsultasGerais
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class EscolhaTipoParametroBancoContaBanco
        Implements IEscolhaTipoParametro

        Public Property ItensSelecionados As ListItensSelecionados
        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
        Public Property Numero As String Implements IEscolhaTipoParametro.Numero
        Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito

        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                Return Enumeradores.OrigemDados.BancoContaBanco & " - Banco - Conta do Banco"
            End Get
        End Property

        Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
            Get
                ' A new list is built on every read, so a caller's changes to it never carry over
                ' to the next read.
                Return New List(Of String) From {"Numero_banco", "Conta_banco"}
            End Get
        End Property

        Private _parametros As New ListParametroConsulta()
        Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
            Get
                ' The field starts as an empty list, so the Count test is what triggers filling;
                ' if a caller empties the list, the next read adds the Usuario entry again. Only
                ' Identificador is set here, so the caller must fill Valor before calling
                ' BuscarDados.
                If IsNothing(_parametros) OrElse _parametros.Count <= 0 Then
                    Dim param As New Parametroconsulta()
                    param = New Parametroconsulta()
                    param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario
                    _parametros.Add(param)
                End If
                Return _parametros
            End Get
        End Property

        Private listaColunas As New ListColunaParametro()
        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                ' Filled only on first read; the order of the Add calls is the order of the
                ' columns in the list.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                    Dim _coluna As New ColunaTipoParametro("Conta", "Conta_banco", 90, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Descrição", "Descri_banco", 300, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("DescriçãoBanco", "Nome_banco", 300, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Banco", "Numero_banco", 90, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Empresa", "Empresa_banco", 300, GetType(String))
                    listaColunas.Add(_coluna)
                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                Return FormatarValoresSelecionados.ComAspasNoInicioFim(ItensSelecionados)
            End Get
        End Property

        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset
            Dim _contaBancoComp As New GerCCorrente()
            Dim _codUsuario As String = ""

            ' If the list holds more than one Usuario entry, the last one wins; if there is none,
            ' the code stays an empty string.
            For Each param In parametros
                If param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                    _codUsuario = param.Valor
                End If
            Next
            Return _contaBancoComp.ConsultarBancoContaBancoPorUsuario(_codUsuario)
        End Function


    End Class
End Namespace
