' A modal prompt that asks, through two radio buttons, whether to read the readme and exposes the
' answer in FormState once it hides. Its OK picture box swaps between two ImageList1 images on
' hover. Its constructor registers an assembly resolver before InitializeComponent, so the
' resources can load.
Option Explicit On 

Imports System.Windows.Forms

Partial Public Class forread
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        ' The images are read through System.Resources.Extensions, which the build names as version
        ' 4.0.0.0: installutil's config has no binding redirect to the copy beside this assembly.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveResourcesExtensions

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Shared Function ResolveResourcesExtensions(ByVal sender As Object, ByVal e As ResolveEventArgs) As System.Reflection.Assembly
        ' Returning Nothing for any other assembly leaves those requests to the normal load
        ' failure or to other handlers.
        If New System.Reflection.AssemblyName(e.Name).Name <> "System.Resources.Extensions" Then Return Nothing
        ' The DLL is loaded from the directory of the assembly that contains forread, not from the
        ' host process's directory.
        Return System.Reflection.Assembly.LoadFrom(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(GetType(forread).Assembly.Location), "System.Resources.Extensions.dll"))
    End Function

    Public Enum EnumFormEnd
        read
        onread
    End Enum
    ''' <summary>
    ''' Defaults to read, so closing the window without clicking OK still reports read.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.read
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return Me.menmFormEnd
        End Get
    End Property
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Preselecting rd_1 keeps the initial selection consistent with the read default.
        Me.rd_1.Checked = True
        Me.pb_ok.BackgroundImage = Me.ImageList1.Images.Item(0)
    End Sub

    Private Sub btn_ok_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb_ok.MouseHover
        Me.pb_ok.BackgroundImage = Me.ImageList1.Images.Item(1)
    End Sub

    Private Sub btn_ok_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb_ok.MouseLeave
        Me.pb_ok.BackgroundImage = Me.ImageList1.Images.Item(0)
    End Sub

    ''' <summary>
    ''' Only rd_1 maps to read, and any other checked option yields onread.
    ''' </summary>
    Private Sub pb_ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb_ok.Click
        If Me.rd_1.Checked = True Then
            Me.menmFormEnd = EnumFormEnd.read
        Else
            Me.menmFormEnd = EnumFormEnd.onread
        End If
        ' Hiding ends the ShowDialog call while keeping the form alive, so the caller can still
        ' read FormState.
        Me.Hide()
    End Sub
End Class
