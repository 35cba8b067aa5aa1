' A Windows Forms calculator for complex numbers whose parts are WNum values with a settable count
' of fraction digits. Each operand is typed as a real box and an imaginary box, and a trailing " P
' (極形式)" marker on the imaginary box puts that operand in polar form; results get the marker back
' when mc_phasor is set. Compute parses both operands, widens the precision to the widest input,
' runs the operation picked by the radio buttons and shows the result converted with cd. It runs
' on load and whenever an operation is picked. Other buttons copy text between the result, the
' operands and three memory slots, switch an operand between rectangular and polar form, or write
' a table of repeated complex powers to a text file. The fields lh, rh, ans, fp, cd, Mac and the
' cached pi are shared, and later handlers read them as the last Compute or calcPI left them.
Imports System.IO
Imports WritingNumber

Public Class Form1
    ''' <summary>
    ''' Left operand, rebuilt from TextBox1 and TextBox2 by Compute, Button13 and Button15; rh is
    ''' the same for TextBox3 and TextBox4.
    ''' </summary>
    Public lh As ComplexNumber 'ComplexNumber
    Public rh As ComplexNumber 'ComplexNumber
    Public ans As ComplexNumber 'ComplexNumber
    ''' <summary>
    ''' Cached pi; calcPI rebuilds it only when it no longer matches the current cd and fp.
    ''' </summary>
    Public pi As New WNum
    ''' <summary>
    ''' Digit setting from TextBox5, forced non-negative; it is passed to WNum.cardinal before
    ''' results are shown and used as the first WNum constructor argument in calcPI.
    ''' </summary>
    Public cd As Integer
    ''' <summary>
    ''' Read from TextBox6 as an absolute value; Compute may raise it further to fit the inputs.
    ''' </summary>
    Public fp As Integer 'WNum 演算精度（固定小数点数）
    ''' <summary>
    ''' Value from TextBox7, parsed with its sign kept; only its WNum copy fc is made positive
    ''' before being handed to calcLog.
    ''' </summary>
    Public Mac As Integer

    ''' <summary>
    ''' Writes the absolute values back to TextBox5 and TextBox6 so the boxes show what is used;
    ''' Integer.Parse throws on text that is not an integer.
    ''' </summary>
    Private Sub calcPI()
        cd = Math.Abs(Integer.Parse(TextBox5.Text))
        TextBox5.Text = String.Format("{0}", cd)
        fp = Math.Abs(Integer.Parse(TextBox6.Text))
        TextBox6.Text = String.Format("{0}", fp)
        Dim c50 As New WNum(cd, "3", fp)
        ' The cache is stale if pi's integer part differs from 3 built the same way, or if its
        ' fraction digits differ from fp. For example, after fp changes from 30 to 60, pi is
        ' rebuilt at 60 digits.
        If Not (WNum.getInteger(pi) = c50) Or Not (pi.FractionDigits = fp) Then
            ' Above 50 fraction digits pi comes from WNum.calcPI; at 50 or below, WNum.PI50
            ' supplies it.
            If (50 < fp) Then
                pi = WNum.calcPI(fp)
            Else
                pi = WNum.PI50(fp)
            End If
        End If
    End Sub
    '四則演算
    Private Sub Compute()
        ' Starting from a fresh ans means that, if no radio button is checked, the default
        ' ComplexNumber is what gets shown.
        ans = New ComplexNumber()
        fp = Math.Abs(Integer.Parse(TextBox6.Text))
        TextBox6.Text = String.Format("{0}", fp)
        ' The marker in the imaginary box means polar input. Remove(i1) cuts off everything from
        ' the marker onward, so "0.5 P (極形式)" yields "0.5", and the operand is then built with the
        ' phasor flag True.
        Dim i1 As Integer = TextBox2.Text.IndexOf(" P (極形式)")
        Dim s2 As String
        If (i1 < 0) Then
            lh = New ComplexNumber(New WNum(TextBox1.Text, fp, True), New WNum(TextBox2.Text, fp, True), False)
        Else
            s2 = TextBox2.Text.Remove(i1)
            lh = New ComplexNumber(New WNum(TextBox1.Text, fp, True), New WNum(s2, fp, True), True)
        End If
        i1 = TextBox4.Text.IndexOf(" P (極形式)")
        If (i1 < 0) Then
            rh = New ComplexNumber(New WNum(TextBox3.Text, fp, True), New WNum(TextBox4.Text, fp, True), False)
        Else
            s2 = TextBox4.Text.Remove(i1)
            rh = New ComplexNumber(New WNum(TextBox3.Text, fp, True), New WNum(s2, fp, True), True)
        End If
        cd = Math.Abs(Integer.Parse(TextBox5.Text))
        TextBox5.Text = String.Format("{0}", cd)
        Mac = Integer.Parse(TextBox7.Text)
        ' These four checks raise fp to the largest fraction-digit count among the four parsed
        ' parts and echo it to TextBox6. For example, fp 20 with a part carrying 25 fraction
        ' digits gives fp 25.
        If (fp < lh.FractionDigits) Then
            fp = lh.FractionDigits
            TextBox6.Text = String.Format("{0}", fp)
        End If
        If (fp < lh.Imaginary.FractionDigits) Then
            fp = lh.Imaginary.FractionDigits
            TextBox6.Text = String.Format("{0}", fp)
        End If
        If (fp < rh.FractionDigits) Then
            fp = rh.FractionDigits
            TextBox6.Text = String.Format("{0}", fp)
        End If
        If (fp < rh.Imaginary.FractionDigits) Then
            fp = rh.Imaginary.FractionDigits
            TextBox6.Text = String.Format("{0}", fp)
        End If
        ' fc holds Mac as a base-10 WNum; a negative value is negated and its text written back to
        ' TextBox7.
        Dim fc As New WNum(10, String.Format("{0}", Mac), fp)
        Dim wn0 As New WNum(10, "0", fp)
        If (fc < wn0) Then
            fc = -fc
            TextBox7.Text = fc.m_str
        End If
        Dim eps As WNum = WNum.EPSILON(fp, fp)
        ' Aligns both operands to the final fp before any operator runs.
        lh.FractionDigits = fp
        rh.FractionDigits = fp
        '処理不能防止
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button7.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = False
        Button11.Enabled = False
        Button12.Enabled = False
        Button13.Enabled = False
        Button14.Enabled = False
        Button15.Enabled = False
        '表示
        TextBox8.Text = "Calculating..."
        TextBox9.Text = "Calculating..."
        Me.Refresh()
        ' The first checked radio button picks the operation. The log case uses only lh, together
        ' with fc, eps and fp, and ignores rh.
        If (RadioButton1.Checked = True) Then
            ans = lh + rh
        ElseIf (RadioButton2.Checked = True) Then
            ans = lh - rh
        ElseIf (RadioButton3.Checked = True) Then
            ans = lh * rh
        ElseIf (RadioButton4.Checked = True) Then
            ans = lh / rh
        ElseIf (RadioButton5.Checked = True) Then
            ans = lh ^ rh
        ElseIf (RadioButton6.Checked = True) Then
            ans = ComplexNumber.calcLog(lh, fc, eps, fp)
        End If
        ' A nonzero ErrorCode marks a failed result, so "Illegal Number!" is shown instead of digits.
        If (ans.ErrorCode = 0) Then
            ' Both parts are converted with cd before formatting. Because the marker is appended
            ' when mc_phasor is set, the text can be copied back into an operand box unchanged.
            Dim wn As WNum = WNum.cardinal(ans, cd)
            Dim wi As WNum = WNum.cardinal(ans.Imaginary, cd)
            TextBox8.Text = WNum.strE(wn)
            TextBox9.Text = WNum.strE(wi)
            If (ans.mc_phasor = True) Then
                TextBox9.Text &= " P (極形式)"
            End If
        Else
            TextBox8.Text = "Illegal Number!"
            TextBox9.Text = "Illegal Number!"
        End If
        '有効化
        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        Button4.Enabled = True
        Button5.Enabled = True
        Button6.Enabled = True
        Button7.Enabled = True
        Button8.Enabled = True
        Button9.Enabled = True
        Button10.Enabled = True
        Button11.Enabled = True
        Button12.Enabled = True
        Button13.Enabled = True
        Button14.Enabled = True
        Button15.Enabled = True
        '表示
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Computing on load fills the result boxes at startup, so the initial texts of TextBox5,
    ''' TextBox6 and TextBox7 must parse as integers.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Compute()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Compute()
    End Sub

    ''' <summary>
    ''' Buttons 2 to 12 copy text pairs without parsing them. TextBox8/9 is the result, TextBox1/2
    ''' and TextBox3/4 are the operands, and TextBox10/11, 12/13 and 14/15 are three memory slots.
    ''' Any polar marker travels with the text.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBox1.Text = TextBox8.Text
        TextBox2.Text = TextBox9.Text
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        TextBox3.Text = TextBox8.Text
        TextBox4.Text = TextBox9.Text
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        TextBox10.Text = TextBox8.Text
        TextBox11.Text = TextBox9.Text
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        TextBox1.Text = TextBox10.Text
        TextBox2.Text = TextBox11.Text
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        TextBox3.Text = TextBox10.Text
        TextBox4.Text = TextBox11.Text
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        TextBox12.Text = TextBox8.Text
        TextBox13.Text = TextBox9.Text
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        TextBox1.Text = TextBox12.Text
        TextBox2.Text = TextBox13.Text
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        TextBox3.Text = TextBox12.Text
        TextBox4.Text = TextBox13.Text
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        TextBox14.Text = TextBox8.Text
        TextBox15.Text = TextBox9.Text
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        TextBox1.Text = TextBox14.Text
        TextBox2.Text = TextBox15.Text
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        TextBox3.Text = TextBox14.Text
        TextBox4.Text = TextBox15.Text
    End Sub

    ''' <summary>
    ''' When these radio buttons share a container, a switch raises CheckedChanged on both the
    ''' unchecked and the newly checked button, so Compute runs twice per switch.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        Compute()
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        Compute()
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        Compute()
    End Sub

    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        Compute()
    End Sub

    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        Compute()
    End Sub

    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged
        Compute()
    End Sub

    ''' <summary>
    ''' Switches the left operand between rectangular and polar form in place, using the fp left by
    ''' the last Compute or calcPI. Results are written with strE and no cardinal, so cd is not
    ''' applied here.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button7.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = False
        Button11.Enabled = False
        Button12.Enabled = False
        Button13.Enabled = False
        Button14.Enabled = False
        Button15.Enabled = False
        Me.Refresh()
        ' Finally re-enables the buttons even if parsing or conversion throws; the exception still
        ' propagates afterwards.
        Try
            Dim i1 As Integer = TextBox2.Text.IndexOf(" P (極形式)")
            ' With no marker the input is rectangular, so it is converted to polar and the marker
            ' is appended; otherwise the marker is stripped and the value converted back. Repeated
            ' clicks therefore alternate between the two forms.
            If (i1 < 0) Then
                lh = New ComplexNumber(New WNum(TextBox1.Text, fp, True), New WNum(TextBox2.Text, fp, True), False)
                lh = ComplexNumber.ToPhasor(lh)
                TextBox1.Text = WNum.strE(lh)
                TextBox2.Text = WNum.strE(lh.Imaginary) & " P (極形式)"
            Else
                Dim s2 As String = TextBox2.Text.Remove(i1)
                lh = New ComplexNumber(New WNum(TextBox1.Text, fp, True), New WNum(s2, fp, True), True)
                lh = ComplexNumber.ToOrthogonal(lh)
                TextBox1.Text = WNum.strE(lh)
                TextBox2.Text = WNum.strE(lh.Imaginary)
            End If
        Finally
            Button1.Enabled = True
            Button2.Enabled = True
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = True
            Button6.Enabled = True
            Button7.Enabled = True
            Button8.Enabled = True
            Button9.Enabled = True
            Button10.Enabled = True
            Button11.Enabled = True
            Button12.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Me.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Same switch as Button13, applied to the right operand in TextBox3 and TextBox4.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button7.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = False
        Button11.Enabled = False
        Button12.Enabled = False
        Button13.Enabled = False
        Button14.Enabled = False
        Button15.Enabled = False
        Me.Refresh()
        Try
            Dim i1 As Integer = TextBox4.Text.IndexOf(" P (極形式)")
            If (i1 < 0) Then
                rh = New ComplexNumber(New WNum(TextBox3.Text, fp, True), New WNum(TextBox4.Text, fp, True), False)
                rh = ComplexNumber.ToPhasor(rh)
                TextBox3.Text = WNum.strE(rh)
                TextBox4.Text = WNum.strE(rh.Imaginary) & " P (極形式)"
            Else
                Dim s2 As String = TextBox4.Text.Remove(i1)
                rh = New ComplexNumber(New WNum(TextBox3.Text, fp, True), New WNum(s2, fp, True), True)
                rh = ComplexNumber.ToOrthogonal(rh)
                TextBox3.Text = WNum.strE(rh)
                TextBox4.Text = WNum.strE(rh.Imaginary)
            End If
        Finally
            Button1.Enabled = True
            Button2.Enabled = True
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = True
            Button6.Enabled = True
            Button7.Enabled = True
            Button8.Enabled = True
            Button9.Enabled = True
            Button10.Enabled = True
            Button11.Enabled = True
            Button12.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Me.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Writes CmpXorTbl.txt. For each real czi from zero up to a bound, by a step, it forms czo =
    ''' wrh*czi, raises wlh to czo, then raises that result to 1/czo, and repeats with -czi. It then
    ''' redisplays the ans from the last Compute.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Dim cs, cp, wlh, wrh, czo, clh, czh, czz, czp As ComplexNumber
        Dim cn, ci, cf, c18, wbrh, wblh, czi, czr, cz As WNum
        ' cs and cn are the complex and real zero used to detect unusable inputs, and cp is 1+0i
        ' for the reciprocal. ci is the default step, c18 divides pi for the default wlh, and wbrh
        ' starts at the default bound 18.
        cs = New ComplexNumber(New WNum(10, "0", fp), New WNum(10, "0", fp), False)
        cp = New ComplexNumber(New WNum(10, "1", fp), New WNum(10, "0", fp), False)
        cn = New WNum(10, "0", fp)
        ci = New WNum(10, "1", fp)
        cf = New WNum(10, "0", fp)
        c18 = New WNum(10, "18", fp)
        wbrh = New WNum(10, "18", fp)
        wblh = New WNum(10, "0", fp)
        czi = New WNum(10, "0", fp)
        czr = New WNum(10, "0", fp)
        cz = New WNum(10, "0", fp)
        wlh = New ComplexNumber(New WNum(10, "0", fp), New WNum(10, "0", fp), False)
        wrh = New ComplexNumber(New WNum(10, "0", fp), New WNum(10, "0", fp), False)
        czo = New ComplexNumber(New WNum(10, "0", fp), New WNum(10, "0", fp), False)
        clh = New ComplexNumber(New WNum(10, "0", fp), New WNum(10, "0", fp), False)
        czh = New ComplexNumber(New WNum(10, "0", fp), New WNum(10, "0", fp), False)
        czz = New ComplexNumber(New WNum(10, "0", fp), New WNum(10, "0", fp), False)
        czp = New ComplexNumber(New WNum(10, "0", fp), New WNum(10, "0", fp), False)

        Dim fc As New WNum(10, String.Format("{0}", Mac), fp)
        If (fc < cn) Then
            fc = -fc
            TextBox7.Text = fc.m_str
        End If
        Dim eps As WNum = WNum.EPSILON(fp, fp)
        '最大有効桁、精度を取得、ログの底とべき乗、被ログ数値取得
        calcPI()
        Dim blh, brh As WNum
        Dim i1 As Integer = TextBox2.Text.IndexOf(" P (極形式)")
        Dim s2 As String
        If (i1 < 0) Then
            lh = New ComplexNumber(New WNum(TextBox1.Text, fp, True), New WNum(TextBox2.Text, fp, True), False)
        Else
            s2 = TextBox2.Text.Remove(i1)
            lh = New ComplexNumber(New WNum(TextBox1.Text, fp, True), New WNum(s2, fp, True), True)
        End If
        i1 = TextBox4.Text.IndexOf(" P (極形式)")
        If (i1 < 0) Then
            rh = New ComplexNumber(New WNum(TextBox3.Text, fp, True), New WNum(TextBox4.Text, fp, True), False)
        Else
            s2 = TextBox4.Text.Remove(i1)
            rh = New ComplexNumber(New WNum(TextBox3.Text, fp, True), New WNum(s2, fp, True), True)
        End If
        ' The first memory slot supplies the loop parameters: TextBox10 gives the step and
        ' TextBox11 the upper bound. A polar marker is cut off and otherwise ignored, since both
        ' are read as plain reals.
        i1 = TextBox11.Text.IndexOf(" P (極形式)")
        If (i1 < 0) Then
            blh = New WNum(TextBox10.Text, fp, True)
            brh = New WNum(TextBox11.Text, fp, True)
        Else
            s2 = TextBox11.Text.Remove(i1)
            blh = New WNum(TextBox10.Text, fp, True)
            brh = New WNum(s2, fp, True)
        End If
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button7.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = False
        Button11.Enabled = False
        Button12.Enabled = False
        Button13.Enabled = False
        Button14.Enabled = False
        Button15.Enabled = False
        TextBox8.Text = "Calculating..."
        TextBox9.Text = "Calculating..."
        Me.Refresh()
        ' Any zero input falls back to defaults, and a zero step would never move czi. The
        ' defaults are a polar wlh with parts 2 and pi/18, wrh = 1+0i, step 1 and bound 18, which
        ' gives 19 passes per loop for czi = 0, 1, ..., 18.
        If (lh = cs) Or (rh = cs) Or (blh = cn) Or (brh = cn) Then
            'べき乗
            cf = pi / c18
            wlh = New ComplexNumber(New WNum(10, "2", fp), New WNum(10, cf.m_str, fp), True)
            wrh = New ComplexNumber(New WNum(10, "1", fp), New WNum(10, "0", fp), False)
            ' wbrh keeps its initial value of 18.
            wbrh = wbrh
            wblh = ci
        Else
            wlh = lh
            wrh = rh
            wbrh = brh
            wblh = blh
        End If
        Dim st As String = ""
        Dim strPath As String = ""
        TextBox8.Text = "Calculating CmpXorTbl..."
        Me.Refresh()

        ' Relative path, resolved against the process's current directory. VB strings have no
        ' escapes, so each \\ is two literal backslashes. The StreamWriter replaces any existing
        ' file there.
        strPath = "..\\..\\..\\CmpXorTbl.txt"
        Dim SW As New System.IO.StreamWriter(strPath)
        'ファイルへ書き込み実行

        st = WNum.strE(wlh)
        ' The header is six lines: wlh's two parts, wrh's two parts, the step and the bound. Each
        ' is also written back to its box, so any defaults become visible as inputs.
        SW.WriteLine(st)
        TextBox1.Text = st
        st = WNum.strE(wlh.Imaginary)
        If (wlh.mc_phasor = True) Then
            st &= " P (極形式)"
        End If
        SW.WriteLine(st)
        TextBox2.Text = st
        st = WNum.strE(wrh)
        SW.WriteLine(st)
        TextBox3.Text = st
        st = WNum.strE(wrh.Imaginary)
        If (wrh.mc_phasor = True) Then
            st &= " P (極形式)"
        End If
        SW.WriteLine(st)
        TextBox4.Text = st
        st = WNum.strE(wblh)
        SW.WriteLine(st)
        TextBox10.Text = st
        st = WNum.strE(wbrh)
        SW.WriteLine(st)
        TextBox11.Text = st
        ' Column captions, written once for each of the two line shapes that every pass produces.
        st = "A : Bi : R : TH"
        SW.WriteLine(st)
        TextBox8.Text = st
        st = "A : Bi : R : TH"
        SW.WriteLine(st)
        TextBox9.Text = st
        Me.Refresh()
        st = "CMPXOR"
        SW.WriteLine(st)
        TextBox8.Text = st
        Me.Refresh()
        clh = wlh
        ' A For loop over WNum relies on WNum's comparison and arithmetic operators, and czi runs
        ' 0, step, 2*step, and so on up to wbrh. With the defaults at czi = 2: czo = 2+0i, czp =
        ' wlh^2, czh = 1/2 and czz = (wlh^2)^(1/2). The first pass has czi = 0, so czo is zero and
        ' czh divides by it.
        For czi = cn To wbrh Step wblh
            czr = czi
            czo = wrh * czr
            czp = clh ^ czo
            czh = cp / czo
            czz = czp ^ czh
            ' Each pass writes two lines, czo then czp, and czh then czz, each as real : imaginary
            ' parts via strE without cardinal.
            st = WNum.strE(czo) & " : " & WNum.strE(czo.Imaginary) & " : " & WNum.strE(czp) & " : " & WNum.strE(czp.Imaginary)
            SW.WriteLine(st)
            TextBox8.Text = st
            Me.Refresh()
            st = WNum.strE(czh) & " : " & WNum.strE(czh.Imaginary) & " : " & WNum.strE(czz) & " : " & WNum.strE(czz.Imaginary)
            SW.WriteLine(st)
            TextBox9.Text = st
            Me.Refresh()
        Next
        st = "-CMPXOR"
        SW.WriteLine(st)
        TextBox8.Text = st
        Me.Refresh()
        clh = wlh
        ' Same loop as above but with czr = -czi, so czo runs over negative multiples of wrh.
        For czi = cn To wbrh Step wblh
            czr = -czi
            czo = wrh * czr
            czp = clh ^ czo
            czh = cp / czo
            czz = czp ^ czh
            st = WNum.strE(czo) & " : " & WNum.strE(czo.Imaginary) & " : " & WNum.strE(czp) & " : " & WNum.strE(czp.Imaginary)
            SW.WriteLine(st)
            TextBox8.Text = st
            Me.Refresh()
            st = WNum.strE(czh) & " : " & WNum.strE(czh.Imaginary) & " : " & WNum.strE(czz) & " : " & WNum.strE(czz.Imaginary)
            SW.WriteLine(st)
            TextBox9.Text = st
            Me.Refresh()
        Next

        st = "END"
        SW.WriteLine(st)
        TextBox8.Text = st
        Me.Refresh()

        'ファイルポインタを閉じてリソース開放
        SW.Close()

        ' Shows the path, then replaces it with the ans kept from the last Compute, since this
        ' handler never assigns ans.
        TextBox8.Text = String.Format("a new file ('{0}') has been written", strPath)
        Me.Refresh()
        If (ans.ErrorCode = 0) Then
            Dim wn As WNum = WNum.cardinal(ans, cd)
            Dim wi As WNum = WNum.cardinal(ans.Imaginary, cd)
            TextBox8.Text = WNum.strE(wn)
            TextBox9.Text = WNum.strE(wi)
            If (ans.mc_phasor = True) Then
                TextBox9.Text &= " P (極形式)"
            End If
        Else
            TextBox8.Text = "Illegal Number!"
            TextBox9.Text = "Illegal Number!"
        End If
        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        Button4.Enabled = True
        Button5.Enabled = True
        Button6.Enabled = True
        Button7.Enabled = True
        Button8.Enabled = True
        Button9.Enabled = True
        Button10.Enabled = True
        Button11.Enabled = True
        Button12.Enabled = True
        Button13.Enabled = True
        Button14.Enabled = True
        Button15.Enabled = True
        Me.Refresh()
    End Sub

End Class
