' Holds seven values for one record in protected fields behind overridable properties: two
' Integers, two Doubles, a Short, and two nullable Bytes exposed as plain Bytes. The nullable
' pair, Utilizado_RecTre and Anexos_RecTre, is empty after the parameterless constructor and
' throws when read until assigned. The full constructor fills every value. ColumnNames supplies a
' column-names object built once per instance.
Imports System
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RecursoTreinamentoInfo
    Inherits Talledex.UAU.DAL.Info

    Protected _NumSol_RecTre As Integer
    Protected _NumTipRec_RecTre As Integer
    ''' <summary>
    ''' Starts as Nothing. Anexos_RecTre below behaves the same way, and both hold 0 through 255
    ''' once set.
    ''' </summary>
    Protected _Utilizado_RecTre As Byte?
    Protected _Qtde_RecTre As Double
    Protected _ValPrecoUnit_RecTre As Double
    Protected _Emp_RecTre As Short
    Protected _Anexos_RecTre As Byte?

    #Region "Constructors"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Assigns through the overridable properties, so subclass setter overrides run during
    ''' construction. The two Byte arguments leave both nullable fields filled.
    ''' </summary>
    Public Sub New(ByVal NumSol_RecTre As Integer, ByVal NumTipRec_RecTre As Integer, ByVal Utilizado_RecTre As Byte, ByVal Qtde_RecTre As Double, ByVal ValPrecoUnit_RecTre As Double, ByVal Emp_RecTre As Short, ByVal Anexos_RecTre As Byte)
        Me.NumSol_RecTre = NumSol_RecTre
        Me.NumTipRec_RecTre = NumTipRec_RecTre
        Me.Utilizado_RecTre = Utilizado_RecTre
        Me.Qtde_RecTre = Qtde_RecTre
        Me.ValPrecoUnit_RecTre = ValPrecoUnit_RecTre
        Me.Emp_RecTre = Emp_RecTre
        Me.Anexos_RecTre = Anexos_RecTre
    End Sub
    #End Region

    Public Overridable Property NumSol_RecTre() As Integer
        Get
            Return _NumSol_RecTre
        End Get
        Set(ByVal value As Integer)
            _NumSol_RecTre = value
        End Set
    End Property

    Public Overridable Property NumTipRec_RecTre() As Integer
        Get
            Return _NumTipRec_RecTre
        End Get
        Set(ByVal value As Integer)
            _NumTipRec_RecTre = value
        End Set
    End Property

    Public Overridable Property Utilizado_RecTre() As Byte
        Get
            ' Reading .Value on an empty field throws InvalidOperationException. After
            ' Utilizado_RecTre = 1 the getter returns 1, and the setter below can never reset it
            ' to Nothing.
            Return _Utilizado_RecTre.Value
        End Get
        Set(ByVal value As Byte)
            _Utilizado_RecTre = value
        End Set
    End Property

    Public Overridable Property Qtde_RecTre() As Double
        Get
            Return _Qtde_RecTre
        End Get
        Set(ByVal value As Double)
            _Qtde_RecTre = value
        End Set
    End Property

    Public Overridable Property ValPrecoUnit_RecTre() As Double
        Get
            Return _ValPrecoUnit_RecTre
        End Get
        Set(ByVal value As Double)
            _ValPrecoUnit_RecTre = value
        End Set
    End Property

    Public Overridable Property Emp_RecTre() As Short
        Get
            Return _Emp_RecTre
        End Get
        Set(ByVal value As Short)
            _Emp_RecTre = value
        End Set
    End Property

    Public Overridable Property Anexos_RecTre() As Byte
        Get
            ' Same rule as Utilizado_RecTre: assign before reading, or the getter throws
            ' InvalidOperationException.
            Return _Anexos_RecTre.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_RecTre = value
        End Set
    End Property

    Public Function ColumnNames() As _RecursoTreinamento.RecursoTreinamentoColumnNames
        ' Per-instance Static local: the first call builds the column-names object and later calls
        ' reuse it.
        Static colNames As _RecursoTreinamento.RecursoTreinamentoColumnNames
        If colNames Is Nothing Then
            colNames = New _RecursoTreinamento.RecursoTreinamentoColumnNames()
        End If
        Return colNames
    End Function
End Class
