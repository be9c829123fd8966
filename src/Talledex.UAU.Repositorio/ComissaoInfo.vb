''' <summary>
''' Holds fourteen values of one record in Private fields, each reached only through an Overridable
''' property of the same name. Five values are Nullable: their setters wrap the argument and their
''' getters read .Value. On an instance built with the parameterless constructor those five throw
''' until assigned, while the other fields read as zero, Nothing or Date's default. Because the
''' fields are Private, a derived class can change them only through the properties, so an override
''' that never calls the base setter leaves the field unchanged. The full constructor assigns every
''' value through those properties, and ColumnNames builds one cached column-name object per
''' instance on demand.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComissaoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Private, so no derived class can write this or any other field here directly; all changes go
    ''' through the properties.
    ''' </summary>
    Private _Descr_com As String

    Private _Padrao_com As Byte

    ''' <summary>
    ''' DataCad_com is a plain Date, so an unset value reads as Date's default value instead of
    ''' throwing the way DataInicio_com does.
    ''' </summary>
    Private _DataCad_com As Date

    Private _UsrCad_com As String

    ''' <summary>
    ''' ValidarTotComissao_com, DataInicio_com, DataTermino_com, FaixaInicial_com and FaixaFinal_com
    ''' start empty. Their getters throw InvalidOperationException until set.
    ''' </summary>
    Private _ValidarTotComissao_com As System.Nullable(Of Byte)

    ''' <summary>
    ''' Num_com and NumCfc_com are plain Integers that read 0 until set; a 0 cannot be told apart
    ''' from a value never assigned.
    ''' </summary>
    Private _Num_com As Integer

    Private _NumCfc_com As Integer

    Private _DataInicio_com As System.Nullable(Of Date)

    Private _DataTermino_com As System.Nullable(Of Date)

    Private _AtInat_com As Byte

    Private _FaixaInicial_com As System.Nullable(Of Short)

    Private _FaixaFinal_com As System.Nullable(Of Short)

    Private _Excepcional_com As Byte

    Private _BloquearBonificacao_com As Byte

    Private _ColumnNames As Talledex.UAU.Repositorio._Comissao.ComissaoColumnNames
    ''' <summary>
    ''' Leaves the five nullable fields empty and every other field at its type default.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' All nullable fields receive a value here, so none of them can stay empty through this path.
    ''' Nothing in this class checks DataInicio_com against DataTermino_com, or FaixaInicial_com
    ''' against FaixaFinal_com.
    ''' </summary>
    Sub New(ByVal Descr_com As String, ByVal Padrao_com As Byte, ByVal DataCad_com As Date, ByVal UsrCad_com As String, ByVal ValidarTotComissao_com As Byte, ByVal Num_com As Integer, ByVal NumCfc_com As Integer, ByVal DataInicio_com As Date, ByVal DataTermino_com As Date, ByVal AtInat_com As Byte, ByVal FaixaInicial_com As Short, ByVal FaixaFinal_com As Short, ByVal Excepcional_com As Byte, ByVal BloquearBonificacao_com As Byte)
        ' Assigns through the Overridable setters, so any derived override runs for each value
        ' during construction, before the derived constructor body.
        Me.Descr_com = Descr_com
        Me.Padrao_com = Padrao_com
        Me.DataCad_com = DataCad_com
        Me.UsrCad_com = UsrCad_com
        Me.ValidarTotComissao_com = ValidarTotComissao_com
        Me.Num_com = Num_com
        Me.NumCfc_com = NumCfc_com
        Me.DataInicio_com = DataInicio_com
        Me.DataTermino_com = DataTermino_com
        Me.AtInat_com = AtInat_com
        Me.FaixaInicial_com = FaixaInicial_com
        Me.FaixaFinal_com = FaixaFinal_com
        Me.Excepcional_com = Excepcional_com
        Me.BloquearBonificacao_com = BloquearBonificacao_com
    End Sub

    Public Overridable Property Descr_com As String
        Get
            Return Me._Descr_com
        End Get
        Set(ByVal Value As String)
            Me._Descr_com = Value
        End Set
    End Property

    Public Overridable Property Padrao_com As Byte
        Get
            Return Me._Padrao_com
        End Get
        Set(ByVal Value As Byte)
            Me._Padrao_com = Value
        End Set
    End Property

    Public Overridable Property DataCad_com As Date
        Get
            Return Me._DataCad_com
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_com = Value
        End Set
    End Property

    Public Overridable Property UsrCad_com As String
        Get
            Return Me._UsrCad_com
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_com = Value
        End Set
    End Property

    Public Overridable Property ValidarTotComissao_com As Byte
        Get
            Return Me._ValidarTotComissao_com.Value
        End Get
        Set(ByVal Value As Byte)
            ' The field is Private and this setter is its only writer, so once a value is set the
            ' getter never throws again for this instance. Setting 0 counts as set.
            Me._ValidarTotComissao_com = New System.Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property Num_com As Integer
        Get
            Return Me._Num_com
        End Get
        Set(ByVal Value As Integer)
            Me._Num_com = Value
        End Set
    End Property

    Public Overridable Property NumCfc_com As Integer
        Get
            Return Me._NumCfc_com
        End Get
        Set(ByVal Value As Integer)
            Me._NumCfc_com = Value
        End Set
    End Property

    ''' <summary>
    ''' .Value throws InvalidOperationException when no start date has been assigned.
    ''' </summary>
    Public Overridable Property DataInicio_com As Date
        Get
            Return Me._DataInicio_com.Value
        End Get
        Set(ByVal Value As Date)
            Me._DataInicio_com = New System.Nullable(Of Date)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Checked separately from DataInicio_com, so on a partly filled instance one date can read
    ''' fine while the other throws.
    ''' </summary>
    Public Overridable Property DataTermino_com As Date
        Get
            Return Me._DataTermino_com.Value
        End Get
        Set(ByVal Value As Date)
            Me._DataTermino_com = New System.Nullable(Of Date)(Value)
        End Set
    End Property

    Public Overridable Property AtInat_com As Byte
        Get
            Return Me._AtInat_com
        End Get
        Set(ByVal Value As Byte)
            Me._AtInat_com = Value
        End Set
    End Property

    ''' <summary>
    ''' Short limits the value to -32768 through 32767. Converting anything outside that range to
    ''' Short raises OverflowException.
    ''' </summary>
    Public Overridable Property FaixaInicial_com As Short
        Get
            Return Me._FaixaInicial_com.Value
        End Get
        Set(ByVal Value As Short)
            Me._FaixaInicial_com = New System.Nullable(Of Short)(Value)
        End Set
    End Property

    Public Overridable Property FaixaFinal_com As Short
        Get
            ' Emptiness is tracked separately from FaixaInicial_com, so one bound can be set while
            ' reading the other still throws.
            Return Me._FaixaFinal_com.Value
        End Get
        Set(ByVal Value As Short)
            Me._FaixaFinal_com = New System.Nullable(Of Short)(Value)
        End Set
    End Property

    Public Overridable Property Excepcional_com As Byte
        Get
            Return Me._Excepcional_com
        End Get
        Set(ByVal Value As Byte)
            Me._Excepcional_com = Value
        End Set
    End Property

    Public Overridable Property BloquearBonificacao_com As Byte
        Get
            ' Plain Byte with no Nullable wrapper: it reads 0 on a fresh instance, and any value
            ' from 0 to 255 is stored as given.
            Return Me._BloquearBonificacao_com
        End Get
        Set(ByVal Value As Byte)
            Me._BloquearBonificacao_com = Value
        End Set
    End Property

    ''' <summary>
    ''' Created on first call and cached for the life of this record.
    ''' </summary>
    Public Function ColumnNames() As Talledex.UAU.Repositorio._Comissao.ComissaoColumnNames
        If (Me._ColumnNames Is Nothing) Then
            Me._ColumnNames = New Talledex.UAU.Repositorio._Comissao.ComissaoColumnNames
        End If
        Return Me._ColumnNames
    End Function


End Class
