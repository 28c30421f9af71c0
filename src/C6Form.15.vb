' Handles keyboard and focus events for the form's parameter controls, all reached late-bound
' through sender. The frequency, gain and Q handlers share one path on Enter. They drop one
' leading space and keep the first word, strip a unit, then select the list item whose number is
' nearest. EQ_GetFocus binds a focused DomainUpDown to TrackBarAddMus and its three labels through
' the shared UpDown, selIndex and ControlType fields. It also prefixes the text with a space as a
' mark, which is why each key handler removes one leading space.
Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter, turns text such as "120", "120hz" or "12khz" into hertz and selects the nearest
    ''' item. Example: " 1.2khz" loses its space and "hz", then "k" gives 1.2 * 1000 = 1200; against
    ''' items "1kHz" and "1.5kHz" (1000 and 1500) the differences are 200 and 300, so index 0 is
    ''' chosen.
    ''' </summary>
    Private Sub EQFreq_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim minDiff As Double, minIndex As Integer
        Dim inputStr, s As String
        Dim currentDiff As Double
        If e.KeyChar = Chr(13) Then
            ' If no item comes within 100000 of the input, index 0 stays selected.
            minDiff = 100000
            minIndex = 0
            inputStr = LCase(sender.Text)
            ' Removes the space that EQ_GetFocus puts in front of the bound control's text.
            If Microsoft.VisualBasic.Left(inputStr, 1) = " " Then
                inputStr = Microsoft.VisualBasic.Right(inputStr, inputStr.Length - 1)
            End If
            ' Only the first word is kept, so "120 hz" becomes "120" with no unit left to strip.
            Dim k As Integer = InStr(inputStr, " ")
            If k <> 0 Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, k - 1)
            End If
            If Microsoft.VisualBasic.Right(inputStr, 2) = "hz" Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, inputStr.Length - 2)
                If Microsoft.VisualBasic.Right(inputStr, 1) = "k" Then
                    inputStr = Microsoft.VisualBasic.Left(inputStr, inputStr.Length - 1)
                    ' A non-numeric rest is left as text, so the subtraction in the loop fails and
                    ' the format message is shown.
                    If IsNumeric(inputStr) Then inputStr = CDbl(inputStr) * 1000
                End If
            ElseIf Microsoft.VisualBasic.Right(inputStr, 1) = "k" Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, inputStr.Length - 1)
                If IsNumeric(inputStr) Then inputStr = CDbl(inputStr) * 1000
            End If
            For i = 0 To sender.Items.Count - 1
                ' Each item's last two characters are treated as its unit and dropped; a trailing
                ' lower-case "k" then scales the rest by 1000.
                s = Microsoft.VisualBasic.Left(sender.Items(i), sender.Items(i).Length - 2)
                If Microsoft.VisualBasic.Right(s, 1) = "k" Then
                    s = Microsoft.VisualBasic.Left(s, s.Length - 1)
                    s = CDbl(s) * 1000
                End If
                currentDiff = 0
                Try
                    ' Late-bound subtraction converts both strings to Double; a failed conversion
                    ' ends the handler with the selection unchanged.
                    currentDiff = Math.Abs(inputStr - s)
                Catch ex As Exception
                    MsgBox("请输入正确的频率格式，如：120或120hz或12khz")
                    Exit Sub
                End Try
                ' Because <= is used, a later item wins a tie: with "100Hz" and "200Hz" listed, an
                ' input of 150 selects 200.
                If currentDiff <= minDiff Then
                    minDiff = currentDiff
                    minIndex = i
                End If
            Next
            sender.SelectedIndex = minIndex
        End If
    End Sub

    ''' <summary>
    ''' Same nearest-item search as the frequency handler, with an optional "db" suffix and no
    ''' scaling: "-12db" becomes -12.
    ''' </summary>
    Private Sub EQGain_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim minDiff As Double, minIndex As Integer
        Dim inputStr, s As String
        Dim currentDiff As Double
        If e.KeyChar = Chr(13) Then
            minDiff = 100000
            minIndex = 0
            inputStr = LCase(sender.Text)
            If Microsoft.VisualBasic.Left(inputStr, 1) = " " Then
                inputStr = Microsoft.VisualBasic.Right(inputStr, inputStr.Length - 1)
            End If
            Dim k As Integer = InStr(inputStr, " ")
            If k <> 0 Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, k - 1)
            End If
            If Microsoft.VisualBasic.Right(inputStr, 2) = "db" Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, inputStr.Length - 2)
            End If
            For i = 0 To sender.Items.Count - 1
                s = Microsoft.VisualBasic.Left(sender.Items(i), sender.Items(i).Length - 2)
                currentDiff = 0
                Try
                    currentDiff = Math.Abs(inputStr - s)
                Catch ex As Exception
                    MsgBox("请输入正确的增益格式，如：12或12db或-12db")
                    Exit Sub
                End Try
                If currentDiff <= minDiff Then
                    minDiff = currentDiff
                    minIndex = i
                End If
            Next
            sender.SelectedIndex = minIndex
        End If
    End Sub

    ''' <summary>
    ''' The text is neither lower-cased nor unit-stripped, and each item is compared as it stands,
    ''' so only plain numbers get through.
    ''' </summary>
    Private Sub EQQ_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim minDiff, currentDiff As Double, minIndex As Integer
        Dim inputStr As String, s As Object
        If e.KeyChar = Chr(13) Then
            minDiff = 100000
            minIndex = 0
            inputStr = sender.Text
            If Microsoft.VisualBasic.Left(inputStr, 1) = " " Then
                inputStr = Microsoft.VisualBasic.Right(inputStr, inputStr.Length - 1)
            End If
            Dim k As Integer = InStr(inputStr, " ")
            If k <> 0 Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, k - 1)
            End If
            For i = 0 To sender.Items.Count - 1
                s = sender.Items(i)
                currentDiff = 0
                Try
                    currentDiff = Math.Abs(inputStr - s)
                Catch ex As Exception
                    MsgBox("请输入正确的Q值格式，只能包含数字")
                    Exit Sub
                End Try
                If currentDiff <= minDiff Then
                    minDiff = currentDiff
                    minIndex = i
                End If
            Next
            sender.SelectedIndex = minIndex
        End If
    End Sub

    ''' <summary>
    ''' On Enter, chooses among the first three items by first letter only. The typed text is
    ''' upper-cased and compared with StrComp in its default binary mode.
    ''' </summary>
    Private Sub EQType_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim i As Integer
        Dim x_str As String
        Dim y_str
        Dim m_index As Integer
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            m_index = 0
            x_str = UCase(sender.Text)

            If (Microsoft.VisualBasic.Left(x_str, 1) = " ") Then x_str = Microsoft.VisualBasic.Right(x_str, x_str.Length - 1)
            Dim find As Integer
            find = InStr(x_str, " ")
            If (find <> 0) Then
                x_str = Microsoft.VisualBasic.Left(x_str, find - 1)
            End If
            ' The first match wins; reaching item 2 without one, as with empty text, shows the
            ' message and keeps the current selection.
            For i = 0 To 2
                y_str = sender.Items(i)
                Dim Compare As Integer
                Compare = StrComp(Microsoft.VisualBasic.Left(x_str, 1), Microsoft.VisualBasic.Left(y_str, 1))
                If Compare = 0 Then
                    m_index = i
                    Exit For
                Else
                    If i = 2 And Compare <> 0 Then
                        MsgBox("请输入正确的Q值格式，首字母必须是p,l,h中的一个")
                        Exit Sub
                    End If
                End If
            Next
            sender.SelectedIndex = m_index
        End If
    End Sub

    Private Sub EQBypass_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            sender.checked = Not sender.checked
        End If
    End Sub

    Private Sub EQ_GetFocus(sender As Object, e As EventArgs)
        If (UpDown.SelectedIndex() = -1) Then
            Exit Sub
        End If
        If (Microsoft.VisualBasic.Left(sender.text, 1) <> " ") And (sender.GetType.Name = "DomainUpDown") Then
            selIndex = sender.selectedindex
            ControlType = 0
            UpDown = sender
            TrackBarAddMus.Maximum = UpDown.Items.Count - 1
            ' The bar is inverted so item 0 sits at the top: with 5 items and index 1 selected,
            ' Maximum is 4, Value is 3, and the labels show items 0, 4 and 2.
            TrackBarAddMus.Value = UpDown.Items.Count - 1 - UpDown.SelectedIndex
            ' Maximum / 2 is a Double; an odd Maximum such as 3 gives 1.5, which rounds to even as
            ' 2, here and in the middle label's index.
            TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2
            MaxLb.Text = UpDown.Items.Item(0)
            MinLb.Text = UpDown.Items.Item(TrackBarAddMus.Maximum)
            MidLb.Text = UpDown.Items.Item(TrackBarAddMus.Maximum / 2)
            sender.text = " " & sender.text
        End If
        sender.forecolor = Color.Red
    End Sub

    ''' <summary>
    ''' On Enter, reads a percentage, caps it at 100 for tags 14 and up or 200 below, then sets the
    ''' track bar at index Tag. Example: tag 14 with "150%" gives 150, so the value becomes 100 and
    ''' the text "100%".
    ''' </summary>
    Private Sub AmpLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Dim MaxValue As Integer
            Dim Lable_Value As Object
            Lable_Value = LCase(sender.Text)
            If Strings.Right(Lable_Value, 1) = "%" Then
                Lable_Value = Strings.Left(Lable_Value, Lable_Value.Length - 1)
            End If
            MaxValue = 0
            If sender.tag >= 14 Then
                MaxValue = 100
            Else
                MaxValue = 200
            End If
            If Lable_Value >= MaxValue Then
                Lable_Value = MaxValue
                sender.Text = MaxValue & "%"
            End If
            TrabarArray(sender.tag).Value = Lable_Value
        End If
    End Sub

    Private Sub EQ_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        sender.forecolor = Color.Black
    End Sub

End Class
