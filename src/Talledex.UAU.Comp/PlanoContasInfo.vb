Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

'''<summary>
''' Classe PlanoContas
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PlanoContasInfo
    Inherits Info

#Region " Construtores "
    ''' <summary>
    ''' Leaves every field at its default; Tipo_plc and Anexos_plc hold no value yet, so reading
    ''' either before it is assigned throws InvalidOperationException.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    '''<summary>
    ''' Construtor a partir dos campos necessários  
    ''' </summary>		
Public Sub New( _
ByVal NumMsc_plc As Short, _
ByVal Conta_plc As String, _
ByVal ResCnt_plc As String, _
ByVal Desc_plc As String, _
ByVal Tipo_plc As Byte, _
ByVal Anexos_plc As Byte, _
ByVal ContaReduz_plc As Integer, _
ByVal Ano_plc As Short, _
ByVal ContaReferencial_plc As String, _
ByVal NaturezaSPEDContabil_plc As String _
)
' Assigns through the properties rather than the fields, so overridden setters in derived classes
' run during construction.
Me.NumMsc_plc = NumMsc_plc
Me.Conta_plc = Conta_plc
Me.ResCnt_plc = ResCnt_plc
Me.Desc_plc = Desc_plc
Me.Tipo_plc = Tipo_plc
Me.Anexos_plc = Anexos_plc
Me.ContaReduz_plc = ContaReduz_plc
Me.Ano_plc = Ano_plc
Me.ContaReferencial_plc = ContaReferencial_plc
Me.NaturezaSPEDContabil_plc = NaturezaSPEDContabil_plc
End Sub

#End Region

#Region " Properties "

Private _NumMsc_plc As Short
Public Overridable Property NumMsc_plc() As Short
Get
Return _NumMsc_plc
End Get
Set(ByVal value As Short)
_NumMsc_plc = value
End Set
End Property

Private _Conta_plc As String
''' <summary>
''' Identificador da Conta
''' </summary>
Public Overridable Property Conta_plc() As String
Get
Return _Conta_plc
End Get
Set(ByVal value As String)
_Conta_plc = value
End Set
End Property

Private _ResCnt_plc As String
''' <summary>
''' Resumo da Conta
''' </summary>
Public Overridable Property ResCnt_plc() As String
Get
Return _ResCnt_plc
End Get
Set(ByVal value As String)
_ResCnt_plc = value
End Set
End Property

Private _Desc_plc As String
''' <summary>
''' Descrição da Conta
''' </summary>
Public Overridable Property Desc_plc() As String
Get
Return _Desc_plc
End Get
Set(ByVal value As String)
_Desc_plc = value
End Set
End Property

''' <summary>
''' Stored as Nullable(Of Byte) while the property is a plain Byte; the getter reads Value, so it
''' throws until a value has been set.
''' </summary>
Private _Tipo_plc As Nullable(Of Byte)
''' <summary>
''' Tipo da Conta	
''' </summary>
Public Overridable Property Tipo_plc() As Byte
Get
Return _Tipo_plc.Value
End Get
Set(ByVal value As Byte)
_Tipo_plc = value
End Set
End Property

Private _Anexos_plc As Nullable(Of Byte)
''' <summary>
''' Anexos da Conta	
''' </summary>
Public Overridable Property Anexos_plc() As Byte
Get
Return _Anexos_plc.Value
End Get
Set(ByVal value As Byte)
_Anexos_plc = value
End Set
End Property

Private _ContaReduz_plc As Integer
Public Overridable Property ContaReduz_plc() As Integer
Get
Return _ContaReduz_plc
End Get
Set(ByVal value As Integer)
_ContaReduz_plc = value
End Set
End Property

Private _Ano_plc As Short
Public Overridable Property Ano_plc() As Short
Get
Return _Ano_plc
End Get
Set(ByVal value As Short)
_Ano_plc = value
End Set
End Property

Private _ContaReferencial_plc As String
Public Overridable Property ContaReferencial_plc() As String
Get
Return _ContaReferencial_plc
End Get
Set(ByVal value As String)
_ContaReferencial_plc = value
End Set
End Property

Private _NaturezaSPEDContabil_plc As String
Public Overridable Property NaturezaSPEDContabil_plc() As String
Get
Return _NaturezaSPEDContabil_plc
End Get
Set(ByVal value As String)
_NaturezaSPEDContabil_plc = value
End Set
End Property

#End Region

#Region "MÉTODOS AUXILIARES"

    ''' <summary>
    ''' Left Nothing until ColumnNames first runs, then reused for the life of this instance.
    ''' </summary>
    Private _columnNames As _PlanoContas.PlanoContasColumnNames

    Public Function ColumnNames() As _PlanoContas.PlanoContasColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _PlanoContas.PlanoContasColumnNames
        End If
        Return (_columnNames)
    End Function

#End Region

End Class
