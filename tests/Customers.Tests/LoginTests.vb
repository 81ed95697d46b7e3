' The start, the login and the main window's kana tabs and detail panel.
Public Class LoginTests

    ' Puts a customer in as the program stores it (name encoded, WORDTYPE from its kana).
    Friend Shared Function AddCustomer(ByVal name As String, ByVal kana As String) As Decimal
        Dim c As New CustmoerInfo
        c.ProC_NAME = jp2code(name)
        c.ProC_NAME_KANA = jp2code(kana)
        ' The first kana character decides WORDTYPE, and with it which kana tab lists the
        ' customer.
        c.ProWORDTYPE = GetWord_Type(kana.Substring(0, 1))
        c.ProC_REGDATE = Now
        c.ProC_DELDATE = CDate("1900-01-01 12:00:00")
        c.ProC_SUPPORT_MAN = -1
        c.ProC_UPDATE = Now
        Dim db As New SqlCustomer
        db.InsertItem(c)
        ' This is read right after the insert, so one less than GetNextNo's result is the new
        ' row's C_ID.
        Return db.GetNextNo("select C_ID from M_CUSTOMER order by C_ID desc") - 1
    End Function

    <Fact>
    Public Sub Login_with_the_right_password_opens_the_main_window()
        TestDb.Fresh()
        Dim shown As Form = Nothing
        ' Login, notice and main window each open modally from the one before, so every handler is
        ' queued inside the previous one before the click that opens the next.
        TestDb.OnNextDialog(Sub(login As Form)
                                Dim f = DirectCast(login, Forlogin)
                                f.cmb_employee.SelectedValue = 1D
                                f.txt_PASSWORD.Text = "admin"
                                TestDb.OnNextDialog(Sub(notice As Form)
                                                        TestDb.OnNextDialog(Sub(main As Form)
                                                                                shown = main
                                                                                main.Close()
                                                                            End Sub)
                                                        DirectCast(notice, ForLoginSwitch).btn_ok.PerformClick()
                                                    End Sub)
                                f.btn_ok.PerformClick()
                            End Sub)
        ' main runs the whole start-up and returns only after the main window is closed.
        Module1.main()
        Assert.IsType(Of ForMain)(shown)
        Assert.Equal(1D, Module1.EMPLOYEE_ing.ProEMP_ID)
        Assert.False(Module1.Bln_Registrat)
    End Sub

    <Fact>
    Public Sub A_wrong_password_is_refused_and_the_login_stays_open()
        TestDb.Fresh()
        Dim f As New Forlogin
        Assert.True(f.SetForm())
        f.Show()
        f.cmb_employee.SelectedValue = 1D
        f.txt_PASSWORD.Text = "wrong"
        ' The refusal box is closed so that PerformClick can return.
        TestDb.OnNextDialog(Sub(msg As Form) msg.Close())
        f.btn_ok.PerformClick()
        ' A refused login leaves the state at Cancel and no employee set, and the form stays open
        ' for another try.
        Assert.Equal(Forlogin.EnumFormEnd.Cancel, f.FormState)
        Assert.Null(f.ProEmployeeItem)
        Assert.True(f.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub A_kana_tab_lists_its_customers_and_shows_the_chosen_one()
        TestDb.Fresh()
        AddCustomer("加藤商事", "かとうしょうじ")
        AddCustomer("佐藤工業", "さとうこうぎょう")
        Dim f As New ForMain
        Assert.True(f.SetForm())
        f.Show()
        f.tbc_first.SelectedIndex = 2
        ' Changing SelectedIndex alone is not enough; the Click is fired too, because the listing
        ' is refreshed in response to it.
        TestDb.Fire(f.tbc_first, "Click")
        ' 佐藤工業 starts with さ, so it belongs to another tab and only 加藤商事 is listed here.
        Assert.Equal(1, f.lb_customers.Items.Count)
        Assert.Equal("加藤商事", f.lab_name.Text)
        Assert.Equal("かとうしょうじ", f.lab_NAME_KANA.Text)
        f.Dispose()
    End Sub

End Class
