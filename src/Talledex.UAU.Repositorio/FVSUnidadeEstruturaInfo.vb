' Holds one record of sixteen values, each kept in a private backing field behind an Overridable
' property that reads and writes it unchanged, with no validation. A caller can build the object
' empty and fill it property by property, or fill it in one step through the sixteen-argument
' constructor, which sends each value through those same setters. The class inherits from
' Talledex.UAU.DAL.Info and is exposed to COM with a dual class interface. ColumnNames returns a
' companion column-names object from _FVSUnidadeEstrutura, which is created on the first request
' and reused by the same instance after that.
#Region "FVSUnidadeEstruturaInfo"
''' <summary>
''' AutoDual makes COM generate a class interface whose layout follows the order of the public
''' members, so early-bound COM clients depend on that order. Adding, removing or reordering
''' properties changes the interface those clients were built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FVSUnidadeEstruturaInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_FvsUnEst As Int16
    Private _Obra_FvsUnEst As System.String
    Private _CodServico_FvsUnEst As System.String
    Private _NumContServ_FvsUnEst As Int32
    Private _Prod_FvsUnEst As Int32
    Private _NumPer_FvsUnEst As Int32
    Private _Sequencia_FvsUnEst As System.String
    Private _Tipo_FvsUnEst As Boolean
    Private _CodItem_FvsUnEst As System.String
    ''' <summary>
    ''' The field is Nullable but the Anexos_FvsUnEst property reads and writes a plain Byte, so
    ''' callers can only ever store a concrete value in 0 to 255, never clear it back to no value.
    ''' </summary>
    Private _Anexos_FvsUnEst As System.Nullable(Of Byte)
    Private _UsrAlt_FvsUnEst As System.String
    Private _DataAlt_FvsUnEst As DateTime
    Private _Origem_FvsUnEst As System.String
    Private _Aprovada_FvsUnEst As Boolean
    Private _UsrAprov_FvsUnEst As System.String
    ''' <summary>
    ''' Nullable like the Anexos field, behind a plain DateTime property. It has no value until the
    ''' setter or the full constructor runs, unlike DataAlt_FvsUnEst, which starts at
    ''' DateTime.MinValue.
    ''' </summary>
    Private _DataAprov_FvsUnEst As System.Nullable(Of DateTime)

    ''' <summary>
    ''' Leaves every field at its type default: numbers at 0, Booleans False, strings Nothing,
    ''' DataAlt_FvsUnEst at DateTime.MinValue, and the two Nullable fields with no value.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Anexos and DataAprov arrive here as plain Byte and DateTime, so an object built through this
    ''' constructor always has a value in both Nullable fields.
    ''' </summary>
    Public Sub New(ByVal Empresa_FvsUnEst As Int16, _
    ByVal Obra_FvsUnEst As System.String, _
    ByVal CodServico_FvsUnEst As System.String, _
    ByVal NumContServ_FvsUnEst As Int32, _
    ByVal Prod_FvsUnEst As Int32, _
    ByVal NumPer_FvsUnEst As Int32, _
    ByVal Sequencia_FvsUnEst As System.String, _
    ByVal Tipo_FvsUnEst As Boolean, _
    ByVal CodItem_FvsUnEst As System.String, _
    ByVal Anexos_FvsUnEst As Byte, _
    ByVal UsrAlt_FvsUnEst As System.String, _
    ByVal DataAlt_FvsUnEst As DateTime, _
    ByVal Origem_FvsUnEst As System.String, _
    ByVal Aprovada_FvsUnEst As Boolean, _
    ByVal UsrAprov_FvsUnEst As System.String, _
    ByVal DataAprov_FvsUnEst As DateTime)

        ' Each assignment goes through the Overridable property rather than the field. If a
        ' subclass overrides a setter, its override runs here, before the subclass's own
        ' constructor body has run.
        Me.Empresa_FvsUnEst = Empresa_FvsUnEst
        Me.Obra_FvsUnEst = Obra_FvsUnEst
        Me.CodServico_FvsUnEst = CodServico_FvsUnEst
        Me.NumContServ_FvsUnEst = NumContServ_FvsUnEst
        Me.Prod_FvsUnEst = Prod_FvsUnEst
        Me.NumPer_FvsUnEst = NumPer_FvsUnEst
        Me.Sequencia_FvsUnEst = Sequencia_FvsUnEst
        Me.Tipo_FvsUnEst = Tipo_FvsUnEst
        Me.CodItem_FvsUnEst = CodItem_FvsUnEst
        Me.Anexos_FvsUnEst = Anexos_FvsUnEst
        Me.UsrAlt_FvsUnEst = UsrAlt_FvsUnEst
        Me.DataAlt_FvsUnEst = DataAlt_FvsUnEst
        Me.Origem_FvsUnEst = Origem_FvsUnEst
        Me.Aprovada_FvsUnEst = Aprovada_FvsUnEst
        Me.UsrAprov_FvsUnEst = UsrAprov_FvsUnEst
        Me.DataAprov_FvsUnEst = DataAprov_FvsUnEst
    End Sub

    Public Overridable Property Empresa_FvsUnEst() As Int16
        Get
            Return _Empresa_FvsUnEst
        End Get
        Set(ByVal Value As Int16)

            Me._Empresa_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property Obra_FvsUnEst() As System.String
        Get
            Return _Obra_FvsUnEst
        End Get
        Set(ByVal Value As System.String)

            Me._Obra_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property CodServico_FvsUnEst() As System.String
        Get
            Return _CodServico_FvsUnEst
        End Get
        Set(ByVal Value As System.String)

            Me._CodServico_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property NumContServ_FvsUnEst() As Int32
        Get
            Return _NumContServ_FvsUnEst
        End Get
        Set(ByVal Value As Int32)

            Me._NumContServ_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property Prod_FvsUnEst() As Int32
        Get
            Return _Prod_FvsUnEst
        End Get
        Set(ByVal Value As Int32)

            Me._Prod_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property NumPer_FvsUnEst() As Int32
        Get
            Return _NumPer_FvsUnEst
        End Get
        Set(ByVal Value As Int32)

            Me._NumPer_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property Sequencia_FvsUnEst() As System.String
        Get
            Return _Sequencia_FvsUnEst
        End Get
        Set(ByVal Value As System.String)

            Me._Sequencia_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property Tipo_FvsUnEst() As Boolean
        Get
            Return _Tipo_FvsUnEst
        End Get
        Set(ByVal Value As Boolean)

            Me._Tipo_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property CodItem_FvsUnEst() As System.String
        Get
            Return _CodItem_FvsUnEst
        End Get
        Set(ByVal Value As System.String)

            Me._CodItem_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property Anexos_FvsUnEst() As Byte
        Get
            ' Converts the Nullable(Of Byte) field to Byte on the way out. That conversion needs
            ' the field to hold a value, which only the setter or the full constructor gives it.
            Return _Anexos_FvsUnEst
        End Get
        Set(ByVal Value As Byte)

            Me._Anexos_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property UsrAlt_FvsUnEst() As System.String
        Get
            Return _UsrAlt_FvsUnEst
        End Get
        Set(ByVal Value As System.String)

            Me._UsrAlt_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property DataAlt_FvsUnEst() As DateTime
        Get
            Return _DataAlt_FvsUnEst
        End Get
        Set(ByVal Value As DateTime)

            Me._DataAlt_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property Origem_FvsUnEst() As System.String
        Get
            Return _Origem_FvsUnEst
        End Get
        Set(ByVal Value As System.String)

            Me._Origem_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property Aprovada_FvsUnEst() As Boolean
        Get
            Return _Aprovada_FvsUnEst
        End Get
        Set(ByVal Value As Boolean)

            Me._Aprovada_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property UsrAprov_FvsUnEst() As System.String
        Get
            Return _UsrAprov_FvsUnEst
        End Get
        Set(ByVal Value As System.String)

            Me._UsrAprov_FvsUnEst = Value

        End Set
    End Property

    Public Overridable Property DataAprov_FvsUnEst() As DateTime
        Get
            ' Same conversion as Anexos_FvsUnEst: the Nullable field must already hold a value,
            ' set here or by the full constructor, before it can be returned as a DateTime.
            Return _DataAprov_FvsUnEst
        End Get
        Set(ByVal Value As DateTime)

            Me._DataAprov_FvsUnEst = Value

        End Set
    End Property

#Region "Column Names Type"
    ''' <summary>
    ''' A class-level Dim declares a Private field. It stays Nothing until ColumnNames first runs,
    ''' and neither constructor sets it.
    ''' </summary>
    Dim colNames As _FVSUnidadeEstrutura.FVSUnidadeEstruturaColumnNames
    Public Function ColumnNames() As _FVSUnidadeEstrutura.FVSUnidadeEstruturaColumnNames
        ' Only the first call creates the object. Every later call on this instance returns that
        ' same object, so anything stored on it is seen by all callers of this instance, while
        ' each Info instance builds its own.
        If colNames Is Nothing Then
            colNames = New _FVSUnidadeEstrutura.FVSUnidadeEstruturaColumnNames()
        End If

        Return colNames
    End Function

#End Region

End Class
#End Region
