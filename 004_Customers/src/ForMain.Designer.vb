Partial Public Class ForMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents tp_3 As System.Windows.Forms.TabPage
    Friend WithEvents tp_2 As System.Windows.Forms.TabPage
    Friend WithEvents tp_1 As System.Windows.Forms.TabPage
    Friend WithEvents tp_skyu As System.Windows.Forms.TabPage
    Friend WithEvents ID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chIco As System.Windows.Forms.ColumnHeader
    Friend WithEvents tp_business As System.Windows.Forms.TabPage
    Friend WithEvents dnp2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents dnp1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents tp_visit As System.Windows.Forms.TabPage
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents tp_action As System.Windows.Forms.TabPage
    Friend WithEvents tp_11 As System.Windows.Forms.TabPage
    Friend WithEvents tp_10 As System.Windows.Forms.TabPage
    Friend WithEvents tp_9 As System.Windows.Forms.TabPage
    Friend WithEvents tp_8 As System.Windows.Forms.TabPage
    Friend WithEvents tp_7 As System.Windows.Forms.TabPage
    Friend WithEvents tp_6 As System.Windows.Forms.TabPage
    Friend WithEvents tp_5 As System.Windows.Forms.TabPage
    Friend WithEvents tp_4 As System.Windows.Forms.TabPage
    Friend WithEvents tp_reasult As System.Windows.Forms.TabPage
    Friend WithEvents btn_Analy As System.Windows.Forms.Button
    Friend WithEvents tp_mits As System.Windows.Forms.TabPage
    Friend WithEvents lab_meg_files As System.Windows.Forms.Label
    Friend WithEvents ch_type As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn_add_files As System.Windows.Forms.Button
    Friend WithEvents FilesView As System.Windows.Forms.ListView
    Friend WithEvents img_files As System.Windows.Forms.ImageList
    Friend WithEvents chBIKOU As System.Windows.Forms.ColumnHeader
    Friend WithEvents chModified As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents Pb_help As System.Windows.Forms.PictureBox
End Class
