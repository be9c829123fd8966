' Holds one record of thirteen values, each in a private field behind an Overridable property that
' passes the value through unchanged. The object can be filled one property at a time after the
' empty constructor, or all at once by the thirteen-argument constructor, which goes through the
' same setters. It derives from Talledex.UAU.DAL.Info, is exposed to COM as a dual interface, and
' lazily supplies an _FVSUnidade column-names object through ColumnNames.
#Region "FVSUnidadeInfo"
''' <summary>
''' With AutoDual, the COM layout is generated from the order of the public members. Inserting or
''' moving a property shifts the slots that compiled COM callers expect.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FVSUnidadeInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_FvsUn As Int16
    Private _Obra_FvsUn As System.String
    Private _CodServico_FvsUn As System.String
    Private _NumContServ_FvsUn As Int32
    Private _Prod_FvsUn As Int32
    Private _NumPer_FvsUn As Int32
    ''' <summary>
    ''' Nullable storage behind a Byte property, so the no-value state exists only from the empty
    ''' constructor until the first assignment.
    ''' </summary>
    Private _Anexos_FvsUn As System.Nullable(Of Byte)
    Private _UsrAlt_FvsUn As System.String
    Private _DataAlt_FvsUn As DateTime
    Private _Origem_FvsUn As System.String
    Private _Aprovada_FvsUn As Boolean
    Private _UsrAprov_FvsUn As System.String
    ''' <summary>
    ''' Starts with no value after the empty constructor. The DateTime property and the full
    ''' constructor can set it but never clear it.
    ''' </summary>
    Private _DataAprov_FvsUn As System.Nullable(Of DateTime)

    ''' <summary>
    ''' Fields keep their defaults: 0, False, Nothing, DateTime.MinValue for DataAlt_FvsUn, and no
    ''' value in the two Nullable fields.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Because this takes Byte and DateTime for Anexos and DataAprov, both Nullable fields end up
    ''' holding a value.
    ''' </summary>
    Public Sub New( _
    ByVal Empresa_FvsUn As Int16, _
    ByVal Obra_FvsUn As System.String, _
    ByVal CodServico_FvsUn As System.String, _
    ByVal NumContServ_FvsUn As Int32, _
    ByVal Prod_FvsUn As Int32, _
    ByVal NumPer_FvsUn As Int32, _
    ByVal Anexos_FvsUn As Byte, _
    ByVal UsrAlt_FvsUn As System.String, _
    ByVal DataAlt_FvsUn As DateTime, _
    ByVal Origem_FvsUn As System.String, _
    ByVal Aprovada_FvsUn As Boolean, _
    ByVal UsrAprov_FvsUn As System.String, _
    ByVal DataAprov_FvsUn As DateTime)

        ' Assigns through the Overridable properties, so overridden setters in a derived class run
        ' during base construction.
        Me.Empresa_FvsUn = Empresa_FvsUn
        Me.Obra_FvsUn = Obra_FvsUn
        Me.CodServico_FvsUn = CodServico_FvsUn
        Me.NumContServ_FvsUn = NumContServ_FvsUn
        Me.Prod_FvsUn = Prod_FvsUn
        Me.NumPer_FvsUn = NumPer_FvsUn
        Me.Anexos_FvsUn = Anexos_FvsUn
        Me.UsrAlt_FvsUn = UsrAlt_FvsUn
        Me.DataAlt_FvsUn = DataAlt_FvsUn
        Me.Origem_FvsUn = Origem_FvsUn
        Me.Aprovada_FvsUn = Aprovada_FvsUn
        Me.UsrAprov_FvsUn = UsrAprov_FvsUn
        Me.DataAprov_FvsUn = DataAprov_FvsUn
    End Sub

    Public Overridable Property Empresa_FvsUn() As Int16
        Get
            Return _Empresa_FvsUn
        End Get
        Set(ByVal Value As Int16)

            Me._Empresa_FvsUn = Value

        End Set
    End Property

    Public Overridable Property Obra_FvsUn() As System.String
        Get
            Return _Obra_FvsUn
        End Get
        Set(ByVal Value As System.String)

            Me._Obra_FvsUn = Value

        End Set
    End Property

    Public Overridable Property CodServico_FvsUn() As System.String
        Get
            Return _CodServico_FvsUn
        End Get
        Set(ByVal Value As System.String)

            Me._CodServico_FvsUn = Value

        End Set
    End Property

    Public Overridable Property NumContServ_FvsUn() As Int32
        Get
            Return _NumContServ_FvsUn
        End Get
        Set(ByVal Value As Int32)

            Me._NumContServ_FvsUn = Value

        End Set
    End Property

    Public Overridable Property Prod_FvsUn() As Int32
        Get
            Return _Prod_FvsUn
        End Get
        Set(ByVal Value As Int32)

            Me._Prod_FvsUn = Value

        End Set
    End Property

    Public Overridable Property NumPer_FvsUn() As Int32
        Get
            Return _NumPer_FvsUn
        End Get
        Set(ByVal Value As Int32)

            Me._NumPer_FvsUn = Value

        End Set
    End Property

    Public Overridable Property Anexos_FvsUn() As Byte
        Get
            ' Reading needs the field to hold a value, which the setter or the full constructor
            ' provides, because the Nullable(Of Byte) is converted to Byte here.
            Return _Anexos_FvsUn
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_FvsUn = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_FvsUn() As System.String
        Get
            Return _UsrAlt_FvsUn
        End Get
        Set(ByVal Value As System.String)

            Me._UsrAlt_FvsUn = Value

        End Set
    End Property

    Public Overridable Property DataAlt_FvsUn() As DateTime
        Get
            Return _DataAlt_FvsUn
        End Get
        Set(ByVal Value As DateTime)

            Me._DataAlt_FvsUn = Value

        End Set
    End Property

    Public Overridable Property Origem_FvsUn() As System.String
        Get
            Return _Origem_FvsUn
        End Get
        Set(ByVal Value As System.String)

            Me._Origem_FvsUn = Value

        End Set
    End Property

    Public Overridable Property Aprovada_FvsUn() As Boolean
        Get
            Return _Aprovada_FvsUn
        End Get
        Set(ByVal Value As Boolean)

            Me._Aprovada_FvsUn = Value

        End Set
    End Property

    Public Overridable Property UsrAprov_FvsUn() As System.String
        Get
            Return _UsrAprov_FvsUn
        End Get
        Set(ByVal Value As System.String)

            Me._UsrAprov_FvsUn = Value

        End Set
    End Property

    Public Overridable Property DataAprov_FvsUn() As DateTime
        Get
            ' Reading converts the Nullable field to DateTime and needs it to have been assigned
            ' first.
            Return _DataAprov_FvsUn
        End Get
        Set(ByVal Value As DateTime)

            Me._DataAprov_FvsUn = Value

        End Set
    End Property

#Region "Column Names Type"
    ''' <summary>
    ''' Private, and Nothing until the first ColumnNames call.
    ''' </summary>
    Dim colNames As _FVSUnidade.FVSUnidadeColumnNames
    Public Function ColumnNames() As _FVSUnidade.FVSUnidadeColumnNames
        ' Creates the object once per instance and then returns that same object on every call.
        If colNames Is Nothing Then
            colNames = New _FVSUnidade.FVSUnidadeColumnNames()
        End If

        Return colNames
    End Function

#End Region

End Class
#End Region
