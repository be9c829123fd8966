' Extends ItensNotaFiscalEntInfo with three String properties, plus a pair of reflection helpers
' that clear or test the inherited non-public fields by column name, so a caller holding only a
' column name can reach state the base type keeps private. The AutoDual class interface exposes
' all of it to COM clients.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

<Classinterface(ClassInterfaceType.AutoDual)> _
Public Class ItensNotaFiscalEntInfoExt
    Inherits ItensNotaFiscalEntInfo

    Private DescricaoPis_stValue As String
    Private DescricaoCofins_stValue As String
    Private Descr_apiValue As String

    Public Sub New()

    End Sub

    Public Property DescricaoPis_st() As String
        Get
            Return DescricaoPis_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoPis_stValue = Value
        End Set
    End Property

    Public Property DescricaoCofins_st() As String
        Get
            Return DescricaoCofins_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoCofins_stValue = Value
        End Set
    End Property

    Public Property Descr_api() As String
        Get
            Return Descr_apiValue
        End Get
        Set(ByVal Value As String)
            Descr_apiValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Looks up the field "_" &amp; columnName among the non-public instance fields of the runtime
    ''' type's immediate base, so the name must match that field exactly, case included; an Int64
    ''' field is reset to 0, any other field to Nothing.
    ''' </summary>
    Public Sub SetColumnNullBase(ByVal columnName As String)
        Dim fi = (Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                            Or System.Reflection.BindingFlags.NonPublic))
        If fi.FieldType.Name = "Int64" Then

            fi.SetValue(Me, CLng(Nothing))
        Else
            fi.SetValue(Me, Nothing)
        End If
    End Sub

    Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
        If IsNothing(Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                        Or System.Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
