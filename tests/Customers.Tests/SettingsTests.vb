' The settings window (ForSet) and the master and system settings it edits, through its own handlers.
Public Class SettingsTests

    ''' <summary>Opens the settings window as the main window's settings button does.</summary>
    Private Function OpenSet() As ForSet
        Dim f As New ForSet
        Assert.True(f.SetForm())
        f.Show()
        Return f
    End Function

    ''' <summary>Clicks a button whose handler ends with a message box, closes that box and returns its caption.</summary>
    Private Function ClickAndClose(ByVal btn As Control) As String
        Dim caption As String = Nothing
        ' This is queued before the click because Fire returns only after the box closes. If no
        ' box appears, the caption stays Nothing and the waiting timer is disposed by the next
        ' Fresh.
        TestDb.OnNextDialog(Sub(d)
                                caption = d.Text
                                d.Close()
                            End Sub)
        TestDb.Fire(btn, "Click")
        Return caption
    End Function

    Private Sub FillEmployee(ByVal f As ForSet, ByVal name As String, ByVal pwd As String, ByVal pwd2 As String)
        ' Clearing first makes each entry start from the cleared fields rather than from an
        ' earlier entry's values.
        TestDb.Fire(f.btn_clearemployee, "Click")
        f.txt_EMP_NAME.Text = name
        f.txt_PASSWORD.Text = pwd
        f.txt_PASSWORD2.Text = pwd2
        f.cmb_STATUS.SelectedIndex = 0
    End Sub

    <Fact>
    Public Sub AddedEmployeeLogsInWithTheRightsGiven()
        TestDb.Fresh()
        Dim f As ForSet = OpenSet()
        FillEmployee(f, "山田太郎", "pw1", "pw1")
        f.clb_AUTHORITY.SetItemChecked(0, True)
        ' Items 0 and 7 are checked. The stored rights string has one character per item, '1'
        ' where checked, giving "1000000100".
        f.clb_AUTHORITY.SetItemChecked(7, True)
        Assert.Equal("社員", ClickAndClose(f.btn_addemployee))
        f.Dispose()

        Dim id As Decimal = CDec(TestDb.Scalar("select EMP_ID from M_EMPLOYEE where EMP_NAME='山田太郎'"))
        ' A wrong password returns Nothing, and the right one returns the employee with the rights
        ' given.
        Assert.Null(New SqlEmployee().Login(id, "pw2"))
        Dim emp As EmployeeInfo = New SqlEmployee().Login(id, "pw1")
        Assert.Equal("1000000100", emp.ProAUTHORITY)
    End Sub

    <Fact>
    Public Sub EmptyEmployeeNameIsRefused()
        TestDb.Fresh()
        Dim f As ForSet = OpenSet()
        Dim before As Object = TestDb.Scalar("select count(*) from M_EMPLOYEE")
        FillEmployee(f, "", "pw1", "pw1")
        ' The refusal and a successful add show the same 社員 caption, so only the unchanged row
        ' count shows the refusal.
        Assert.Equal("社員", ClickAndClose(f.btn_addemployee))
        Assert.Equal(before, TestDb.Scalar("select count(*) from M_EMPLOYEE"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub MismatchedPasswordsAreRefused()
        TestDb.Fresh()
        Dim f As ForSet = OpenSet()
        FillEmployee(f, "鈴木一郎", "pw1", "pw2")
        Assert.Equal("社員", ClickAndClose(f.btn_addemployee))
        ' After the mismatched confirmation, no row with this name exists.
        Assert.Null(TestDb.Scalar("select EMP_ID from M_EMPLOYEE where EMP_NAME='鈴木一郎'"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AddedPropertyValueAppearsInItsCombo()
        TestDb.Fresh()
        Dim f As ForSet = OpenSet()
        ' category 18 is the employees' department list (cmb_BELONG)
        For i As Integer = 0 To f.cmb_CATEGORY.Items.Count - 1
            If CDec(CType(f.cmb_CATEGORY.Items(i), DataRowView)("CATEGORY_NO")) = 18 Then f.cmb_CATEGORY.SelectedIndex = i
        Next
        TestDb.Fire(f.btn_clear_pref, "Click")
        f.txt_P_VAL.Text = "営業二課"
        Assert.Equal("プロパティ", ClickAndClose(f.btn_add_pref))
        f.Dispose()

        ' A new window loads its combos again, so finding the value in cmb_BELONG shows it was
        ' stored, not just added to the open window's list.
        f = OpenSet()
        Assert.True(f.cmb_BELONG.FindStringExact("営業二課") >= 0)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AddedTaxRateIsChosenByDate()
        TestDb.Fresh()
        Dim f As ForSet = OpenSet()
        ' the tax tab on screen (a date picker gives its text only once it is shown)
        f.TabControl1.SelectedTab = f.tp_tax
        TestDb.Fire(f.btn_cleartax, "Click")
        f.txt_TAX_NAME.Text = "新税率"
        f.txt_TAX.Text = "12"
        ' The range covers all of 2200, so the lookup date 2200/06/01 falls inside it.
        f.dtp_TAX_SDATE.Value = New DateTime(2200, 1, 1)
        f.dtp_TAX_EDATE.Value = New DateTime(2200, 12, 31)
        Assert.Equal("税率マスタ", ClickAndClose(f.btn_addtax))
        f.Dispose()
        ' The query picks the rate whose start is on or before the date and whose end is on or
        ' after it, with the dates written as # literals.
        Assert.Equal(12D, CDec(TestDb.Scalar("select TAX from M_TAX where TAX_SDATE<=#2200/06/01# and TAX_EDATE>=#2200/06/01#")))
    End Sub

    <Fact>
    Public Sub RoundingChoiceDrivesGetDataAfterFraction()
        TestDb.Fresh()
        Dim f As ForSet = OpenSet()
        f.rb_fraction0.Checked = True
        ' Checked is set and Click is raised as well, so the handler joined to the radio button's
        ' Click runs.
        TestDb.Fire(f.rb_fraction0, "Click")
        ' With rounding down, 2.4 becomes 2; after the switch below, rounding up makes it 3.
        Assert.Equal(2.0, Module1.GetDataAfterFraction(2.4))
        f.rb_fraction1.Checked = True
        TestDb.Fire(f.rb_fraction1, "Click")
        Assert.Equal(3.0, Module1.GetDataAfterFraction(2.4))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RoundUpLooksBeyondTheFirstDecimal()
        TestDb.Fresh()
        Dim f As ForSet = OpenSet()
        f.rb_fraction1.Checked = True
        TestDb.Fire(f.rb_fraction1, "Click")
        ' The first decimal of 80.08 is 0, yet rounding up still gives 81, because the digits
        ' after it count.
        Assert.Equal(81.0, Module1.GetDataAfterFraction(80.08))
        ' The second argument sets the scale. At 10000, 0.07 is a whole 700 units, so rounding up
        ' leaves it at 0.07.
        Assert.Equal(0.07, Module1.GetDataAfterFraction(70 / 1000, 10000))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub HintsSwitchedOnAreOnAtTheNextLogin()
        TestDb.Fresh()
        Dim f As ForSet = OpenSet()
        TestDb.Fire(f.cb_on, "Click")
        f.Dispose()
        ' The flag is reset first, so a True below can only come from the login form reading the
        ' saved setting.
        Module1.helptextfalg = False
        Dim login As New Forlogin
        Assert.True(login.SetForm())
        Assert.True(Module1.helptextfalg)
        login.Dispose()
    End Sub

    <Fact>
    Public Sub BackupCopiesTheDatabaseFile()
        Dim folder As String = TestDb.Fresh()
        Dim f As ForSet = OpenSet()
        ' Fresh creates no bk folder, so the backup itself has to create it.
        Dim target As String = Path.Combine(Path.Combine(folder, "bk"), "copy.mdb")
        f.txt_dbpath.Text = target
        Assert.Equal("システム", ClickAndClose(f.btn_ok))
        f.Dispose()
        ' The copy must match the database file byte for byte.
        Assert.Equal(File.ReadAllBytes(Path.Combine(folder, "customer2.mdb")), File.ReadAllBytes(target))
    End Sub

End Class
