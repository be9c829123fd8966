' Carries six values in memory in private fields behind overridable properties. Only NumLca_std is
' nullable underneath (Short?) while exposed as a plain Short, so it is the one property that
' throws if read before being set; the others return their type defaults. The six-argument
' constructor sets all of them through the setters, and ColumnNames supplies one cached
' _LocalAtendimentoFila.LocalAtendimentoFilaColumnNames object per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LocalAtendimentoFilaInfo
    Inherits Info
    
    Private _Num_std As Integer
    Private _DataCad_std As DateTime
    Private _Descr_std As String
    Private _UsrCad_std As String
    ''' <summary>
    ''' Boolean, so it holds only True or False and starts as False.
    ''' </summary>
    Private _AtInat_std As Boolean
    ''' <summary>
    ''' Nothing after New(); only the NumLca_std setter or the full constructor gives it a value.
    ''' </summary>
    Private _NumLca_std As Short?
    
    Public Sub New()
        MyBase.New()
    End Sub   
        
    ''' <summary>
    ''' Chains to the parameterless constructor, then assigns through the overridable setters, so
    ''' NumLca_std holds a value afterwards.
    ''' </summary>
    Public Sub New(ByVal Num_std As Integer,ByVal DataCad_std As DateTime,ByVal Descr_std As String,ByVal UsrCad_std As String,ByVal AtInat_std As Boolean,ByVal NumLca_std as Short)
        Me.New()
        Me.Num_std=Num_std
        Me.DataCad_std=DataCad_std
        Me.Descr_std=Descr_std
        Me.UsrCad_std=UsrCad_std
        Me.AtInat_std=AtInat_std
        Me.NumLca_std=NumLca_std
    End Sub
       
    Public Overridable Property Num_std As Integer
        Get
            Return Me._Num_std
        End Get
        Set
            Me._Num_std = Value
        End Set
    End Property
    
    Public Overridable Property DataCad_std As DateTime
        Get
            Return Me._DataCad_std
        End Get
        Set
            Me._DataCad_std = Value
        End Set
    End Property
    
    Public Overridable Property Descr_std As String
        Get
            Return Me._Descr_std
        End Get
        Set
            Me._Descr_std = Value
        End Set
    End Property
    
    Public Overridable Property UsrCad_std As String
        Get
            Return Me._UsrCad_std
        End Get
        Set
            Me._UsrCad_std = Value
        End Set
    End Property
    
    Public Overridable Property AtInat_std As Boolean
        Get
            Return Me._AtInat_std
        End Get
        Set
            Me._AtInat_std = Value
        End Set
    End Property
    
    Public Overridable Property NumLca_std As Short 
        Get
            ' Reads through .Value, so reading before any assignment throws
            ' InvalidOperationException; after setting 3 it returns 3.
            Return Me._NumLca_std.Value
        End Get
        Set
            Me._NumLca_std = new Short?(value)
        End Set
    End Property
    
	''' <summary>
	''' Holds the column-names object once ColumnNames has been called.
	''' </summary>
	Private _ColumnNames As _LocalAtendimentoFila.LocalAtendimentoFilaColumnNames
	Public Function ColumnNames() As _LocalAtendimentoFila.LocalAtendimentoFilaColumnNames
		' Only the first call creates the object; later calls reuse it.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _LocalAtendimentoFila.LocalAtendimentoFilaColumnNames
		End If
		Return _ColumnNames
	End Function

End Class
