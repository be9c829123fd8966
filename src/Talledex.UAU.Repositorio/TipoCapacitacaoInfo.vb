' Holds one record of three values (an Integer, a String and a Byte) in a COM-visible data object
' derived from Info, and hands out a column-name object from the data layer that is created on
' first request.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class TipoCapacitacaoInfo
    Inherits Info


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the backing fields, so a subclass
    ''' that overrides a setter sees these values pass through it during construction.
    ''' </summary>
    Public Sub New(ByVal Num_TipCapaci As Integer,ByVal Descri_TipCapaci As String,ByVal Anexos_tipcapaci As Byte)
        Me.Num_TipCapaci = Num_TipCapaci
        Me.Descri_TipCapaci = Descri_TipCapaci
        Me.Anexos_tipcapaci = Anexos_tipcapaci
    End Sub

    Private _Num_TipCapaci As Integer
    Public Overridable Property Num_TipCapaci() As Integer
        Get
            Return _Num_TipCapaci
        End Get
        Set(ByVal Value As Integer)
            _Num_TipCapaci = Value
        End Set
    End Property

    Private _Descri_TipCapaci As String
    Public Overridable Property Descri_TipCapaci() As String
        Get
            Return _Descri_TipCapaci
        End Get
        Set(ByVal Value As String)
            _Descri_TipCapaci = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is Nullable(Of Byte), but the property is plain Byte and the getter reads .Value.
    ''' After the parameterless constructor, reading it before any assignment throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _Anexos_tipcapaci As Nullable(Of Byte)
    Public Overridable Property Anexos_tipcapaci() As Byte
        Get
            Return _Anexos_tipcapaci.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_tipcapaci = Value
        End Set
    End Property

    Private _ColumnNames As _TipoCapacitacao.TipoCapacitacaoColumnNames

    ''' <summary>
    ''' Builds the column-name object on the first call and returns that same cached instance on
    ''' every later call for this object.
    ''' </summary>
    Public Function ColumnNames() As _TipoCapacitacao.TipoCapacitacaoColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _TipoCapacitacao.TipoCapacitacaoColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
