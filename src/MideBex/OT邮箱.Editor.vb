Namespace MideBex
Partial Public Class OT邮箱
    Inherits Form

    ''' <summary>
    ''' Font face chosen by the last font handler. 字体 reads it, so each font handler must assign it
    ''' before calling 字体.
    ''' </summary>
    Dim _fontName As String
    ''' <summary>
    ''' Size index passed to 字号. The handlers below only ever store values from 1 to 7, and the
    ''' field stays 0 until one of them runs.
    ''' </summary>
    Dim _fontSize As Integer

    ''' <summary>
    ''' Applies SharedState.MailSettings.CurrentColor to the editor selection as the command value.
    ''' This method takes no argument, so callers must store the colour in that shared setting
    ''' first.
    ''' </summary>
    Sub 字体颜色()
        ' Any failure, such as the browser having no document yet, is skipped silently and the
        ' next statement runs, so a toolbar click never raises.
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(66994), False, SharedState.MailSettings.CurrentColor)
    End Sub
    ''' <summary>
    ''' Runs a different command from 字体颜色 with the same shared colour. The colour handlers choose
    ''' between the two by mouse button or by _colorTarget.
    ''' </summary>
    Sub 字体背景()
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67016), False, SharedState.MailSettings.CurrentColor)
    End Sub

    ''' <summary>
    ''' Each of these Click handlers runs one editor command on the current selection.
    ''' DBNull.Value fills the value slot, and False keeps the command from showing any UI of its
    ''' own.
    ''' </summary>
    Private Sub ToolStripButton21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton21.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67038), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton22.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67050), False, DBNull.Value)

    End Sub

    Private Sub ToolStripButton23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton23.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67066), False, DBNull.Value)

    End Sub

    Private Sub ToolStripButton24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton24.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67088), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton20.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67118), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67146), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67172), False, DBNull.Value)
    End Sub


    ''' <summary>
    ''' Sends the stored _fontName to the editor. The value is whatever the last font handler
    ''' assigned, so a call before any assignment passes Nothing.
    ''' </summary>
    Sub 字体()
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67202), False, _fontName)
    End Sub
    ''' <summary>
    ''' Sends the integer stored in _fontSize as the command value, so each size handler must set
    ''' the field before calling this.
    ''' </summary>
    Sub 字号()
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67222), False, _fontSize)
    End Sub

    ''' <summary>
    ''' Each of these font-face handlers stores a face name from the string table and applies it at once.
    ''' Menu items and toolbar labels therefore share one path through 字体.
    ''' </summary>
    Private Sub 宋体ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 宋体ToolStripMenuItem.Click
        On Error Resume Next
        _fontName = StringResources.StringLookup.GetString(67242)
        字体()
    End Sub

    Private Sub 幼圆ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 幼圆ToolStripMenuItem.Click
        On Error Resume Next
        _fontName = StringResources.StringLookup.GetString(67250)
        字体()
    End Sub

    Private Sub ArialToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArialToolStripMenuItem.Click
        On Error Resume Next
        _fontName = StringResources.StringLookup.GetString(67258)
        字体()
    End Sub

    Private Sub ArialBlackToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArialBlackToolStripMenuItem.Click
        On Error Resume Next
        _fontName = StringResources.StringLookup.GetString(67272)
        字体()
    End Sub

    Private Sub VerdanaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VerdanaToolStripMenuItem.Click
        On Error Resume Next
        _fontName = StringResources.StringLookup.GetString(67296)
        字体()
    End Sub

    Private Sub ToolStripLabel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLabel1.Click
        On Error Resume Next
        _fontName = StringResources.StringLookup.GetString(67314)
        字体()
    End Sub

    Private Sub ToolStripLabel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLabel2.Click
        On Error Resume Next
        _fontName = StringResources.StringLookup.GetString(67322)
        字体()
    End Sub

    Private Sub ToolStripLabel3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLabel3.Click
        On Error Resume Next
        _fontName = StringResources.StringLookup.GetString(67352)
        字体()
    End Sub

    Private Sub ToolStripLabel4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLabel4.Click
        On Error Resume Next
        _fontName = StringResources.StringLookup.GetString(67360)
        字体()

    End Sub

    ''' <summary>
    ''' Each of these font-size handlers stores an index and applies it at once. The values 4, 5 and 6
    ''' are each stored by two different controls, so those pairs produce identical output.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        On Error Resume Next
        _fontSize = 3
        字号()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        On Error Resume Next
        _fontSize = 2
        字号()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        On Error Resume Next
        _fontSize = 1
        字号()
    End Sub


    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        On Error Resume Next
        _fontSize = 4
        字号()
    End Sub

    Private Sub ToolStripLabel6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLabel6.Click
        On Error Resume Next
        _fontSize = 4
        字号()
    End Sub

    Private Sub ToolStripLabel7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel7.Click
        On Error Resume Next
        _fontSize = 5
        字号()

    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        On Error Resume Next
        _fontSize = 5
        字号()

    End Sub

    Private Sub ToolStripLabel8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel8.Click
        On Error Resume Next
        _fontSize = 6
        字号()

    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        On Error Resume Next
        _fontSize = 6
        字号()
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        On Error Resume Next
        _fontSize = 7
        字号()

    End Sub

    ''' <summary>
    ''' Hides the browser and shows Text2 in its place, filled with the body markup after a series
    ''' of fixed removals.
    ''' </summary>
    Private Sub SwitchToSourceView(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton27.Click
        On Error Resume Next
        ' Copying the browser's size makes the text box cover the same area, so the swap looks
        ' like one view changing mode.
        Text2.Width = WebBrowser1.Width
        Text2.Height = WebBrowser1.Height

        ' Button 27 enters source view and button 28 leaves it. Only one of them is visible at a
        ' time, so the two handlers always alternate.
        ToolStripButton27.Visible = False
        ToolStripButton28.Visible = True
        WebBrowser1.Visible = False
        Text2.Visible = True
        Dim html As String
        ' Only the body's inner markup is taken. Head content and body attributes are not carried
        ' into the text box.
        html = WebBrowser1.Document.Body.InnerHtml
        ' Each Replace deletes every occurrence of a fixed string-table entry, in this order. A
        ' later pattern therefore sees text already stripped by the earlier ones.
        html = Replace(html, StringResources.StringLookup.GetString(67372), "")
        html = Replace(html, StringResources.StringLookup.GetString(67388), "")
        html = Replace(html, StringResources.StringLookup.GetString(67406), "")
        html = Replace(html, StringResources.StringLookup.GetString(67422), "")
        html = Replace(html, StringResources.StringLookup.GetString(67440), "")
        html = Replace(html, StringResources.StringLookup.GetString(67552), "")
        html = Replace(html, StringResources.StringLookup.GetString(67568), "")
        html = Replace(html, StringResources.StringLookup.GetString(67586), "")
        html = Replace(html, StringResources.StringLookup.GetString(67714), "")
        Dim head As String
        ' Left returns the whole string when it is shorter than 30 characters, so head may be the
        ' entire markup.
        head = Strings.Left(html, 30)
        Dim cleanedHead As String
        ' These two patterns are removed only from the leading slice, not from the rest of the
        ' markup.
        cleanedHead = Replace(head, StringResources.StringLookup.GetString(67852), "")
        cleanedHead = Replace(cleanedHead, StringResources.StringLookup.GetString(67858), "")
        ' Replace swaps every occurrence of head, not just the first one. For example, if the same
        ' 30 characters appear twice in the body, both copies receive the cleaned version.
        html = Replace(html, head, cleanedHead)
        Text2.Text = html

    End Sub

    ''' <summary>
    ''' Reverses SwitchToSourceView and writes the text box back as the body markup. The removals
    ''' made on entering source view, along with any hand edits, become the editor content.
    ''' </summary>
    Private Sub SwitchToDesignView(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton28.Click
        On Error Resume Next
        ToolStripButton27.Visible = True
        ToolStripButton28.Visible = False
        WebBrowser1.Visible = True
        Text2.Visible = False
        Dim html As String
        html = Text2.Text
        ' Assigning InnerHtml replaces the whole body with whatever text Text2 holds, parsed by
        ' the browser.
        WebBrowser1.Document.Body.InnerHtml = html
    End Sub

    ''' <summary>
    ''' Each of these swatch handlers stores a preset colour from the string table in the shared
    ''' setting. A left-button press then applies it through 字体颜色, and any other button applies it
    ''' through 字体背景. MouseDown is handled because Click on a tool strip item does not report which
    ''' button was pressed.
    ''' </summary>
    Private Sub ToolStripButton7_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton7.MouseDown
        On Error Resume Next
        ' This assignment must come before the call on the next line, which reads the colour back
        ' from the shared setting.
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(67864)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton8_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton8.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(67882)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton9_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton9.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(67900)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton10_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton10.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(67918)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton3_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton3.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(67936)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton15_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton15.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(67954)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton14_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton14.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(67972)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton13_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton13.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(67990)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton6_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton6.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(68008)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton11_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton11.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(68026)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton12_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton12.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(68044)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton16_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton16.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(68062)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    Private Sub ToolStripButton17_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton17.MouseDown
        On Error Resume Next
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(68080)
        If e.Button = MouseButtons.Left Then 字体颜色() Else 字体背景()

    End Sub

    ''' <summary>
    ''' These later handlers follow the same pattern as the first group of edit commands.
    ''' </summary>
    Private Sub ToolStripButton30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton30.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(68098), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton29.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(68110), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton19.Click
        On Error Resume Next
        ' Unlike the other commands, this one passes True so the editor may show its own interface
        ' for the command, with no value supplied here.
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(68122), True, DBNull.Value)

    End Sub

    Private Sub ToolStripButton25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton25.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(68146), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton26.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(68188), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton33.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(68226), False, DBNull.Value)

    End Sub

    Private Sub ToolStripButton34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton34.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(68244), False, DBNull.Value)

    End Sub

    Private Sub ToolStripButton32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton32.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(68260), False, DBNull.Value)
    End Sub
    ''' <summary>
    ''' Holds a string-table entry set by the colour dialog handlers. 颜色转换 compares it with another
    ''' entry to choose between 字体颜色 and 字体背景.
    ''' </summary>
    Dim _colorTarget As String
    ''' <summary>
    ''' These six fields split each RGB component into a high digit (the component divided by 16,
    ''' rounded down) and a low digit (the remainder). Each digit is 0 to 15; the picker handlers
    ''' write them and 颜色转换 reads them.
    ''' </summary>
    Dim _redHigh As Integer
    Dim _greenHigh As Integer
    Dim _blueHigh As Integer
    Dim _redLow As Integer
    Dim _greenLow As Integer
    Dim _blueLow As Integer

    ''' <summary>
    ''' Opens the colour dialog, splits the chosen colour into base-16 digits in the shared fields,
    ''' then hands off to 颜色转换 to build and apply the colour string.
    ''' </summary>
    Private Sub PickForeColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        On Error Resume Next
        _colorTarget = StringResources.StringLookup.GetString(68304)
        ' 颜色转换 applies the colour only when OK was pressed; a dismissed dialog changes nothing.
        If GetColorDialog.ShowDialog = DialogResult.OK Then
            With GetColorDialog.Color
                Dim red As Integer
                Dim green As Integer
                Dim blue As Integer
                green = .G
                blue = .B
                red = .R
                ' red / 16 is floating division and Int rounds it down. For red = 200 this gives
                ' 12, and 200 Mod 16 gives 8, so both digits fall within 0 to 15 for any byte
                ' value.
                _redHigh = Int(red / 16)
                _greenHigh = Int(green / 16)
                _blueHigh = Int(blue / 16)

                _redLow = red Mod 16
                _greenLow = green Mod 16
                _blueLow = blue Mod 16
            End With
            颜色转换()
        End If

    End Sub

    ''' <summary>
    ''' Turns the six digit fields into a colour string, stores it in the shared setting, and
    ''' applies it through the method that _colorTarget selects.
    ''' </summary>
    Sub 颜色转换()
        On Error Resume Next
        ' Array(15) declares indexes 0 to 15, so every digit the picker handlers produce is a
        ' valid index.
        Dim Array(15) As String
        Dim i As Integer
        ' Digits 0 to 9 map to their own decimal text, while entries 10 to 15 come from the string
        ' table.
        For i = 0 To 9
            Array(i) = CStr(i)
        Next i
        Array(10) = StringResources.StringLookup.GetString(68312)
        Array(11) = StringResources.StringLookup.GetString(68318)
        Array(12) = StringResources.StringLookup.GetString(68324)
        Array(13) = StringResources.StringLookup.GetString(68330)
        Array(14) = StringResources.StringLookup.GetString(68336)
        Array(15) = StringResources.StringLookup.GetString(68342)
        ' The result is a fixed prefix followed by two characters per component, in red, green,
        ' blue order. For example, red 200, green 7, blue 0 gives the prefix & Array(12) & "8" &
        ' "07" & "00".
        SharedState.MailSettings.CurrentColor = StringResources.StringLookup.GetString(68348) & Array(_redHigh) & Array(_redLow) & Array(_greenHigh) & Array(_greenLow) & Array(_blueHigh) & Array(_blueLow)
        ' Only an exact match with this entry calls 字体颜色. Any other value, including one that was
        ' never set, goes to 字体背景.
        If _colorTarget = StringResources.StringLookup.GetString(68354) Then
            字体颜色()
        Else : 字体背景()
        End If

    End Sub

    ''' <summary>
    ''' Mirrors PickForeColor except for the _colorTarget value it stores, which 颜色转换 checks to pick
    ''' between 字体颜色 and 字体背景.
    ''' </summary>
    Private Sub PickBackColor(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        On Error Resume Next
        _colorTarget = StringResources.StringLookup.GetString(68362)
        If GetColorDialog.ShowDialog = DialogResult.OK Then
            With GetColorDialog.Color
                Dim red As Integer
                Dim green As Integer
                Dim blue As Integer
                green = .G
                blue = .B
                red = .R
                _redHigh = Int(red / 16)
                _greenHigh = Int(green / 16)
                _blueHigh = Int(blue / 16)

                _redLow = red Mod 16
                _greenLow = green Mod 16
                _blueLow = blue Mod 16
            End With
            颜色转换()
        End If
    End Sub

End Class
End Namespace
