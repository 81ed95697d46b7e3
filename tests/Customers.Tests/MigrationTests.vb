' The data migration from an old-version database (ForSet's database tab → SqlOneToTwo).
Public Class MigrationTests

    ''' <summary>The old layout: the columns that SqlOneToTwo reads, with a few rows.</summary>
    Private Const OldLayout As String =
        "create table M_CUSTOMER(C_ID,C_KUBUN1,C_KUBUN2,C_KUBUN3,C_BUNRUI1,C_BUNRUI2,C_BUNRUI3,C_STATUS,C_NAME,C_NAME_KANA,C_POSTAL_CODE,C_ADDR,C_ADDR_KANA,C_PHONE,C_FAX,C_EMAIL,C_TANTOU,C_TANTOU_ADDR,C_REGDATE,C_DELDATE,C_SUPPORT_MAN,C_DELETE,C_ACTION,C_UPDATE,WORDTYPE);" &
        "create table T_CALL(C_ID,CALL_KUBUN,CALL_DATE,CALL_VAL,RECV,EMPLOYEE,MEMOS,SOLUTE,SOL_DATE,C_UPDATE);" &
        "create table T_ACTION(C_ID,SALES_ACT,EVENT_ID,ACT_DATE,RESPONSE,EMPLOYEE,MEMOS,C_UPDATE);" &
        "create table T_BUSINESSLOG(C_ID,B_STATUS,B_DATE,B_NAME,B_MEMO,B_JUCHU,EMPLOYEE,C_UPDATE);" &
        "create table T_VISITLOG(C_ID,V_MOTIVE,V_DATE,V_MEMO,EMPLOYEE,C_UPDATE);" &
        "create table M_EMPLOYEE(EMP_ID,BELONG,EMP_NAME,STATUS,E_MAIL,TEL,AUTHORITY,PWD,C_UPDATE,WORDTYPE);" &
        "create table M_DMEVENT(EVENT_ID,EVENT_NAME,EVENT_NOTICE,EVENT_DATE,MEMOS);" &
        "create table T_FILTER(FILTER_NO,FILTER_NAME,FILTER_MENO,FILTER_WHERE,C_UPDATE);" &
        "create table T_FILTERITEMS(FILTER_NO,FILTER_typename,filed_where,filed_type,filed_name,control_type,CONTROL_NAME,CONTROL_VALUE,CONTROL_VALUE2);" &
        "create table M_LABEL(LABEL_NO,LABEL_NAME,UPMARGIN_MM,UPMARGIN_INCH,BTMARGIN_MM,BTMARGIN_INCH,LFMARGIN_MM,LFMARGIN_INCH,RTMARGIN_MM,RTMARGIN_INCH,YOKOMARGIN_MM,YOKOMARGIN_INCH,TATEMARGIN_MM,TATEMARGIN_INCH,LBLHEIGHT_MM,LBLHEIGHT_INCH,LBLWIDTH_MM,POSX_MM,POSX_INCH,POSY_MM,POSY_INCH,TATE_COUNT,YOKO_COUNT,C_UPDATE);" &
        "create table T_CUSTOMER_OUT(C_OUT_NO,C_OUT_NAME,C_OUT_MENO,C_UPDATE);" &
        "create table T_CUSTOMER_OUTITEMS(C_OUT_NO,C_OUT_FILD_VALUE,C_OUT_FILD_NAME);" &
        "create table M_SYSTEM(SYSTE_ID,SYSTEM_NAME,SYSTEM_VALUE,C_UPDATE);" &
        "create table M_PROPERTY(CATEGORY_NO,CATEGORY,INNER_NO,SORT_NO,P_VAL,DISP_FLG,C_UPDATE);" &
        "insert into M_CUSTOMER values(7,1,1,1,99,99,99,0,'旧顧客','あさひ',NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,'2005-04-01 00:00:00','1900-01-01 12:00:00',1,0,0,'2005-04-01 00:00:00',1);" &
        "insert into T_CALL(C_ID,CALL_DATE,MEMOS,C_UPDATE) values(7,'2005-05-01 10:00:00','旧コール','2005-05-01 10:00:00');" &
        "insert into M_EMPLOYEE(EMP_ID,EMP_NAME,AUTHORITY,PWD) values(1,'旧管理者','11111111','old'),(5,'佐藤','10000000','pw');" &
        "insert into M_SYSTEM values('system_fraction','端数処理','1','2005-01-01 00:00:00');" &
        "insert into M_PROPERTY values(1,'顧客区分1',2,2,'個人客',1,'2005-01-01 00:00:00'),(1,'顧客区分1',3,3,'団体',1,'2005-01-01 00:00:00');"

    ''' <summary>Opens the settings window with an old database built in the test's folder.</summary>
    Private Function OpenSet(ByVal folder As String) As ForSet
        ' The file is an SQLite database despite the name, built fresh in the test's own folder.
        Dim file As String = Path.Combine(folder, "old.mdb")
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file)
            con.Open()
            ' A single command runs the whole semicolon-separated script, and the columns are
            ' declared without types, which SQLite accepts.
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(OldLayout, con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Dim f As New ForSet
        Assert.True(f.SetForm())
        f.Show()
        ' The path is typed in after Show, so migration reads this file rather than any folder the
        ' settings window filled in itself.
        f.txt_path_database.Text = file
        Return f
    End Function

    ''' <summary>Chooses a category, clicks 移行, closes the closing message box and returns its caption.</summary>
    Private Function Migrate(ByVal f As ForSet, ByVal category As String) As String
        Dim caption As String = Nothing
        ' The category must match a list item exactly, or nothing is selected.
        f.cmb_tabl.SelectedItem = category
        ' The closing box opens inside the click's handler, so it is queued first; caption stays
        ' Nothing if no box appears.
        TestDb.OnNextDialog(Sub(d)
                                caption = d.Text
                                d.Close()
                            End Sub)
        TestDb.Fire(f.btn_conver, "Click")
        Return caption
    End Function

    Private Sub AssertMigrated()
        ' Customer 7 keeps its own id, so its history rows still point at it.
        Assert.Equal("旧顧客", TestDb.Scalar("select C_NAME from M_CUSTOMER where C_ID=7"))
        Assert.Equal("旧コール", TestDb.Scalar("select MEMOS from T_CALL where C_ID=7"))
        ' employee 1 stays as it was; the others come with two more authority flags
        Assert.Equal("管理者", New SqlEmployee().Login(1, "admin").ProEMP_NAME)
        ' The old eight-flag authority 10000000 gains two more flags and comes back as 1000000000.
        Assert.Equal("1000000000", New SqlEmployee().Login(5, "pw").ProAUTHORITY)
        Assert.Equal("1", TestDb.Scalar("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_fraction'"))
        ' properties are merged: 個人 updated, 団体 added, 法人 and 未設定 kept
        Assert.Equal("個人客", TestDb.Scalar("select P_VAL from M_PROPERTY where CATEGORY_NO=1 and INNER_NO=2"))
        Assert.Equal("団体", TestDb.Scalar("select P_VAL from M_PROPERTY where CATEGORY_NO=1 and INNER_NO=3"))
        ' A count of four also shows that 個人 was updated in place rather than added as a second
        ' row with INNER_NO 2.
        Assert.Equal(4L, CLng(TestDb.Scalar("select count(*) from M_PROPERTY where CATEGORY_NO=1")))
    End Sub

    <Fact>
    Public Sub CategoriesMigrateOneAfterAnother()
        Dim folder As String = TestDb.Fresh()
        ' This is set before the window opens; without it the migration is refused, as
        ' UnregisteredCopyRefusesTheMigration shows.
        Module1.Bln_Registrat = True
        Dim f As ForSet = OpenSet(folder)
        For Each category As String In New String() {"顧客データ", "履歴データ", "マスタデータ", "プロパティデータ"}
            ' The caption starts with a space, so the expected text keeps it.
            Assert.Equal(" データ移行機能", Migrate(f, category))
        Next
        f.Dispose()
        AssertMigrated()
    End Sub

    <Fact>
    Public Sub AllDataChoiceCopiesEverything()
        Dim folder As String = TestDb.Fresh()
        Module1.Bln_Registrat = True
        Dim f As ForSet = OpenSet(folder)
        ' The single 全データ step has to leave the same result as the four categories run one after
        ' another.
        Assert.Equal(" データ移行機能", Migrate(f, "全データ"))
        f.Dispose()
        AssertMigrated()
        ' the main window lists the migrated customer under its kana tab
        Dim m As New ForMain
        Assert.True(m.SetForm())
        m.Show()
        ' Tab 1 is the one the migrated customer's kana あさひ falls under.
        m.tbc_first.SelectedIndex = 1
        TestDb.Fire(m.tbc_first, "Click")
        Assert.Equal("旧顧客", m.lab_name.Text)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub UnregisteredCopyRefusesTheMigration()
        Dim folder As String = TestDb.Fresh()
        Dim f As ForSet = OpenSet(folder)
        ' Refused here because this test never sets Bln_Registrat.
        Assert.Equal("試用制限", Migrate(f, "全データ"))
        f.Dispose()
        ' Nothing was copied, so the query finds no row and Scalar gives Nothing.
        Assert.Null(TestDb.Scalar("select C_NAME from M_CUSTOMER where C_ID=7"))
    End Sub

    <Fact>
    Public Sub MigratedCustomerWithoutSupportPersonOpensItsCall()
        Dim folder As String = TestDb.Fresh()
        Module1.Bln_Registrat = True
        Dim f As ForSet = OpenSet(folder)
        ' These rows are added to the old file after it was built; unlike customer 7, customer 8
        ' has NULL deletion date and support person.
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(folder, "old.mdb"))
            con.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(
                "insert into M_CUSTOMER values(8,1,1,1,99,99,99,0,'加藤商店','かとうしょうてん',NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,'2005-04-02 00:00:00',NULL,NULL,0,0,'2005-04-02 00:00:00',2);" &
                "insert into T_CALL values(8,1,'2005-06-01 10:00:00',1,1,1,'折り返し待ち',NULL,NULL,NULL);", con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' Only customers and history are migrated; the call's employee must still open without the
        ' master data.
        For Each category As String In New String() {"顧客データ", "履歴データ"}
            Assert.Equal(" データ移行機能", Migrate(f, category))
        Next
        f.Dispose()
        Dim m As New ForMain
        Assert.True(m.SetForm())
        m.Show()
        m.tbc_first.SelectedIndex = 2
        TestDb.Fire(m.tbc_first, "Click")
        Assert.Equal("加藤商店", m.lab_name.Text)
        ' A NULL support person shows as an empty label rather than failing.
        Assert.Equal("", m.lab_SUPPORT_MAN.Text)
        m.tbc_second.SelectedTab = m.tp_call
        Dim opened As String = Nothing
        ' If any other dialog opens instead of the call editor, its caption is recorded, so the
        ' assertion shows what opened.
        TestDb.OnNextDialog(Sub(d)
                                Dim edit As ForEditCall = TryCast(d, ForEditCall)
                                opened = If(edit Is Nothing, d.Text, edit.txt_MEMO_CALL.Text)
                                d.Close()
                            End Sub)
        TestDb.ClickCell(m.dg_call, 0, 1, True)
        m.Dispose()
        ' The assertion runs after Dispose, so the main window is closed even when it fails.
        Assert.Equal("折り返し待ち", opened)
    End Sub

    <Fact>
    Public Sub MigratedEmployeeOpensInTheEmployeeTab()
        Dim folder As String = TestDb.Fresh()
        Module1.Bln_Registrat = True
        Dim f As ForSet = OpenSet(folder)
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(folder, "old.mdb"))
            con.Open()
            ' Employee 5 is given BELONG 1 before migration, so the employee tab has to show a
            ' migrated employee who belongs somewhere.
            Using cmd As New Mono.Data.Sqlite.SqliteCommand("update M_EMPLOYEE set BELONG=1 where EMP_ID=5", con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Assert.Equal(" データ移行機能", Migrate(f, "マスタデータ"))
        f.Dispose()
        Dim boxes As New List(Of String)
        ' answer is declared before it is assigned so that the lambda can queue itself again,
        ' closing every box that appears and recording its caption.
        Dim answer As Action(Of Form) = Nothing
        answer = Sub(b)
                     boxes.Add(b.Text)
                     b.Close()
                     TestDb.OnNextDialog(answer)
                 End Sub
        TestDb.OnNextDialog(answer)
        ' A new window is opened, so the employee grid is loaded from the migrated tables.
        f = New ForSet
        Assert.True(f.SetForm())
        f.Show()
        ' rows: 佐藤 (5), 管理者 (1)
        TestDb.ClickCell(f.dg_employee, 1, 2)
        Assert.Equal("管理者", f.txt_EMP_NAME.Text)
        TestDb.ClickCell(f.dg_employee, 0, 2)
        Assert.Equal("佐藤", f.txt_EMP_NAME.Text)
        f.Dispose()
        ' No box appeared while the window opened or the rows were chosen.
        Assert.Empty(boxes)
    End Sub

End Class
