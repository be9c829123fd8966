' A data object for a record with _ApCx fields plus Num_SolCx: six auto-properties and two
' properties, one Int32 and one Int16, over nullable fields. Only the parameterized constructor is
' sure to give the nullable fields a value. ColumnNames returns a column-names object from the
' DAL, created on first call and cached per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoCaixaObraInfo
    Inherits Info
    Public Overridable Property Num_ApCx() As Int32
    Public Overridable Property Num_SolCx() As Int32
    ''' <summary>
    ''' Nullable backing fields for NumProc_ApCx and EmpresaProc_ApCx; they are Nothing until their
    ''' setters run.
    ''' </summary>
    Private _NumProc_ApCx As Int32?
    Private _EmpresaProc_ApCx As Int16?
    Public Overridable Property ObraProc_ApCx() As [String]
    Public Overridable Property Usuario_ApCx() As [String]
    Public Overridable Property Status_ApCx() As [Byte]
    Public Overridable Property Data_ApCx() As DateTime

    Sub New()
    End Sub

    'Construtor para popular o objeto a partir do Banco de Dados
    Sub New(ByVal Num_ApCx As [Int32], ByVal Num_SolCx As [Int32], ByVal NumProc_ApCx As [Int32], ByVal EmpresaProc_ApCx As [Int16], ByVal ObraProc_ApCx As [String], ByVal Usuario_ApCx As [String], ByVal Status_ApCx As [Byte], ByVal Data_ApCx As DateTime)
        Me.Num_ApCx = Num_ApCx
        Me.Num_SolCx = Num_SolCx
        ' These two lines pass through the non-nullable setters, so both fields hold values
        ' afterwards.
        Me.NumProc_ApCx = NumProc_ApCx
        Me.EmpresaProc_ApCx = EmpresaProc_ApCx
        Me.ObraProc_ApCx = ObraProc_ApCx
        Me.Usuario_ApCx = Usuario_ApCx
        Me.Status_ApCx = Status_ApCx
        Me.Data_ApCx = Data_ApCx
    End Sub

    Public Overridable Property NumProc_ApCx() As Int32
        Get
            Return _NumProc_ApCx
        End Get
        Set(ByVal Value As Int32)
            _NumProc_ApCx = Value
        End Set
    End Property

    ''' <summary>
    ''' As with NumProc_ApCx, the getter narrows Int16? to Int16 and raises
    ''' InvalidOperationException when the field is still Nothing.
    ''' </summary>
    Public Overridable Property EmpresaProc_ApCx() As Int16
        Get
            Return _EmpresaProc_ApCx
        End Get
        Set(ByVal Value As Int16)
            _EmpresaProc_ApCx = Value
        End Set
    End Property

    'columnNames
    Private columnNames_AprovacaoCaixaObra As _AprovacaoCaixaObra.AprovacaoCaixaObraColumnNames
    Public Function ColumnNames() As _AprovacaoCaixaObra.AprovacaoCaixaObraColumnNames
        If columnNames_AprovacaoCaixaObra Is Nothing Then
            columnNames_AprovacaoCaixaObra = New _AprovacaoCaixaObra.AprovacaoCaixaObraColumnNames
        End If
        Return columnNames_AprovacaoCaixaObra
    End Function

End Class
