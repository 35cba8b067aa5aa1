Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Each test starts Form1 as the program does (shown, so Load runs its first Compute), types into
''' its boxes and presses its buttons and radio buttons.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Suffix that the form appends to the second box of a pair when that pair holds a magnitude
    ''' and an angle instead of real and imaginary parts.
    ''' </summary>
    Const Polar As String = " P (極形式)"

    ''' <summary>
    ''' Shows the form first so that Load runs before any box is filled; the five values go into
    ''' boxes 6, 1, 2, 3 and 4.
    ''' </summary>
    Private Shared Function Start(fp As String, re1 As String, im1 As String, re2 As String, im2 As String) As Complex.Form1
        Dim form As New Complex.Form1()
        form.Show()
        Box(form, 6).Text = fp
        Box(form, 1).Text = re1
        Box(form, 2).Text = im1
        Box(form, 3).Text = re2
        Box(form, 4).Text = im2
        Return form
    End Function

    Private Shared Function Box(form As Form, i As Integer) As TextBox
        ' Searches nested containers too and takes the first match, so a missing control name
        ' fails with an index error.
        Return CType(form.Controls.Find("TextBox" & i, True)(0), TextBox)
    End Function

    Private Shared Sub Press(form As Form, i As Integer)
        CType(form.Controls.Find("Button" & i, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Selects the radio button and checks both answer boxes.
    ''' </summary>
    Private Shared Sub AssertAnswer(form As Form, radio As Integer, re As String, im As String)
        ' The following asserts read boxes 8 and 9 straight away, so they rely on checking the
        ' radio button updating the answer at once.
        CType(form.Controls.Find("RadioButton" & radio, True)(0), RadioButton).Checked = True
        Assert.Equal(re, Box(form, 8).Text)
        Assert.Equal(im, Box(form, 9).Text)
    End Sub
    <Fact>
    Public Sub ArithmeticInRectangularFormAnswersInTheCardinalBase()
        Dim form = Start("5", "3(10)", "4(10)", "1(10)", "2(10)")
        Box(form, 5).Text = "16"
        ' With box 5 set to 16, the answers appear in base 16. The product (3+4i)(1+2i) is -5+10i,
        ' and 10 shows as A.
        AssertAnswer(form, 1, "4#0(16)", "6#0(16)")
        AssertAnswer(form, 2, "2#0(16)", "2#0(16)")
        AssertAnswer(form, 3, "-5#0(16)", "A#0(16)")
        ' (3+4i)/(1+2i) is 2.2-0.4i. In base 16, 0.2 is 0.333…, so the real part shows as 2.3333,
        ' and -0.4 shows as -6.666 with exponent -1.
        AssertAnswer(form, 4, "2.3333#0(16)", "-6.666#-1(16)")
    End Sub

    <Fact>
    Public Sub PowerAndLogWithAPolarOperand()
        Dim form = Start("5", "2(10)", "0.5(10)" & Polar, "2(10)", "0(10)")
        ' Operand 1 is magnitude 2 at angle 0.5. Squaring it gives magnitude 4 at angle 1, still
        ' polar. Its natural log is ln 2 + 0.5i, about 0.69314+0.5i, in rectangular form.
        AssertAnswer(form, 5, "4#0(10)", "1#0(10)" & Polar)
        AssertAnswer(form, 6, "6.9314#-1(10)", "5#-1(10)")
    End Sub

    <Fact>
    Public Sub PhasorButtonsTurnAnOperandToPolarFormAndBack()
        Dim form = Start("5", "3(10)", "4(10)", "-3(10)", "-4(10)")
        ' Button1 is the calculate button. Button13 then turns operand 1 from 3+4i into magnitude
        ' 5 at angle atan(4/3), about 0.92728, and a second press turns it back.
        Press(form, 1)
        Press(form, 13)
        Assert.Equal("5#0(10)", Box(form, 1).Text)
        Assert.Equal("9.2728#-1(10)" & Polar, Box(form, 2).Text)
        Press(form, 13)
        Assert.Equal("3#0(10)", Box(form, 1).Text)
        Assert.Equal("4#0(10)", Box(form, 2).Text)
        ' Button14 does the same for operand 2: -3-4i has magnitude 5 and angle about -2.214.
        Press(form, 14)
        Assert.Equal("5#0(10)", Box(form, 3).Text)
        Assert.Equal("-2.214#0(10)" & Polar, Box(form, 4).Text)
    End Sub

    <Fact>
    Public Sub CopyAndMemoryButtonsMoveAnswersAndOperands()
        Dim form = Start("5", "3(10)", "4(10)", "1(10)", "2(10)")
        AssertAnswer(form, 1, "4#0(10)", "6#0(10)")
        ' Each pair is a store button and its first memory box. The store button copies the answer
        ' into that box and the next one, the button after it loads them into operand 1, and the
        ' one after that loads them into operand 2.
        For Each memory In {New Integer() {4, 10}, New Integer() {7, 12}, New Integer() {10, 14}}
            Press(form, memory(0))
            Assert.Equal("4#0(10)", Box(form, memory(1)).Text)
            Assert.Equal("6#0(10)", Box(form, memory(1) + 1).Text)
            Box(form, memory(1)).Text = "7#" & memory(1)
            Box(form, memory(1) + 1).Text = "8#" & memory(1)
            Press(form, memory(0) + 1)
            Assert.Equal("7#" & memory(1), Box(form, 1).Text)
            Assert.Equal("8#" & memory(1), Box(form, 2).Text)
            Press(form, memory(0) + 2)
            Assert.Equal("7#" & memory(1), Box(form, 3).Text)
            Assert.Equal("8#" & memory(1), Box(form, 4).Text)
        Next
        ' Buttons 2 and 3 copy the answer straight into operand 1 or operand 2.
        Press(form, 2)
        Assert.Equal("4#0(10)", Box(form, 1).Text)
        Assert.Equal("6#0(10)", Box(form, 2).Text)
        Press(form, 3)
        Assert.Equal("4#0(10)", Box(form, 3).Text)
        Assert.Equal("6#0(10)", Box(form, 4).Text)
    End Sub

    ''' <summary>
    ''' The table is written to ..\..\..\CmpXorTbl.txt from the working directory; started from its
    ''' output folder, the program writes it into 002_Complex/src. Both passes are for the entered
    ''' base 3+4i: its power -1 is 0.12-0.16i.
    ''' </summary>
    <Fact>
    Public Sub TableWritesPowerAndRootRowsForTheEnteredBase()
        ' Goes four folders up from the test assembly into src. Running from src's own
        ' bin/Debug/net48 makes the relative table path resolve to src.
        Dim src = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(New Uri(GetType(Form1Tests).Assembly.CodeBase).LocalPath), "../../../../src"))
        Directory.SetCurrentDirectory(Path.Combine(src, "bin/Debug/net48"))
        Dim form = Start("5", "3(10)", "4(10)", "1(10)", "0(10)")
        Box(form, 10).Text = "1(10)"
        Box(form, 11).Text = "1(10)"
        AssertAnswer(form, 1, "4#0(10)", "4#0(10)")
        Press(form, 15)
        Dim lines = File.ReadAllLines(Path.Combine(src, "CmpXorTbl.txt"))
        ' The first six lines repeat boxes 1, 2, 3, 4, 10 and 11.
        Assert.Equal(New String() {"3#0(10)", "4#0(10)", "1#0(10)", "0#0(10)", "1#0(10)", "1#0(10)",
            "A : Bi : R : TH", "A : Bi : R : TH", "CMPXOR"}, lines.Take(9).ToArray())
        Assert.Equal(19, lines.Length)
        Assert.Equal("-CMPXOR", lines(13))
        ' The power -1 row: 1/(3+4i) = (3-4i)/25 = 0.12-0.16i, written with exponent -1.
        Assert.StartsWith("-1#0(10) : 0#0(10) : 1.2000", lines(16))
        Assert.Contains(" : -1.5999", lines(16))
        Assert.Equal("END", lines(18))
        Assert.Equal("4#0(10)", Box(form, 8).Text)
    End Sub

    <Fact>
    Public Sub AnInputThatDoesNotParseLeavesTheButtonsEnabled()
        ' "five" cannot be parsed as a number, so calculating and writing the table both throw.
        ' The asserts check that the calculate button is enabled again after each failure.
        Dim form = Start("five", "3(10)", "4(10)", "1(10)", "2(10)")
        Dim calculate = form.Controls.Find("Button1", True)(0)
        Assert.Throws(Of FormatException)(Sub() Press(form, 1))
        Assert.True(calculate.Enabled)
        Assert.Throws(Of FormatException)(Sub() Press(form, 15))
        Assert.True(calculate.Enabled)
        ' Box 1 without a base suffix makes the polar conversion throw instead.
        Box(form, 1).Text = "3"
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() Press(form, 13))
        Assert.True(calculate.Enabled)
    End Sub

    <Fact>
    Public Sub ZeroDivisorShowsIllegalNumber()
        ' Division by 0+0i shows a message in both answer boxes.
        Dim form = Start("5", "3(10)", "4(10)", "0(10)", "0(10)")
        AssertAnswer(form, 4, "Illegal Number!", "Illegal Number!")
    End Sub
End Class
