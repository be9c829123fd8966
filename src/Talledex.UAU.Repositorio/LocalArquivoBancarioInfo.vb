' Carries nine values in memory in private fields, each behind an overridable property that just
' stores and returns it. No field is nullable, so an instance made with New() can be read freely,
' giving 0, Nothing, False or DateTime.MinValue for unset values. The nine-argument constructor
' assigns every value through the property setters, so derived overrides already see them during
' construction. The three string values that look like paths and a file name are stored as given,
' with no checks or normalization. ColumnNames creates one
' _LocalArquivoBancario.LocalArquivoBancarioColumnNames object on first use and returns it
' afterwards.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM interop generate a dual interface from the public members in order, so
''' changing their order changes the interface COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LocalArquivoBancarioInfo
    Inherits Info
    
    Private _NumLocArqBancario_clab As Integer
    Private _Descr_clab As String
    Private _TipoArq_clab As Byte
    Private _NomeArquivo_clab As String
    Private _CaminhoRemessa_clab As String
    Private _CaminhoRetorno_clab As String
    Private _UsrCad_clab As String
    Private _DataCad_clab As DateTime
    ''' <summary>
    ''' Boolean rather than the Byte used for flags in sibling classes, so it can hold only True or
    ''' False, and it defaults to False.
    ''' </summary>
    Private _UtilizarPadraoBanco_clab As Boolean
    
    Public Sub New()
        MyBase.New()
    End Sub   
        
    ''' <summary>
    ''' Chains to the parameterless constructor, then fills all nine values through the overridable
    ''' setters in parameter order.
    ''' </summary>
    Public Sub New(ByVal NumLocArqBancario_clab As Integer,ByVal Descr_clab As String,ByVal TipoArq_clab As Byte,ByVal NomeArquivo_clab As String,ByVal CaminhoRemessa_clab As String,ByVal CaminhoRetorno_clab As String,ByVal UsrCad_clab As String,ByVal DataCad_clab As DateTime,ByVal UtilizarPadraoBanco_clab As Boolean)
        Me.New()
        Me.NumLocArqBancario_clab=NumLocArqBancario_clab
        Me.Descr_clab=Descr_clab
        Me.TipoArq_clab=TipoArq_clab
        Me.NomeArquivo_clab=NomeArquivo_clab
        Me.CaminhoRemessa_clab=CaminhoRemessa_clab
        Me.CaminhoRetorno_clab=CaminhoRetorno_clab
        Me.UsrCad_clab=UsrCad_clab
        Me.DataCad_clab=DataCad_clab
        Me.UtilizarPadraoBanco_clab=UtilizarPadraoBanco_clab
    End Sub
       
    Public Overridable Property NumLocArqBancario_clab As Integer
        Get
            Return Me._NumLocArqBancario_clab
        End Get
        Set
            Me._NumLocArqBancario_clab = Value
        End Set
    End Property
    
    Public Overridable Property Descr_clab As String
        Get
            Return Me._Descr_clab
        End Get
        Set
            Me._Descr_clab = Value
        End Set
    End Property
    
    Public Overridable Property TipoArq_clab As Byte
        Get
            Return Me._TipoArq_clab
        End Get
        Set
            Me._TipoArq_clab = Value
        End Set
    End Property
    
    Public Overridable Property NomeArquivo_clab As String
        Get
            Return Me._NomeArquivo_clab
        End Get
        Set
            Me._NomeArquivo_clab = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored exactly as passed; nothing here checks that the string is a valid or existing path.
    ''' </summary>
    Public Overridable Property CaminhoRemessa_clab As String
        Get
            Return Me._CaminhoRemessa_clab
        End Get
        Set
            Me._CaminhoRemessa_clab = Value
        End Set
    End Property
    
    Public Overridable Property CaminhoRetorno_clab As String
        Get
            Return Me._CaminhoRetorno_clab
        End Get
        Set
            Me._CaminhoRetorno_clab = Value
        End Set
    End Property
    
    Public Overridable Property UsrCad_clab As String
        Get
            Return Me._UsrCad_clab
        End Get
        Set
            Me._UsrCad_clab = Value
        End Set
    End Property
    
    Public Overridable Property DataCad_clab As DateTime
        Get
            Return Me._DataCad_clab
        End Get
        Set
            Me._DataCad_clab = Value
        End Set
    End Property
    
    Public Overridable Property UtilizarPadraoBanco_clab As Boolean
        Get
            Return Me._UtilizarPadraoBanco_clab
        End Get
        Set
            Me._UtilizarPadraoBanco_clab = Value
        End Set
    End Property
    
	''' <summary>
	''' Nothing until ColumnNames first runs, then holds the object shared by later calls on this
	''' instance.
	''' </summary>
	Private _ColumnNames As _LocalArquivoBancario.LocalArquivoBancarioColumnNames
	Public Function ColumnNames() As _LocalArquivoBancario.LocalArquivoBancarioColumnNames
		' Only the first call creates the object; each later call returns the cached one.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _LocalArquivoBancario.LocalArquivoBancarioColumnNames
		End If
		Return _ColumnNames
	End Function

End Class
