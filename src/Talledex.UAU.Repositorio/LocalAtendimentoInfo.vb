' Carries five values in memory in private fields, each behind an overridable property with no
' checks or conversions. None is nullable, so an empty instance reads as defaults rather than
' throwing. The five-argument constructor fills them through the setters, and ColumnNames creates
' its column-names object once per instance and then reuses it.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LocalAtendimentoInfo
    Inherits Info
    
    ''' <summary>
    ''' Short, so only -32768 through 32767 fit here.
    ''' </summary>
    Private _Num_Lca As Short
    Private _Descr_Lca As String
    Private _DataCad_Lca As DateTime
    Private _AtInat_Lca As Byte
    Private _UsrCad_Lca As String
    
    Public Sub New()
        MyBase.New()
    End Sub   
        
    ''' <summary>
    ''' Runs the parameterless constructor, then assigns through the overridable setters, so derived
    ''' overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Num_Lca As Short,ByVal Descr_Lca As String,ByVal DataCad_Lca As DateTime,ByVal AtInat_Lca As Byte,ByVal UsrCad_Lca As String)
        Me.New()
        Me.Num_Lca=Num_Lca
        Me.Descr_Lca=Descr_Lca
        Me.DataCad_Lca=DataCad_Lca
        Me.AtInat_Lca=AtInat_Lca
        Me.UsrCad_Lca=UsrCad_Lca
    End Sub
       
    Public Overridable Property Num_Lca As Short
        Get
            Return Me._Num_Lca
        End Get
        Set
            Me._Num_Lca = Value
        End Set
    End Property
    
    Public Overridable Property Descr_Lca As String
        Get
            Return Me._Descr_Lca
        End Get
        Set
            Me._Descr_Lca = Value
        End Set
    End Property
    
    Public Overridable Property DataCad_Lca As DateTime
        Get
            Return Me._DataCad_Lca
        End Get
        Set
            Me._DataCad_Lca = Value
        End Set
    End Property
    
    Public Overridable Property AtInat_Lca As Byte
        Get
            Return Me._AtInat_Lca
        End Get
        Set
            Me._AtInat_Lca = Value
        End Set
    End Property
    
    Public Overridable Property UsrCad_Lca As String
        Get
            Return Me._UsrCad_Lca
        End Get
        Set
            Me._UsrCad_Lca = Value
        End Set
    End Property
    
	Private _ColumnNames As _LocalAtendimento.LocalAtendimentoColumnNames
	Public Function ColumnNames() As _LocalAtendimento.LocalAtendimentoColumnNames
		' Only the first call creates the object; later calls return the cached one.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _LocalAtendimento.LocalAtendimentoColumnNames
		End If
		Return _ColumnNames
	End Function

End Class
