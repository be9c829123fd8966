''' <summary>
''' Holds six typed values behind Overridable properties, with a per-instance cached ColumnNames
''' helper, filled either by the empty constructor and later property assignments or by the full
''' constructor. Only Anexos_Trec is nullable in storage, and its Byte property cannot express an
''' empty value, so it must be assigned before it is read.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TrechoInfo : Inherits Talledex.UAU.DAL.Info

    Private _Num_Trec As Int32
    Private _Descricao_Trec As String
    Private _ValUnitario_Trec As Double
    Private _UsrAlt_Trec As String
    Private _DataAlt_Trec As DateTime
    ''' <summary>
    ''' Byte? field that is empty after the empty constructor. The full constructor or the setter
    ''' gives it a value, and both take a plain Byte in the range 0 to 255.
    ''' </summary>
    Private _Anexos_Trec As Byte?

    Public Sub New()
    End Sub

    Public Sub New(ByVal Num_Trec As Int32, ByVal Descricao_Trec As String, ByVal ValUnitario_Trec As Double, ByVal UsrAlt_Trec As String, ByVal DataAlt_Trec As DateTime, ByVal Anexos_Trec As Byte)
        Me.Num_Trec = Num_Trec
        Me.Descricao_Trec = Descricao_Trec
        Me.ValUnitario_Trec = ValUnitario_Trec
        Me.UsrAlt_Trec = UsrAlt_Trec
        Me.DataAlt_Trec = DataAlt_Trec
        Me.Anexos_Trec = Anexos_Trec
    End Sub

    Public Overridable Property Num_Trec() As Int32
        Get
            Return Me._Num_Trec
        End Get
        Set(ByVal Value As Int32)
            Me._Num_Trec = Value
        End Set
    End Property

    Public Overridable Property Descricao_Trec() As String
        Get
            Return Me._Descricao_Trec
        End Get
        Set(ByVal Value As String)
            Me._Descricao_Trec = Value
        End Set
    End Property

    Public Overridable Property ValUnitario_Trec() As Double
        Get
            Return Me._ValUnitario_Trec
        End Get
        Set(ByVal Value As Double)
            Me._ValUnitario_Trec = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_Trec() As String
        Get
            Return Me._UsrAlt_Trec
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_Trec = Value
        End Set
    End Property

    Public Overridable Property DataAlt_Trec() As DateTime
        Get
            Return Me._DataAlt_Trec
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAlt_Trec = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading while the field has no value throws InvalidOperationException from the Byte? to Byte
    ''' conversion instead of returning 0.
    ''' </summary>
    Public Overridable Property Anexos_Trec() As Byte
        Get
            Return Me._Anexos_Trec
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_Trec = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the TrechoColumnNames object on the first call and returns the same one afterwards;
    ''' the Static local is kept per instance, so each TrechoInfo has its own.
    ''' </summary>
    Public Function ColumnNames() As _Trecho.TrechoColumnNames
        Static cache As _Trecho.TrechoColumnNames
        If cache Is Nothing Then cache = New _Trecho.TrechoColumnNames()
        Return cache
    End Function

End Class
