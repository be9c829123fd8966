' Carries six values in memory, this time in private fields, each behind an overridable property
' whose setter uses the implicit Value parameter. Only Anexos_LocArm is nullable underneath while
' exposed as a plain Byte, so it alone must be set before it is read. The six-argument constructor
' fills every field through the setters, and ColumnNames creates and caches one
' _LocalArmazenamento.LocalArmazenamentoColumnNames object per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LocalArmazenamentoInfo
    Inherits Info
    
    Private _Cod_LocArm As String
    Private _Descricao_LocArm As String
    Private _AtInat_LocArm As Byte
    ''' <summary>
    ''' Nullable and Private: Nothing after New(), and only the Anexos_LocArm setter or the full
    ''' constructor can give it a value.
    ''' </summary>
    Private _Anexos_LocArm As Byte?
    Private _UsrAlt_LocArm As String
    Private _DataAlt_LocArm As DateTime
    
    Public Sub New()
        MyBase.New()
    End Sub   
        
    ''' <summary>
    ''' Runs the parameterless constructor, then assigns each argument through its overridable
    ''' property, so derived overrides run during construction and Anexos_LocArm ends up holding a
    ''' value.
    ''' </summary>
    Public Sub New(ByVal Cod_LocArm As String,ByVal Descricao_LocArm As String,ByVal AtInat_LocArm As Byte,ByVal Anexos_LocArm As Byte,ByVal UsrAlt_LocArm As String,ByVal DataAlt_LocArm As DateTime)
        Me.New()
        Me.Cod_LocArm=Cod_LocArm
        Me.Descricao_LocArm=Descricao_LocArm
        Me.AtInat_LocArm=AtInat_LocArm
        Me.Anexos_LocArm=Anexos_LocArm
        Me.UsrAlt_LocArm=UsrAlt_LocArm
        Me.DataAlt_LocArm=DataAlt_LocArm
    End Sub
       
    Public Overridable Property Cod_LocArm As String
        Get
            Return Me._Cod_LocArm
        End Get
        Set
            Me._Cod_LocArm = Value
        End Set
    End Property
    
    Public Overridable Property Descricao_LocArm As String
        Get
            Return Me._Descricao_LocArm
        End Get
        Set
            Me._Descricao_LocArm = Value
        End Set
    End Property
    
    Public Overridable Property AtInat_LocArm As Byte
        Get
            Return Me._AtInat_LocArm
        End Get
        Set
            Me._AtInat_LocArm = Value
        End Set
    End Property
    
    Public Overridable Property Anexos_LocArm As Byte 
        Get
            ' Reads through .Value, so reading it on an instance that was never given
            ' Anexos_LocArm throws InvalidOperationException; after setting 2 it returns 2.
            Return Me._Anexos_LocArm.Value
        End Get
        Set
            ' value here is the implicit Value parameter (Visual Basic ignores case), wrapped so
            ' the nullable field now has a value.
            Me._Anexos_LocArm = New Byte?(value)
        End Set
    End Property
    
    Public Overridable Property UsrAlt_LocArm As String
        Get
            Return Me._UsrAlt_LocArm
        End Get
        Set
            Me._UsrAlt_LocArm = Value
        End Set
    End Property
    
    Public Overridable Property DataAlt_LocArm As DateTime
        Get
            Return Me._DataAlt_LocArm
        End Get
        Set
            Me._DataAlt_LocArm = Value
        End Set
    End Property
    
	''' <summary>
	''' Holds the lazily created column-names object for this instance.
	''' </summary>
	Private _ColumnNames As _LocalArmazenamento.LocalArmazenamentoColumnNames
	Public Function ColumnNames() As _LocalArmazenamento.LocalArmazenamentoColumnNames
		' Only the first call creates it; later calls reuse the same object.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _LocalArmazenamento.LocalArmazenamentoColumnNames
		End If
		Return _ColumnNames
	End Function

End Class
