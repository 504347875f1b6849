' Event handlers for a form that edits HTML in a WebBrowser control. Toolbar labels highlight
' under the mouse, and clicking them toggles bold, italic or underline on the current selection
' through an mshtml text range, swaps between the rendered page and its raw HTML in Text2, or
' opens helper forms for images, links and colours. Before each formatting change, jlyxzw takes a
' copy of the body HTML, and the cx and hf buttons swap that copy with the live body. Most
' handlers run under On Error Resume Next, so a failing step is skipped and the following
' statements still run.
Imports mshtml

Namespace ValleVan
Partial Public Class 中分发
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form is hidden while 单元格B runs. txx is cleared first, so if it is non-empty afterwards,
    ''' it was set during that call, and only then is the 提示 form shown on top.
    ''' </summary>
    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        Hide()
        txx = ""
        单元格B()
        Show()
        If txx <> "" Then
            Dim 提示 As New 提示
            提示.Show()
            提示.TopMost = True
        End If
    End Sub
    ''' <summary>
    ''' Appends a percent sign when none is present anywhere in the text. The number before the last
    ''' character is then read by multiplying by 1 and capped at 99. For example, "150" becomes
    ''' "150%", Left gives "150", 150 &gt; 99, so the box is reset to "99%".
    ''' </summary>
    Private Sub CB1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB1.LostFocus
        On Error Resume Next
        Dim sz1 As String
        sz1 = CB1.Text
        If sz1 <> "" Then
            ' Like and = share precedence and are evaluated left to right, so this reads as (sz1
            ' Like "*%*") = False.
            If sz1 Like "*%*" = False Then
                CB1.Text = sz1 + "%"
            End If
        End If
        If Strings.Left(CB1.Text, Len(CB1.Text) - 1) * 1 > 99 Then
            MsgBox("最大值99%")
            CB1.Text = "99%"
        End If
    End Sub
    ''' <summary>
    ''' Hover highlight: the label under the mouse takes dm's BackColor, and the other eight toolbar
    ''' labels are reset to bjds's BackColor. Each MouseMove handler below repeats this with its own
    ''' label, so only the most recently hovered label stays highlighted.
    ''' </summary>
    Private Sub ct_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ct.MouseMove
        On Error Resume Next
        ct.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub
    Private Sub cx_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cx.MouseMove
        On Error Resume Next
        cx.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    ''' <summary>
    ''' The same highlight group as the other toolbar labels, here for hf.
    ''' </summary>
    Private Sub hf_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles hf.MouseMove
        On Error Resume Next
        hf.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
    End Sub

    Private Sub lj_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lj.MouseMove
        On Error Resume Next
        lj.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    Private Sub tp_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tp.MouseMove
        On Error Resume Next
        tp.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    Private Sub xhx_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xhx.MouseMove
        On Error Resume Next
        xhx.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    Private Sub xt_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xt.MouseMove
        On Error Resume Next
        xt.BackColor = dm.BackColor
        ct.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    Private Sub zts_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles zts.MouseMove
        On Error Resume Next
        zts.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    Private Sub bjs_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bjs.MouseMove
        On Error Resume Next
        bjs.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    ''' <summary>
    ''' Switches to source view: the dm button hides, sj shows, and the browser is swapped for Text2
    ''' filled with the body HTML.
    ''' </summary>
    Private Sub dm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dm.Click
        On Error Resume Next
        dm.Visible = False
        sj.Visible = True
        WebBrowser1.Visible = False
        Text2.Visible = True
        Dim sz1 As String
        sz1 = WebBrowser1.Document.Body.InnerHtml
        ' Each Replace removes one exact, case-sensitive wrapper string from the HTML. A tag that
        ' differs in case, spacing or attribute values is left in the text.
        sz1 = Replace(sz1, "<HTML>", "")
        sz1 = Replace(sz1, "</HTML>", "")
        sz1 = Replace(sz1, "<HEAD>", "")
        sz1 = Replace(sz1, "</HEAD>", "")
        sz1 = Replace(sz1, "<META name=GENERATOR content=" + Chr(34) + "MSHTML 9.00.8112.16708" + Chr(34) + ">", "")
        sz1 = Replace(sz1, "<BODY>", "")
        sz1 = Replace(sz1, "</BODY>", "")
        sz1 = Replace(sz1, "<!DOCTYPE HTML PUBLIC " + Chr(34) + "-//W3C//DTD HTML 4.0 Transitional//EN" + Chr(34) + ">", "")
        sz1 = Replace(sz1, "<META content=" + Chr(34) + "text/html; charset=unicode" + Chr(34) + " http-equiv=Content-Type>", "")
        Dim sz2 As String
        Dim sz3 As String
        ' Takes the first 30 characters, strips CR and LF from them, and substitutes the cleaned
        ' copy back in. This drops line breaks at the start of the source. For "\r\n\r\n<P>..."
        ' the four break characters go and the prefix shrinks from 30 to 26 characters. Replace
        ' acts on every occurrence of that 30-character prefix, not only the first.
        sz2 = Strings.Left(sz1, 30) '取前面空格
        sz3 = Replace(sz2, Chr(10), "")
        sz3 = Replace(sz3, Chr(13), "")
        sz1 = Replace(sz1, sz2, sz3)
        Text2.Text = sz1
    End Sub

    ''' <summary>
    ''' Returns to rendered view and writes Text2 back as the body, so edits made in source view
    ''' take effect. dm and sj swap visibility again, so only one of the two toggle buttons is shown
    ''' at a time.
    ''' </summary>
    Private Sub sj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sj.Click
        On Error Resume Next
        dm.Visible = True
        sj.Visible = False
        WebBrowser1.Visible = True
        Text2.Visible = False
        WebBrowser1.Document.Body.InnerHtml = Text2.Text
    End Sub

    ''' <summary>
    ''' A new 图片 form is created and shown modelessly on every click.
    ''' </summary>
    Private Sub tp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tp.Click
        On Error Resume Next
        Dim 图片 As New 图片
        图片.Show()
    End Sub

    ''' <summary>
    ''' Bold toggle. s is the selection's HTML and s3 its plain text. jlyxzw keeps the body as it
    ''' was before the change, for the cx and hf swap.
    ''' </summary>
    Private Sub ct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ct.Click
        On Error Resume Next
        Dim szxt As mshtml.IHTMLTxtRange = WebBrowser1.Document.DomDocument.Selection.createRange
        Dim s, s2, s3 As String
        s = szxt.htmlText
        s3 = szxt.text
        jlyxzw = WebBrowser1.Document.Body.InnerHtml
        Dim sz1 As String
        Dim sz2 As String()
        Dim sz3 As String
        Dim sz4 As String
        Dim sz5 As Long
        Dim sz6 As Long
        sz1 = jlyxzw
        ' If the selection's HTML starts with a bold tag, all b tags are stripped from it. Every
        ' occurrence of that HTML in the body is then replaced with the stripped version.
        If s Like "<b>*" Or s Like "<B>*" Then
            s2 = Replace(s, "<b>", "")
            s2 = Replace(s2, "</b>", "")
            s2 = Replace(s2, "<B>", "")
            s2 = Replace(s2, "</B>", "")
            sz1 = Replace(sz1, s, s2)
            WebBrowser1.Document.Body.InnerHtml = sz1
            ' Once the body is rewritten, the range is moved by searching for the plain text and
            ' selected again, so a visible selection is restored.
            szxt.findText(s3)
            szxt.select()
        Else
            ' Splitting the body on the selected HTML gives exactly two parts only when it occurs
            ' once. Only then does sz2(0) hold everything before the selection, which the tag
            ' counting needs.
            sz2 = Split(sz1, s)
            If UBound(sz2) = 1 Then
                sz3 = Replace(sz2(0), "<B>", "")
                sz3 = Replace(sz3, "<b>", "")
                ' Counts opening and closing bold tags before the selection by how much the text
                ' shrinks when they are removed. The divisors 3 and 4 are the lengths of "<B>" and
                ' "</B>". For example, "<P><B>ab" gives sz5 = 1 and sz6 = 0, so the selection lies
                ' inside an open bold run.
                sz5 = (Len(sz2(0)) - Len(sz3)) / 3
                sz4 = Replace(sz2(0), "</B>", "")
                sz4 = Replace(sz4, "</b>", "")
                sz6 = (Len(sz2(0)) - Len(sz4)) / 4
                If sz5 > sz6 Then
                    ' Inside a bold run, "</b>text<b>" closes bold before the selection and
                    ' reopens it after. The replacements then remove "<B></B></B>" and collapse
                    ' "<B></B>" into "<B>" in the resulting body.
                    s = "</b>" + s3 + "<b>"
                    szxt.pasteHTML(s)
                    sz1 = WebBrowser1.Document.Body.InnerHtml
                    sz1 = Replace(sz1, "<B></B></B>", "")
                    sz1 = Replace(sz1, "<b></b></b>", "")
                    sz1 = Replace(sz1, "<B></B>", "<B>")
                    sz1 = Replace(sz1, "<b></b>", "<B>")
                    WebBrowser1.Document.Body.InnerHtml = sz1
                    szxt.findText(s3)
                    szxt.select()
                Else
                    ' The patterns are case-sensitive. If the selection contains "<p>", starts
                    ' with "<P>", or contains a BR tag, the whole HTML is wrapped so paragraphs
                    ' and line breaks survive. Otherwise only the plain text is wrapped, which
                    ' drops any inner markup.
                    If s Like "*<p>*" Or s Like "<P>*" Or s Like "*BR>*" Or s Like "*br>*" Then
                        s = "<b>" + s + "</b>"
                    Else
                        s = "<b>" + s3 + "</b>"
                    End If
                    szxt.pasteHTML(s)
                    szxt = Nothing
                End If
            Else
                ' When the selected HTML occurs zero times or more than once, the tag count cannot
                ' be placed, so the selection is simply wrapped in bold.
                If s Like "*<p>*" Or s Like "<P>*" Or s Like "*BR>*" Or s Like "*br>*" Then
                    s = "<b>" + s + "</b>"
                Else
                    s = "<b>" + s3 + "</b>"
                End If
                szxt.pasteHTML(s)
                szxt = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Italic toggle, the same steps as the bold handler with i tags. "&lt;I&gt;" and "&lt;/I&gt;"
    ''' are also 3 and 4 characters long, so the same divisors hold.
    ''' </summary>
    Private Sub xt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xt.Click
        On Error Resume Next
        Dim szxt As mshtml.IHTMLTxtRange = WebBrowser1.Document.DomDocument.Selection.createRange
        Dim s, s2, s3 As String
        s = szxt.htmlText
        s3 = szxt.text
        jlyxzw = WebBrowser1.Document.Body.InnerHtml
        Dim sz1 As String
        Dim sz2 As String()
        Dim sz3 As String
        Dim sz4 As String
        Dim sz5 As Long
        Dim sz6 As Long
        sz1 = jlyxzw
        If s Like "<i>*" Or s Like "<I>*" Then
            s2 = Replace(s, "<i>", "")
            s2 = Replace(s2, "</i>", "")
            s2 = Replace(s2, "<I>", "")
            s2 = Replace(s2, "</I>", "")
            sz1 = Replace(sz1, s, s2)
            WebBrowser1.Document.Body.InnerHtml = sz1
            szxt.findText(s3)
            szxt.select()
        Else
            sz2 = Split(sz1, s)
            If UBound(sz2) = 1 Then
                sz3 = Replace(sz2(0), "<I>", "")
                sz3 = Replace(sz3, "<i>", "")
                sz5 = (Len(sz2(0)) - Len(sz3)) / 3
                sz4 = Replace(sz2(0), "</I>", "")
                sz4 = Replace(sz4, "</i>", "")
                sz6 = (Len(sz2(0)) - Len(sz4)) / 4
                If sz5 > sz6 Then
                    s = "</i>" + s3 + "<i>"
                    szxt.pasteHTML(s)
                    sz1 = WebBrowser1.Document.Body.InnerHtml
                    sz1 = Replace(sz1, "<I></I></I>", "")
                    sz1 = Replace(sz1, "<i></i></i>", "")
                    sz1 = Replace(sz1, "<I></I>", "<I>")
                    sz1 = Replace(sz1, "<i></i>", "<I>")
                    WebBrowser1.Document.Body.InnerHtml = sz1
                    szxt.findText(s3)
                    szxt.select()
                Else
                    If s Like "*<p>*" Or s Like "<P>*" Or s Like "*BR>*" Or s Like "*br>*" Then
                        s = "<i>" + s + "</i>"
                    Else
                        s = "<i>" + s3 + "</i>"
                    End If
                    szxt.pasteHTML(s)
                    szxt = Nothing
                End If
            Else
                If s Like "*<p>*" Or s Like "<P>*" Or s Like "*BR>*" Or s Like "*br>*" Then
                    s = "<i>" + s + "</i>"
                Else
                    s = "<i>" + s3 + "</i>"
                End If
                szxt.pasteHTML(s)
                szxt = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Underline toggle, the same steps as the bold handler with u tags. "&lt;U&gt;" and
    ''' "&lt;/U&gt;" are 3 and 4 characters long.
    ''' </summary>
    Private Sub xhx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xhx.Click
        On Error Resume Next
        Dim szxt As mshtml.IHTMLTxtRange = WebBrowser1.Document.DomDocument.Selection.createRange
        Dim s, s2, s3 As String
        s = szxt.htmlText
        s3 = szxt.text
        jlyxzw = WebBrowser1.Document.Body.InnerHtml
        Dim sz1 As String
        Dim sz2 As String()
        Dim sz3 As String
        Dim sz4 As String
        Dim sz5 As Long
        Dim sz6 As Long
        sz1 = jlyxzw
        If s Like "<u>*" Or s Like "<U>*" Then
            s2 = Replace(s, "<u>", "")
            s2 = Replace(s2, "</u>", "")
            s2 = Replace(s2, "<U>", "")
            s2 = Replace(s2, "</U>", "")
            sz1 = Replace(sz1, s, s2)
            WebBrowser1.Document.Body.InnerHtml = sz1
            szxt.findText(s3)
            szxt.select()
        Else
            sz2 = Split(sz1, s)
            If UBound(sz2) = 1 Then
                sz3 = Replace(sz2(0), "<U>", "")
                sz3 = Replace(sz3, "<u>", "")
                sz5 = (Len(sz2(0)) - Len(sz3)) / 3
                sz4 = Replace(sz2(0), "</U>", "")
                sz4 = Replace(sz4, "</u>", "")
                sz6 = (Len(sz2(0)) - Len(sz4)) / 4
                If sz5 > sz6 Then
                    s = "</u>" + s3 + "<u>"
                    szxt.pasteHTML(s)
                    sz1 = WebBrowser1.Document.Body.InnerHtml
                    sz1 = Replace(sz1, "<U></U></U>", "")
                    sz1 = Replace(sz1, "<u></u></u>", "")
                    sz1 = Replace(sz1, "<U></U>", "<U>")
                    sz1 = Replace(sz1, "<u></u>", "<U>")
                    WebBrowser1.Document.Body.InnerHtml = sz1
                    szxt.findText(s3)
                    szxt.select()
                Else
                    If s Like "*<p>*" Or s Like "<P>*" Or s Like "*BR>*" Or s Like "*br>*" Then
                        s = "<u>" + s + "</u>"
                    Else
                        s = "<u>" + s3 + "</u>"
                    End If
                    szxt.pasteHTML(s)
                    szxt = Nothing
                End If
            Else
                If s Like "*<p>*" Or s Like "<P>*" Or s Like "*BR>*" Or s Like "*br>*" Then
                    s = "<u>" + s + "</u>"
                Else
                    s = "<u>" + s3 + "</u>"
                End If
                szxt.pasteHTML(s)
                szxt = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps the saved body with the current one rather than only restoring it. After a bold
    ''' change, one click shows the text before the change and stores the bolded version, and a
    ''' second click brings the bolded version back.
    ''' </summary>
    Private Sub cx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cx.Click
        On Error Resume Next
        Dim sz1 As String
        sz1 = jlyxzw
        jlyxzw = WebBrowser1.Document.Body.InnerHtml
        WebBrowser1.Document.Body.InnerHtml = sz1
    End Sub

    ''' <summary>
    ''' Performs the same swap as cx_Click, so either button flips between the current body and the
    ''' copy in jlyxzw.
    ''' </summary>
    Private Sub hf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hf.Click
        On Error Resume Next
        Dim sz1 As String
        sz1 = jlyxzw
        jlyxzw = WebBrowser1.Document.Body.InnerHtml
        WebBrowser1.Document.Body.InnerHtml = sz1
    End Sub

    ''' <summary>
    ''' A new 链接 form is opened modelessly on each click.
    ''' </summary>
    Private Sub lj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lj.Click
        On Error Resume Next
        Dim 链接 As New 链接
        链接.Show()
    End Sub

    ''' <summary>
    ''' Preview is delegated to 预览D. Any error it raises is passed over by On Error Resume Next.
    ''' </summary>
    Private Sub yl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yl.Click
        On Error Resume Next
        预览D()

    End Sub

    ''' <summary>
    ''' ztyspd is set to "T" before the 颜色 form is shown. bjs_Click sets "B" instead, so this shared
    ''' field is the only difference between the two requests.
    ''' </summary>
    Private Sub zts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zts.Click
        On Error Resume Next
        Dim 颜色 As New 颜色
        ztyspd = "T"
        颜色.Show()
    End Sub

    ''' <summary>
    ''' Same 颜色 form as zts_Click, with ztyspd set to "B".
    ''' </summary>
    Private Sub bjs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bjs.Click
        On Error Resume Next
        Dim 颜色 As New 颜色
        ztyspd = "B"
        颜色.Show()
    End Sub

    ''' <summary>
    ''' Whatever was typed or chosen, the box shows the caption "字体" again once it loses focus.
    ''' </summary>
    Private Sub CBZT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZT.LostFocus
        On Error Resume Next
        CBZT.Text = "字体"
    End Sub

End Class
End Namespace
