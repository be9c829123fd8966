' Supplies the ADO parameter for each HistoricoPrecoInsGeral column, named after the column with
' an @ prefix. Each parameter carries a type and size, such as Int for Num_hpig and VarChar
' lengths of 500, 8 and 10 for the three text columns. The insert, update and delete commands and
' the clause builders take their parameters from here.
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _HistoricoPrecoInsGeral
    Inherits SqlClientEntity

  <ComVisible(False)> _
  Public Class Parameters

    ''' <summary>
    ''' Each read calls CriaADODBAParameter again and returns a new parameter, so commands never
    ''' share an instance. Code that matches parameters, as the insert builder does, compares them
    ''' by Name.
    ''' </summary>
    Public Shared ReadOnly Property Num_hpig As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Num_hpig", SqlDbType.Int, 0)
        End Get
    End Property

    Public Shared ReadOnly Property PrecoAnt_hpig As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@PrecoAnt_hpig", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
        End Get
    End Property

    Public Shared ReadOnly Property PrecoPos_hpig As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@PrecoPos_hpig", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
        End Get
    End Property

    Public Shared ReadOnly Property DataAlt_hpig As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_hpig", SqlDbType.DateTime, 0)
        End Get
    End Property

    Public Shared ReadOnly Property Origem_hpig As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Origem_hpig", SqlDbType.TinyInt, 0)
        End Get
    End Property

    Public Shared ReadOnly Property DescrOrigem_hpig As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DescrOrigem_hpig", SqlDbType.VarChar, 500)
        End Get
    End Property

    Public Shared ReadOnly Property UsrAlt_hpig As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_hpig", SqlDbType.VarChar, 8)
        End Get
    End Property

    Public Shared ReadOnly Property CodIns_hpig As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@CodIns_hpig", SqlDbType.VarChar, 10)
        End Get
    End Property

  End Class

End Class
