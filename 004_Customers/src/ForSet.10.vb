' Builds parameterized insert and update commands for M_CUSTOMER from a field list, and runs the
' product list screen: loading, binding, adding, editing, deleting and handing rows to a CSV field
' selector. The field list is the first table of a DataSet, read in ORDER_ID order. Each
' recognised C_OUT_FILD_VALUE adds one column and one positional "?" marker, and the parameters
' must be added in the same order as the markers. For products, a button or a double-click opens
' ForEditProduct, SqlProduct writes the change, and GetProductItems refills mdst_product and
' rebinds dg_product through GataGridFresh_Product.
Option Strict Off
Option Explicit On 
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class ForSet
	Inherits System.Windows.Forms.Form

#Region "インサートコマンド商品"

    ''' <summary>
    ''' Builds an insert whose column list follows the field list in dst.Tables(0). OLE DB binds "?"
    ''' markers by position, not by name, so each Case appends a column name, a marker and a
    ''' parameter together. Example: rows (ORDER_ID 2, C_PHONE) and (ORDER_ID 1, C_NAME) give
    ''' "insert into M_CUSTOMER(C_NAME,C_PHONE,WORDTYPE)values(?,?,?)" with parameters C_NAME,
    ''' C_PHONE, WORDTYPE.
    ''' </summary>
    Private Function IntAddCmd(ByVal dst As System.Data.DataSet) As System.Data.OleDb.OleDbCommand
        Dim cmdAdd As System.Data.OleDb.OleDbCommand
        cmdAdd = New System.Data.OleDb.OleDbCommand
        ' Both strings are left open. Every matched field appends a trailing comma, and the fixed
        ' WORDTYPE entry at the end closes both lists.
        Dim strInsert As String = "insert into M_CUSTOMER("
        Dim strValue As String = "values("
        Dim dv As DataView
        dv = dst.Tables(0).DefaultView
        ' Sorting the table's shared DefaultView puts the fields in ORDER_ID order. The sort stays
        ' on that view after the method returns, so other code reading the same view sees this
        ' order too.
        dv.Sort = "ORDER_ID asc "
        Dim i As Decimal
        ' Field names that match no Case add nothing. If no rows match, the command becomes just
        ' "insert into M_CUSTOMER(WORDTYPE)values(?)".
        For i = 0 To dv.Count - 1
            Dim ld_value As Object = dv.Item(CType(i, Integer)).Item("C_OUT_FILD_VALUE")
            Select Case ld_value
                Case "C_KUBUN1"
                    strInsert = strInsert & "C_KUBUN1" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_KUBUN1", OleDbType.Decimal)
                    ' The values set in each Case are fixed here and do not come from the
                    ' field-list row.
                    OraParam.Value = 99
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_KUBUN2"
                    strInsert = strInsert & "C_KUBUN2" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_KUBUN2", OleDbType.Decimal)
                    OraParam.Value = 99
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_KUBUN3"
                    strInsert = strInsert & "C_KUBUN3" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_KUBUN3", OleDbType.Decimal)
                    OraParam.Value = 99
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_BUNRUI1"
                    strInsert = strInsert & "C_BUNRUI1" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_BUNRUI1", OleDbType.Decimal)
                    OraParam.Value = 99
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_BUNRUI2"
                    strInsert = strInsert & "C_BUNRUI2" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_BUNRUI2", OleDbType.Decimal)
                    OraParam.Value = 99
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_BUNRUI3"
                    strInsert = strInsert & "C_BUNRUI3" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_BUNRUI3", OleDbType.Decimal)
                    OraParam.Value = 99
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_STATUS"
                    strInsert = strInsert & "C_STATUS" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_STATUS", OleDbType.Decimal)
                    OraParam.Value = 0
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_NAME"
                    strInsert = strInsert & "C_NAME" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_NAME", OleDbType.VarChar, 128)
                    OraParam.Value = ""
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_NAME_KANA"
                    strInsert = strInsert & "C_NAME_KANA" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_NAME_KANA", OleDbType.VarChar, 128)
                    OraParam.Value = ""
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_POSTAL_CODE"
                    strInsert = strInsert & "C_POSTAL_CODE" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_POSTAL_CODE", OleDbType.VarChar, 8)
                    ' Adding the parameter before setting its Value still works, because the
                    ' collection holds the same parameter object.
                    cmdAdd.Parameters.Add(OraParam)
                    OraParam.Value = ""
                Case "C_ADDR"
                    strInsert = strInsert & "C_ADDR" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_ADDR", OleDbType.VarChar, 256)
                    OraParam.Value = ""
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_ADDR_KANA"
                    strInsert = strInsert & "C_ADDR_KANA" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_ADDR_KANA", OleDbType.VarChar, 512)
                    OraParam.Value = ""
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_PHONE"
                    strInsert = strInsert & "C_PHONE" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_PHONE", OleDbType.VarChar, 14)
                    OraParam.Value = ""
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_FAX"
                    strInsert = strInsert & "C_FAX" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_FAX", OleDbType.VarChar, 14)
                    OraParam.Value = ""
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_EMAIL"
                    strInsert = strInsert & "C_EMAIL" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_EMAIL", OleDbType.VarChar, 64)
                    OraParam.Value = ""
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_TANTOU"
                    strInsert = strInsert & "C_TANTOU" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_TANTOU", OleDbType.VarChar, 64)
                    OraParam.Value = ""
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_TANTOU_ADDR"
                    strInsert = strInsert & "C_TANTOU_ADDR" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_TANTOU_ADDR", OleDbType.VarChar, 64)
                    cmdAdd.Parameters.Add(OraParam)
                    OraParam.Value = ""
                Case "C_REGDATE"
                    strInsert = strInsert & "C_REGDATE" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_REGDATE", OleDbType.Date)
                    ' Now is read while the command is being built, not when it runs, so a command
                    ' kept and run later carries the build time.
                    OraParam.Value = Now
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_DELDATE"
                    strInsert = strInsert & "C_DELDATE" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_DELDATE", OleDbType.Date)
                    OraParam.Value = "1900-01-01 12:00:00"
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_SUPPORT_MAN"
                    strInsert = strInsert & "C_SUPPORT_MAN" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_SUPPORT_MAN", OleDbType.Decimal)
                    OraParam.Value = -1
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_DELETE"
                    strInsert = strInsert & "C_DELETE" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_DELETE", OleDbType.Decimal)
                    OraParam.Value = -1
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_ACTION"
                    strInsert = strInsert & "C_ACTION" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_ACTION", OleDbType.Decimal)
                    OraParam.Value = -1
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_SHOW"
                    strInsert = strInsert & "C_SHOW" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_SHOW", OleDbType.Decimal)
                    OraParam.Value = 0
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_CANEMAIL"
                    strInsert = strInsert & "C_CANEMAIL" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_CANEMAIL", OleDbType.Decimal)
                    OraParam.Value = 0
                    cmdAdd.Parameters.Add(OraParam)
                Case "C_UPDATE"
                    strInsert = strInsert & "C_UPDATE" & ","
                    strValue = strValue & "?" & ","
                    Dim OraParam As OleDbParameter = New OleDbParameter("C_UPDATE", OleDbType.Date)
                    OraParam.Value = Now
                    cmdAdd.Parameters.Add(OraParam)
            End Select
        Next
        ' WORDTYPE is always the last column and the last marker, whatever fields came before it.
        strInsert = strInsert & "WORDTYPE)"
        strValue = strValue & "?" & ")"
        ' No Value is set on the WORDTYPE parameter here, so it must be filled before the command
        ' runs.
        Dim OraParam2 As OleDbParameter = New OleDbParameter("WORDTYPE", OleDbType.Decimal)
        cmdAdd.Parameters.Add(OraParam2)
        ' There is no space between ")" and "values(", so the text reads
        ' "...WORDTYPE)values(...)".
        cmdAdd.CommandText = strInsert & strValue
        Return cmdAdd
    End Function
#End Region

#Region "アップデートコマンド"
    ''' <summary>
    ''' Returns an update that sets the listed fields and filters on C_NAME. Example: with fields
    ''' C_NAME and C_PHONE, GetUpCmdPares leaves "update M_CUSTOMER set C_NAME=?,C_PHONE=?,", and
    ''' this method turns it into "update M_CUSTOMER set C_NAME=?,C_PHONE=? where C_NAME=? " with
    ''' parameters C_NAME, C_PHONE, C_NAME_OLD. The index argument is passed on to GetUpCmdPares
    ''' unchanged.
    ''' </summary>
    Private Function IntUpCmdByName(ByVal dst As DataSet, ByRef index As Integer) As OleDbCommand
        IntUpCmdByName = New OleDbCommand
        '　可変のパラメーターの追加と末尾と条件文のコマンドを返す
        GetUpCmdPares(IntUpCmdByName, dst, index)
        '条件文のパラメーター追加

        Dim intUpPara4 As New OleDbParameter("C_NAME_OLD", OleDbType.VarChar, 128)
        ' C_NAME_OLD is added after every SET parameter so that it lines up with the last marker,
        ' the one in the WHERE clause.
        IntUpCmdByName.Parameters.Add(intUpPara4)

        ' The text is trimmed first, then its last character is removed. That character is the
        ' comma GetUpCmdPares leaves after the last "field=?".
        IntUpCmdByName.CommandText = IntUpCmdByName.CommandText.Trim.Substring(0, IntUpCmdByName.CommandText.Trim.Length - 1)
        IntUpCmdByName.CommandText = IntUpCmdByName.CommandText & " where C_NAME=? "

    End Function
    ''' <summary>
    ''' Returns an update filtered on C_ID. After GetUpCmdPares, index is the sorted-view position
    ''' of the C_NAME row, or whatever the caller passed if C_NAME is not listed. So a caller
    ''' passing -1 gets the extra WORDTYPE assignment only when C_NAME is among the fields.
    ''' </summary>
    Private Function IntUpCmdByC_Id(ByVal dst As DataSet, ByRef index As Integer) As OleDbCommand
        IntUpCmdByC_Id = New OleDbCommand
        '　可変のパラメーターの追加と末尾と条件文のコマンドを返す
        GetUpCmdPares(IntUpCmdByC_Id, dst, index)
        ' When WORDTYPE is appended, the trailing comma from GetUpCmdPares already separates it.
        ' Example: "update M_CUSTOMER set C_NAME=?,WORDTYPE=?  where C_ID=? " with parameters
        ' C_NAME, WORDTYPE, C_ID_Old.
        If Not index = -1 Then
            '''''''''結合に使用する特定顧客の場合対応'''''''''''''
            IntUpCmdByC_Id.CommandText = IntUpCmdByC_Id.CommandText & "WORDTYPE=? "
            Dim intUpPara6 As New OleDbParameter("WORDTYPE", OleDbType.Decimal)
            IntUpCmdByC_Id.Parameters.Add(intUpPara6)
            '''''''''結合に使用する特定顧客の場合対応　ここまで
        Else
            ' Without the WORDTYPE clause, the trailing comma is removed so that the WHERE clause
            ' follows the last assignment directly.
            IntUpCmdByC_Id.CommandText = IntUpCmdByC_Id.CommandText.Trim.Substring(0, IntUpCmdByC_Id.CommandText.Trim.Length - 1)
        End If
        '条件文のパラメーター追加
        Dim intUpPara4 As New OleDbParameter("C_ID_Old", OleDbType.Decimal)
        IntUpCmdByC_Id.Parameters.Add(intUpPara4)
        ' C_ID_Old was added just above as the last parameter, matching this final marker.
        IntUpCmdByC_Id.CommandText = IntUpCmdByC_Id.CommandText & " where C_ID=? "

    End Function
    ''' <summary>
    ''' Shared by both update builders. It adds one "field=?," pair and one parameter per recognised
    ''' field, in ORDER_ID order, and leaves the trailing comma for the caller to close. cmd is a
    ''' reference, so the parameters go onto the caller's command. No WHERE clause or WORDTYPE
    ''' parameter is added here.
    ''' </summary>
    Private Function GetUpCmdPares(ByVal cmd As OleDbCommand, ByVal dst As DataSet, ByRef index As Integer)
        Dim dtview As DataView
        Dim i As Decimal
        Dim OraParam As OleDbParameter
        Dim strUp As String = "update M_CUSTOMER set "
        Dim ld_value As Object
        dtview = dst.Tables(0).DefaultView
        ' This uses the same ORDER_ID sort on the shared DefaultView as the insert builder, so
        ' insert and update see the fields in the same order.
        dtview.Sort = "ORDER_ID asc "
        For i = 0 To dtview.Count - 1
            ld_value = dtview.Item(CType(i, Integer)).Item("C_OUT_FILD_VALUE")
            Select Case ld_value
                Case "C_KUBUN1"
                    strUp = strUp & "C_KUBUN1=?" & ","
                    OraParam = New OleDbParameter("C_KUBUN1", OleDbType.Decimal)
                    OraParam.Value = 0
                    cmd.Parameters.Add(OraParam)
                Case "C_KUBUN2"
                    strUp = strUp & "C_KUBUN2=?" & ","
                    OraParam = New OleDbParameter("C_KUBUN2", OleDbType.Decimal)
                    OraParam.Value = 0
                    cmd.Parameters.Add(OraParam)
                Case "C_KUBUN3"
                    strUp = strUp & "C_KUBUN3=?" & ","
                    OraParam = New OleDbParameter("C_KUBUN3", OleDbType.Decimal)
                    OraParam.Value = 1
                    cmd.Parameters.Add(OraParam)
                Case "C_BUNRUI1"
                    strUp = strUp & "C_BUNRUI1=?" & ","
                    OraParam = New OleDbParameter("C_BUNRUI1", OleDbType.Decimal)
                    OraParam.Value = 99
                    cmd.Parameters.Add(OraParam)
                Case "C_BUNRUI2"
                    strUp = strUp & "C_BUNRUI2=?" & ","
                    OraParam = New OleDbParameter("C_BUNRUI2", OleDbType.Decimal)
                    OraParam.Value = 99
                    cmd.Parameters.Add(OraParam)
                Case "C_BUNRUI3"
                    strUp = strUp & "C_BUNRUI3=?" & ","
                    OraParam = New OleDbParameter("C_BUNRUI3", OleDbType.Decimal)
                    OraParam.Value = 99
                    cmd.Parameters.Add(OraParam)
                Case "C_STATUS"
                    strUp = strUp & "C_STATUS=?" & ","
                    OraParam = New OleDbParameter("C_STATUS", OleDbType.Decimal)
                    OraParam.Value = 0
                    cmd.Parameters.Add(OraParam)
                Case "C_NAME"
                    strUp = strUp & "C_NAME=?" & ","
                    ' The index recorded is the row's position in the sorted view, not in the
                    ' table. It is written only when a C_NAME row exists; otherwise the caller's
                    ' value stays.
                    index = CType(i, Integer)
                    OraParam = New OleDbParameter("C_NAME", OleDbType.VarChar, 128)
                    OraParam.Value = ""
                    cmd.Parameters.Add(OraParam)
                Case "C_NAME_KANA"
                    strUp = strUp & "C_NAME_KANA=?" & ","
                    OraParam = New OleDbParameter("C_NAME_KANA", OleDbType.VarChar, 128)
                    OraParam.Value = ""
                    cmd.Parameters.Add(OraParam)
                Case "C_POSTAL_CODE"
                    strUp = strUp & "C_POSTAL_CODE=?" & ","
                    OraParam = New OleDbParameter("C_POSTAL_CODE", OleDbType.VarChar, 8)
                    OraParam.Value = ""
                    cmd.Parameters.Add(OraParam)
                Case "C_ADDR"
                    strUp = strUp & "C_ADDR=?" & ","
                    OraParam = New OleDbParameter("C_ADDR", OleDbType.VarChar, 256)
                    OraParam.Value = ""
                    cmd.Parameters.Add(OraParam)
                Case "C_ADDR_KANA"
                    strUp = strUp & "C_ADDR_KANA=?" & ","
                    OraParam = New OleDbParameter("C_ADDR_KANA", OleDbType.VarChar, 512)
                    OraParam.Value = ""
                    cmd.Parameters.Add(OraParam)
                Case "C_PHONE"
                    strUp = strUp & "C_PHONE=?" & ","
                    OraParam = New OleDbParameter("C_PHONE", OleDbType.VarChar, 14)
                    OraParam.Value = ""
                    cmd.Parameters.Add(OraParam)
                Case "C_FAX"
                    strUp = strUp & "C_FAX=?" & ","
                    OraParam = New OleDbParameter("C_FAX", OleDbType.VarChar, 14)
                    OraParam.Value = ""
                    cmd.Parameters.Add(OraParam)
                Case "C_EMAIL"
                    strUp = strUp & "C_EMAIL=?" & ","
                    OraParam = New OleDbParameter("C_EMAIL", OleDbType.VarChar, 64)
                    OraParam.Value = ""
                    cmd.Parameters.Add(OraParam)
                Case "C_TANTOU"
                    strUp = strUp & "C_TANTOU=?" & ","
                    OraParam = New OleDbParameter("C_TANTOU", OleDbType.VarChar, 64)
                    OraParam.Value = ""
                    cmd.Parameters.Add(OraParam)
                Case "C_TANTOU_ADDR"
                    strUp = strUp & "C_TANTOU_ADDR=?" & ","
                    OraParam = New OleDbParameter("C_TANTOU_ADDR", OleDbType.VarChar, 64)
                    OraParam.Value = ""
                    cmd.Parameters.Add(OraParam)
                Case "C_REGDATE"
                    strUp = strUp & "C_REGDATE=?" & ","
                    OraParam = New OleDbParameter("C_REGDATE", OleDbType.Date)
                    OraParam.Value = Now
                    cmd.Parameters.Add(OraParam)
                Case "C_DELDATE"
                    strUp = strUp & "C_DELDATE=?" & ","
                    OraParam = New OleDbParameter("C_DELDATE", OleDbType.Date)
                    OraParam.Value = "1900-01-01 12:00:00"
                    cmd.Parameters.Add(OraParam)
                Case "C_SUPPORT_MAN"
                    strUp = strUp & "C_SUPPORT_MAN=?" & ","
                    OraParam = New OleDbParameter("C_SUPPORT_MAN", OleDbType.Decimal)
                    OraParam.Value = -1
                    cmd.Parameters.Add(OraParam)
                Case "C_DELETE"
                    strUp = strUp & "C_DELETE=?" & ","
                    OraParam = New OleDbParameter("C_DELETE", OleDbType.Decimal)
                    OraParam.Value = -1
                    cmd.Parameters.Add(OraParam)
                Case "C_ACTION"
                    strUp = strUp & "C_ACTION=?" & ","
                    OraParam = New OleDbParameter("C_ACTION", OleDbType.Decimal)
                    OraParam.Value = -1
                    cmd.Parameters.Add(OraParam)
                Case "C_SHOW"
                    strUp = strUp & "C_SHOW=?" & ","
                    OraParam = New OleDbParameter("C_SHOW", OleDbType.Decimal)
                    OraParam.Value = 0
                    cmd.Parameters.Add(OraParam)
                Case "C_CANEMAIL"
                    strUp = strUp & "C_CANEMAIL=?" & ","
                    OraParam = New OleDbParameter("C_CANEMAIL", OleDbType.Decimal)
                    OraParam.Value = 0
                    cmd.Parameters.Add(OraParam)
                Case "C_UPDATE"
                    strUp = strUp & "C_UPDATE=?" & ","
                    OraParam = New OleDbParameter("C_UPDATE", OleDbType.Date)
                    OraParam.Value = Now
                    cmd.Parameters.Add(OraParam)
            End Select
        Next
        ' The command text is set only once the loop ends. Until then the command holds parameters
        ' but no text.
        cmd.CommandText = strUp
    End Function
#End Region

#Region "取得"
    ''' <summary>
    ''' Reloads every product row from V_PRODUCT3, newest ITEM_NO first, into mdst_product and
    ''' rebinds the grid. Any exception is shown in a message box and not passed on, so callers
    ''' cannot tell whether the refill worked.
    ''' </summary>
    Private Sub GetProductItems()
        Dim db As SqlProduct
        Dim pit As ProductInfo
        Try
            pit = New ProductInfo
            db = New SqlProduct
            dg_product.DataSource = Nothing ' Unbound before the refill: Mono's grid locks its current cell when its rows change under it.
            mdst_product.Clear()
            ' The table name "table" must match the name GataGridFresh_Product reads and the name
            ' given to the grid styles.
            db.GetItems("select * from V_PRODUCT3 order by ITEM_NO desc ", mdst_product, "table", New OleDbParameter() {})
            GataGridFresh_Product(mdst_product)
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            ' db stays Nothing if the SqlProduct constructor throws, so it is checked before
            ' Dispose.
            If Not db Is Nothing Then
                db.Dispose()
            End If
            db = Nothing
            pit = Nothing
        End Try
    End Sub
