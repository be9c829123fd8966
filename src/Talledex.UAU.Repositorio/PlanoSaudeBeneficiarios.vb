' Gives _PlanoSaudeBeneficiarios a COM dual interface and an IListable face. Raw SQL reaches the
' inherited LoadFromSql through loadDefaultView or CarregarConsulta and fills this instance. The
' Consultar functions instead fill a fresh instance through its Where filters and return it.
' QuantidadeRegistros and Registros read RowCount and DefaultView of whichever instance was
' loaded.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeBeneficiarios
    Inherits _PlanoSaudeBeneficiarios
    Implements IListable

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Filters on the plan code and NumCapRh_psb. For example, (7, "A1") sets CodPlano_psb to "A1"
    ''' and NumCapRh_psb to 7.
    ''' </summary>
    Function ConsultarPorCodigoPessoa(numCapRH As Integer, codigo As String) As PlanoSaudeBeneficiarios
        Try
            ' A new object receives the results, so the instance this is called on keeps whatever
            ' rows it already held; callers must use the return value.
            Dim planoSaude As PlanoSaudeBeneficiarios = New PlanoSaudeBeneficiarios()
            planoSaude.Where.CodPlano_psb.Value = codigo
            planoSaude.Where.NumCapRh_psb.Value = numCapRH
            ' Query.Load is passed "AND" as the operator that joins the two Where values set
            ' above.
            planoSaude.Query.Load("AND")

            Return planoSaude
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same new-instance pattern, with only CodPlano_psb narrowing the load.
    ''' </summary>
    Function ConsultarPorCodigoPlano(codigo As String) As PlanoSaudeBeneficiarios
        Try
            Dim planoSaude As PlanoSaudeBeneficiarios = New PlanoSaudeBeneficiarios()
            planoSaude.Where.CodPlano_psb.Value = codigo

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
