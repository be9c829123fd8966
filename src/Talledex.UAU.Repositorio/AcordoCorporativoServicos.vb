' Forwards insert, update, delete and lookups by the Num_acs key to the members inherited from
' _AcordoCorporativoServicos, rethrowing exceptions unchanged. loadDefaultView runs caller SQL.
Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcordoCorporativoServicos
    Inherits _AcordoCorporativoServicos

#Region "Métodos de Acesso a Dados"

    ''' <summary>
    ''' Returns the inherited Insert's result as is.
    ''' </summary>
    Public Function Inserir(ByVal info As AcordoCorporativoServicosInfo) As Integer
        Try
            Return Me.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alterar(ByVal info As AcordoCorporativoServicosInfo)
        Try
            Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Excluir(ByVal info As AcordoCorporativoServicosInfo)
        Try
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes by Num_acs alone, without needing a filled AcordoCorporativoServicosInfo.
    ''' </summary>
    Public Sub Excluir(ByVal Num_acs As Integer)
        Try
            Delete(Num_acs)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Loads the single row keyed by Num_acs into this object's inherited row set.
    ''' </summary>
    Public Sub ConsultarPorChave(ByVal Num_acs As Integer)
        Try
            Me.LoadByPrimaryKey(Num_acs)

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


#End Region

End Class
