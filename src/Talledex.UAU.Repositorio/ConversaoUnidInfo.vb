Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <exclude />
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConversaoUnidInfo : Inherits Info
    Private _UnidPL_cu As String
    Private _UnidConvertida_cu As String
    ''' <summary>
    ''' Starts as Nothing under the parameterless constructor. The Fator_cu getter unwraps it with
    ''' .Value and throws InvalidOperationException until the value is set, either by the full
    ''' constructor or through the property.
    ''' </summary>
    Private _Fator_cu As Double?
    Private _QuemCad_cu As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every argument goes through its property setter, so subclass overrides run during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal UnidPL_cu As String, ByVal UnidConvertida_cu As String, ByVal Fator_cu As Double, ByVal QuemCad_cu As String)
        Me.UnidPL_cu = UnidPL_cu
        Me.UnidConvertida_cu = UnidConvertida_cu
        Me.Fator_cu = Fator_cu
        Me.QuemCad_cu = QuemCad_cu
    End Sub

    Public Overridable Property UnidPL_cu As String
        Get
            Return _UnidPL_cu
        End Get
        Set(ByVal value As String)
            _UnidPL_cu = value
        End Set
    End Property

    Public Overridable Property UnidConvertida_cu As String
        Get
            Return _UnidConvertida_cu
        End Get
        Set(ByVal value As String)
            _UnidConvertida_cu = value
        End Set
    End Property

    Public Overridable Property Fator_cu As Double
        Get
            Return _Fator_cu.Value
        End Get
        Set(ByVal value As Double)
            _Fator_cu = value
        End Set
    End Property

    Public Overridable Property QuemCad_cu As String
        Get
            Return _QuemCad_cu
        End Get
        Set(ByVal value As String)
            _QuemCad_cu = value
        End Set
    End Property

    Private _columnNames As _ConversaoUnid.ConversaoUnidColumnNames

    ''' <summary>
    ''' Returns the same column-names object on every call after the first.
    ''' </summary>
    Public Function ColumnNames() As _ConversaoUnid.ConversaoUnidColumnNames
        If IsNothing(_columnNames) Then
            _columnNames = New _ConversaoUnid.ConversaoUnidColumnNames
        End If
        Return _columnNames
    End Function

End Class
