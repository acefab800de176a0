' Partial Windows Forms class whose constructor builds the designer controls and whose Dispose
' override releases the designer's component container before the base form cleans up; it also
' declares string and color fields.
Imports System.Runtime.InteropServices
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormProfileRC
    Inherits System.Windows.Forms.Form

    Dim txtNo As String
    Dim txtXV As String
    Dim txtYV As String
    Dim txtCorner As String
    Dim txtBX As String
    Dim txtBY As String
    Dim txtAng As String
    Dim txtBXV As String
    Dim txtBYV As String
    Dim txtTYPE As String
    Dim txtAng2 As String
    Dim FilePath As String
    Dim FilePath3 As String
#Region "ボタンカラー変更（Mouse)"
    Dim OrgColorF As System.Drawing.Color
    Dim OrgColorB As System.Drawing.Color
#End Region

    ''' <summary>
    ''' InitializeComponent must run here, before any control on the form is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 은(는) Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container can be Nothing when no designer components exist, so it is checked first.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on both paths, whatever disposing is.
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

End Class
