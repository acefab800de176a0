' Checks the profile form's entries in a fixed order, converting each one that passes into a
' shared field of the class. On the first failure it shows a message in English or Japanese,
' chosen by English, and returns False. Blank and non-numeric checks on the nine main boxes come
' first, so the later CDbl and CInt conversions of those boxes only see numeric text. The approach
' and escape sections each take either a length or an X/Y pair, plus an optional arc radius, and
' those lengths and radii must exceed the cutter radius. Once the directory and both file names
' are present, control passes to analysis2 with the same ist and its result is returned, while
' fields set before a failing check keep their new values.
Partial Public Class FormProfileF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every check here passes and analysis2(ist) also returns True; ist
    ''' itself is not used in this method.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' If any one of the nine boxes is empty, the check stops here; Or evaluates every
        ' comparison, but only the combined result matters.
        If txtZrapid.Text = "" Or txtZFchange.Text = "" Or txtHeight.Text = "" Or txtDepth.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtKaisu.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。", , "エラー！")
            End If
            Return False
        End If
        ' Each of the nine must also read as a number before it is converted below.
        If IsNumeric(txtZrapid.Text) = False Or IsNumeric(txtZFchange.Text) = False Or IsNumeric(txtHeight.Text) = False Or _
           IsNumeric(txtDepth.Text) = False Or IsNumeric(txtDia.Text) = False Or IsNumeric(txtD.Text) = False Or _
           IsNumeric(txtFeed.Text) = False Or IsNumeric(txtSpeed.Text) = False Or IsNumeric(txtKaisu.Text) = False Then
            If English Then
                MsgBox("There is a value that is not a number.", , "Error!")
            Else
                MsgBox("数値でないデータがあります。", , "エラー！")
            End If
            Return False
        End If

        ' CutterD must be set before the approach and escape checks, because CutR, derived from
        ' it, is their lower bound.
        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' For a diameter of 10, CutR is 5, so an approach or escape length or radius of 5 is
        ' rejected and 5.1 is accepted.
        CutR = CutterD / 2

        ' CInt rounds rather than truncates, so text such as 0.4 becomes 0 and is rejected below,
        ' while 1.6 becomes 2.
        kaisu = CInt(txtKaisu.Text)
        If kaisu <= 0 Then
            If English Then
                MsgBox("Cutting times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        DNo = CInt(txtD.Text)
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        ' One message covers all three values, so it does not say which one failed.
        If DNo <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        RapidZ = CDbl(txtZrapid.Text)
        ' Zero is allowed for this height, unlike the counts above.
        If RapidZ < 0 Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ZFchange = CDbl(txtZFchange.Text)
        If ZFchange < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' FinishH and ZDepth are converted without any range check, so negative values pass.
        FinishH = CDbl(txtHeight.Text)  '完了位置
        ZDepth = CDbl(txtDepth.Text)
        ' Each radio choice is stored as a 1 or 0 flag, with 0 whenever the first button is not
        ' checked.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If
        If rbnRapid.Checked = True Then
            ReturnHeight = 1
        Else
            ReturnHeight = 0
        End If

        ' APflag records the approach mode: 1 needs a length greater than CutR, and 0 needs both X
        ' and Y coordinates; the fields of the mode not chosen are left unchanged.
        If rbnAuto1.Checked = True Then
            APflag = 1
            ' IsNumeric here also rejects an empty box, since the blank check at the top does not
            ' cover this field.
            If IsNumeric(txtLeng1.Text) = False Then
                If English Then
                    MsgBox("There is no Approach point Length.", , "Error!")
                Else
                    MsgBox("アプローチ点の長さがありません。", , "エラー！")
                End If
                Return False
            End If
            APLeng = CDbl(txtLeng1.Text)
            If APLeng <= CutR Then
                If English Then
                    MsgBox("Approach length is less than cutter radius.", , "Error!")
                Else
                    MsgBox("アプローチ長さが工具半径より短いです。", , "エラー！")
                End If
                Return False
            End If
        Else
            APflag = 0
            If IsNumeric(txtX1.Text) = False Or IsNumeric(txtY1.Text) = False Then
                If English Then
                    MsgBox("There is no Approach coordinate.", , "Error!")
                Else
                    MsgBox("アプローチ点の座標値がありません。", , "エラー！")
                End If
                Return False
            End If
            APX = CDbl(txtX1.Text)
            APY = CDbl(txtY1.Text)
        End If
        ' The arc radius check is independent of the approach mode, so an arc can follow either a
        ' length or coordinates.
        If rbnArc1.Checked = True Then
            ARCflag1 = 1
            If IsNumeric(txtR1.Text) = False Then
                If English Then
                    MsgBox("There is no Approach radius.", , "Error!")
                Else
                    MsgBox("アプローチ点の円弧Ｒがありません。", , "エラー！")
                End If
                Return False
            End If
            APR = CDbl(txtR1.Text)
            If APR <= CutR Then
                If English Then
                    MsgBox("Approach radius is less than cutter radius.", , "Error!")
                Else
                    MsgBox("アプローチ半径が工具半径より短いです。", , "エラー！")
                End If
                Return False
            End If
        Else
            ARCflag1 = 0
        End If

        ' Escape settings mirror the approach ones, using ESflag, ESLeng, ESX, ESY and ESR in
        ' place of the AP fields.
        If rbnAuto2.Checked = True Then
            ESflag = 1
            If IsNumeric(txtLeng2.Text) = False Then
                If English Then
                    MsgBox("There is no Escape point Length.", , "Error!")
                Else
                    MsgBox("エスケープ点の長さがありません。", , "エラー！")
                End If
                Return False
            End If
            ESLeng = CDbl(txtLeng2.Text)
            If ESLeng <= CutR Then
                If English Then
                    MsgBox("Escape length is less than cutter radius.", , "Error!")
                Else
                    MsgBox("エスケープ長さが工具半径より短いです。", , "エラー！")
                End If
                Return False
            End If
        Else
            ESflag = 0
            If IsNumeric(txtX2.Text) = False Or IsNumeric(txtY2.Text) = False Then
                If English Then
                    MsgBox("There is no Escape coordinate.", , "Error!")
                Else
                    MsgBox("エスケープ点の座標値がありません。", , "エラー！")
                End If
                Return False
            End If
            ESX = CDbl(txtX2.Text)
            ESY = CDbl(txtY2.Text)
        End If
        If rbnArc2.Checked = True Then
            ARCflag2 = 1
            If IsNumeric(txtR2.Text) = False Then
                If English Then
                    MsgBox("There is no Escape radius.", , "Error!")
                Else
                    MsgBox("エスケープ点の円弧Ｒがありません。", , "エラー！")
                End If
                Return False
            End If
            ESR = CDbl(txtR2.Text)
            If ESR <= CutR Then
                If English Then
                    MsgBox("Escape radius is less than cutter radius.", , "Error!")
                Else
                    MsgBox("エスケープ半径が工具半径より短いです。", , "エラー！")
                End If
                Return False
            End If
        Else
            ARCflag2 = 0
        End If

        ' Only emptiness is tested here; whether the directory exists is not checked.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If

        ' Each path joins the directory and the file name with a backslash, so directory work and
        ' file a.nc give work\a.nc.
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath3 = txtDir.Text & "\" & txtFile3.Text

        ' analysis2 runs only after every field above has been set, and its result becomes this
        ' method's result.
        If analysis2(ist) = True Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
