Imports System.Reflection

' The forms share CommonModule and the ini files beside the program, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: runs a click that opens modal windows, answers them and records what they said.
''' </summary>
Public Module Ui
    ''' <summary>
    ''' Runs act. Each message box it shows is recorded and answered with the next of answers (OK
    ''' when they run out). Every other window that opens is handed once to onForm, which may fill
    ''' it in and close it. Returns the message texts in order.
    ''' </summary>
    Public Function Run(ByVal act As Action, ByVal onForm As Action(Of Form), ByVal ParamArray answers() As DialogResult) As List(Of String)
        Dim texts As New List(Of String)
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim k As Integer = 0
        Dim started As Date = Now
        Using t As New Timer With {.Interval = 40}
            AddHandler t.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If seen.Contains(f) OrElse Not f.Visible Then Continue For
                        seen.Add(f)
                        If f.GetType().Name = "MessageBoxForm" Then
                            texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                            f.DialogResult = If(k < answers.Length, answers(k), DialogResult.OK)
                            k += 1
                        ElseIf onForm IsNot Nothing Then
                            onForm(f)
                        End If
                    Next
                    ' A window that nobody answers would hang the test run.
                    If (Now - started).TotalSeconds > 30 Then
                        t.Stop()
                        texts.Add("TIMEOUT")
                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                            If f.Modal Then f.DialogResult = DialogResult.Cancel
                        Next
                    End If
                End Sub
            t.Start()
            act()
            t.Stop()
        End Using
        Return texts
    End Function

    Public Function Messages(ByVal act As Action, ByVal ParamArray answers() As DialogResult) As List(Of String)
        Return Run(act, Nothing, answers)
    End Function

    ''' <summary>
    ''' Deletes the settings files that the forms write beside the program, so each test starts
    ''' from the designers' defaults.
    ''' </summary>
    Public Sub CleanIni()
        For Each name As String In {"Parameter.ini", "Language.ini", "DataStat.ini", "EasyProBackup", "EasyProBackup2"}
            File.Delete(Path.Combine(Application.StartupPath, name))
        Next
        For Each f As String In Directory.GetFiles(Application.StartupPath, "EasyProf*.ini")
            File.Delete(f)
        Next
    End Sub

    ''' <summary>A new empty folder for output files.</summary>
    Public Function TempDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "easypro-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function
End Module
