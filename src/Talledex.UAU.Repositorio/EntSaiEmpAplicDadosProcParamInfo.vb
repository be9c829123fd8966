''' <summary>
''' Holds the seven key values of one row as a data object that COM clients can also reach through
''' an automatically generated dual interface. A caller fills it either all at once through the full
''' constructor or property by property after the empty constructor. ColumnNames returns a
''' column-names object for the same data.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EntSaiEmpAplicDadosProcParamInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Assigns through the overridable properties rather than their hidden backing fields, so any
    ''' override in a derived class already runs during construction.
    ''' </summary>
    Public Sub New (ByVal Empresa_esdpp AS Int16,  _
        ByVal Banco_esdpp AS Int16,  _
        ByVal Conta_esdpp AS String,  _
        ByVal Num_esdpp AS Int32,  _
        ByVal EntSai_esdpp AS Byte,  _
        ByVal Obra_esdpp AS String,  _
        ByVal NumProc_esdpp AS Int32)
        Me.Empresa_esdpp = Empresa_esdpp
        Me.Banco_esdpp = Banco_esdpp
        Me.Conta_esdpp = Conta_esdpp
        Me.Num_esdpp = Num_esdpp
        Me.EntSai_esdpp = EntSai_esdpp
        Me.Obra_esdpp = Obra_esdpp
        Me.NumProc_esdpp = NumProc_esdpp
    End sub

    ''' <summary>
    ''' Leaves strings as Nothing and numbers at zero until they are set.
    ''' </summary>
    Public sub New ()
    End sub

    Public Overridable Property Empresa_esdpp As Int16

    Public Overridable Property Banco_esdpp As Int16

    Public Overridable Property Conta_esdpp As String

    Public Overridable Property Num_esdpp As Int32

    Public Overridable Property EntSai_esdpp As Byte

    Public Overridable Property Obra_esdpp As String

    public Overridable Property NumProc_esdpp As Int32


    Public Function ColumnNames as _EntSaiEmpAplicDadosProcParam.EntSaiEmpAplicDadosProcParamColumnNames
        ' A Static local in an instance method belongs to each object, so each instance builds its
        ' column-names object on the first call and returns that same object on later calls.
        Static nomesColunas As _EntSaiEmpAplicDadosProcParam.EntSaiEmpAplicDadosProcParamColumnNames
        If nomesColunas is Nothing then
            nomesColunas = new _EntSaiEmpAplicDadosProcParam.EntSaiEmpAplicDadosProcParamColumnNames
        End if

        return nomesColunas
    End Function

End Class
