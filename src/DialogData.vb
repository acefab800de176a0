Option Strict On
Option Explicit On

Imports System.IO
Imports System.IO.File

Public Class DialogData

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The file is overwritten on every close, so leaving by Cancel still saves the current radio
    ''' selections; the DialogResult set by the buttons does not change what is written.
    ''' </summary>
    Private Sub DialogData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim sw As New StreamWriter(Curdr + "\DataStat.ini")
            If rbnData.Checked = True Then
                DataMode = 1
                sw.WriteLine("1")
            ElseIf rbnNC.Checked = True Then
                DataMode = 2
                sw.WriteLine("2")
            Else
                DataMode = 3
                sw.WriteLine("3")
            End If
            If rbnUnit1.Checked = True Then
                DataUnit = 1
                sw.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                DataUnit = 2
                sw.WriteLine("2")
            Else
                DataUnit = 3
                sw.WriteLine("3")
            End If
            sw.Close()
        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "DataStat.ini file is can't Write." & ControlChars.CrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "DataStat.ini ファイルが書き込めません。" & ControlChars.CrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    Private Sub DialogData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Curdr is set here before the file path is built, and FormClosing reuses it for the
        ' write.
        Curdr = Application.StartupPath
        Try
            If Exists(Curdr + "\DataStat.ini") Then
                Using sr As New StreamReader(Curdr + "\DataStat.ini")
                ' Line one is the mode and line two the unit, the order FormClosing writes; a
                ' non-numeric line makes CInt throw into the Catch below.
                DataMode = CInt(sr.ReadLine)
                DataUnit = CInt(sr.ReadLine)
                If DataMode = 1 Then
                    rbnData.Checked = True
                ElseIf DataMode = 2 Then
                    rbnNC.Checked = True
                Else
                    rbnNoNC.Checked = True
                End If
                If DataUnit = 1 Then
                    rbnUnit1.Checked = True
                ElseIf DataUnit = 2 Then
                    rbnUnit1000.Checked = True
                Else
                    ' Likewise a unit of 3 or any other value checks rbnUnit100.
                    rbnUnit100.Checked = True
                End If
                End Using
            End If
            If English = True Then
                Me.Text = "READ DATA"
                Label1.Text = "Select Data Mode"
                rbnData.Text = "EasyPro Data"
                rbnNC.Text = "NC data"
                rbnNoNC.Text = "Others"
                Label4.Text = "Decimal Point"
            End If
        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "\DataStat.ini can't read." & ControlChars.CrLf & ex.Message)
            Else
                MsgBox(Curdr & "\DataStat.ini ファイルが読めません。" & ControlChars.CrLf & ex.Message)
            End If
        End Try
    End Sub
End Class
