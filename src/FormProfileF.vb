' Windows Forms form that declares a set of private string fields and two Color fields, calls
' InitializeComponent from its constructor, and disposes its component container along with the
' base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormProfileF
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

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
    Private FilePath As String
    Private FilePath3 As String
    ''' <summary>
    ''' Dim at class level declares these fields as Private.
    ''' </summary>
    Dim OrgColorF As Color
    Dim OrgColorB As Color

    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components may be Nothing if no components were added; when disposing is False, managed
        ' objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
