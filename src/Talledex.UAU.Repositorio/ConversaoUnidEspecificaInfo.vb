Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <exclude />
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConversaoUnidEspecificaInfo : Inherits Info
    Private _CodIns_cue As String
    Private _UnidOrigem_cue As String
    Private _UnidConvertida_cue As String
    ''' <summary>
    ''' This field is nullable, so Fator_cue is Nothing after the parameterless constructor and its
    ''' getter throws InvalidOperationException until a value is assigned. A 0.0 assigned explicitly
    ''' is stored and read back as 0.0.
    ''' </summary>
    Private _Fator_cue As Double?
    Private _QuemCad_cue As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fator_cue arrives as a plain Double, so the nullable field always holds a value on instances
    ''' built here. Each argument passes through its property setter.
    ''' </summary>
    Public Sub New(ByVal CodIns_cue As String, ByVal UnidOrigem_cue As String, ByVal UnidConvertida_cue As String, ByVal Fator_cue As Double, ByVal QuemCad_cue As String)
        Me.CodIns_cue = CodIns_cue
        Me.UnidOrigem_cue = UnidOrigem_cue
        Me.UnidConvertida_cue = UnidConvertida_cue
        Me.Fator_cue = Fator_cue
        Me.QuemCad_cue = QuemCad_cue
    End Sub

    Public Overridable Property CodIns_cue As String
        Get
            Return _CodIns_cue
        End Get
        Set(ByVal value As String)
            _CodIns_cue = value
        End Set
    End Property

    Public Overridable Property UnidOrigem_cue As String
        Get
            Return _UnidOrigem_cue
        End Get
        Set(ByVal value As String)
            _UnidOrigem_cue = value
        End Set
    End Property

    Public Overridable Property UnidConvertida_cue As String
        Get
            Return _UnidConvertida_cue
        End Get
        Set(ByVal value As String)
            _UnidConvertida_cue = value
        End Set
    End Property

    Public Overridable Property Fator_cue As Double
        Get
            Return _Fator_cue.Value
        End Get
        Set(ByVal value As Double)
            _Fator_cue = value
        End Set
    End Property

    Public Overridable Property QuemCad_cue As String
        Get
            Return _QuemCad_cue
        End Get
        Set(ByVal value As String)
            _QuemCad_cue = value
        End Set
    End Property

    Private _columnNames As _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames

    ''' <summary>
    ''' The first call creates the column-names object; later calls reuse it.
    ''' </summary>
    Public Function ColumnNames() As _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames
        If IsNothing(_columnNames) Then
            _columnNames = New _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames
        End If
        Return _columnNames
    End Function

End Class
