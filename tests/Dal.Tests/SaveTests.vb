' Tests of BusinessEntity.Save (026) through the table class ConfigCadObrigatorio of 078 on the stand-in:
' a new, a changed and a deleted row reach the table.


<Collection("SqlServerStandIn")>
Public Class SaveTests
    Private ReadOnly _db As SqlServerStandInFixture

    Public Sub New(ByVal db As SqlServerStandInFixture)
        _db = db
        DalSchema.Create(db)
    End Sub

    Private Function Descricao(ByVal processo As Integer) As Object
        Return _db.Scalar("SELECT Descricao_Obrig FROM ConfigCadObrigatorio WHERE Processo_Obrig = " & processo & " AND Tabela_Obrig = 'Save'")
    End Function

    <Fact>
    Public Sub SaveInsertsANewRow()
        Dim e As New ConfigCadObrigatorio()
        e.AddNew()
        e.Processo_Obrig = 21
        e.Tabela_Obrig = "Save"
        e.Descricao_Obrig = "Nova d'água"
        e.Extensao_Obrig = "pdf"
        e.UsrAlt_Obrig = "ana"
        e.DataAlt_Obrig = New DateTime(2024, 2, 29)
        e.Anexos_Obrig = 4
        e.Save()
        Assert.Equal("Nova d'água", Descricao(21))
        Assert.Equal(4, Convert.ToInt32(_db.Scalar("SELECT Anexos_Obrig FROM ConfigCadObrigatorio WHERE Processo_Obrig = 21")))
    End Sub

    <Fact>
    Public Sub SaveUpdatesTheChangedRowOnly()
        _db.Execute("INSERT INTO ConfigCadObrigatorio VALUES (22, 'Save', 'Antes', 'doc', 'ana', '2024-01-01', 0) INSERT INTO ConfigCadObrigatorio VALUES (23, 'Save', 'Outra', 'doc', 'ana', '2024-01-01', 0)")
        Dim e As New ConfigCadObrigatorio()
        Assert.True(e.LoadByPrimaryKey(22, "Save"))
        e.Descricao_Obrig = "Depois"
        e.Save()
        Assert.Equal("Depois", Descricao(22))
        Assert.Equal("Outra", Descricao(23))
    End Sub

    <Fact>
    Public Sub SaveDeletesTheRowMarkedAsDeleted()
        _db.Execute("INSERT INTO ConfigCadObrigatorio VALUES (24, 'Save', 'Apagar', 'doc', 'ana', '2024-01-01', 0) INSERT INTO ConfigCadObrigatorio VALUES (25, 'Save', 'Fica', 'doc', 'ana', '2024-01-01', 0)")
        Dim e As New ConfigCadObrigatorio()
        Assert.True(e.LoadByPrimaryKey(24, "Save"))
        e.MarkAsDeleted()
        e.Save()
        Assert.Null(Descricao(24))
        Assert.Equal("Fica", Descricao(25))
    End Sub
End Class

''' <summary>The tables the DAL tests read, created once on the stand-in.</summary>
Friend Module DalSchema
    Private _created As Boolean

    Public Sub Create(ByVal db As SqlServerStandInFixture)
        If _created Then Return
        db.Execute("CREATE TABLE [ConfigCadObrigatorio] ([Processo_Obrig] SMALLINT NOT NULL, [Tabela_Obrig] VARCHAR(100) NOT NULL, [Descricao_Obrig] VARCHAR(150) NOT NULL," &
                   " [Extensao_Obrig] VARCHAR(20) NULL, [UsrAlt_Obrig] VARCHAR(8) NOT NULL, [DataAlt_Obrig] DATETIME NOT NULL, [Anexos_Obrig] TINYINT NULL," &
                   " CONSTRAINT [PK_ConfigCadObrigatorio] PRIMARY KEY ([Processo_Obrig], [Tabela_Obrig]))")
        db.Execute("CREATE TABLE [ProcessosObrig] ([Num_proc] SMALLINT NOT NULL PRIMARY KEY, [Desc_proc] VARCHAR(40) NULL)")
        db.Execute("INSERT INTO ProcessosObrig VALUES (7, 'Compras')" &
                   " INSERT INTO ConfigCadObrigatorio VALUES (7, 'Pessoas', 'CPF', NULL, 'ana', '2024-01-01', 2)" &
                   " INSERT INTO ConfigCadObrigatorio VALUES (7, 'Obras', 'Alvara', 'pdf', 'ana', '2024-01-01', 3)")
        _created = True
    End Sub
End Module
