' Tests of the SQL text that components run through a table class (026 BusinessEntity) on the stand-in: the parameters
' a text names are declared before it, a recordset of its own leaves the rows loaded as they were, and ExecuteSql tells
' how many rows it changed.
Imports System.Collections.Specialized

<Collection("SqlServerStandIn")>
Public Class SqlTextTests
    Private ReadOnly _db As SqlServerStandInFixture

    Public Sub New(ByVal db As SqlServerStandInFixture)
        _db = db
        DalSchema.Create(db)
    End Sub

    <Fact>
    Public Sub ParametersNamedInATextAreDeclaredBeforeItAndItsRecordsetLeavesTheRowsLoaded()
        _db.Execute("INSERT INTO ConfigCadObrigatorio VALUES (29006, 'A', 'A', NULL, 'ana', '2024-01-01', 1)" &
                    " INSERT INTO ConfigCadObrigatorio VALUES (29006, 'B', 'B', NULL, 'ana', '2024-01-01', 2)" &
                    " INSERT INTO ConfigCadObrigatorio VALUES (29006, 'C', 'C', NULL, 'ana', '2024-01-01', 3)")
        Dim e As New ConfigCadObrigatorio()
        Assert.True(e.LoadByPrimaryKey(29006, "A"))

        Dim rs As UAUADODB.Recordset = e.LoadSqlRecordset("SELECT Tabela_Obrig FROM ConfigCadObrigatorio WHERE Processo_Obrig = @Processo_Obrig AND Anexos_Obrig >= @Anexos_Obrig ORDER BY Tabela_Obrig",
            New ListDictionary From {{ConfigCadObrigatorio.Parameters.Processo_Obrig, 29006}, {ConfigCadObrigatorio.Parameters.Anexos_Obrig, 2}})
        Assert.Equal(2, rs.RecordCount)
        Assert.Equal("B", rs.Fields("Tabela_Obrig").Value)
        Assert.Equal(1, e.RowCount)
        Assert.Equal("A", e.Tabela_Obrig)

        Dim afetadas As Integer
        e.ExecuteSql("UPDATE ConfigCadObrigatorio SET UsrAlt_Obrig = @UsrAlt_Obrig WHERE Processo_Obrig = @Processo_Obrig AND Anexos_Obrig < 3",
            New ListDictionary From {{ConfigCadObrigatorio.Parameters.UsrAlt_Obrig, "bia"}, {ConfigCadObrigatorio.Parameters.Processo_Obrig, 29006}}, , afetadas)
        Assert.Equal(2, afetadas)
        Assert.Equal(2, CInt(_db.Scalar("SELECT COUNT(*) FROM ConfigCadObrigatorio WHERE Processo_Obrig = 29006 AND UsrAlt_Obrig = 'bia'")))
    End Sub
End Class
