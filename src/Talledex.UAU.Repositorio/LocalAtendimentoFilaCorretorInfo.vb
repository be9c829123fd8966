' Carries seven values in memory in private fields behind overridable properties. Five are plain
' types that read as their defaults on an empty instance, while two are nullable underneath
' (Integer? and DateTime?) but exposed as non-nullable, so reading either before it is assigned
' throws. The seven-argument constructor assigns every value through the setters, so a fully
' constructed instance can be read entirely. ColumnNames creates one
' _LocalAtendimentoFilaCorretor.LocalAtendimentoFilaCorretorColumnNames object per instance on
' first use.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LocalAtendimentoFilaCorretorInfo
    Inherits Info
    
    Private _NumStd_sfc As Integer
    Private _DataCadStd_sfc As DateTime
    Private _CodPes_sfc As Integer
    Private _Ordem_sfc As Short
    Private _Status_sfc As Byte
    ''' <summary>
    ''' This field and the next stay Nothing until their property or the full constructor assigns
    ''' them; being Private, nothing else in this class can clear them again.
    ''' </summary>
    Private _NumPptAtend_sfc As Integer?
    Private _HoraIni_sfc As DateTime?
    
    Public Sub New()
        MyBase.New()
    End Sub   
        
    ''' <summary>
    ''' The two nullable-backed values come in as plain Integer and DateTime, so after this
    ''' constructor both fields hold values and every getter is readable.
    ''' </summary>
    Public Sub New(ByVal NumStd_sfc As Integer,ByVal DataCadStd_sfc As DateTime,ByVal CodPes_sfc As Integer,ByVal Ordem_sfc As Short,ByVal Status_sfc As Byte,ByVal NumPptAtend_sfc As Integer,ByVal HoraIni_sfc As DateTime)
        Me.New()
        Me.NumStd_sfc=NumStd_sfc
        Me.DataCadStd_sfc=DataCadStd_sfc
        Me.CodPes_sfc=CodPes_sfc
        Me.Ordem_sfc=Ordem_sfc
        Me.Status_sfc=Status_sfc
        Me.NumPptAtend_sfc=NumPptAtend_sfc
        Me.HoraIni_sfc=HoraIni_sfc
    End Sub
       
    Public Overridable Property NumStd_sfc As Integer
        Get
            Return Me._NumStd_sfc
        End Get
        Set
            Me._NumStd_sfc = Value
        End Set
    End Property
    
    Public Overridable Property DataCadStd_sfc As DateTime
        Get
            Return Me._DataCadStd_sfc
        End Get
        Set
            Me._DataCadStd_sfc = Value
        End Set
    End Property
    
    Public Overridable Property CodPes_sfc As Integer
        Get
            Return Me._CodPes_sfc
        End Get
        Set
            Me._CodPes_sfc = Value
        End Set
    End Property
    
    Public Overridable Property Ordem_sfc As Short
        Get
            Return Me._Ordem_sfc
        End Get
        Set
            Me._Ordem_sfc = Value
        End Set
    End Property
    
    Public Overridable Property Status_sfc As Byte
        Get
            Return Me._Status_sfc
        End Get
        Set
            Me._Status_sfc = Value
        End Set
    End Property
    
    Public Overridable Property NumPptAtend_sfc As Integer 
        Get
            ' Reads through .Value: on an instance built with New() and never given a number this
            ' throws InvalidOperationException; after setting 42 it returns 42.
            Return Me._NumPptAtend_sfc.Value
        End Get
        Set
            Me._NumPptAtend_sfc = New Integer?(value)
        End Set
    End Property
    
    Public Overridable Property HoraIni_sfc As DateTime 
        Get
            ' Same rule as NumPptAtend_sfc: read only after HoraIni_sfc has been assigned.
            Return Me._HoraIni_sfc.Value
        End Get
        Set
            Me._HoraIni_sfc = New DateTime?(value)
        End Set
    End Property
    
	''' <summary>
	''' Per-instance cache, filled on the first ColumnNames call.
	''' </summary>
	Private _ColumnNames As _LocalAtendimentoFilaCorretor.LocalAtendimentoFilaCorretorColumnNames
	Public Function ColumnNames() As _LocalAtendimentoFilaCorretor.LocalAtendimentoFilaCorretorColumnNames
		' Only the first call creates the object; later calls return that same instance.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _LocalAtendimentoFilaCorretor.LocalAtendimentoFilaCorretorColumnNames
		End If
		Return _ColumnNames
	End Function

End Class
