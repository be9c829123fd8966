' Supplies database metadata for the ItensCotServ_temp entity, which derives from SqlClientEntity,
' in three lookup forms plus a private field holder. The nested Parameters class builds one
' UAUADODB.Parameter per column from Obra_ServTemp through TipoFrete_ServTemp. Each one is built
' by UAUADODBUtil.CriaADODBAParameter with a fixed name, SQL type and size, so a command sees
' matching parameter definitions. ItensCotServ_tempColumnNames returns column names through
' instance properties for COM callers, and ColumnNames holds the same strings as constants for
' .NET code. MyFields stores UAUADODB.Field references for the first ten columns, and no member
' shown here fills them in.
Option Strict Off
Option Explicit On

#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex
Imports Talledex.UAU
Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _ItensCotServ_temp
    Inherits SqlClientEntity

    Partial Public Class Parameters

        ''' <summary>
        ''' The getter has no backing field and calls the factory on every access. Code that sets a
        ''' value should read the property once and keep that reference.
        ''' </summary>
        Public Shared ReadOnly Property Obra_ServTemp() As UAUADODB.Parameter
            Get
                ' The "@" name is the text used to bind the parameter. Size 5 is the VarChar width
                ' used for this column, and Unid_ServTemp and CategMovFin_ServTemp use the same
                ' width.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ServTemp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumPedido_ServTemp() As UAUADODB.Parameter
            Get
                ' Int is a fixed-width type, so the size argument is 0 here and in every other
                ' Int, TinyInt, SmallInt and DateTime parameter below.
                Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_ServTemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_ServTemp() As UAUADODB.Parameter
            Get
                ' VarChar width 10 is the widest of the short key-like text parameters in this
                ' class, ahead of 8 for QuemConf_ServTemp and 5 for Obra_ServTemp.
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_ServTemp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Cotacao_ServTemp() As UAUADODB.Parameter
            Get
                ' Cotacao_ServTemp is bound as Int, the same type as NumPedido_ServTemp,
                ' ContratoPl_ServTemp and Contrato_ServTemp.
                Return UAUADODBUtil.CriaADODBAParameter("@Cotacao_ServTemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Unid_ServTemp() As UAUADODB.Parameter
            Get
                ' Unid_ServTemp uses the same VarChar 5 definition as Obra_ServTemp.
                Return UAUADODBUtil.CriaADODBAParameter("@Unid_ServTemp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_ServTemp() As UAUADODB.Parameter
            Get
                ' This call passes a UAUADODB.DataTypeEnum value and four arguments, unlike the
                ' SqlDbType calls that take three. The trailing 18 and 6 appear only on the
                ' adDouble parameters, so change all three together if that column definition
                ' changes.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_ServTemp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeCot_ServTemp() As UAUADODB.Parameter
            Get
                ' QtdeCot_ServTemp copies the adDouble definition of Qtde_ServTemp argument for
                ' argument.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeCot_ServTemp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Estagio_ServTemp() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255 in SQL Server, so any value outside that range cannot be
                ' stored through this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Estagio_ServTemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Confirmado_ServTemp() As UAUADODB.Parameter
            Get
                ' Confirmado_ServTemp uses the same TinyInt definition as Estagio_ServTemp,
                ' Cotada_ServTemp and Excluido_Servtemp, so it is limited to 0 to 255 as well.
                Return UAUADODBUtil.CriaADODBAParameter("@Confirmado_ServTemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QuemConf_ServTemp() As UAUADODB.Parameter
            Get
                ' Width 8 is shared by QuemConf_ServTemp, QuemAlt_ServTemp and UsrDel_Servtemp, so
                ' changes to one usually belong in all three.
                Return UAUADODBUtil.CriaADODBAParameter("@QuemConf_ServTemp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property PrecoOrc_ServTemp() As UAUADODB.Parameter
            Get
                ' PrecoOrc_ServTemp is the third adDouble parameter and uses the same 18, 6
                ' arguments as the two quantity parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@PrecoOrc_ServTemp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataConf_ServTemp() As UAUADODB.Parameter
            Get
                ' DateTime parameters pass size 0. SQL Server datetime covers 1753 through 9999,
                ' so earlier .NET dates are rejected by the server.
                Return UAUADODBUtil.CriaADODBAParameter("@DataConf_ServTemp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_ServTemp() As UAUADODB.Parameter
            Get
                ' 1073741823 is 2^30 − 1, the largest character count an ntext value can hold. The
                ' size therefore places no limit below the column type itself.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_ServTemp", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property Cotada_ServTemp() As UAUADODB.Parameter
            Get
                ' Cotada_ServTemp is a TinyInt like the other flag-style parameters, with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Cotada_ServTemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_ServTemp() As UAUADODB.Parameter
            Get
                ' Data_ServTemp follows the same DateTime pattern as DataConf_ServTemp and
                ' DataAlt_ServTemp.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_ServTemp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QuemAlt_ServTemp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuemAlt_ServTemp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_ServTemp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ServTemp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_ServTemp() As UAUADODB.Parameter
            Get
                ' Origem_ServTemp is a TinyInt and can hold only 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_ServTemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumOrca_ServTemp() As UAUADODB.Parameter
            Get
                ' NumOrca_ServTemp is a TinyInt, so its values are limited to 0 to 255, unlike the
                ' Int-typed numbers elsewhere in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_ServTemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ItemOrca_ServTemp() As UAUADODB.Parameter
            Get
                ' ItemOrca_ServTemp and ItemPl_ServTemp are the widest VarChar parameters, at 50
                ' characters each.
                Return UAUADODBUtil.CriaADODBAParameter("@ItemOrca_ServTemp", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property ItemPl_ServTemp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemPl_ServTemp", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property MesPl_ServTemp() As UAUADODB.Parameter
            Get
                ' MesPl_ServTemp is bound as a full DateTime even though it is read alongside the
                ' other planning columns.
                Return UAUADODBUtil.CriaADODBAParameter("@MesPl_ServTemp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ProdPl_ServTemp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ProdPl_ServTemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContratoPl_ServTemp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContratoPl_ServTemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ItemPed_ServTemp() As UAUADODB.Parameter
            Get
                ' SmallInt holds −32768 to 32767. It is the only SmallInt parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_ServTemp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrDel_Servtemp() As UAUADODB.Parameter
            Get
                ' The name keeps the lowercase "temp" that appears in all three deletion-related
                ' parameters. Change the text only together with the matching ColumnNames and
                ' ItensCotServ_tempColumnNames entries.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrDel_Servtemp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataDel_Servtemp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataDel_Servtemp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Excluido_Servtemp() As UAUADODB.Parameter
            Get
                ' Excluido_Servtemp is a TinyInt flag and is spelled the same way as the two
                ' deletion parameters above it.
                Return UAUADODBUtil.CriaADODBAParameter("@Excluido_Servtemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_ServTemp() As UAUADODB.Parameter
            Get
                ' Cap_ServTemp is a VarChar with width 30.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_ServTemp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_ServTemp() As UAUADODB.Parameter
            Get
                ' Anexos_ServTemp and Anexo_ServTemp differ by one letter but are separate
                ' parameters. Both are TinyInt.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ServTemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexo_ServTemp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexo_ServTemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_ServTemp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_ServTemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAditivo_ServTemp() As UAUADODB.Parameter
            Get
                ' NumAditivo_ServTemp is an Int, with the same fixed-width definition as
                ' Contrato_ServTemp above it.
                Return UAUADODBUtil.CriaADODBAParameter("@NumAditivo_ServTemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtInicio_ServTemp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtInicio_ServTemp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtInicioOrig_ServTemp() As UAUADODB.Parameter
            Get
                ' DtInicioOrig_ServTemp is a separate DateTime parameter from DtInicio_ServTemp.
                Return UAUADODBUtil.CriaADODBAParameter("@DtInicioOrig_ServTemp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CategMovFin_ServTemp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_ServTemp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Especificacao_ServTemp() As UAUADODB.Parameter
            Get
                ' Especificacao_ServTemp uses the same ntext maximum as Obs_ServTemp.
                Return UAUADODBUtil.CriaADODBAParameter("@Especificacao_ServTemp", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property TipoFrete_ServTemp() As UAUADODB.Parameter
            Get
                ' TipoFrete_ServTemp is the last parameter in this class and is a TinyInt with
                ' size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFrete_ServTemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComClass exposes only instance members to COM, which is why these names are read-only
    ''' instance properties and not Shared members or constants. A COM caller must create an
    ''' instance before reading them.
    ''' </summary>
    <ComClass()> _
    Public Class ItensCotServ_tempColumnNames

        ''' <summary>
        ''' Each getter returns a literal equal to the same-named constant in ColumnNames. The two
        ''' lists are not linked, so a rename must be made in both places.
        ''' </summary>
        Public ReadOnly Property Empresa_ServTemp() As String
            Get
                Return "Empresa_ServTemp"
            End Get
        End Property

        ''' <summary>
        ''' The returned string is the plain column name, without the "@" prefix that the Parameters
        ''' class uses for binding.
        ''' </summary>
        Public ReadOnly Property Obra_ServTemp() As String
            Get
                Return "Obra_ServTemp"
            End Get
        End Property

        Public ReadOnly Property NumPedido_ServTemp() As String
            Get
                Return "NumPedido_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Serv_ServTemp() As String
            Get
                Return "Serv_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Cotacao_ServTemp() As String
            Get
                Return "Cotacao_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Unid_ServTemp() As String
            Get
                Return "Unid_ServTemp"
            End Get
        End Property

        ''' <summary>
        ''' Qtde_ServTemp and QtdeCot_ServTemp are separate column names, matching the two quantity
        ''' parameters.
        ''' </summary>
        Public ReadOnly Property Qtde_ServTemp() As String
            Get
                Return "Qtde_ServTemp"
            End Get
        End Property

        Public ReadOnly Property QtdeCot_ServTemp() As String
            Get
                Return "QtdeCot_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Estagio_ServTemp() As String
            Get
                Return "Estagio_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Confirmado_ServTemp() As String
            Get
                Return "Confirmado_ServTemp"
            End Get
        End Property

        Public ReadOnly Property QuemConf_ServTemp() As String
            Get
                Return "QuemConf_ServTemp"
            End Get
        End Property

        Public ReadOnly Property PrecoOrc_ServTemp() As String
            Get
                Return "PrecoOrc_ServTemp"
            End Get
        End Property

        Public ReadOnly Property DataConf_ServTemp() As String
            Get
                Return "DataConf_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Obs_ServTemp() As String
            Get
                Return "Obs_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Cotada_ServTemp() As String
            Get
                Return "Cotada_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Data_ServTemp() As String
            Get
                Return "Data_ServTemp"
            End Get
        End Property

        Public ReadOnly Property QuemAlt_ServTemp() As String
            Get
                Return "QuemAlt_ServTemp"
            End Get
        End Property

        Public ReadOnly Property DataAlt_ServTemp() As String
            Get
                Return "DataAlt_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Origem_ServTemp() As String
            Get
                Return "Origem_ServTemp"
            End Get
        End Property

        Public ReadOnly Property NumOrca_ServTemp() As String
            Get
                Return "NumOrca_ServTemp"
            End Get
        End Property

        Public ReadOnly Property ItemOrca_ServTemp() As String
            Get
                Return "ItemOrca_ServTemp"
            End Get
        End Property

        Public ReadOnly Property ItemPl_ServTemp() As String
            Get
                Return "ItemPl_ServTemp"
            End Get
        End Property

        Public ReadOnly Property MesPl_ServTemp() As String
            Get
                Return "MesPl_ServTemp"
            End Get
        End Property

        Public ReadOnly Property ProdPl_ServTemp() As String
            Get
                Return "ProdPl_ServTemp"
            End Get
        End Property

        Public ReadOnly Property ContratoPl_ServTemp() As String
            Get
                Return "ContratoPl_ServTemp"
            End Get
        End Property

        Public ReadOnly Property ItemPed_ServTemp() As String
            Get
                Return "ItemPed_ServTemp"
            End Get
        End Property

        ''' <summary>
        ''' The lowercase "temp" here matches the parameter and constant spellings for the same
        ''' column. Code that looks up names with a case-sensitive comparison depends on this exact
        ''' spelling.
        ''' </summary>
        Public ReadOnly Property UsrDel_Servtemp() As String
            Get
                Return "UsrDel_Servtemp"
            End Get
        End Property

        Public ReadOnly Property DataDel_Servtemp() As String
            Get
                Return "DataDel_Servtemp"
            End Get
        End Property

        ''' <summary>
        ''' Excluido_Servtemp also keeps the lowercase spelling.
        ''' </summary>
        Public ReadOnly Property Excluido_Servtemp() As String
            Get
                Return "Excluido_Servtemp"
            End Get
        End Property

        Public ReadOnly Property Cap_ServTemp() As String
            Get
                Return "Cap_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Anexos_ServTemp() As String
            Get
                Return "Anexos_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Anexo_ServTemp() As String
            Get
                Return "Anexo_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Contrato_ServTemp() As String
            Get
                Return "Contrato_ServTemp"
            End Get
        End Property

        Public ReadOnly Property NumAditivo_ServTemp() As String
            Get
                Return "NumAditivo_ServTemp"
            End Get
        End Property

        Public ReadOnly Property DtInicio_ServTemp() As String
            Get
                Return "DtInicio_ServTemp"
            End Get
        End Property

        Public ReadOnly Property DtInicioOrig_ServTemp() As String
            Get
                Return "DtInicioOrig_ServTemp"
            End Get
        End Property

        Public ReadOnly Property CategMovFin_ServTemp() As String
            Get
                Return "CategMovFin_ServTemp"
            End Get
        End Property

        Public ReadOnly Property Especificacao_ServTemp() As String
            Get
                Return "Especificacao_ServTemp"
            End Get
        End Property

        Public ReadOnly Property TipoFrete_ServTemp() As String
            Get
                ' TipoFrete_ServTemp is the last name and matches the last constant in
                ' ColumnNames.
                Return "TipoFrete_ServTemp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this class out of the COM type library. Its Const members are
    ''' compile-time values, so .NET code can use them where a constant expression is required, such
    ''' as Select Case labels.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Empresa_ServTemp has a name entry here and in ItensCotServ_tempColumnNames, but the
        ''' Parameters class in this file starts at Obra_ServTemp.
        ''' </summary>
        Public Const Empresa_ServTemp As String = "Empresa_ServTemp"
        Public Const Obra_ServTemp As String = "Obra_ServTemp"
        Public Const NumPedido_ServTemp As String = "NumPedido_ServTemp"
        Public Const Serv_ServTemp As String = "Serv_ServTemp"
        Public Const Cotacao_ServTemp As String = "Cotacao_ServTemp"
        Public Const Unid_ServTemp As String = "Unid_ServTemp"
        Public Const Qtde_ServTemp As String = "Qtde_ServTemp"
        Public Const QtdeCot_ServTemp As String = "QtdeCot_ServTemp"
        Public Const Estagio_ServTemp As String = "Estagio_ServTemp"
        Public Const Confirmado_ServTemp As String = "Confirmado_ServTemp"
        Public Const QuemConf_ServTemp As String = "QuemConf_ServTemp"
        Public Const PrecoOrc_ServTemp As String = "PrecoOrc_ServTemp"
        Public Const DataConf_ServTemp As String = "DataConf_ServTemp"
        Public Const Obs_ServTemp As String = "Obs_ServTemp"
        Public Const Cotada_ServTemp As String = "Cotada_ServTemp"
        Public Const Data_ServTemp As String = "Data_ServTemp"
        Public Const QuemAlt_ServTemp As String = "QuemAlt_ServTemp"
        Public Const DataAlt_ServTemp As String = "DataAlt_ServTemp"
        Public Const Origem_ServTemp As String = "Origem_ServTemp"
        Public Const NumOrca_ServTemp As String = "NumOrca_ServTemp"
        Public Const ItemOrca_ServTemp As String = "ItemOrca_ServTemp"
        Public Const ItemPl_ServTemp As String = "ItemPl_ServTemp"
        Public Const MesPl_ServTemp As String = "MesPl_ServTemp"
        Public Const ProdPl_ServTemp As String = "ProdPl_ServTemp"
        Public Const ContratoPl_ServTemp As String = "ContratoPl_ServTemp"
        Public Const ItemPed_ServTemp As String = "ItemPed_ServTemp"
        ''' <summary>
        ''' The three deletion columns keep the lowercase "temp" to match their parameter names.
        ''' </summary>
        Public Const UsrDel_Servtemp As String = "UsrDel_Servtemp"
        Public Const DataDel_Servtemp As String = "DataDel_Servtemp"
        Public Const Excluido_Servtemp As String = "Excluido_Servtemp"
        Public Const Cap_ServTemp As String = "Cap_ServTemp"
        Public Const Anexos_ServTemp As String = "Anexos_ServTemp"
        Public Const Anexo_ServTemp As String = "Anexo_ServTemp"
        Public Const Contrato_ServTemp As String = "Contrato_ServTemp"
        Public Const NumAditivo_ServTemp As String = "NumAditivo_ServTemp"
        Public Const DtInicio_ServTemp As String = "DtInicio_ServTemp"
        Public Const DtInicioOrig_ServTemp As String = "DtInicioOrig_ServTemp"
        Public Const CategMovFin_ServTemp As String = "CategMovFin_ServTemp"
        Public Const Especificacao_ServTemp As String = "Especificacao_ServTemp"
        ''' <summary>
        ''' This class has 39 constants, one for each column listed in ItensCotServ_tempColumnNames.
        ''' </summary>
        Public Const TipoFrete_ServTemp As String = "TipoFrete_ServTemp"
    End Class

    Partial Private Class MyFields

        ''' <summary>
        ''' These backing fields start as Nothing. They hold references to UAUADODB.Field objects
        ''' only after a setter assigns them, and nothing in this class assigns them.
        ''' </summary>
        Private _Empresa_ServTemp As UAUADODB.Field
        Private _Obra_ServTemp As UAUADODB.Field
        Private _NumPedido_ServTemp As UAUADODB.Field
        Private _Serv_ServTemp As UAUADODB.Field
        Private _Cotacao_ServTemp As UAUADODB.Field
        Private _Unid_ServTemp As UAUADODB.Field
        Private _Qtde_ServTemp As UAUADODB.Field
        Private _QtdeCot_ServTemp As UAUADODB.Field
        Private _Estagio_ServTemp As UAUADODB.Field
        Private _Confirmado_ServTemp As UAUADODB.Field

        ''' <summary>
        ''' Get and Set pass the reference straight through with no check, so assigning Nothing is
        ''' accepted and a later reader receives Nothing.
        ''' </summary>
        Public Property Empresa_ServTemp() As UAUADODB.Field
            Get
                Return _Empresa_ServTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_ServTemp = value
            End Set
        End Property

        Public Property Obra_ServTemp() As UAUADODB.Field
            Get
                Return _Obra_ServTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_ServTemp = value
            End Set
        End Property

        ''' <summary>
        ''' NumPedido_ServTemp follows the same unchecked pass-through pattern as every other
        ''' property in MyFields.
        ''' </summary>
        Public Property NumPedido_ServTemp() As UAUADODB.Field
            Get
                Return _NumPedido_ServTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumPedido_ServTemp = value
            End Set
        End Property

        Public Property Serv_ServTemp() As UAUADODB.Field
            Get
                Return _Serv_ServTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Serv_ServTemp = value
            End Set
        End Property

        Public Property Cotacao_ServTemp() As UAUADODB.Field
            Get
                Return _Cotacao_ServTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Cotacao_ServTemp = value
            End Set
        End Property

        Public Property Unid_ServTemp() As UAUADODB.Field
            Get
                Return _Unid_ServTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Unid_ServTemp = value
            End Set
        End Property

        ''' <summary>
        ''' Qtde_ServTemp stores the Field for the quantity column. Any numeric handling is left to
        ''' the caller that reads the Field.
        ''' </summary>
        Public Property Qtde_ServTemp() As UAUADODB.Field
            Get
                Return _Qtde_ServTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Qtde_ServTemp = value
            End Set
        End Property

        Public Property QtdeCot_ServTemp() As UAUADODB.Field
            Get
                Return _QtdeCot_ServTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _QtdeCot_ServTemp = value
            End Set
        End Property

        Public Property Estagio_ServTemp() As UAUADODB.Field
            Get
                Return _Estagio_ServTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Estagio_ServTemp = value
            End Set
        End Property

        ''' <summary>
        ''' Confirmado_ServTemp is the tenth and last Field property. Columns after it in
        ''' ColumnNames have no Field slot in this class.
        ''' </summary>
        Public Property Confirmado_ServTemp() As UAUADODB.Field
            Get
                Return _Confirmado_ServTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Confirmado_ServTemp = value
            End Set
        End Property

    End Class

End Class
