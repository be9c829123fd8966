' Stores the nine values of one record on an Info-derived, COM-visible object. It is filled either
' property by property after the empty constructor, or all at once through the full constructor,
' which goes through the setters. Types are spelled with their System names, and Int32 and
' DateTime are the same types as Integer and Date. DataEfetiva_Reaj, Anexos_Reaj and
' CodPesSind_Reaj have nullable fields behind non-nullable properties. ColumnNames creates one
' AcordoReajusteColumnNames per instance on demand.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._AcordoReajuste

<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AcordoReajusteInfo
    Inherits Info

    Public Sub New()

    End Sub

    ''' <summary>
    ''' All nine arguments are required value or string types, so this path gives the three nullable
    ''' fields a value; only the parameterless constructor can leave them empty. Because assignment
    ''' goes through Overridable properties, subclass overrides run here too.
    ''' </summary>
    Public Sub New(Num_Reaj As Integer, DataAcordo_Reaj As Date, TipoAcordo_Reaj As String, DataEfetiva_Reaj As Date, Descricao_Reaj As String, Anexos_Reaj As Byte, UsrCad_Reaj As String, DataCad_Reaj As Date, CodPesSind_Reaj As Integer)
        Me.Num_Reaj = Num_Reaj
        Me.DataAcordo_Reaj = DataAcordo_Reaj
        Me.TipoAcordo_Reaj = TipoAcordo_Reaj
        Me.DataEfetiva_Reaj = DataEfetiva_Reaj
        Me.Descricao_Reaj = Descricao_Reaj
        Me.Anexos_Reaj = Anexos_Reaj
        Me.UsrCad_Reaj = UsrCad_Reaj
        Me.DataCad_Reaj = DataCad_Reaj
        Me.CodPesSind_Reaj = CodPesSind_Reaj
    End Sub

    Private _Num_Reaj As System.Int32
    Public Overridable Property Num_Reaj As System.Int32
        Get
            Return Me._Num_Reaj
        End Get
        Set(ByVal value As System.Int32)
            Me._Num_Reaj = value
        End Set
    End Property

    ''' <summary>
    ''' An unset DateTime reads as #1/1/0001#, which is what DataAcordo_Reaj and DataCad_Reaj hold
    ''' on an object built empty.
    ''' </summary>
    Private _DataAcordo_Reaj As System.DateTime
    Public Overridable Property DataAcordo_Reaj As System.DateTime
        Get
            Return Me._DataAcordo_Reaj
        End Get
        Set(ByVal value As System.DateTime)
            Me._DataAcordo_Reaj = value
        End Set
    End Property

    Private _TipoAcordo_Reaj As System.String
    Public Overridable Property TipoAcordo_Reaj As System.String
        Get
            Return Me._TipoAcordo_Reaj
        End Get
        Set(ByVal value As System.String)
            Me._TipoAcordo_Reaj = value
        End Set
    End Property

    ''' <summary>
    ''' The getter converts the nullable field back to DateTime, which depends on it holding a
    ''' value; any set, including one through the full constructor, gives it one.
    ''' </summary>
    Private _DataEfetiva_Reaj As System.Nullable(Of System.DateTime)
    Public Overridable Property DataEfetiva_Reaj As System.DateTime
        Get
            Return Me._DataEfetiva_Reaj
        End Get
        Set(ByVal value As System.DateTime)
            Me._DataEfetiva_Reaj = value
        End Set
    End Property

    Private _Descricao_Reaj As System.String
    Public Overridable Property Descricao_Reaj As System.String
        Get
            Return Me._Descricao_Reaj
        End Get
        Set(ByVal value As System.String)
            Me._Descricao_Reaj = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same nullable pattern as DataEfetiva_Reaj, limited to Byte values 0 to 255.
    ''' </summary>
    Private _Anexos_Reaj As System.Nullable(Of System.Byte)
    Public Overridable Property Anexos_Reaj As System.Byte
        Get
            Return Me._Anexos_Reaj
        End Get
        Set(ByVal value As System.Byte)
            Me._Anexos_Reaj = value
        End Set
    End Property

    Private _UsrCad_Reaj As System.String
    Public Overridable Property UsrCad_Reaj As System.String
        Get
            Return Me._UsrCad_Reaj
        End Get
        Set(ByVal value As System.String)
            Me._UsrCad_Reaj = value
        End Set
    End Property

    Private _DataCad_Reaj As System.DateTime
    Public Overridable Property DataCad_Reaj As System.DateTime
        Get
            Return Me._DataCad_Reaj
        End Get
        Set(ByVal value As System.DateTime)
            Me._DataCad_Reaj = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same nullable pattern, holding an Int32 once set.
    ''' </summary>
    Private _CodPesSind_Reaj As System.Nullable(Of System.Int32)
    Public Overridable Property CodPesSind_Reaj As System.Int32
        Get
            Return Me._CodPesSind_Reaj
        End Get
        Set(ByVal value As System.Int32)
            Me._CodPesSind_Reaj = value
        End Set
    End Property

    ''' <summary>
    ''' The first call creates and caches the column-name object, and later calls on this instance
    ''' return it.
    ''' </summary>
    Public Function ColumnNames() As AcordoReajusteColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New AcordoReajusteColumnNames()
        End If
        Return m_ColumnNames
    End Function
    Dim m_ColumnNames As AcordoReajusteColumnNames

End Class
