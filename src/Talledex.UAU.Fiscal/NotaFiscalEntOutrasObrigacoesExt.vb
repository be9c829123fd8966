' Extends NotasFiscaisEntOutrasObrigacoesInfo with no new data, only the two reflection helpers
' that reset or test the base field named "_" & columnName, exposed to COM through the AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

<Classinterface(ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalEntOutrasObrigacoesExt
    Inherits NotasFiscaisEntOutrasObrigacoesInfo

    Public Sub New()

    End Sub
    Public Sub SetColumnNullBase(ByVal columnName As String)
        Dim fi = (Me.GetType().BaseType.GetField("_" & columnName, Reflection.BindingFlags.Instance _
                                                                        Or Reflection.BindingFlags.NonPublic))

        If fi.FieldType.Name = "Int64" Then

            fi.SetValue(Me, CLng(Nothing))
        Else
            fi.SetValue(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the base field holds Nothing; a non-nullable value field, Long
    ''' included, never qualifies.
    ''' </summary>
    Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
        If IsNothing(Me.GetType().BaseType.GetField("_" & columnName, Reflection.BindingFlags.Instance _
                                                                        Or System.Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
