' Builds ADO parameter objects for each column, named with an "@" prefix and typed and sized to
' match the table. The command builders append them, and the insert builder turns each name back
' into a column name by removing the "@".
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ConfigCadObrigatorio
   Inherits Talledex.UAU.DAL.SqlClientEntity
   <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters
      Public Shared ReadOnly Property Processo_Obrig() As UAUADODB.Parameter
         Get
            ' Size 0 is passed for the fixed-size types (SmallInt, DateTime, TinyInt); only the
            ' VarChar parameters carry a length, for example 100 characters for Tabela_Obrig.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Processo_Obrig", SqlDbType.SmallInt, 0)
         End Get
      End Property
      Public Shared ReadOnly Property Tabela_Obrig() As UAUADODB.Parameter
         Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tabela_Obrig", SqlDbType.VarChar, 100)
         End Get
      End Property
      Public Shared ReadOnly Property Descricao_Obrig() As UAUADODB.Parameter
         Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_Obrig", SqlDbType.VarChar, 150)
         End Get
      End Property
      Public Shared ReadOnly Property Extensao_Obrig() As UAUADODB.Parameter
         Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Extensao_Obrig", SqlDbType.VarChar, 20)
         End Get
      End Property
      Public Shared ReadOnly Property UsrAlt_Obrig() As UAUADODB.Parameter
         Get
            ' UsrAlt_Obrig is the narrowest text parameter at 8 characters, against 20 for
            ' Extensao_Obrig and 150 for Descricao_Obrig.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Obrig", SqlDbType.VarChar, 8)
         End Get
      End Property
      Public Shared ReadOnly Property DataAlt_Obrig() As UAUADODB.Parameter
         Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_Obrig", SqlDbType.DateTime, 0)
         End Get
      End Property
      Public Shared ReadOnly Property Anexos_Obrig() As UAUADODB.Parameter
         Get
            ' TinyInt matches the Byte type of the entity's Anexos_Obrig property, so the accepted
            ' range is 0 to 255.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Obrig", SqlDbType.TinyInt, 0)
         End Get
      End Property
   End Class
End Class
