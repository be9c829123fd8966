''' <summary>
''' Holds one record of six values, all stored in Protected fields behind overridable properties and
''' exposed to COM through a dual interface. None of the fields is Nullable, so after the empty
''' constructor strings read as Nothing and numbers as zero instead of throwing. ColumnNames lazily
''' supplies a cached column-names object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EnvelopesAssinaturasInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected, so derived classes can write these directly and bypass any property overrides.
    ''' </summary>
    Protected _Num_enva As Int32
    Protected _NumEnvd_enva As Int32
    Protected _Email_enva As String
    Protected _Nome_enva As String
    Protected _Status_enva As Byte
    Protected _Ordem_enva As Byte

    ''' <summary>
    ''' Assigns through the properties, so any override in a derived class runs during construction.
    ''' </summary>
    Public Sub New (ByVal Num_enva AS Int32, _
    ByVal NumEnvd_enva AS Int32, _
    ByVal Email_enva AS String, _
    ByVal Nome_enva AS String, _
    ByVal Status_enva AS Byte, _
    ByVal Ordem_enva AS Byte)
        Me.Num_enva = Num_enva
        Me.NumEnvd_enva = NumEnvd_enva
        Me.Email_enva = Email_enva
        Me.Nome_enva = Nome_enva
        Me.Status_enva = Status_enva
        Me.Ordem_enva = Ordem_enva
    End sub

    Public sub New ()
    End sub

    Public Overridable Property Num_enva As Int32
        Get
            Return _Num_enva
        End Get
        Set(ByVal value As Int32)
            _Num_enva = value
        End Set
    End Property

    Public Overridable Property NumEnvd_enva As Int32
        Get
            Return _NumEnvd_enva
        End Get
        Set(ByVal value As Int32)
            _NumEnvd_enva = value
        End Set
    End Property

    Public Overridable Property Email_enva As String
        Get
            Return _Email_enva
        End Get
        Set(ByVal value As String)
            _Email_enva = value
        End Set
    End Property

    Public Overridable Property Nome_enva As String
        Get
            Return _Nome_enva
        End Get
        Set(ByVal value As String)
            _Nome_enva = value
        End Set
    End Property

    Public Overridable Property Status_enva As Byte
        Get
            Return _Status_enva
        End Get
        Set(ByVal value As Byte)
            _Status_enva = value
        End Set
    End Property

    ''' <summary>
    ''' Byte limits this value to 0 through 255. A larger integer passed in triggers an overflow at
    ''' the conversion.
    ''' </summary>
    public Overridable Property Ordem_enva As Byte
        Get
            Return _Ordem_enva
        End Get
        Set(ByVal value As Byte)
            _Ordem_enva = value
        End Set
    End Property


    Public Function ColumnNames as _EnvelopesAssinaturas.EnvelopesAssinaturasColumnNames
        ' A Static local in an instance method, so each object builds its own column-names object
        ' on the first call and then reuses it.
        Static nomesColunas As _EnvelopesAssinaturas.EnvelopesAssinaturasColumnNames
        If nomesColunas is Nothing then
            nomesColunas = new _EnvelopesAssinaturas.EnvelopesAssinaturasColumnNames
        End if

        return nomesColunas
    End Function

End Class
