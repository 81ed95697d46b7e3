' The list grids take the row that the user clicks, also after their rows were reloaded.
Public Class GridClickTests

    <Fact>
    Public Sub DoubleClickOnAHistoryRowOpensThatEntry()
        TestDb.Fresh()
        TestDb.Scalar("insert into M_CUSTOMER(C_KUBUN1,C_NAME,C_NAME_KANA,C_REGDATE,C_DELDATE,C_SUPPORT_MAN,C_DELETE,C_ACTION,C_SHOW,C_UPDATE,WORDTYPE) values(1,'あさひ商事','あさひしょうじ','2026-12-01 00:00:00','1900-01-01 12:00:00',1,0,0,1,'2026-12-01 00:00:00',1)")
        TestDb.Scalar("insert into T_BUSINESSLOG(C_ID,B_STATUS,B_DATE,B_NAME,B_MEMO,B_JUCHU,EMPLOYEE,C_UPDATE) values(1,1,'2026-12-01 00:00:00','Alpha','',1,1,'2026-12-01 00:00:00'),(1,2,'2026-12-02 00:00:00','新規案件B','',1,1,'2026-12-02 00:00:00')")
        Dim m As New ForMain
        Assert.True(m.SetForm())
        m.Show()
        m.tbc_first.SelectedIndex = 1
        TestDb.Fire(m.tbc_first, "Click")
        m.tbc_second.SelectedTab = m.tp_business
        Dim opened As New List(Of String)
        ' rows: LOG_ID 2 (新規案件B), then LOG_ID 1 (Alpha); a click, then a double-click on the Alpha row's
        ' name, then a double-click on the other row's date (a column built by hand)
        TestDb.ClickCell(m.dg_business, 1, 3)
        For Each cell As Integer() In New Integer()() {New Integer() {1, 3}, New Integer() {0, 2}}
            TestDb.OnNextDialog(Sub(d)
                                    opened.Add(CType(d, ForEditBusiness).txt_B_NAME.Text)
                                    d.Close()
                                End Sub)
            TestDb.ClickCell(m.dg_business, cell(0), cell(1), True)
        Next
        m.Dispose()
        Assert.Equal(New String() {"Alpha", "新規案件B"}, opened)
    End Sub

    <Fact>
    Public Sub EmployeeGridFollowsClicksAfterAnAdd()
        TestDb.Fresh()
        TestDb.Scalar("insert into M_EMPLOYEE(BELONG,EMP_NAME,STATUS,AUTHORITY,PWD,C_UPDATE,WORDTYPE) values(1,'Suzuki',1,'1111111111','pw','2026-12-01 00:00:00',12),(1,'Sato',1,'1111111111','pw','2026-12-01 00:00:00',12)")
        Dim f As New ForSet
        Assert.True(f.SetForm())
        f.Show()
        ' rows: Sato, Suzuki, 管理者
        TestDb.ClickCell(f.dg_employee, 1, 2)
        Assert.Equal("Suzuki", f.txt_EMP_NAME.Text)
        TestDb.Fire(f.btn_clearemployee, "Click")
        f.txt_EMP_NAME.Text = "Kato"
        f.txt_PASSWORD.Text = "pw"
        f.txt_PASSWORD2.Text = "pw"
        f.cmb_STATUS.SelectedIndex = 0
        Dim captions As New List(Of String)
        TestDb.AnswerOK(captions)
        TestDb.Fire(f.btn_addemployee, "Click")
        Assert.Equal(New String() {"社員"}, captions)
        ' rows: Kato, Sato, Suzuki, 管理者
        TestDb.ClickCell(f.dg_employee, 3, 2)
        Assert.Equal("管理者", f.txt_EMP_NAME.Text)
        TestDb.ClickCell(f.dg_employee, 1, 2)
        Assert.Equal("Sato", f.txt_EMP_NAME.Text)
        f.Dispose()
    End Sub

End Class
