' Checks the form's cutting inputs in a fixed order and copies each accepted value into form-level
' fields, which analysis2 then reads. The first failing check shows a message in English or
' Japanese, chosen by the English flag, and returns False. Fields converted before that failure
' keep their new values. When every check passes, the output file paths are built and the result
' of analysis2 becomes the result here.
Partial Public Class FormProfileFC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ist is not read here; it is only passed on to analysis2. True means every check passed and
    ''' analysis2 also succeeded.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' An empty box fails here with its own message. A filled but non-numeric box only fails at
        ' the next check. VB's Or evaluates every operand, but reading Text has no side effects,
        ' so this makes no difference.
        If txtZrapid.Text = "" Or txtZFchange.Text = "" Or txtHeight.Text = "" Or txtDepth.Text = "" Or txtDia.Text = "" _
        Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtKaisu.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' Each of the nine must also read as a number before it is converted below.
        If IsNumeric(txtZrapid.Text) = False Or IsNumeric(txtZFchange.Text) = False Or IsNumeric(txtHeight.Text) = False Or _
           IsNumeric(txtDepth.Text) = False Or IsNumeric(txtDia.Text) = False Or IsNumeric(txtD.Text) = False Or _
           IsNumeric(txtFeed.Text) = False Or IsNumeric(txtSpeed.Text) = False Or IsNumeric(txtKaisu.Text) = False Then
            If English Then
                MsgBox("There is a value that is not a number.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値でないデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' CutterD must be checked first because CutR, derived from it, is the lower bound for the
        ' approach and escape lengths and radii further down.
        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' A 10 diameter gives CutR = 5.
        CutR = CutterD / 2

        ' CInt rounds fractional text rather than rejecting it: "2.5" becomes 2 under banker's
        ' rounding and "0.4" becomes 0. The 0 then fails the positive check below.
        kaisu = CInt(txtKaisu.Text)
        If kaisu <= 0 Then
            If English Then
                MsgBox("Cutting times is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切込回数が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' Nokoshi has no sign check of its own. It matters below only as part of the CutR +
        ' Nokoshi minimum.
        Nokoshi = CDbl(txtD.Text)
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        ' Feed and Speed are rounded to whole numbers by CInt before the zero or minus test, so
        ' "0.3" is rejected as zero.
        If Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' Zero is allowed for both heights; only negative values are refused.
        RapidZ = CDbl(txtZrapid.Text)
        If RapidZ < 0 Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ZFchange = CDbl(txtZFchange.Text)
        If ZFchange < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' FinishH and ZDepth are stored without any range check.
        FinishH = CDbl(txtHeight.Text)
        ZDepth = CDbl(txtDepth.Text)

        ' Each radio pair is stored as a 1/0 flag rather than a Boolean.
        If RdoBtnYes.Checked Then
            G92 = 1
        Else
            G92 = 0
        End If

        If rbnRapid.Checked Then
            ReturnHeight = 1
        Else
            ReturnHeight = 0
        End If

        ' In auto mode only the approach length is needed. Otherwise explicit X/Y coordinates are
        ' required. The two modes fill different fields, so fields from the unused mode keep
        ' whatever values they held before.
        If rbnAuto1.Checked = True Then
            APflag = 1
            If IsNumeric(txtLeng1.Text) = False Then
                If English Then
                    MsgBox("There is no Approach point Length.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ点の長さがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                APLeng = CDbl(txtLeng1.Text)
                ' The bound is strict. With CutR 5 and Nokoshi 0.2, a length of 5.2 is refused and
                ' 5.21 passes.
                If APLeng <= (CutR + Nokoshi) Then
                    If English Then
                        MsgBox("Approach length is less than (cutter radius + Remainder).", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("アプローチ長さが（工具半径＋残し量）より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
            End If
        Else
            ' Both coordinates must be numeric. A blank box fails IsNumeric, which is why the
            ' message reports a missing coordinate.
            APflag = 0
            If IsNumeric(txtX1.Text) = False Or IsNumeric(txtY1.Text) = False Then
                If English Then
                    MsgBox("There is no Approach coordinate.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ点の座標値がありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                APX = CDbl(txtX1.Text)
                APY = CDbl(txtY1.Text)
            End If
        End If

        ' The arc option is checked independently of the auto/coordinate choice, so either
        ' approach mode can have an arc. The radius must exceed the same CutR + Nokoshi bound as
        ' the length.
        If rbnArc1.Checked = True Then
            ARCflag1 = 1
            If IsNumeric(txtR1.Text) = False Then
                If English Then
                    MsgBox("There is no Approach radius.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ点の円弧Ｒがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                APR = CDbl(txtR1.Text)
                If APR <= (CutR + Nokoshi) Then
                    If English Then
                        MsgBox("Approach radius is less than (cutter radius + Remainder).", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("アプローチ半径が（工具半径＋残し量）より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
            End If
        Else
            ARCflag1 = 0
        End If

        ' The escape side repeats the approach rules using its own controls and fields: auto
        ' length or X2/Y2 coordinates.
        If rbnAuto2.Checked = True Then
            ESflag = 1
            If IsNumeric(txtLeng2.Text) = False Then
                If English Then
                    MsgBox("There is no Escape point Length.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ点の長さがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                ESLeng = CDbl(txtLeng2.Text)
                If ESLeng <= (CutR + Nokoshi) Then
                    If English Then
                        MsgBox("Escape length is less than (cutter radius + Remainder).", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("エスケープ長さが（工具半径＋残し量）より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
            End If
        Else
            ESflag = 0
            If IsNumeric(txtX2.Text) = False Or IsNumeric(txtY2.Text) = False Then
                If English Then
                    MsgBox("There is no Escape coordinate.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ点の座標値がありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                ESX = CDbl(txtX2.Text)
                ESY = CDbl(txtY2.Text)
            End If
        End If

        ' The escape arc radius follows the same strict CutR + Nokoshi minimum as the approach
        ' radius.
        If rbnArc2.Checked = True Then
            ARCflag2 = 1
            If IsNumeric(txtR2.Text) = False Then
                If English Then
                    MsgBox("There is no Escape radius.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ点の円弧Ｒがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                ESR = CDbl(txtR2.Text)
                If ESR <= (CutR + Nokoshi) Then
                    If English Then
                        MsgBox("Escape radius is less than (cutter radius + Remainder).", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("エスケープ半径が（工具半径＋残し量）より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
            End If
        Else
            ARCflag2 = 0
        End If

        ' All three boxes must be non-empty; their contents are not checked any further. This
        ' check uses MessageBox instead of MsgBox but behaves the same way.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        Else
            ' The directory and file name are joined with a single backslash. For example, "C:\nc"
            ' and "a.nc" give "C:\nc\a.nc".
            FilePath = txtDir.Text & "\" & txtFile.Text
            FilePath3 = txtDir.Text & "\" & txtFile3.Text
        End If

        ' analysis2 runs only after every field above has been set.
        If analysis2(ist) Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
