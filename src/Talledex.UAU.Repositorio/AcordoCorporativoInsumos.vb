' Forwards insert, update, delete and lookups by the Num_aci key to the members inherited from
' _AcordoCorporativoInsumos, rethrowing any failure unchanged. loadDefaultView runs raw SQL.
Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcordoCorporativoInsumos
    Inherits _AcordoCorporativoInsumos

#Region "Métodos de Acesso a Dados"

    ''' <summary>
    ''' Passes the inherited Insert's return value back unchanged.
    ''' </summary>
    Public Function Inserir(ByVal info As AcordoCorporativoInsumosInfo) As Integer
        Try
            Return Me.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alterar(ByVal info As AcordoCorporativoInsumosInfo)
        Try
            Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Excluir(ByVal info As AcordoCorporativoInsumosInfo)
        Try
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by the Num_aci key alone, as an alternative to passing a full
    ''' AcordoCorporativoInsumosInfo.
    ''' </summary>
    Public Sub Excluir(ByVal Num_aci As Integer)
        Try
            Delete(Num_aci)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the row whose primary key is Num_aci into this object's inherited row set.
    ''' </summary>
    Public Sub ConsultarPorChave(ByVal Num_aci As Integer)
        Try
            Me.LoadByPrimaryKey(Num_aci)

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
