' Gives _PlanoSaudeDescontos a COM dual interface and an IListable face. Raw SQL reaches the
' inherited LoadFromSql through loadDefaultView or CarregarConsulta and fills this instance. The
' Consultar functions instead fill a fresh instance through its Where filters and return it.
' QuantidadeRegistros and Registros read RowCount and DefaultView of whichever instance was
' loaded.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeDescontos
    Inherits _PlanoSaudeDescontos
    Implements IListable

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Filters on the plan code and CodBen_psd. For example, (12, "B3") sets CodPlano_psd to "B3"
    ''' and CodBen_psd to 12.
    ''' </summary>
    Function ConsultarPorCodigoPessoa(codigoBen As Integer, codigo As String) As PlanoSaudeDescontos
        Try
            ' The results go into a new object, so this instance's rows stay untouched and only
            ' the returned object holds the matches.
            Dim planoSaude As PlanoSaudeDescontos = New PlanoSaudeDescontos()
            planoSaude.Where.CodPlano_psd.Value = codigo
            planoSaude.Where.CodBen_psd.Value = codigoBen
            ' Query.Load is passed "AND" as the operator that joins both Where values.
            planoSaude.Query.Load("AND")

            Return planoSaude
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same new-instance pattern, with only CodPlano_psd narrowing the load.
    ''' </summary>
    Function ConsultarPorCodigoPlano(codigo As String) As PlanoSaudeDescontos
        Try
            Dim planoSaude As PlanoSaudeDescontos = New PlanoSaudeDescontos()
            planoSaude.Where.CodPlano_psd.Value = codigo

            planoSaude.Query.Load("AND")

            Return planoSaude
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Implementação da Interface IListable"

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so callers reach these rows only through an IListable reference.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        MyBase.LoadFromSql(query)
    End Sub

#End Region
End Class
