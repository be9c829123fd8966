' Holds one ControleFisicoOrcamento row with three plain columns, built either empty or from all
' three values, and exposed to COM through an AutoDual class interface. Every field is a plain
' value type, so a new row reads 0 rather than throwing. ColumnNames lazily creates and reuses one
' column-names object per row.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ControleFisicoOrcamentoInfo
    Inherits Info
#Region "Constructors"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Assigns through the Overridable properties, so overriding setters run during construction.
    ''' AtInat_cfo accepts only 0 to 255.
    ''' </summary>
    Public Sub New(ByVal Num_cfo As Integer _
                  , ByVal NumAbc_cfo As Integer _
                  , ByVal AtInat_cfo As Byte)
        Me.Num_cfo = Num_cfo
        Me.NumAbc_cfo = NumAbc_cfo
        Me.AtInat_cfo = AtInat_cfo
    End Sub
#End Region
#Region "Properties for table ControleFisicoOrcamento"
    Private _Num_cfo As Integer
    Overridable Property Num_cfo() As Integer
        Get
            Return Me._Num_cfo
        End Get
        Set(ByVal value As Integer)
            Me._Num_cfo = value
        End Set
    End Property
    Private _NumAbc_cfo As Integer
    Overridable Property NumAbc_cfo() As Integer
        Get
            Return Me._NumAbc_cfo
        End Get
        Set(ByVal value As Integer)
            Me._NumAbc_cfo = value
        End Set
    End Property
    Private _AtInat_cfo As Byte
    Overridable Property AtInat_cfo() As Byte
        Get
            Return Me._AtInat_cfo
        End Get
        Set(ByVal value As Byte)
            Me._AtInat_cfo = value
        End Set
    End Property
#End Region
#Region "Column Names"
    ''' <summary>
    ''' The first call creates the object, and later calls return the same one.
    ''' </summary>
    Public Function ColumnNames() As _ControleFisicoOrcamento.ControleFisicoOrcamentoColumnNames
        If (_ControleFisicoOrcamentoColumnNames Is Nothing) Then
            Me._ControleFisicoOrcamentoColumnNames = New _ControleFisicoOrcamento.ControleFisicoOrcamentoColumnNames
        End If
        Return Me._ControleFisicoOrcamentoColumnNames
    End Function
    Private _ControleFisicoOrcamentoColumnNames As _ControleFisicoOrcamento.ControleFisicoOrcamentoColumnNames
#End Region
End Class
