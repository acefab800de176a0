<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormProfileR
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Dim at class level makes these fields Private, unlike the Friend controls, so only this
    ''' class can use them. As Strings they start as Nothing, not an empty string, until something
    ''' assigns them.
    ''' </summary>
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

    ''' <summary>
    ''' Both paths start as Nothing. A file operation that reads one before it is set receives
    ''' Nothing.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath3 As String

    ''' <summary>
    ''' Color is a structure, so these start as Color.Empty until assigned. Restoring a control from
    ''' them before they are set applies Color.Empty.
    ''' </summary>
    Dim OrgColorF As Color
    Dim OrgColorB As Color

    ''' <summary>
    ''' InitializeComponent creates every WithEvents control the designer files declare. Until it
    ''' returns, each of those fields is Nothing, so any setup code that reads or writes a control
    ''' must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer adds nothing that needs disposing, so the
        ' check avoids a NullReferenceException. Managed components are released only when
        ' disposing is True, because a finalizer call must not touch other managed objects.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether disposing is True or False, so the form's own handle and
        ' child controls are always released. Returning before it would leak them.
        MyBase.Dispose(disposing)
    End Sub

End Class
