''' <summary>
''' Keeps seven values (an integer, a short, strings, a date, a byte and an optional Double) as one
''' record on a COM-visible Info subclass with an AutoDual interface. Valor_cfc is held as a
''' Nullable(Of Double) but exposed as a plain Double, so reading it depends on an earlier
''' assignment. The other properties are direct wrappers. ColumnNames creates the column-names
''' object on first use and caches it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComissaoFormasCalculoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_cfc As Integer

    Private _Tipo_cfc As Short

    Private _Descr_cfc As String

    ''' <summary>
    ''' Starts with no value. Only the setter, called directly or through the seven-argument
    ''' constructor, gives it one.
    ''' </summary>
    Private _Valor_cfc As System.Nullable(Of Double)

    Private _UsrCad_cpc As String

    Private _DataCad_cpc As Date

    Private _AtInat_cfc As Byte

    Private _ColumnNames As Talledex.UAU.Repositorio._ComissaoFormasCalculo.ComissaoFormasCalculoColumnNames
    Sub New()

    End Sub
    ''' <summary>
    ''' Passing Valor_cfc here guarantees the nullable field is set, so the getter can be read on
    ''' objects built this way.
    ''' </summary>
    Sub New(ByVal Num_cfc As Integer, ByVal Tipo_cfc As Short, ByVal Descr_cfc As String, ByVal Valor_cfc As Double, ByVal UsrCad_cpc As String, ByVal DataCad_cpc As Date, ByVal AtInat_cfc As Byte)
        Me.Num_cfc = Num_cfc
        Me.Tipo_cfc = Tipo_cfc
        Me.Descr_cfc = Descr_cfc
        Me.Valor_cfc = Valor_cfc
        Me.UsrCad_cpc = UsrCad_cpc
        Me.DataCad_cpc = DataCad_cpc
        Me.AtInat_cfc = AtInat_cfc
    End Sub

    Public Overridable Property Num_cfc As Integer
        Get
            Return Me._Num_cfc
        End Get
        Set(ByVal Value As Integer)
            Me._Num_cfc = Value
        End Set
    End Property

    Public Overridable Property Tipo_cfc As Short
        Get
            Return Me._Tipo_cfc
        End Get
        Set(ByVal Value As Short)
            Me._Tipo_cfc = Value
        End Set
    End Property

    Public Overridable Property Descr_cfc As String
        Get
            Return Me._Descr_cfc
        End Get
        Set(ByVal Value As String)
            Me._Descr_cfc = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns _Valor_cfc.Value, so reading before any assignment throws InvalidOperationException.
    ''' The setter always stores a value: setting 0, for example, leaves HasValue True and reads
    ''' back 0.
    ''' </summary>
    Public Overridable Property Valor_cfc As Double
        Get
            Return Me._Valor_cfc.Value
        End Get
        Set(ByVal Value As Double)
            Me._Valor_cfc = New System.Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cpc As String
        Get
            Return Me._UsrCad_cpc
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_cpc = Value
        End Set
    End Property

    Public Overridable Property DataCad_cpc As Date
        Get
            Return Me._DataCad_cpc
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_cpc = Value
        End Set
    End Property

    Public Overridable Property AtInat_cfc As Byte
        Get
            Return Me._AtInat_cfc
        End Get
        Set(ByVal Value As Byte)
            Me._AtInat_cfc = Value
        End Set
    End Property

    Public Function ColumnNames() As Talledex.UAU.Repositorio._ComissaoFormasCalculo.ComissaoFormasCalculoColumnNames
        If (Me._ColumnNames Is Nothing) Then
            Me._ColumnNames = New Talledex.UAU.Repositorio._ComissaoFormasCalculo.ComissaoFormasCalculoColumnNames
        End If
        Return Me._ColumnNames
    End Function


End Class
