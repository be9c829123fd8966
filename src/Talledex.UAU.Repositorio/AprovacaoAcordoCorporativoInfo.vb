' A data object for a record with _aac fields: six auto-properties and one Int32 property,
' NumJusAprov_aac, over a nullable field. The parameterized constructor sets all of them.
' ColumnNames lazily creates and caches a column-names object from the DAL for this instance.
Imports Talledex.UAU.DAL
Imports System.Transactions
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoAcordoCorporativoInfo
    Inherits Info
    Public Overridable Property Num_aac() As [Int32]
    Public Overridable Property NumAc_aac() As [Int32]
    Public Overridable Property UsrAprov_aac() As [String]
    Public Overridable Property DataAprov_aac() As DateTime
    Public Overridable Property CodCargo_aac() As [String]
    ''' <summary>
    ''' Declared among the auto-properties but backs NumJusAprov_aac below; it stays Nothing until
    ''' that setter runs.
    ''' </summary>
    Private _NumJusAprov_aac As [Int32]?
    Public Overridable Property CodDep_aac() As [String]
    Sub New()
    End Sub
    'Construtor para popular o objeto a partir do Banco de Dados
    Sub New(ByVal Num_aac As [Int32], ByVal NumAc_aac As [Int32], ByVal UsrAprov_aac As [String], ByVal DataAprov_aac As DateTime, ByVal CodCargo_aac As [String], ByVal NumJusAprov_aac As [Int32], ByVal CodDep_aac As [String])
        Me.Num_aac = Num_aac
        Me.NumAc_aac = NumAc_aac
        Me.UsrAprov_aac = UsrAprov_aac
        Me.DataAprov_aac = DataAprov_aac
        Me.CodCargo_aac = CodCargo_aac
        ' Assigning through the Int32 setter means the field always holds a value after this
        ' constructor.
        Me.NumJusAprov_aac = NumJusAprov_aac
        Me.CodDep_aac = CodDep_aac
    End Sub

    ''' <summary>
    ''' The getter narrows Int32? to Int32 and raises InvalidOperationException if the field is
    ''' still Nothing, as after the parameterless constructor.
    ''' </summary>
    Public Overridable Property NumJusAprov_aac() As [Int32]
        Get
            Return _NumJusAprov_aac
        End Get
        Set(ByVal Value As [Int32])
            _NumJusAprov_aac = Value
        End Set
    End Property

    'columnNames
    Private columnNames_AprovacaoAcordoCorporativo As _AprovacaoAcordoCorporativo.AprovacaoAcordoCorporativoColumnNames
    Public Function ColumnNames() As _AprovacaoAcordoCorporativo.AprovacaoAcordoCorporativoColumnNames
        If columnNames_AprovacaoAcordoCorporativo Is Nothing Then
            columnNames_AprovacaoAcordoCorporativo = New _AprovacaoAcordoCorporativo.AprovacaoAcordoCorporativoColumnNames
        End If
        Return columnNames_AprovacaoAcordoCorporativo
    End Function

End Class
