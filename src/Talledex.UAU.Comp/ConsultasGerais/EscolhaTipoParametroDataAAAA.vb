' Describes a year-only date parameter that has no query behind it. ColunaRetorno,
' ParametrosDaConsulta and BuscarDados all return Nothing, so callers must check for Nothing
' before using their results. Its only real work is in ItensSelecionadosFormatados, which turns
' the first selected value into the year as text. ColunasDaConsulta still supplies one grid
' column, built on first read.
Namespace ConsultasGerais
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class EscolhaTipoParametroDataAAAA
        Implements IEscolhaTipoParametro

        Public Property ItensSelecionados As ListItensSelecionados
        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
        Public Property Numero As String Implements IEscolhaTipoParametro.Numero
        Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito

        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                Return Enumeradores.OrigemDados.DataAAAA & " - Data - aaaa"
            End Get
        End Property

        Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
            Get
                ' No fields are returned from a result row, because this parameter has no query.
                Return Nothing
            End Get
        End Property

        Private _parametros As New ListParametroConsulta()
        Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
            Get
                ' Returns Nothing even though the backing field holds an empty list, so no
                ' parameters are ever offered for filling.
                Return Nothing
            End Get
        End Property

        Private listaColunas As New ListColunaParametro()
        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                ' A single column is added on first read and then reused.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                    Dim _coluna As New ColunaTipoParametro("Data", "Conta_banco", 50, GetType(String))
                    listaColunas.Add(_coluna)

                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' Only the first selected item is read, and CDate converts it using the current
                ' culture's rules; a date of 15 March 2024 gives "2024". Text that CDate cannot
                ' convert raises an error.
                Return CDate(ItensSelecionados.Item(0).Valor).Year.ToString
            End Get
        End Property

        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset
            Return Nothing
        End Function

    End Class
End Namespace
