' Pairs a string with a Nullable Double behind Overridable properties and lazily supplies a
' column-names object. The numeric value has no default: its getter throws until the value is
' assigned, either by the setter or by the two-argument constructor.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._NumControl
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NumControlInfo
    Inherits Info

    ''' <summary>
    ''' Creates a new <see cref="NumControlInfo" /> instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="NumControlInfo" /> instance.
    ''' </summary>
    Public Sub New(ByVal Chave_Nc As String, ByVal UltimoNum_Nc As Double)
        Me.Chave_Nc = Chave_Nc
        Me.UltimoNum_Nc = UltimoNum_Nc
    End Sub

    Private _Chave_Nc As String

    ''' <summary>
    ''' Campo Chave_Nc.
    ''' </summary>
    Public Overridable Property Chave_Nc() As String
        Get
            Return _Chave_Nc
        End Get
        Set(ByVal value As String)
            _Chave_Nc = value
        End Set
    End Property


    ''' <summary>
    ''' This field stays empty after New(), so a value of 0 and "never assigned" are different
    ''' states.
    ''' </summary>
    Private _UltimoNum_Nc As Nullable(Of Double)

    ''' <summary>
    ''' Campo UltimoNum_Nc.
    ''' </summary>
    Public Overridable Property UltimoNum_Nc() As Double
        Get
            ' Value throws InvalidOperationException when nothing has been assigned yet. With
            ' Private storage, derived classes cannot test HasValue first.
            Return _UltimoNum_Nc.Value
        End Get
        Set(ByVal value As Double)
            _UltimoNum_Nc = value
        End Set
    End Property


    ''' <summary>
    ''' Holds the column-names object once created; it is Nothing before the first ColumnNames call.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private ccw As NumControlColumnNames

    Public Function ColumnNames() As NumControlColumnNames
        ' The object is built on the first request and returned again on later calls.
        If ccw Is Nothing Then
            ccw = New NumControlColumnNames
        End If
        Return ccw
    End Function
End Class
