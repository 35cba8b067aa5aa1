/*
 * Drives Form1 through its controls, found by name: TextBox1 and TextBox2 take the operands,
 * TextBox3 the answer's base, TextBox4 the precision, TextBox6 shows the answer, and TextBox7 to
 * TextBox9 hold copies. Choosing one of the numbered radio buttons recomputes TextBox6, so most
 * tests only type operands and select. Button1 recomputes with the selection unchanged. Other
 * buttons move values or write tables. The two table tests change the process's current directory
 * so that the files land beside the source.
 */
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace Mathematician.Tests
{
    /// <summary>
    /// Each test starts Form1 as the program does (shown, so Load runs its first Compute), types
    /// into its boxes and presses its buttons and radio buttons.
    /// </summary>
    public class Form1Tests
    {
        static Form1 Start(string fp)
        {
            var form = new Form1();
            form.Show();
            // Show runs before the precision is typed, so Load's compute uses the form's starting
            // precision, and each test's value applies from its first selection on.
            Box(form, 4).Text = fp;
            return form;
        }

        static TextBox Box(Form form, int i)
        {
            return (TextBox)form.Controls.Find("TextBox" + i, true)[0];
        }

        static void Select(Form form, int i)
        {
            ((RadioButton)form.Controls.Find("RadioButton" + i, true)[0]).Checked = true;
        }

        static void Press(Form form, int i)
        {
            ((Button)form.Controls.Find("Button" + i, true)[0]).PerformClick();
        }

        /// <summary>
        /// Selects each radio button in turn and checks the answer box.
        /// </summary>
        static void AssertAnswers(Form form, string lh, params object[] radioAndAnswer)
        {
            // The left operand is typed once, and each Select recomputes. Checking a button that
            // is already checked raises no change, so a list should not start with the current
            // selection.
            Box(form, 1).Text = lh;
            for (int i = 0; i < radioAndAnswer.Length; i += 2)
            {
                Select(form, (int)radioAndAnswer[i]);
                Assert.Equal((string)radioAndAnswer[i + 1], Box(form, 6).Text);
            }
        }

        /// <summary>
        /// The tables are written to ..\..\..\ from the working directory; started from its output
        /// folder, the program writes them into 001_Mathematician/src, beside PrmData.txt.
        /// </summary>
        static string InSourceFolder(string name)
        {
            string src = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(new System.Uri(typeof(Form1Tests).Assembly.CodeBase).LocalPath), "../../../../src"));
            // From src/bin/Debug/net48 the program's ..\..\..\ climbs past net48, Debug and bin
            // and lands in src. The test assembly's folder, four levels up, then src, names that
            // same folder.
            Directory.SetCurrentDirectory(Path.Combine(src, "bin/Debug/net48"));
            return Path.Combine(src, name);
        }

        [Fact]
        public void OperatorsAnswerInTheCardinalBase()
        {
            var form = Start("5");
            Box(form, 2).Text = "2(10)";
            Box(form, 3).Text = "16";
            // These are 7 and 2 answered in base 16: 9, 5, 14=E, 3.5=3.8(16) because 0.8(16) is a
            // half, 7 mod 2=1, and 49=31(16), written 3.1#1.
            AssertAnswers(form, "7(10)", 1, "9#0(16)", 2, "5#0(16)", 3, "E#0(16)", 4, "3.8#0(16)", 5, "1#0(16)", 6, "3.1#1(16)");
        }

        [Fact]
        public void PrecisionRisesToTheOperands()
        {
            var form = Start("2");
            Box(form, 2).Text = "1(10)";
            // 1.2345 has four fractional digits, so precision 2 rises to 4.
            AssertAnswers(form, "1.2345(10)", 1, "2.234#0(10)");
            Assert.Equal("4", Box(form, 4).Text);
        }

        [Fact]
        public void LogLogBaseAndExp()
        {
            var form = Start("5");
            Box(form, 2).Text = "2(10)";
            // Radio 8 is ln 8=2.0794, 9 is the log to base TextBox2, giving log2 8=3, and 10 is
            // e^8≈2980.9.
            AssertAnswers(form, "8(10)", 8, "2.0794#0(10)", 9, "3#0(10)", 10, "2.9809#3(10)");
        }

        [Fact]
        public void TrigonometricFunctionsAndInverses()
        {
            var form = Start("5");
            // Radio 11 to 16 are sin to atan, and 23 to 25 are csc, sec and cot, so 1/sin
            // 0.5=2.0858. Radio 28 is acot, and acot 0.5=atan 2=1.1071.
            AssertAnswers(form, "0.5(10)", 11, "4.7943#-1(10)", 12, "8.7758#-1(10)", 13, "5.463#-1(10)",
                14, "5.2357#-1(10)", 15, "1.0472#0(10)", 16, "4.6364#-1(10)",
                23, "2.0858#0(10)", 24, "1.1394#0(10)", 25, "1.8304#0(10)", 28, "1.1071#0(10)");
            // acsc and asec need |x|≥1, so here acsc 2=asin 0.5 and asec 2=acos 0.5.
            AssertAnswers(form, "2(10)", 26, "5.2357#-1(10)", 27, "1.0472#0(10)");
        }

        [Fact]
        public void HyperbolicFunctionsAndInverses()
        {
            var form = Start("5");
            AssertAnswers(form, "0.5(10)", 17, "5.2109#-1(10)", 18, "1.1276#0(10)", 19, "4.6212#-1(10)",
                20, "4.8119#-1(10)", 22, "5.4932#-1(10)", 29, "1.919#0(10)", 30, "8.8682#-1(10)",
                31, "2.1639#0(10)", 32, "1.4436#0(10)", 33, "1.3169#0(10)");
            // acosh needs x≥1 and acoth needs |x|>1, hence 2: acoth 2=atanh 0.5=0.5493.
            AssertAnswers(form, "2(10)", 21, "1.3169#0(10)", 34, "5.4932#-1(10)");
        }

        [Fact]
        public void FactorialIsExactForIntegersAndStirlingOtherwise()
        {
            var form = Start("20");
            AssertAnswers(form, "20(10)", 7, "2.43290200817664#18(10)");
            Box(form, 4).Text = "5";
            // Radio 1 comes in between because 7 is still checked and would raise no change. 0.5!
            // gives 0.88525, near Γ(1.5)=0.88623 but not equal, as a Stirling estimate would be.
            AssertAnswers(form, "0.5(10)", 1, "5#-1(10)", 7, "8.8525#-1(10)");
        }

        [Fact]
        public void DecompositionAndIsPrime()
        {
            var form = Start("3");
            // 91=7*13, so the answer box gets 13 (1.3#1) and TextBox2 gets 7.
            AssertAnswers(form, "91(10)", 35, "1.3#1(10)");
            Assert.Equal("7#0(10)", Box(form, 2).Text);
            AssertAnswers(form, "97(10)", 36, "true (素数である)");
            // Radio 36 stays checked, so Button1 recomputes for each new operand; both 91 and 1
            // are reported not prime.
            Box(form, 1).Text = "91(10)";
            Press(form, 1);
            Assert.Equal("false (素数でない)", Box(form, 6).Text);
            Box(form, 1).Text = "1(10)";
            Press(form, 1);
            Assert.Equal("false (素数でない)", Box(form, 6).Text);
        }

        [Fact]
        public void PiButtonsWritePiIntoEitherBox()
        {
            var form = Start("10");
            // At precision 10, π is cut rather than rounded: 3.14159265358… becomes 3.1415926535.
            Press(form, 2);
            Assert.Equal("3.1415926535(10)", Box(form, 1).Text);
            Press(form, 3);
            Assert.Equal("3.1415926535(10)", Box(form, 2).Text);
        }

        [Fact]
        public void CopyAndMemoryButtonsMoveAnswers()
        {
            var form = Start("5");
            Box(form, 2).Text = "2(10)";
            AssertAnswers(form, "7(10)", 3, "1.4#1(10)");
            Press(form, 6);
            Press(form, 9);
            Press(form, 12);
            Assert.Equal("1.4#1(10)", Box(form, 7).Text);
            Assert.Equal("1.4#1(10)", Box(form, 8).Text);
            Assert.Equal("1.4#1(10)", Box(form, 9).Text);
            Box(form, 7).Text = "7";
            Box(form, 8).Text = "8";
            Box(form, 9).Text = "9";
            // Each triple is button, receiving box, source box. The memories were set to 7, 8 and
            // 9 first so that each copy can be told apart.
            int[][] copies = { new[] { 7, 1, 7 }, new[] { 8, 2, 7 }, new[] { 10, 1, 8 }, new[] { 11, 2, 8 }, new[] { 13, 1, 9 }, new[] { 14, 2, 9 } };
            foreach (int[] c in copies)
            {
                Press(form, c[0]);
                Assert.Equal(Box(form, c[2]).Text, Box(form, c[1]).Text);
            }
            // The copies left TextBox6 at 14 (1.4#1), which Buttons 4 and 5 carry into the operand
            // boxes.
            Press(form, 4);
            Assert.Equal("1.4#1(10)", Box(form, 1).Text);
            Press(form, 5);
            Assert.Equal("1.4#1(10)", Box(form, 2).Text);
        }

        [Fact]
        public void TableWritesTheSelectedFunctionsFile()
        {
            string file = InSourceFolder("SinTbl.txt");
            var form = Start("5");
            Box(form, 2).Text = "2(10)";
            AssertAnswers(form, "45(10)", 11, "8.5092#-1(10)");
            Press(form, 15);
            string[] lines = File.ReadAllLines(file);
            Assert.Equal(new[] { "4.5#1(10)", "2#0(10)", "DEG : SIN : ASIN", "SIN" }, lines.Take(4).ToArray());
            Assert.Equal(new[] { "0#0(10)", "4.5#1(10)", "9#1(10)", "-SIN", "-0#0(10)", "-4.5#1(10)", "-9#1(10)", "END" },
                lines.Skip(4).Select(line => line.Split(' ')[0]).ToArray());
            // Table rows are in degrees, sin 45°=0.7071, while the answer box takes 45 as radians,
            // sin 45=0.8509, and the table leaves it unchanged.
            Assert.StartsWith("4.5#1(10) : 7.07", lines[5]);
            Assert.StartsWith("-4.5#1(10) : -7.07", lines[9]);
            Assert.Equal("8.5092#-1(10)", Box(form, 6).Text);
        }

        [Fact]
        public void PrimeTableIsVerifiedAndAContinuationAppends()
        {
            string file = InSourceFolder("PrmTbl.txt");
            var form = Start("3");
            Box(form, 2).Text = "3(10)";
            AssertAnswers(form, "100(10)", 36, "false (素数でない)");
            // Two header lines come before the 25 primes up to 100, so 97 sits at index 26.
            Press(form, 15);
            Assert.Equal("Verify : OK", Box(form, 9).Text);
            Assert.Equal("97", File.ReadAllLines(file)[26]);
            // Clearing TextBox9 makes the second OK a new report. Primes 101 to 109 are appended
            // as a new block after the first #END.
            Box(form, 1).Text = "110(10)";
            Box(form, 2).Text = "101(10)";
            Box(form, 9).Text = "";
            Press(form, 15);
            Assert.Equal("Verify : OK", Box(form, 9).Text);
            Assert.Equal(new[] { "#END", "#MAXNUM : 110(10)", "#PrimeNumber", "101", "103", "107", "109", "#END" },
                File.ReadAllLines(file).Skip(27).ToArray());
        }

        [Fact]
        public void ANonIntegerPrecisionLeavesTheButtonsEnabled()
        {
            var form = Start("five");
            var calculate = form.Controls.Find("Button1", true)[0];
            Assert.Throws<System.FormatException>(() => Press(form, 15));
            Assert.True(calculate.Enabled);
            Assert.Throws<System.FormatException>(() => Press(form, 2));
            Assert.True(calculate.Enabled);
        }

        [Fact]
        public void RefusedInputsShowIllegalNumber()
        {
            var form = Start("5");
            Box(form, 2).Text = "0(10)";
            // Each refused case shows Illegal Number!: 1/0, ln 0, asin 2 and acsc 0.5.
            AssertAnswers(form, "1(10)", 4, "Illegal Number!");
            AssertAnswers(form, "0(10)", 8, "Illegal Number!");
            AssertAnswers(form, "2(10)", 14, "Illegal Number!");
            AssertAnswers(form, "0.5(10)", 26, "Illegal Number!");
        }
    }
}
