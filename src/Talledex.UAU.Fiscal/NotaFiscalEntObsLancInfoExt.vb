' Extends NotasFiscaisEntObsLancInfo with a list of NotasFiscaisEntOutrasObrigacoesInfo items,
' created empty by the constructor, and with reflection helpers that clear or test base fields by
' column name. The list is held by reference: the getter hands out the same instance and the
' setter replaces it, so callers can add to it directly.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

<Classinterface(ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalEntObsLancInfoExt
    Inherits NotasFiscaisEntObsLancInfo
    ''' <summary>
    ''' Starts as an empty list rather than Nothing, but the setter assigns whatever it is given,
    ''' Nothing included, and after that, adding to the list needs a check first.
    ''' </summary>
    Private _OutrasObrigacoes As List(Of NotasFiscaisEntOutrasObrigacoesInfo)


#Region "Propriedades simples"

    Public Property OutrasObrigacoes() As List(Of NotasFiscaisEntOutrasObrigacoesInfo)
        Get
            Return Me._OutrasObrigacoes
        End Get

        Set(ByVal value As List(Of NotasFiscaisEntOutrasObrigacoesInfo))
            Me._OutrasObrigacoes = value
        End Set
    End Property

#End Region

    Public Sub New()

        Me._OutrasObrigacoes = New List(Of NotasFiscaisEntOutrasObrigacoesInfo)()

    End Sub

    ''' <summary>
    ''' Reset rule: a field of type Int64 gets 0, and every other field gets Nothing.
    ''' </summary>
    Public Sub SetColumnNullBase(ByVal columnName As String)
        Dim fi = (Me.GetType().BaseType.GetField("_" & columnName, Reflection.BindingFlags.Instance _
                                                                        Or Reflection.BindingFlags.NonPublic))

        If fi.FieldType.Name = "Int64" Then

            fi.SetValue(Me, CLng(Nothing))
        Else
            fi.SetValue(Me, Nothing)
        End If
    End Sub

    Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
        If IsNothing(Me.GetType().BaseType.GetField("_" & columnName, Reflection.BindingFlags.Instance _
                                                                        Or System.Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
