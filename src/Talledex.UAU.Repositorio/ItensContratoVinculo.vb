''' <summary>
''' Publishes _ItensContratoVinculo to COM and wraps the inherited Insert, Alter, Delete and
''' LoadByPrimaryKey as Portuguese-named methods. Excluir is overloaded to delete either by info
''' object or by the Num_icv key. Any exception is rethrown unchanged.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContratoVinculo
    Inherits _ItensContratoVinculo

    ''' <summary>
    ''' Returns whatever the inherited Insert returns for this info.
    ''' </summary>
    Public Function Inserir(info As ItensContratoVinculoInfo) As Integer
        Try
            Return Me.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alterar(info As ItensContratoVinculoInfo)
        Try
            Me.Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Excluir(info As ItensContratoVinculoInfo)
        Try
            Me.Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Excluir(Num_icv As Integer)
        Try
            Me.Delete(Num_icv)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the matching row into this object and returns nothing, so callers read it from here.
    ''' </summary>
    Public Sub ConsultarPorChave(Num_icv As Integer)
        Try
            Me.LoadByPrimaryKey(Num_icv)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub loadDefaultView(sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
