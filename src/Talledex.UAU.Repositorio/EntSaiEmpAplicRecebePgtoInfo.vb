''' <summary>
''' Holds eight key values, the *_esrp fields, as overridable auto-properties and exposes them to
''' COM through a dual interface. A caller fills them through the full constructor or one by one
''' after the empty constructor, where strings start as Nothing and numbers as zero. ColumnNames
''' lazily creates and caches a column-names object for each instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EntSaiEmpAplicRecebePgtoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Assigns through the properties in declaration order. Several neighbouring parameters share a
    ''' type, so swapped arguments still compile.
    ''' </summary>
    Public Sub New (ByVal Empresa_esrp AS Int16,  _
        ByVal Banco_esrp AS Int16,  _
        ByVal Conta_esrp AS String,  _
        ByVal Num_esrp AS Int32,  _
        ByVal EntSai_esrp AS Byte,  _
        ByVal NumReceb_esrp AS Int32,  _
        ByVal TipoRpg_esrp AS String,  _
        ByVal NumContRpg_esrp AS Int16)
        Me.Empresa_esrp = Empresa_esrp
        Me.Banco_esrp = Banco_esrp
        Me.Conta_esrp = Conta_esrp
        Me.Num_esrp = Num_esrp
        Me.EntSai_esrp = EntSai_esrp
        Me.NumReceb_esrp = NumReceb_esrp
        Me.TipoRpg_esrp = TipoRpg_esrp
        Me.NumContRpg_esrp = NumContRpg_esrp
    End sub

    Public sub New ()
    End sub

    Public Overridable Property Empresa_esrp As Int16

    Public Overridable Property Banco_esrp As Int16

    Public Overridable Property Conta_esrp As String

    Public Overridable Property Num_esrp As Int32

    Public Overridable Property EntSai_esrp As Byte

    Public Overridable Property NumReceb_esrp As Int32

    Public Overridable Property TipoRpg_esrp As String

    ''' <summary>
    ''' Int16 keeps this value within -32768 through 32767.
    ''' </summary>
    public Overridable Property NumContRpg_esrp As Int16


    Public Function ColumnNames as _EntSaiEmpAplicRecebePgto.EntSaiEmpAplicRecebePgtoColumnNames
        ' Per-instance Static local: built on the first call and returned unchanged after that.
        Static nomesColunas As _EntSaiEmpAplicRecebePgto.EntSaiEmpAplicRecebePgtoColumnNames
        If nomesColunas is Nothing then
            nomesColunas = new _EntSaiEmpAplicRecebePgto.EntSaiEmpAplicRecebePgtoColumnNames
        End if

        return nomesColunas
    End Function

End Class
