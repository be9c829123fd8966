' Tests of BusinessEntity.Save (026) through the table class ConfigCadObrigatorio of 078 on the stand-in:
' a new, a changed and a deleted row reach the table; a save failing midway writes nothing, and saves inside the
' thread's TransactionMgr transaction go or stay with its rollback or commit; a save that reads its new rows back gives
' them their identity (ManifestoEletronicoMunicipDescarregamento); an Info added over loaded rows changes the row of its key or
' adds one; an Info inserted gets its identity, and is altered and deleted by it; a row read into an Info (SituacaoRAIS) is
' not written back.


<Collection("SqlServerStandIn")>
Public Class SaveTests
    ''' <summary>
    ''' The fixture is shared by every test in the collection, so each test works on its own keys
    ''' (21 to 25, 29002 to 29009, '91') to keep its rows apart from the others and from the seeded
    ''' process 7.
    ''' </summary>
    Private ReadOnly _db As SqlServerStandInFixture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so Create runs before every test; the tables are
    ''' made only on the first call in the process.
    ''' </summary>
    Public Sub New(ByVal db As SqlServerStandInFixture)
        _db = db
        DalSchema.Create(db)
    End Sub

    ''' <summary>
    ''' The key values are joined into the SQL text. ExecuteScalar returns Nothing when no row
    ''' matches, which is how the delete and rollback tests assert that a row is gone.
    ''' </summary>
    Private Function Descricao(ByVal processo As Integer, Optional ByVal tabela As String = "Save") As Object
        Return _db.Scalar("SELECT Descricao_Obrig FROM ConfigCadObrigatorio WHERE Processo_Obrig = " & processo & " AND Tabela_Obrig = '" & tabela & "'")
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
        ' Convert.ToInt32 is needed because a TINYINT column can be read back as a Byte, which
        ' Assert.Equal would not match with the Integer 4.
        Assert.Equal(4, Convert.ToInt32(_db.Scalar("SELECT Anexos_Obrig FROM ConfigCadObrigatorio WHERE Processo_Obrig = 21")))
    End Sub

    <Fact>
    Public Sub SaveUpdatesTheChangedRowOnly()
        ' The second row, 23, lets the last assertion show that Save writes only the loaded row
        ' that changed.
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
        ' MarkAsDeleted only flags the loaded row, and Save then issues the delete. Row 25 shows
        ' that no other row goes with it.
        e.MarkAsDeleted()
        e.Save()
        Assert.Null(Descricao(24))
        Assert.Equal("Fica", Descricao(25))
    End Sub

    <Fact>
    Public Sub ASaveThatFailsMidwayWritesNoneOfItsRowsAndLeavesNoTransactionOpen()
        _db.Execute("INSERT INTO ConfigCadObrigatorio VALUES (29002, 'Save', 'Antes', 'doc', 'ana', '2024-01-01', 0)")
        Dim e As New ConfigCadObrigatorio()
        Assert.True(e.LoadByPrimaryKey(29002, "Save"))
        e.Descricao_Obrig = "Depois"
        ' The new row repeats the key (29002, 'Save') of the loaded row, so the insert in Save
        ' must break the primary key after the update is already pending.
        e.AddNew()
        e.Processo_Obrig = 29002
        e.Tabela_Obrig = "Save"
        e.Descricao_Obrig = "Repetida"
        e.UsrAlt_Obrig = "ana"
        e.DataAlt_Obrig = New DateTime(2024, 2, 1)
        ' ThrowsAny accepts whatever exception type the driver raises for the key violation.
        Assert.ThrowsAny(Of Exception)(Sub() e.Save())
        Assert.Equal("Antes", Descricao(29002))
        ' A count of zero shows that Save rolled back and closed its own transaction level on the
        ' failure instead of leaving it open on the thread.
        Assert.Equal(0, TransactionMgr.ThreadTransactionMgr().NestingCount)
    End Sub

    <Fact>
    Public Sub SavesInsideAnOuterTransactionAreUndoneByItsRollbackAndKeptByItsCommit()
        ' Each call saves one new row through a fresh entity. The Short parameter matches the
        ' SMALLINT key, so values must stay at or below 32767.
        Dim gravar = Sub(processo As Short)
                         Dim e As New ConfigCadObrigatorio()
                         e.AddNew()
                         e.Processo_Obrig = processo
                         e.Tabela_Obrig = "Save"
                         e.Descricao_Obrig = "Em transação"
                         e.UsrAlt_Obrig = "ana"
                         e.DataAlt_Obrig = New DateTime(2024, 3, 1)
                         e.Save()
                     End Sub
        ' The manager is per thread, and Save joins the same one, so the outer BeginTransaction
        ' encloses both saves.
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        tm.BeginTransaction()
        gravar(29003)
        gravar(29004)
        ' After two saves the count is still 1, so each Save opened and closed a nested level
        ' instead of committing on its own.
        Assert.Equal(1, tm.NestingCount)
        tm.RollbackTransaction()
        Assert.Null(Descricao(29003))
        Assert.Null(Descricao(29004))

        tm.BeginTransaction()
        gravar(29005)
        tm.CommitTransaction()
        Assert.Equal("Em transação", Descricao(29005))
    End Sub

    <Fact>
    Public Sub ASaveThatReadsItsNewRowsBackGivesEachTheIdentityTheTableGaveIt()
        Dim e As New ManifestoEletronicoMunicipDescarregamento()
        For Each cidade As Integer In {3550, 5300}
            e.AddNew()
            e.EmpresaMe_memd = 1
            e.NumMe_memd = 29007
            e.NumCid_memd = cidade
        Next
        ' Save(True) reads the inserted rows back, so each DataTable row carries the Num_memd that
        ' IDENTITY gave it. These are compared in row order as "city=number" pairs, for example
        ' "3550=1", against the table's values.
        e.Save(True)
        Dim identidades = e.GetDataTable().Rows.Cast(Of DataRow)().Select(Function(r) $"{r("NumCid_memd")}={r("Num_memd")}").ToArray()
        Assert.Equal({"3550=" & CStr(_db.Scalar("SELECT Num_memd FROM ManifestoEletronicoMunicipDescarregamento WHERE NumCid_memd = 3550")),
                      "5300=" & CStr(_db.Scalar("SELECT Num_memd FROM ManifestoEletronicoMunicipDescarregamento WHERE NumCid_memd = 5300"))}, identidades)
    End Sub

    <Fact>
    Public Sub AnInfoWhoseKeyIsLoadedChangesThatRowAndAnotherIsAddedWhenSaved()
        _db.Execute("INSERT INTO ConfigCadObrigatorio VALUES (29008, 'A', 'Antes A', NULL, 'ana', '2024-01-01', 1)" &
                    " INSERT INTO ConfigCadObrigatorio VALUES (29008, 'B', 'Antes B', NULL, 'ana', '2024-01-01', 2)")
        Dim e As New ConfigCadObrigatorio()
        ' The filter on process 29008 makes Query.Load bring in the rows for tables A and B only.
        e.Where.Processo_Obrig.Value = 29008
        e.Query.Load()
        ' B matches a loaded key, so Save updates that row. C matches none, so it is inserted. A
        ' is not touched and keeps "Antes A".
        For Each tabela In {"B", "C"}
            e.AddNew(New ConfigCadObrigatorioInfo With {.Processo_Obrig = 29008, .Tabela_Obrig = tabela, .Descricao_Obrig = "Depois " & tabela, .Extensao_Obrig = "pdf",
                                                        .UsrAlt_Obrig = "bia", .DataAlt_Obrig = New DateTime(2024, 5, 1), .Anexos_Obrig = 9})
        Next
        e.Save()
        Assert.Equal("Antes A", Descricao(29008, "A"))
        Assert.Equal("Depois B", Descricao(29008, "B"))
        Assert.Equal("Depois C", Descricao(29008, "C"))
    End Sub

    <Fact>
    Public Sub AnInfoInsertedGetsItsIdentityAndIsThenAlteredAndDeletedByIt()
        Dim tabela As New ManifestoEletronicoMunicipDescarregamento()
        Dim info As New ManifestoEletronicoMunicipDescarregamentoInfo With {.EmpresaMe_memd = 1, .NumMe_memd = 29009, .NumCid_memd = 1100}
        Dim outra As New ManifestoEletronicoMunicipDescarregamentoInfo With {.EmpresaMe_memd = 1, .NumMe_memd = 29009, .NumCid_memd = 1200}
        ' Insert returns the new identity and also writes it into the Info, which the next
        ' assertion checks.
        Dim numero As Integer = tabela.Insert(info)
        tabela.Insert(outra)
        Assert.Equal(numero, info.Num_memd)
        ' IDENTITY(1,1) steps by one, so the second row gets numero + 1: if info got 7, outra gets
        ' 8.
        Assert.Equal(numero + 1, outra.Num_memd)
        info.NumCid_memd = 1101
        ' Alter finds the row by the Info's Num_memd and writes the changed city. Delete removes a
        ' row by its identity alone.
        tabela.Alter(info)
        tabela.Delete(outra.Num_memd)
        Assert.Equal(1, CInt(_db.Scalar("SELECT COUNT(*) FROM ManifestoEletronicoMunicipDescarregamento WHERE NumMe_memd = 29009")))
        Assert.Equal(1101, CInt(_db.Scalar("SELECT NumCid_memd FROM ManifestoEletronicoMunicipDescarregamento WHERE Num_memd = " & numero)))
    End Sub

    <Fact>
    Public Sub ARowReadIntoAnInfoWithANullColumnIsNotWrittenBackBySave()
        _db.Execute("INSERT INTO SituacaoRAIS VALUES ('91', NULL)")
        Dim e As New SituacaoRAIS()
        Assert.True(e.LoadByPrimaryKey("91"))
        Assert.True(e.GetInfoData().IsColumnNull("Descricao_SitR"))
        ' The row changes after the load. A Save that wrote the loaded Info back would restore
        ' NULL, so reading 'Outro usuário' shows it did not.
        _db.Execute("UPDATE SituacaoRAIS SET Descricao_SitR = 'Outro usuário' WHERE Codigo_SitR = '91'")
        e.Save()
        Assert.Equal("Outro usuário", _db.Scalar("SELECT Descricao_SitR FROM SituacaoRAIS WHERE Codigo_SitR = '91'"))
    End Sub
End Class

''' <summary>The tables the DAL tests read, created once on the stand-in.</summary>
Friend Module DalSchema
    ''' <summary>
    ''' The flag lives for the whole test process. Both classes that call Create share one xUnit
    ''' collection, whose tests run one at a time.
    ''' </summary>
    Private _created As Boolean

    Public Sub Create(ByVal db As SqlServerStandInFixture)
        If _created Then Return
        ' The key has two columns, so one process can hold several tables (29008 with A and B),
        ' but a repeated pair fails, as the midway test needs.
        db.Execute("CREATE TABLE [ConfigCadObrigatorio] ([Processo_Obrig] SMALLINT NOT NULL, [Tabela_Obrig] VARCHAR(100) NOT NULL, [Descricao_Obrig] VARCHAR(150) NOT NULL," &
                   " [Extensao_Obrig] VARCHAR(20) NULL, [UsrAlt_Obrig] VARCHAR(8) NOT NULL, [DataAlt_Obrig] DATETIME NOT NULL, [Anexos_Obrig] TINYINT NULL," &
                   " CONSTRAINT [PK_ConfigCadObrigatorio] PRIMARY KEY ([Processo_Obrig], [Tabela_Obrig]))")
        db.Execute("CREATE TABLE [ManifestoEletronicoMunicipDescarregamento] ([Num_memd] INT IDENTITY(1,1) NOT NULL PRIMARY KEY, [EmpresaMe_memd] SMALLINT NULL, [NumMe_memd] INT NULL, [NumCid_memd] INT NULL)")
        db.Execute("CREATE TABLE [ProcessosObrig] ([Num_proc] SMALLINT NOT NULL PRIMARY KEY, [Desc_proc] VARCHAR(40) NULL)")
        db.Execute("CREATE TABLE [SituacaoRAIS] ([Codigo_SitR] VARCHAR(2) NOT NULL PRIMARY KEY, [Descricao_SitR] VARCHAR(30) NULL)")
        ' Seed rows for process 7, which no test here changes.
        db.Execute("INSERT INTO ProcessosObrig VALUES (7, 'Compras')" &
                   " INSERT INTO ConfigCadObrigatorio VALUES (7, 'Pessoas', 'CPF', NULL, 'ana', '2024-01-01', 2)" &
                   " INSERT INTO ConfigCadObrigatorio VALUES (7, 'Obras', 'Alvara', 'pdf', 'ana', '2024-01-01', 3)")
        _created = True
    End Sub
End Module
