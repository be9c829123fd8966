' Extends NotasFiscaisEntEnderecoInfo with two String properties and reflection helpers keyed by
' column name. SetColumnNullBase writes a reset value into the base field "_" & columnName, and
' IsColumnNullBase reads that field back and compares it with Nothing, so both depend on the base
' keeping that naming.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

<Classinterface(ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalEntEnderecoInfoExt
    Inherits NotasFiscaisEntEnderecoInfo

    Private UFFornecedorValue As String
    Private CodIBGEValue As String

    Public Sub New()

    End Sub

    Public Property UFFornecedor() As String
        Get
            Return UFFornecedorValue
        End Get
        Set(ByVal Value As String)
            UFFornecedorValue = Value
        End Set
    End Property

    Public Property CodIBGE() As String
        Get
            Return CodIBGEValue
        End Get
        Set(ByVal Value As String)
            CodIBGEValue = Value
        End Set
    End Property

    Public Sub SetColumnNullBase(ByVal columnName As String)
        ' BindingFlags.Instance Or NonPublic matches non-public instance fields only; Shared
        ' fields and public fields are skipped.
        Dim fi = (Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                            Or System.Reflection.BindingFlags.NonPublic))

        If fi.FieldType.Name = "Int64" Then

            fi.SetValue(Me, CLng(Nothing))
        Else
            fi.SetValue(Me, Nothing)
        End If
    End Sub

    Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
        ' A Long field always reads as present here, even right after SetColumnNullBase stored 0
        ' in it.
        If IsNothing(Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                        Or System.Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
