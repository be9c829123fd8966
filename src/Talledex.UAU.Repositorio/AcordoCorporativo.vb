' Wraps the inherited insert, update, delete and primary-key lookup of _AcordoCorporativo, keyed
' by Num_ac, and adds a query for the largest Num_ac. Every wrapper rethrows any exception
' unchanged, so callers see the base class's errors directly. loadDefaultView accepts arbitrary
' SQL.
Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcordoCorporativo
    Inherits _AcordoCorporativo

#Region "Métodos de Acesso a Dados"

    ''' <summary>
    ''' Returns whatever the inherited Insert returns for the record.
    ''' </summary>
    Public Function Inserir(ByVal info As AcordoCorporativoInfo) As Integer
        Try
            Return Me.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alterar(ByVal info As AcordoCorporativoInfo)
        Try
            Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Excluir(ByVal info As AcordoCorporativoInfo)
        Try
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes by Num_ac alone, without building an AcordoCorporativoInfo.
    ''' </summary>
    Public Sub Excluir(ByVal Num_ac As Integer)
        Try
            Delete(Num_ac)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ConsultarPorChave(ByVal Num_ac As Integer)
        Try
            Me.LoadByPrimaryKey(Num_ac)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub loadDefaultView(ByVal sql As String)

        Try

            LoadFromSql(sql)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Sets the Max aggregate on Num_ac before loading, so the load asks for the maximum Num_ac.
    ''' The "AND" argument is the conjunction handed to Query.Load for joining any Where values.
    ''' </summary>
    Public Sub ConsultarMaxAcordo()

        Try
            Aggregate.Num_ac.Function = AggregateParameter.Func.Max
            Me.Query.Load("AND")

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

End Class