#End Region

#Region "商品追加"
    ''' <summary>
    ''' Opens the product editor in insert mode and saves only when it closes with Register. A new
    ''' product is checked against the count limit before it is written, and the grid is reloaded
    ''' after a successful insert.
    ''' </summary>
    Private Sub AddProduct()
        Dim fep As ForEditProduct

        fep = New ForEditProduct

        With fep
            .FormMode = ForEditProduct.EnumFormMode.Insert
            ' When SetForm returns False, the form is disposed and nothing is shown.
            If Not .SetForm Then
                .Dispose()
                Exit Sub
            End If
            .ShowDialog()
            If .FormState = ForEditProduct.EnumFormEnd.Register Then
                Dim db As SqlProduct
                Try
                    db = New SqlProduct
                    ' The limit of 10 is passed here and also shown in the message below, so both
                    ' must change together. The check runs after the user has filled in the
                    ' dialog, so a refused insert discards that input.
                    If Not WetherCanAdd("M_PRODUCT", 10D, db, 0D) Then
                        MsgBox("商品登録可能数は最大" & 10D & "件までです。", 64, "試用制限")
                        Exit Sub
                    End If
                    ' The grid is reloaded only when InsertItem returns True. On False nothing is
                    ' shown.
                    If db.InsertItem(.ProMproduct) Then
                        MsgBox("商品を追加しました。", 64, "商品マスタ")
                        GetProductItems()
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, 48, "エラー")
                Finally
                    If Not db Is Nothing Then
                        db.Dispose()
                    End If
                    db = Nothing
                End Try
            End If
            .Dispose()
        End With
    End Sub
#End Region

#Region "商品編集・削除"
    ''' <summary>
    ''' Opens the product editor in update mode for the grid's current row. The dialog's FormState
    ''' then decides between an update, a delete or nothing.
    ''' </summary>
    Private Sub EditProduct()
        ' CurrentRowIndex is -1 when the grid has no current row, for example when it is empty.
        If dg_product.CurrentRowIndex = -1 Then Exit Sub
        Dim fep As ForEditProduct

        fep = New ForEditProduct
        With fep
            .FormMode = ForEditProduct.EnumFormMode.Update
            ' Column 0 of the current row is taken as the product id. The same cell is read again
            ' below for the update and the delete.
            .SetProduct_Id = dg_product.Item(dg_product.CurrentRowIndex, 0)
            If Not .SetForm Then
                .Dispose()
                Exit Sub
            End If
            .ShowDialog()
            ' FormState holds one value, so at most one of the Register and Delete branches below
            ' runs.
            If .FormState <> ForEditProduct.EnumFormEnd.Cancel Then

                Dim db As SqlProduct
                Try
                    db = New SqlProduct
                    If .FormState = ForEditProduct.EnumFormEnd.Register Then
                        If db.UpdateItem(.ProMproduct, dg_product.Item(dg_product.CurrentRowIndex, 0)) Then
                            MsgBox("商品を修正しました。", 64, "商品マスタ")
                            GetProductItems()
                        End If
                    End If
                    ' Just like the update branch, the grid is reloaded only when the call returns
                    ' True.
                    If .FormState = ForEditProduct.EnumFormEnd.Delete Then
                        If db.DelItem(dg_product.Item(dg_product.CurrentRowIndex, 0)) Then
                            MsgBox("商品を削除しました。", 64, "商品マスタ")
                            GetProductItems()
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, 48, "エラー")
                Finally
                    If Not db Is Nothing Then
                        db.Dispose()
                    End If
                    db = Nothing
                End Try
            End If
            .Dispose()
        End With
    End Sub
#End Region

#Region "イベント"
    Private Sub btn_addproduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_addproduct.Click
        AddProduct()
    End Sub

    Private Sub dg_product_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_product.DoubleClick
        EditProduct()
    End Sub

    ''' <summary>
    ''' On every repaint, when the bound view has rows, the current cell's row is selected again,
    ''' which keeps the current row highlighted. The row check keeps CurrentCell from being used on
    ''' an empty grid.
    ''' </summary>
    Private Sub dg_Product_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_product.Paint
        Dim dv As DataView
        dv = dg_product.DataSource
        If dv Is Nothing Then Exit Sub
        If dv.Count < 1 Then Exit Sub
        dg_product.Select(dg_product.CurrentCell.RowNumber)
    End Sub
