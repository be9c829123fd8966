' Holds one Chave_idcc/Valor_idcc pair with its own Id_idcc and an Id_idc of the same Long type
' that IntermediarioDigitalCobInfo uses for its Id_idc. All four values go through Overridable
' properties. ColumnNames gives a column-name object created once per instance.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._IntermediarioDigitalCobCredenciamento

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntermediarioDigitalCobCredenciamentoInfo
    Inherits Info

    Protected _Id_idcc As Long
    ''' <summary>
    ''' Nullable, but the Long property reads it with .Value. It throws InvalidOperationException
    ''' until it is set, while the full constructor always sets it.
    ''' </summary>
    Protected _Id_idc As Nullable(Of Long)
    Protected _Chave_idcc As String
    Protected _Valor_idcc As String

    ''' <summary>
    ''' After this constructor Id_idcc is 0, both strings are Nothing and Id_idc has no value.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(Id_idcc As Long, Id_idc As Long, Chave_idcc As String, Valor_idcc As String)
        Me.Id_idcc = Id_idcc
        Me.Id_idc = Id_idc
        Me.Chave_idcc = Chave_idcc
        Me.Valor_idcc = Valor_idcc
    End Sub

    Public Overridable Property Id_idcc() As Long
        Get
            Return _Id_idcc
        End Get
        Set(value As Long)
            _Id_idcc = value
        End Set
    End Property

    Public Overridable Property Id_idc() As Long
        Get
            Return _Id_idc.Value
        End Get
        Set(value As Long)
            ' Always wraps the value, so the property cannot clear the field; only a derived
            ' class, through the Protected field, can.
            _Id_idc = New Nullable(Of Long)(value)
        End Set
    End Property

    Public Overridable Property Chave_idcc() As String
        Get
            Return _Chave_idcc
        End Get
        Set(value As String)
            _Chave_idcc = value
        End Set
    End Property

    Public Overridable Property Valor_idcc() As String
        Get
            Return _Valor_idcc
        End Get
        Set(value As String)
            _Valor_idcc = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates IntermediarioDigitalCobCredenciamentoColumnNames on the first call and
    ''' returns the same object on later calls on this instance.
    ''' </summary>
    Function ColumnNames() As IntermediarioDigitalCobCredenciamentoColumnNames
        Static _Colunas As IntermediarioDigitalCobCredenciamentoColumnNames
        If _Colunas Is Nothing Then
            _Colunas = New IntermediarioDigitalCobCredenciamentoColumnNames
        End If
        Return _Colunas
    End Function
End Class
