' Declares the controls and fixed values of a Windows Forms form. Its fields hold one employee
' record (name, e-mail, password entered twice, phone, combo choices, checked authorities) and one
' event record (name, date, notice choice, memo), each beside a DataGrid and add, edit and clear
' buttons. Every control is Friend WithEvents, so any part of this partial class can bind its
' events with Handles clauses. Option Strict Off lets implicit narrowing conversions and late
' binding compile here.
Option Strict Off
Option Explicit On 

Imports Microsoft.VisualBasic
Imports System.IO.File
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient

Partial Public Class ForSet

    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_PASSWORD As System.Windows.Forms.TextBox
    Friend WithEvents clb_AUTHORITY As System.Windows.Forms.CheckedListBox
    Friend WithEvents txt_TEL As System.Windows.Forms.TextBox
    Friend WithEvents dg_dmevent As System.Windows.Forms.DataGrid
    Friend WithEvents dg_employee As System.Windows.Forms.DataGrid
    Friend WithEvents btn_cleardmevent As System.Windows.Forms.Button
    Friend WithEvents btn_adddmevent As System.Windows.Forms.Button
    Friend WithEvents btn_editdmevent As System.Windows.Forms.Button
    Friend WithEvents lab_EVENT_ID As System.Windows.Forms.Label
    Friend WithEvents txt_MEMO As System.Windows.Forms.TextBox
    Friend WithEvents txt_EVENT_NAME As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmb_EVENT_NOTICE As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dtp_EVENT_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btn_editemployee As System.Windows.Forms.Button
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txt_lis_email As System.Windows.Forms.TextBox
    Friend WithEvents txt_lis_path As System.Windows.Forms.TextBox
    Friend WithEvents txt_lis_ip As System.Windows.Forms.TextBox
    Friend WithEvents btn_clearemployee As System.Windows.Forms.Button
    Friend WithEvents btn_addemployee As System.Windows.Forms.Button
    Friend WithEvents txt_PASSWORD2 As System.Windows.Forms.TextBox
    Friend WithEvents btn_open As System.Windows.Forms.Button
    Friend WithEvents cmb_BELONG As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lab_EMP_ID As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmb_STATUS As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt_E_MAIL As System.Windows.Forms.TextBox
    Friend WithEvents txt_EMP_NAME As System.Windows.Forms.TextBox

    ''' <summary>
    ''' These are zero-based indices named as column numbers. The PKID and inner-number names both
    ''' resolve to 0, so a lookup using either one reads the same position.
    ''' </summary>
    Private Const CON_COL_NO_PKID As Integer = 0
    Private Const CON_COL_NO_INNER_NO As Integer = 0
    Private Const CON_COL_NO_SORT_NO As Integer = 3
    ''' <summary>
    ''' mmtoinch is close to 1/25.4 but not its exact inverse: 100 mm times 0.03937 gives 3.937 in,
    ''' and 3.937 times 25.4 gives 99.9998 mm, so a round trip drifts slightly.
    ''' </summary>
    Const mmtoinch As Double = 0.03937
    Const inchtomm As Double = 25.4
    ''' <summary>
    ''' Holds designer-created components and stays Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These are two separate file-name fields, so assigning one leaves the other unchanged.
    ''' </summary>
    Dim m_file_name As String
    Dim mfilename As String
End Class
