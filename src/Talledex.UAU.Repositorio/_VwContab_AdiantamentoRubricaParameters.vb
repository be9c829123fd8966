' Supplies one ADO Parameter per view column through shared read-only properties. Each property
' makes a new call to UAUADODBUtil.CriaADODBAParameter with the column's SQL type and size.
' CreateParameters appends them in a fixed order for the insert and update commands, and the where
' and aggregate tear-offs pair them with the column names.
Imports System

Imports System.Data

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VwContab_AdiantamentoRubrica

	''' <summary>
	''' Builds one ADO parameter per column, named "@" plus the column name. GetInsertCommand turns
	''' each name back into a column by dropping "@", so renaming a parameter renames the inserted
	''' column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
    Public Shared ReadOnly Property Liquido() As Parameter
      Get
        ' Size 0 is passed for fixed-size types such as Int, SmallInt, Bit and DateTime.
        Return UAUADODBUtil.CriaADODBAParameter("@Liquido", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property EmpresaLot() As Parameter
      Get
        ' EmpresaLot and the other three company columns are SmallInt with size 0.
        Return UAUADODBUtil.CriaADODBAParameter("@EmpresaLot", SqlDbType.SmallInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property EmpresaContab() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@EmpresaContab", SqlDbType.SmallInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property EmpresaPagamento() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPagamento", SqlDbType.SmallInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property EmpresaProc() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc", SqlDbType.SmallInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property ObraLot() As Parameter
      Get
        ' Size 5 is the VarChar length for ObraLot. The other three Obra parameters use the same
        ' length.
        Return UAUADODBUtil.CriaADODBAParameter("@ObraLot", SqlDbType.VarChar, 5)
      End Get
    End Property

    Public Shared ReadOnly Property ObraContab() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ObraContab", SqlDbType.VarChar, 5)
      End Get
    End Property

    Public Shared ReadOnly Property ObraPagamento() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ObraPagamento", SqlDbType.VarChar, 5)
      End Get
    End Property

    Public Shared ReadOnly Property ObraProc() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ObraProc", SqlDbType.VarChar, 5)
      End Get
    End Property

    Public Shared ReadOnly Property DataFolha() As Parameter
      Get
        ' DataFolha, DataPgto, DataAnoAqFerias, DataRetorno and DataRescisao all use DateTime with
        ' size 0.
        Return UAUADODBUtil.CriaADODBAParameter("@DataFolha", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property TipoFolha() As Parameter
      Get
        ' TipoFolha is VarChar with length 22.
        Return UAUADODBUtil.CriaADODBAParameter("@TipoFolha", SqlDbType.VarChar, 22)
      End Get
    End Property

    Public Shared ReadOnly Property Valor() As Parameter
      Get
        ' Valor uses the ADO DataTypeEnum overload with two extra arguments instead of a SqlDbType
        ' and a size. Valor_Pag uses the same overload.
        Return UAUADODBUtil.CriaADODBAParameter("@Valor", DataTypeEnum.adDouble, 38, 6)
      End Get
    End Property

    Public Shared ReadOnly Property Valor_Pag() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Valor_Pag", DataTypeEnum.adDouble, 38, 6)
      End Get
    End Property

    Public Shared ReadOnly Property CAP() As Parameter
      Get
        ' CAP is VarChar of length 30.
        Return UAUADODBUtil.CriaADODBAParameter("@CAP", SqlDbType.VarChar, 30)
      End Get
    End Property

    Public Shared ReadOnly Property Tipo_PD() As Parameter
      Get
        ' Tipo_PD holds a single character.
        Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PD", SqlDbType.VarChar, 1)
      End Get
    End Property

    Public Shared ReadOnly Property Retencao_PD() As Parameter
      Get
        ' Retencao_PD is Bit, and ContabilizaPagadora_CapEmp is the only other Bit parameter.
        Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PD", SqlDbType.Bit, 0)
      End Get
    End Property

    Public Shared ReadOnly Property CodProvDesc() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc", SqlDbType.SmallInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumProc() As Parameter
      Get
        ' NumProc is one of the Int parameters, with size 0 like the rest.
        Return UAUADODBUtil.CriaADODBAParameter("@NumProc", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumProcPDC() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumProcPDC", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Cod_pes() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Cod_pes", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Nome_pes() As Parameter
      Get
        ' Nome_pes is VarChar with length 150.
        Return UAUADODBUtil.CriaADODBAParameter("@Nome_pes", SqlDbType.VarChar, 150)
      End Get
    End Property

    Public Shared ReadOnly Property Reintegrado() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Reintegrado", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Tipo() As Parameter
      Get
        ' Tipo is VarChar with length 36.
        Return UAUADODBUtil.CriaADODBAParameter("@Tipo", SqlDbType.VarChar, 36)
      End Get
    End Property

    Public Shared ReadOnly Property Ord() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Ord", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DescCap() As Parameter
      Get
        ' DescCap is VarChar of length 50.
        Return UAUADODBUtil.CriaADODBAParameter("@DescCap", SqlDbType.VarChar, 50)
      End Get
    End Property

    Public Shared ReadOnly Property DataPgto() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataPgto", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumCapRH() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumResFer() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumResFer", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DataAnoAqFerias() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFerias", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DataRetorno() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumReintegracao() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumReintegracao", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DataRescisao() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataRescisao", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property ContabilizaPagadora_CapEmp() As Parameter
      Get
        ' Bit, matching the Boolean property of the same name.
        Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", SqlDbType.Bit, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Tipo_RatRes() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Complementar_Res() As Parameter
      Get
        ' Complementar_Res is the last parameter, Int with size 0.
        Return UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", SqlDbType.Int, 0)
      End Get
    End Property

	End Class

End Class