#End Region

#Region "DataGrid"
    ''' <summary>
    ''' Binds the "table" table of dst to dg_product through its DefaultView, with delete, edit and
    ''' new turned off so that the grid is read-only. Changes go through the edit dialog instead.
    ''' The bound view is the table's shared DefaultView, so dg_Product_Paint reads it back from
    ''' DataSource.
    ''' </summary>
    Private Function GataGridFresh_Product(ByVal dst As System.Data.DataSet)
        Dim dv As System.Data.DataView

        dv = dst.Tables("table").DefaultView
        dv.AllowDelete = False
        dv.AllowEdit = False
        dv.AllowNew = False

        dg_product.DataSource = dv
        ' The Enum_product values give the column positions for the five visible product columns,
        ' in the same order as the styles built in SetDataGridStyles_Product.
        AdjustColWidth(dg_product, "table", New Integer() { _
                                                      CInt(Enum_product.product_no), _
                                                      CInt(Enum_product.item_name), _
                                                      CInt(Enum_product.category1_name), _
                                                      CInt(Enum_product.category2_name), _
                                                      CInt(Enum_product.category3_name) _
                                                      }, False)

    End Function

    ''' <summary>
    ''' Replaces the grid's table styles with one style holding five product columns. Each column is
    ''' mapped to a field of the "table" table and given a Japanese header.
    ''' </summary>
    Private Sub SetDataGridStyles_Product()
        '１）　グリッドのスタイルをクリア
        '------------------------------------------------------------------------------
        dg_product.TableStyles.Clear()

        '２）　新しいスタイルを作り、その中に列のスタイルを追加する
        '-------------------------------------------------------------------------------
        Dim dgstyle As DataGridTableStyle
        ' Columns appear in the order the calls below add them.
        dgstyle = New DataGridTableStyle
        SetDataGridStyles(dgstyle, "ITEM_NO", "商品No", "table")
        SetDataGridStyles(dgstyle, "ITEM_NAME", "商品名", "table")
        SetDataGridStyles(dgstyle, "CATEGORY1_NAME", "商品カテゴリー大", "table")
        SetDataGridStyles(dgstyle, "CATEGORY2_NAME", "商品カテゴリー中", "table")
        SetDataGridStyles(dgstyle, "CATEGORY3_NAME", "商品カテゴリー小", "table")


        ' The style is added only after every column is in it.
        dg_product.TableStyles.Add(dgstyle)
    End Sub
    ''' <summary>
    ''' Sends the loaded product rows to the CSV field selection form. If no table exists, or the
    ''' table has no rows, nothing opens.
    ''' </summary>
    Private Sub btn_outproduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_outproduct.Click

        ' The table count is checked first, so Tables(0) on the next line is never read from an
        ' empty collection.
        If mdst_product.Tables.Count = 0 Then Exit Sub
        If mdst_product.Tables(0).Rows.Count = 0 Then Exit Sub

        Dim fps_cfp As ForSelect_C_CSV_Filds_product
        fps_cfp = New ForSelect_C_CSV_Filds_product
        With fps_cfp
            .SetMdst_Customer = mdst_product
            ' A False from SetFrom means the form did not prepare itself, so it is disposed
            ' without being shown.
            If Not .SetFrom Then
                .Dispose()
                Exit Sub
            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region

    Private Function InProductDataSet(ByVal count As Decimal)
        '一旦リセットする。
        mdst_product_input.Reset()
        ' Reset drops every table and its columns from mdst_product_input, not just the rows, so
        ' no columns from an earlier call remain.
        Dim fild As Decimal
        Dim dtb_Customer As DataTable
        dtb_Customer = New DataTable("table")
        With dtb_Customer.Columns
            ' Creates string columns named Fild0 through Fild(count-1). For example, count 3 gives
            ' Fild0, Fild1 and Fild2, and count 0 gives a table with no columns.
            For fild = 0 To count - 1
                .Add("Fild" & fild, GetType(String))
            Next
        End With
        ' The new table is named "table", the same name used elsewhere in this form.
        mdst_product_input.Tables.Add(dtb_Customer)
    End Function
End Class
