#Region "Imports"
Imports System
Imports UAU.DAL.Utils
Imports UAUADODB
#End Region

#Region "ApuracaoIRPJCSLLTransfBcoInfo"

''' <summary>
''' ApuracaoIRPJCSLLTransfBcoInfo is a strongly-typed container for rows in the ApuracaoIRPJCSLLTransfBco table.
''' It provides properties to store all columns individually. Some convenience methods are provided too.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLTransfBcoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"

    ''' <summary>
    ''' Num_aictb does not have a description in the database.
    ''' </summary>
    Protected _Num_aictb As Integer

    ''' <summary>
    ''' NumAicv_aictb does not have a description in the database.
    ''' </summary>
    Protected _NumAicv_aictb As Integer

    ''' <summary>
    ''' EmpresaTb_aictb does not have a description in the database.
    ''' </summary>
    Protected _EmpresaTb_aictb As Short

    ''' <summary>
    ''' NumDocTb_aictb does not have a description in the database.
    ''' </summary>
    Protected _NumDocTb_aictb As String

    ''' <summary>
    ''' DataTb_aictb does not have a description in the database.
    ''' </summary>
    Protected _DataTb_aictb As DateTime

    ''' <summary>
    ''' BcoDebTb_aictb does not have a description in the database.
    ''' </summary>
    Protected _BcoDebTb_aictb As Short

    ''' <summary>
    ''' ContaDebTb_aictb does not have a description in the database.
    ''' </summary>
    Protected _ContaDebTb_aictb As String

    ''' <summary>
    ''' ValRecFinanceira_aictb does not have a description in the database.
    ''' </summary>
    Protected _ValRecFinanceira_aictb As Double

    ''' <summary>
    ''' ValOutrasReceitas_aictb does not have a description in the database.
    ''' </summary>
    Protected _ValOutrasReceitas_aictb As Double

#End Region

#Region "Accessors"

    ''' <summary>
    ''' Unlike the classes above, the fields here are Protected. A subclass can write _Num_aictb
    ''' and the others directly, which skips any override of the matching property. Until set,
    ''' the strings are Nothing, the numbers 0, and _DataTb_aictb is DateTime.MinValue.
    ''' </summary>
    Public Sub New()
        ' Empty
    End Sub

    ''' <summary>
    ''' Runs every value through the Overridable properties, so an overridden setter sees each
    ''' argument during construction. NumDocTb_aictb and ContaDebTb_aictb are stored as given,
    ''' Nothing included, with no trimming or length check here.
    ''' </summary>
    Public Sub New(ByVal Num_aictb As Integer, ByVal NumAicv_aictb As Integer, ByVal EmpresaTb_aictb As Short, ByVal NumDocTb_aictb As String,
        ByVal DataTb_aictb As DateTime, ByVal BcoDebTb_aictb As Short, ByVal ContaDebTb_aictb As String, ByVal ValRecFinanceira_aictb As Double,
        ByVal ValOutrasReceitas_aictb As Double
        )
        Me.Num_aictb = Num_aictb
        Me.NumAicv_aictb = NumAicv_aictb
        Me.EmpresaTb_aictb = EmpresaTb_aictb
        Me.NumDocTb_aictb = NumDocTb_aictb
        Me.DataTb_aictb = DataTb_aictb
        Me.BcoDebTb_aictb = BcoDebTb_aictb
        Me.ContaDebTb_aictb = ContaDebTb_aictb
        Me.ValRecFinanceira_aictb = ValRecFinanceira_aictb
        Me.ValOutrasReceitas_aictb = ValOutrasReceitas_aictb
    End Sub

    Public Overridable Property Num_aictb() As Integer
        Get
            Return _Num_aictb
        End Get
        Set(ByVal Value As Integer)
            _Num_aictb = Value
        End Set
    End Property

    Public Overridable Property NumAicv_aictb() As Integer
        Get
            Return _NumAicv_aictb
        End Get
        Set(ByVal Value As Integer)
            _NumAicv_aictb = Value
        End Set
    End Property

    Public Overridable Property EmpresaTb_aictb() As Short
        Get
            Return _EmpresaTb_aictb
        End Get
        Set(ByVal Value As Short)
            _EmpresaTb_aictb = Value
        End Set
    End Property

    Public Overridable Property NumDocTb_aictb() As String
        Get
            Return _NumDocTb_aictb
        End Get
        Set(ByVal Value As String)
            _NumDocTb_aictb = Value
        End Set
    End Property

    Public Overridable Property DataTb_aictb() As DateTime
        Get
            Return _DataTb_aictb
        End Get
        Set(ByVal Value As DateTime)
            _DataTb_aictb = Value
        End Set
    End Property

    Public Overridable Property BcoDebTb_aictb() As Short
        Get
            Return _BcoDebTb_aictb
        End Get
        Set(ByVal Value As Short)
            _BcoDebTb_aictb = Value
        End Set
    End Property

    Public Overridable Property ContaDebTb_aictb() As String
        Get
            Return _ContaDebTb_aictb
        End Get
        Set(ByVal Value As String)
            _ContaDebTb_aictb = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double. Amounts such as 0.1 and 0.2 do not add to exactly 0.3, so round before
    ''' comparing.
    ''' </summary>
    Public Overridable Property ValRecFinanceira_aictb() As Double
        Get
            Return _ValRecFinanceira_aictb
        End Get
        Set(ByVal Value As Double)
            _ValRecFinanceira_aictb = Value
        End Set
    End Property

    Public Overridable Property ValOutrasReceitas_aictb() As Double
        Get
            Return _ValOutrasReceitas_aictb
        End Get
        Set(ByVal Value As Double)
            _ValOutrasReceitas_aictb = Value
        End Set
    End Property

#End Region

#Region "Convenience methods"
    Private _columnNames As _ApuracaoIRPJCSLLTransfBco.ApuracaoIRPJCSLLTransfBcoColumnNames

    Public Function ColumnNames() As _ApuracaoIRPJCSLLTransfBco.ApuracaoIRPJCSLLTransfBcoColumnNames

        ' Lazily created once per row object. Later calls return the same instance.
        If _columnNames Is Nothing Then _columnNames = New _ApuracaoIRPJCSLLTransfBco.ApuracaoIRPJCSLLTransfBcoColumnNames()
        Return _columnNames
    End Function
#End Region

End Class

#End Region
