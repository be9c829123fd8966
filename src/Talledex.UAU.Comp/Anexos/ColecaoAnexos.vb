' Keeps a COM-visible list of Anexo that starts as Nothing and is created on the first
' AdicionarAnexo. LimparColecaoAnexo sets it back to Nothing, so ObterArrayAnexos then returns
' Nothing and RemoverAnexo raises NullReferenceException until another add.
Imports System.Runtime.InteropServices

Namespace Anexos

    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class ColecaoAnexos

#Region "Properties"
        Public Property ListaAnexo As List(Of Anexo)
#End Region

#Region "Construtores"
        Public Sub New()
        End Sub
#End Region

#Region "Métodos"
        ''' <summary>
        ''' Returns a new array copied from the list, or Nothing when the list does not exist.
        ''' </summary>
        Public Function ObterArrayAnexos() As Anexo()
            Try
                ObterArrayAnexos = Nothing
                If ListaAnexo IsNot Nothing Then
                    ObterArrayAnexos = ListaAnexo.ToArray
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Sub AdicionarAnexo(ByVal anexo As Object)
            Try
                If ListaAnexo Is Nothing Then
                    ListaAnexo = New List(Of Anexo)
                End If
                ' Anexo does not override Equals, so IndexOf compares references: the same
                ' instance is added once, but two Anexo with equal values are both kept. A
                ' non-Anexo argument raises InvalidCastException.
                If ListaAnexo.IndexOf(CType(anexo, Anexo)) < 0 Then
                    ListaAnexo.Add(CType(anexo, Anexo))
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub RemoverAnexo(ByVal anexo As Anexo)
            Try
                ListaAnexo.Remove(anexo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub LimparColecaoAnexo()
            Try
                ListaAnexo = Nothing
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region
    End Class
End Namespace
