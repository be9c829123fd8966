' Extends ItensNotaFiscalInfo with three String properties and two helpers that reach the base
' type's non-public fields by reflection: SetColumnNullBase resets the field named "_" &
' columnName, and IsColumnNullBase reports whether that field holds Nothing. COM clients see all
' public members through the AutoDual class interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

<Classinterface(ClassInterfaceType.AutoDual)> _
Public Class ItensNotaFiscalInfoExt
    Inherits ItensNotaFiscalInfo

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


    Public Sub SetColumnNullBase(ByVal columnName As String)
        ' columnName must name a field the base type has, because fi is used on the next line
        ' without a check.
        Dim fi = (Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                            Or System.Reflection.BindingFlags.NonPublic))

        If fi.FieldType.Name = "Int64" Then

            fi.SetValue(Me, CLng(Nothing))
        Else
            fi.SetValue(Me, Nothing)
        End If
    End Sub

    Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
        ' A field reset to 0 as Int64 is not Nothing once boxed, so this reports False for it; a
        ' Nullable field without a value reports True.
        If IsNothing(Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                        Or System.Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
            Return True
        Else
            Return False
        End If
    End Function



End Class
