' Describes a category lookup. The grid shows a code column and a description column, and the
' chosen codes are read from Codigo_cger and turned into quoted text. BuscarDados loads every row
' from GerCategorias with no filter. ParametrosDaConsulta gives Nothing, so callers must not
' iterate it.
Namespace ConsultasGerais
    ''' <summary>
    ''' Lookup choice for CAP categories, returning Codigo_cger.
    ''' </summary>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class EscolhaTipoParametroCap
        Implements IEscolhaTipoParametro

        ''' <summary>
        ''' Holds the rows the caller picked. ItensSelecionadosFormatados formats this list, so it
        ''' has to be set before that property is read.
        ''' </summary>
        Public Property ItensSelecionados As ListItensSelecionados
        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
        Public Property Numero As String Implements IEscolhaTipoParametro.Numero
        Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito

        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                ' The & operator turns the enum member into its underlying number, so the text is
                ' that number followed by " - CAP".
                Return Enumeradores.OrigemDados.CAP & " - CAP"
            End Get
        End Property

        ''' <summary>
        ''' A new list is built on each read. Codigo_cger is also the DataField of the first grid
        ''' column.
        ''' </summary>
        Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
            Get
                Return New List(Of String) From {"Codigo_cger"}
            End Get
        End Property

        Private _parametros As New ListParametroConsulta()
        Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
            Get
                ' No parameters are declared, and BuscarDados ignores the list it receives.
                Return Nothing
            End Get
        End Property

        Private listaColunas As New ListColunaParametro()
        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                ' Columns are added only while the list is empty, so they are built once. Later
                ' reads return the same list in this order.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                    Dim _coluna As New ColunaTipoParametro("Cód.", "Codigo_cger", 90, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Descrição", "Desc_cger", 300, GetType(String))
                    listaColunas.Add(_coluna)

                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' Uses the same quoted formatting as the bank-account choice.
                Return FormatarValoresSelecionados.ComAspasSeparandoCampos(ItensSelecionados)
            End Get
        End Property

        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset
            ' A new GerCategorias is created on each call, so no state carries over between
            ' lookups.
            Dim _gerCategorias As New GerCategorias()
            ' Always queries the Geral CAP type, whatever parameters are passed.
            Return _gerCategorias.ConsultarCAP(GerCategorias.TipoCAP.Geral).DefaultView
        End Function


    End Class
End Namespace
