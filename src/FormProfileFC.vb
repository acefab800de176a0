''' <summary>
''' FormProfileFCクラス
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormProfileFC
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Despite the txt prefix these are plain String fields, not TextBox controls. They start as
    ''' Nothing, so code reading them must allow for that before any value is stored.
    ''' </summary>
    Private txtNo As String
    Private txtXV As String
    Private txtYV As String
    Private txtCorner As String
    Private txtBX As String
    Private txtBY As String
    Private txtAng As String
    Private txtBXV As String
    Private txtBYV As String
    Private txtTYPE As String
    Private txtAng2 As String


    ''' <summary>
    ''' Both paths start as Nothing and are not set in this constructor. Code that builds a file
    ''' name from them must handle that case.
    ''' </summary>
    Private FilePath As String
    Private FilePath3 As String

    ''' <summary>
    ''' Color is a structure, so these fields hold Color.Empty until assigned, not any control's
    ''' real color. Anything restoring from them must run only after they have been set.
    ''' </summary>
    Private OrgColorF As Color
    Private OrgColorB As Color

    ''' <summary>
    ''' Every WithEvents field of the designer files starts as Nothing. This constructor assigns
    ''' them only through InitializeComponent, so that call must come before any member uses a
    ''' control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True. On the finalizer path they
        ' may already be gone and must not be touched. components stays Nothing if no component
        ' was ever added to it, so the null check is required.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, after the components are released, so the form's own
        ' handle and child controls are freed even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
