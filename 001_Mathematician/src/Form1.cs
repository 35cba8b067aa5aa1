/*
 * Runs a multi-precision calculator form built on the WNum type. Compute reads two operands, a
 * result base, a fraction-digit count and a series term count from the text boxes, applies the
 * operation whose radio button is checked, and shows the result converted to the chosen base.
 * Every radio button change, the Calculate button and the form's Load event all go through
 * Compute, so the display is recalculated whenever the operation changes. The fields lh, rh, ans,
 * cd, fp and Mac are shared state refreshed from the boxes on each run, while pi and e are cached
 * and rebuilt by calcPI and calcE only when their base or precision no longer matches. The Table
 * button reuses the same inputs to write text files of function and inverse pairs, or a prime list
 * that it then checks against a reference file.
 */
using System;
using System.Windows.Forms;
using IO = System.IO;
using WritingNumber;
namespace Mathematician
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// Hooks Load before InitializeComponent, so the first Compute runs only after every
        /// control exists. pi and e start as default WNum values, which the first calcPI or calcE
        /// call replaces whenever their integer part or FractionDigits do not match the current
        /// settings.
        /// </summary>
        public Form1()
        {
            Load += Form1_Load;
            e = new WNum();
            pi = new WNum();
            InitializeComponent();
        }

        /// <summary>
        /// Left operand, parsed from TextBox1 on each Compute or table run. calcE also reads its
        /// Base, so lh must be set before calcE is called.
        /// </summary>
        public WNum lh;
        /// <summary>
        /// Right operand, parsed from TextBox2. The LogBase branch uses it as the base, and the
        /// Decomposition branch writes it back into TextBox2 after the call.
        /// </summary>
        public WNum rh;
        /// <summary>
        /// Holds the last result. Compute replaces it on every run and converts it to base cd
        /// before display. The Table handler never assigns it, so at its end it shows whatever the
        /// last Compute left here.
        /// </summary>
        public WNum ans;
        /// <summary>
        /// Cached value of e at fp fraction digits. calcE rebuilds it when its integer part no
        /// longer equals 2 in base cd or its FractionDigits differ from fp, and otherwise reuses
        /// it.
        /// </summary>
        public WNum e;
        /// <summary>
        /// Cached value of pi. calcPI rebuilds it when its integer part no longer equals 3 in base
        /// cd or its FractionDigits differ from fp.
        /// </summary>
        public WNum pi;
        /// <summary>
        /// Output base read from TextBox3 as an absolute value. The label beside that box names the
        /// range 2 to 36.
        /// </summary>
        public int cd;
        /// <summary>
        /// Number of fraction digits, read from TextBox4 as an absolute value. Compute raises it to
        /// the larger FractionDigits of either operand, and to at least 3 for Decomposition and
        /// isPrime.
        /// </summary>
        public int fp;
        /// <summary>
        /// Series term count from TextBox5. Compute turns it into the WNum c, and the Table handler
        /// turns it into terms, in both cases without the sign.
        /// </summary>
        public int Mac;

        #region "E"

        /// <summary>
        /// Refreshes cd, fp and Mac from their boxes and rebuilds e only when the cached value no
        /// longer fits. int.Parse throws FormatException on text that is not an integer, so bad
        /// input stops the caller before any calculation.
        /// </summary>
        private void calcE()
        {
            // The absolute value is written back, so typing -16 leaves 16 in the box and in cd.
            // Math.Abs throws OverflowException for int.MinValue.
            cd = Math.Abs(int.Parse(TextBox3.Text));
            TextBox3.Text = string.Format("{0}", cd);

            fp = Math.Abs(int.Parse(TextBox4.Text));
            TextBox4.Text = string.Format("{0}", fp);

            // Mac keeps its sign here and only sets the term count x, which is used when the
            // series branch runs.
            Mac = int.Parse(TextBox5.Text);
            // x takes the base of lh, which is why calcE may run only after lh is parsed, as it is
            // in the factorial branch of Compute.
            var x = new WNum(lh.Base, string.Format("{0}", Mac), fp);
            // xx is the same tolerance Compute builds with EPSILON(fp, fp), passed as the stopping
            // bound of the series.
            var xx = WNum.EPSILON(fp, fp);
            var c = new WNum(cd, "2", fp);
            // The cache test compares the integer part of e with c, which is 2 in base cd, and
            // compares the stored precision with fp. Because `|` evaluates both sides, both checks
            // always run. For example, after fp changes from 20 to 60, the second test fails and
            // WNum.calcE recomputes e.
            if (!(WNum.getInteger(e) == c) | !(e.FractionDigits == fp))
                if (50 < fp)
                {
                    // Eの近似値
                    e = WNum.calcE(x, xx, fp);
                }
                else
                {
                    // 小数点以下50桁で求めたEの近似値 2.71828...
                    e = WNum.E50(fp);
                }
        }

        #endregion

        #region "PI"

        /// <summary>
        /// Same cache logic as calcE, applied to pi. It refreshes cd and fp from their boxes,
        /// writes their absolute values back, and rebuilds pi only when needed. It reads neither
        /// Mac nor lh, so SetPI and the Table handler can call it before any operand is parsed.
        /// </summary>
        private void calcPI()
        {
            // cd : Cardinal
            cd = Math.Abs(int.Parse(TextBox3.Text));
            // Writing the normalised number back keeps the box and the field in step, so a later
            // run starts from the same value.
            TextBox3.Text = string.Format("{0}", cd);

            // fp
            fp = Math.Abs(int.Parse(TextBox4.Text));
            TextBox4.Text = string.Format("{0}", fp);

            // c is the expected integer part of pi, 3 written in base cd at fp digits. A mismatch
            // with getInteger(pi), or a different FractionDigits, triggers a rebuild.
            var c = new WNum(cd, "3", fp);
            // With fp at or below 50, PI50 supplies the value. Above 50, WNum.calcPI computes it,
            // for example when fp is 100.
            if (!(WNum.getInteger(pi) == c) | !(pi.FractionDigits == fp))
                if (50 < fp)
                {
                    // πの近似値
                    pi = WNum.calcPI(fp);
                }
                else
                {
                    // 小数点以下50桁で求めたπの近似値 3.14159...
                    pi = WNum.PI50(fp);
                }
        }


        /// <summary>
        /// PI(πの値を tbx に代入)
        /// </summary>
        /// <param name="tbx">πを表示するテキストボックス</param>
        private void SetPI(TextBox tbx)
        {
            // 計算用ボタンを押せなくする
            Button1.Enabled = false;
            // Only Button1 to Button14 are disabled on this path, and Button15 stays enabled.
            Button2.Enabled = false;
            Button3.Enabled = false;
            Button4.Enabled = false;
            Button5.Enabled = false;
            Button6.Enabled = false;
            Button7.Enabled = false;
            Button8.Enabled = false;
            Button9.Enabled = false;
            Button10.Enabled = false;
            Button11.Enabled = false;
            Button12.Enabled = false;
            Button13.Enabled = false;
            Button14.Enabled = false;

            // The placeholder text and Refresh repaint the form before the calculation blocks the
            // UI thread. Without Refresh, the text would not appear until the handler returned.
            tbx.Text = "Calculating...";
            Refresh();

            // The buttons are enabled again even when a box does not parse.
            try
            {
                /* fp,cd を最新の値に更新 */
                int fpt = int.Parse(TextBox4.Text);

                // calcPI rereads TextBox3 and TextBox4, so the constant comes out in the base and
                // precision currently typed. ToText then renders it into the chosen operand box.
                calcPI();
                /* 計算結果を反映 */
                tbx.Text = WNum.ToText(pi);
            }
            finally
            {
                // 計算用ボタンを押せるようにする
                Button1.Enabled = true;
                Button2.Enabled = true;
                Button3.Enabled = true;
                Button4.Enabled = true;
                Button5.Enabled = true;
                Button6.Enabled = true;
                Button7.Enabled = true;
                Button8.Enabled = true;
                Button9.Enabled = true;
                Button10.Enabled = true;
                Button11.Enabled = true;
                Button12.Enabled = true;
                Button13.Enabled = true;
                Button14.Enabled = true;
            }
        }

        #endregion

        #region "Calc"

        /// <summary>
        /// Reads every input box, brings both operands to a common precision, runs the first
        /// checked operation in the if-else chain and writes the result to TextBox6. All radio
        /// buttons share the form as their container, so at most one is checked at a time; at first
        /// load none is.
        /// </summary>
        private void Compute()
        {
            // A fresh ans is created first. When no radio button is checked, as at Load, the
            // result test below then sees this default value and not an old result.
            ans = new WNum();

            /* fp,cd,Mac を最新の値に更新 */
            fp = Math.Abs(int.Parse(TextBox4.Text));
            // fp is parsed before any button is disabled, so a non-numeric TextBox4 throws while
            // the buttons are still enabled.
            TextBox4.Text = string.Format("{0}", fp);

            {
                // i is the position of the imaginary marker in the box text, and s is the text
                // before it.
                int i; string s;
                // Compute appends this full-width marker to imaginary results. When such an answer
                // is copied back into TextBox1, everything from the marker on is cut away, so only
                // the numeric part is parsed and the imaginary flag is not carried into lh.
                i = TextBox1.Text.IndexOf("　ｉ　（虚数）");
                if (i < 0)
                    lh = new WNum(TextBox1.Text, fp, true);
                else
                {
                    // String.Remove(i) keeps the first i characters. For example, a marker found
                    // at index 12 leaves characters 0 to 11.
                    s = TextBox1.Text.Remove(i);
                    lh = new WNum(s, fp, true);
                }
                // The same stripping is applied to the second operand.
                i = TextBox2.Text.IndexOf("　ｉ　（虚数）");
                if (i < 0)
                    rh = new WNum(TextBox2.Text, fp, true);
                else
                {
                    s = TextBox2.Text.Remove(i);
                    rh = new WNum(s, fp, true);
                }
            }

            // cd is used only in the final conversion of the answer and not when parsing the
            // operands.
            cd = Math.Abs(int.Parse(TextBox3.Text));
            TextBox3.Text = string.Format("{0}", cd);

            // Mac is read as typed, with its sign. The absolute value is taken through c below.
            Mac = int.Parse(TextBox5.Text);

            // fp が小さい方を fp に合わせる
            // (最後に文字列にする際にその部分で多くの桁のゴミが生成される可能性がある為)
            if (fp < lh.FractionDigits)
            {
                // For example, fp 20 with an operand written to 30 fraction digits raises fp to 30
                // and shows 30 in TextBox4, so later runs keep that precision.
                fp = lh.FractionDigits;
                TextBox4.Text = string.Format("{0}", fp);
            }

            if (fp < rh.FractionDigits)
            {
                fp = rh.FractionDigits;
                TextBox4.Text = string.Format("{0}", fp);
            }

            // c carries the term count in base 10 at precision fp, which is how the series
            // routines take it. z is zero at the same precision and is reused later to decode the
            // isPrime answer.
            var c = new WNum(10, string.Format("{0}", Mac), fp);
            var z = new WNum(10, "0", fp);
            // -100000 <= Mac = -1 <= 100000 など
            // 形が変わってしまう対策

            if (c < z)
            {
                // A negative count such as -40 becomes 40 and is shown in TextBox5 through m_str.
                // The Mac field itself keeps the typed sign.
                c = -c;
                TextBox5.Text = c.m_str;
            }

            // epsilon depends only on fp and is the tolerance passed to every series routine in
            // the chain below.
            var epsilon = WNum.EPSILON(fp, fp);

            // Both operands are set to the final fp only after fp has been raised, so each
            // operation receives them at one shared precision.
            lh.FractionDigits = fp;
            rh.FractionDigits = fp;

            // 計算用ボタンを押せなくする
            Button1.Enabled = false;
            // Button15 is disabled here as well, because a table run would use the same shared
            // fields.
            Button2.Enabled = false;
            Button3.Enabled = false;
            Button4.Enabled = false;
            Button5.Enabled = false;
            Button6.Enabled = false;
            Button7.Enabled = false;
            Button8.Enabled = false;
            Button9.Enabled = false;
            Button10.Enabled = false;
            Button11.Enabled = false;
            Button12.Enabled = false;
            Button13.Enabled = false;
            Button14.Enabled = false;
            Button15.Enabled = false;

            // The placeholder and Refresh repaint before the possibly long calculation holds the
            // UI thread.
            TextBox6.Text = "Calculating...";
            Refresh();

            // The first checked radio button decides the operation. The branches are tested in
            // this order and only one runs.
            if (RadioButton1.Checked)
            {
                // Addition, subtraction, multiplication, division, modulo and the "^" option all
                // use WNum's operator overloads. The ^ here is WNum's operator, not the C#
                // exclusive-or.
                ans = lh + rh;
            }
            else if (RadioButton2.Checked)
            {
                ans = lh - rh;
            }
            else if (RadioButton3.Checked)
                ans = lh * rh;
            else if (RadioButton4.Checked)
            {
                // Failures such as division by zero are not caught here. The operator's result
                // reaches the ErrorCode test below like any other answer.
                ans = lh / rh;
            }
            else if (RadioButton5.Checked)
                ans = lh % rh;
            else if (RadioButton6.Checked)
                ans = lh ^ rh;
            else if (RadioButton7.Checked)
            {
                // Factorial is the only operation that takes both constants, so both caches are
                // refreshed first. calcE must follow the parsing of lh because it reads lh.Base.
                calcPI();
                calcE();
                ans = WNum.factorial(lh, c, epsilon, fp, pi, e);
            }
            else if (RadioButton8.Checked)
                ans = WNum.calcLog(lh, c, epsilon, fp);
            else if (RadioButton9.Checked)
                ans = WNum.calcLogBase(lh, rh, c, epsilon, fp); // rh is Base
            else if (RadioButton10.Checked)
                ans = WNum.calcExp(lh, c, epsilon, fp);
            else if (RadioButton11.Checked)
            {
                // Every trigonometric and hyperbolic branch refreshes pi and passes it to its
                // routine. The log and exp branches above do not take pi, so they skip calcPI.
                calcPI();
                ans = WNum.calcSin(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton12.Checked)
            {
                calcPI();
                ans = WNum.calcCos(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton13.Checked)
            {
                calcPI();
                ans = WNum.calcTan(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton14.Checked)
            {
                calcPI();
                ans = WNum.calcAsin(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton15.Checked)
            {
                calcPI();
                ans = WNum.calcAcos(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton16.Checked)
            {
                calcPI();
                ans = WNum.calcAtan(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton17.Checked)
            {
                // The hyperbolic routines also receive pi, so calcPI runs for them as well.
                calcPI();
                ans = WNum.calcSinh(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton18.Checked)
            {
                calcPI();
                ans = WNum.calcCosh(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton19.Checked)
            {
                calcPI();
                ans = WNum.calcTanh(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton20.Checked)
            {
                calcPI();
                ans = WNum.calcAsinh(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton21.Checked)
            {
                calcPI();
                ans = WNum.calcAcosh(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton22.Checked)
            {
                calcPI();
                ans = WNum.calcAtanh(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton23.Checked)
            {
                calcPI();
                ans = WNum.calcCsc(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton24.Checked)
            {
                calcPI();
                ans = WNum.calcSec(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton25.Checked)
            {
                calcPI();
                ans = WNum.calcCot(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton26.Checked)
            {
                calcPI();
                ans = WNum.calcAcsc(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton27.Checked)
            {
                calcPI();
                ans = WNum.calcAsec(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton28.Checked)
            {
                calcPI();
                ans = WNum.calcAcot(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton29.Checked)
            {
                calcPI();
                ans = WNum.calcCsch(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton30.Checked)
            {
                calcPI();
                ans = WNum.calcSech(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton31.Checked)
            {
                calcPI();
                ans = WNum.calcCoth(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton32.Checked)
            {
                calcPI();
                ans = WNum.calcAcsch(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton33.Checked)
            {
                calcPI();
                ans = WNum.calcAsech(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton34.Checked)
            {
                calcPI();
                ans = WNum.calcAcoth(lh, c, epsilon, fp, pi);
            }
            else if (RadioButton35.Checked)
            {
                // Decomposition and isPrime work with at least three fraction digits. When fp is
                // lower, it is raised to 3, both operands get that precision and are normalised,
                // and TextBox4 shows the new value.
                if (fp < 3)
                {
                    fp = 3;

                    lh.FractionDigits = fp;
                    WNum.normalization(lh);
                    rh.FractionDigits = fp;
                    WNum.normalization(rh);

                    TextBox4.Text = string.Format("{0}", fp);
                }
                // Decomposition receives lh, rh and ans. Afterwards rh is written back to TextBox2
                // and ans goes through the common display path below, so both boxes show what the
                // call leaves in those objects.
                WNum.Decomposition(lh, rh, ans);
                TextBox2.Text = WNum.strE(rh);
            }
            else if (RadioButton36.Checked)
            {
                if (fp < 3)
                {
                    fp = 3;

                    lh.FractionDigits = fp;
                    WNum.normalization(lh);
                    rh.FractionDigits = fp;
                    WNum.normalization(rh);

                    TextBox4.Text = string.Format("{0}", fp);
                }
                // The boolean becomes 1 or 0 so that it passes the ErrorCode test like any other
                // answer. The display step then maps 0 to the "false" text.
                bool b = WNum.isPrime(lh);
                if (b)
                    ans = new WNum(10, "1", fp);
                else
                    ans = new WNum(10, "0", fp);
            }

            // ErrorCode 0 is a normal result; 256 is shown as imaginary by appending the marker. Any
            // other non-zero code leaves "Illegal Number!".
            if (ans.ErrorCode == 0)
            {
                // isPrime answers are shown as words instead of a number: ans equal to z (zero)
                // means not prime, and anything else means prime.
                if (RadioButton36.Checked)
                {
                    if (ans == z)
                        TextBox6.Text = "false (素数でない)";
                    else
                        TextBox6.Text = "true (素数である)";
                }
                else
                {
                    // cardinal converts the answer into base cd before strE formats it. For
                    // example, cd 16 shows the result in base 16.
                    ans = WNum.cardinal(ans, cd);
                    TextBox6.Text = WNum.strE(ans);
                }
            }
            else
            {
                TextBox6.Text = "Illegal Number!";
                if (ans.ErrorCode == 256)
                {
                    ans = WNum.cardinal(ans, cd);
                    TextBox6.Text = WNum.strE(ans) + "　ｉ　（虚数）";
                }
            }

            /* 計算用ボタンを押せるようにする */
            Button1.Enabled = true;
            // The buttons are re-enabled by plain statements, not a finally block. An exception
            // thrown after they were disabled therefore leaves them disabled.
            Button2.Enabled = true;
            Button3.Enabled = true;
            Button4.Enabled = true;
            Button5.Enabled = true;
            Button6.Enabled = true;
            Button7.Enabled = true;
            Button8.Enabled = true;
            Button9.Enabled = true;
            Button10.Enabled = true;
            Button11.Enabled = true;
            Button12.Enabled = true;
            Button13.Enabled = true;
            Button14.Enabled = true;
            Button15.Enabled = true;
        }

        #endregion

        /// <summary>
        /// Runs Compute once at start-up so that TextBox6 reflects the default box contents. No
        /// radio button is checked then, so no branch runs and only the fresh ans is displayed.
        /// Inside this method the parameter e hides the field e.
        /// </summary>
        private void Form1_Load(object sender, EventArgs e)
        {
            Compute();
        }


        /// <summary>
        /// Calculate 計算実行
        /// </summary>
        private void Button1_Click(object sender, EventArgs e)
        {
            // The Calculate button runs the same path as a radio change, using whatever the boxes
            // hold now.
            Compute();
        }

        /// <summary>
        /// Mem1(PI)
        /// </summary>
        private void Button2_Click(object sender, EventArgs e)
        {
            // Writes pi into the first operand box in the base and precision currently typed.
            SetPI(TextBox1);
        }

        /// <summary>
        /// Mem2(PI)
        /// </summary>
        private void Button3_Click(object sender, EventArgs e)
        {
            // Writes pi into the second operand box. No recalculation follows until Compute runs
            // again.
            SetPI(TextBox2);
        }

        /// <summary>
        /// Copy1(Ans)
        /// </summary>
        private void Button4_Click(object sender, EventArgs e)
        {
            // Copies the answer text as shown, imaginary marker included. Compute strips the
            // marker when it parses TextBox1.
            TextBox1.Text = TextBox6.Text;
        }

        /// <summary>
        /// Copy2(Ans)
        /// </summary>
        private void Button5_Click(object sender, EventArgs e)
        {
            // Copies the answer text into the second operand box unchanged.
            TextBox2.Text = TextBox6.Text;
        }

        /// <summary>
        /// Mem3(Ans)
        /// </summary>
        private void Button6_Click(object sender, EventArgs e)
        {
            // TextBox7, TextBox8 and TextBox9 are read-only memories. Button6, Button9 and
            // Button12 store the current answer text in them.
            TextBox7.Text = TextBox6.Text;
        }

        /// <summary>
        /// Copy1 from Mem3
        /// </summary>
        private void Button7_Click(object sender, EventArgs e)
        {
            // Memory copies only move text. No TextChanged handler is wired, so nothing is
            // recalculated until a button or radio change calls Compute.
            TextBox1.Text = TextBox7.Text;
        }

        /// <summary>
        /// Copy2 from Mem3
        /// </summary>
        private void Button8_Click(object sender, EventArgs e)
        {
            // Copies memory 3 into the second operand box.
            TextBox2.Text = TextBox7.Text;
        }

        /// <summary>
        /// Mem4(Ans)
        /// </summary>
        private void Button9_Click(object sender, EventArgs e)
        {
            // Stores the current answer text in the second memory box.
            TextBox8.Text = TextBox6.Text;
        }

        /// <summary>
        /// Copy1 from Mem4
        /// </summary>
        private void Button10_Click(object sender, EventArgs e)
        {
            // Copies memory 4 into the first operand box.
            TextBox1.Text = TextBox8.Text;
        }

        /// <summary>
        /// Copy2 from Mem4
        /// </summary>
        private void Button11_Click(object sender, EventArgs e)
        {
            // Copies memory 4 into the second operand box.
            TextBox2.Text = TextBox8.Text;
        }

        /// <summary>
        /// Mem5(Ans)
        /// </summary>
        private void Button12_Click(object sender, EventArgs e)
        {
            // Stores the current answer text in the third memory box. The prime verification also
            // writes its OK or ERROR text into this box.
            TextBox9.Text = TextBox6.Text;
        }

        /// <summary>
        /// Copy1 from Mem5
        /// </summary>
        private void Button13_Click(object sender, EventArgs e)
        {
            // Copies memory 5 into the first operand box.
            TextBox1.Text = TextBox9.Text;
        }

        /// <summary>
        /// Copy2 from Mem5
        /// </summary>
        private void Button14_Click(object sender, EventArgs e)
        {
            // Copies memory 5 into the second operand box.
            TextBox2.Text = TextBox9.Text;
        }

        #region "ラジオボタン CheckedChanged"

        /// <summary>
        /// Every CheckedChanged handler recomputes. The event fires both for the button that
        /// becomes checked and for the one that loses its check, so choosing a new operation can
        /// run Compute twice, and slow functions pay that cost twice.
        /// </summary>
        private void RadioButton1_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton2_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton3_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton4_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton5_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton6_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        /// <summary>
        /// The factorial branch may also rebuild pi and e, which makes this change one of the
        /// slower ones when fp is large.
        /// </summary>
        private void RadioButton7_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton8_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton9_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton10_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton11_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton12_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton13_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton14_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton15_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton16_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton17_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton18_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton19_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton20_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton21_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton22_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton23_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton24_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton25_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton26_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton27_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton28_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton29_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton30_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton31_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton32_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton33_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton34_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        /// <summary>
        /// Selecting Decomposition can change TextBox2 and TextBox4 as a side effect, because
        /// Compute writes rh and a raised fp back.
        /// </summary>
        private void RadioButton35_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        private void RadioButton36_CheckedChanged(object sender, EventArgs e)
        {
            Compute();
        }

        #endregion


        /// <summary>
        /// Table button. Depending on the checked radio button, it writes a text table of a
        /// function and its inverse, or a list of primes, to files three directories above the
        /// working directory, showing each row in TextBox6 as it goes. lh and rh set the step and
        /// range, or the prime bounds, and defaults apply when either is zero. The arithmetic
        /// options, factorial and LogBase have no branch and write nothing.
        /// </summary>
        private void Button15_Click(object sender, EventArgs e)
        {
            // These constants are built with fp as last set, before calcPI below rereads TextBox4.
            // They can therefore have a different precision from the operands parsed afterwards.
            var zero = new WNum(10, "0", fp);
            var one = new WNum(10, "1", fp);
            var two = new WNum(10, "2", fp);
            var ten = new WNum(10, "10", fp);
            var hundred = new WNum(10, "100", fp);
            var million = new WNum(10, "1000000", fp);
            var degree = new WNum(10, "0", fp);
            var angleStep = new WNum(10, "0", fp);
            var angleLimit = new WNum(10, "0", fp);
            // xLimit starts at 30, the default upper bound for the x-based tables. xStep is
            // overwritten below before any loop uses it.
            var xLimit = new WNum(10, "30", fp);
            var eighteen = new WNum(10, "18", fp);
            var hundredEighty = new WNum(10, "180", fp);
            var xStep = new WNum(10, "180", fp);
            // The default prime range runs from 3 to 100000.
            var primeFrom = new WNum(10, "3", fp);
            var primeTo = new WNum(10, "100000", fp);
            var degStep = new WNum(10, "0", fp);
            var degCount = new WNum(10, "0", fp);
            var xStepGiven = new WNum(10, "0", fp);
            var xLimitGiven = new WNum(10, "0", fp);
            var inverse = new WNum(10, "0", fp);
            var y = new WNum(10, "0", fp);
            var x = new WNum(10, "0", fp);
            var k = new WNum(10, "0", fp);
            // terms uses Mac as last read by Compute or calcE. TextBox5 is not reread here, only
            // rewritten when the value is negative.
            var terms = new WNum(10, string.Format("{0}", Mac), fp);
            if (terms < zero)
            {
                terms = -terms;
                TextBox5.Text = terms.m_str;
            }

            var epsilon = WNum.EPSILON(fp, fp);



            // calcPI refreshes cd and fp from the boxes and makes pi current, which the angle step
            // below is built from.
            calcPI();



            // The operands are parsed the same way as in Compute, with the imaginary marker
            // stripped, but at the fp that calcPI just read.
            int i; string s;
            i = TextBox1.Text.IndexOf("　ｉ　（虚数）");
            if (i < 0)
                lh = new WNum(TextBox1.Text, fp, true);
            else
            {
                s = TextBox1.Text.Remove(i);
                lh = new WNum(s, fp, true);
            }


            i = TextBox2.Text.IndexOf("　ｉ　（虚数）");
            if (i < 0)
                rh = new WNum(TextBox2.Text, fp, true);
            else
            {
                s = TextBox2.Text.Remove(i);
                rh = new WNum(s, fp, true);
            }

            // 計算用ボタンを押せなくする
            Button1.Enabled = false;
            // All fifteen buttons stay disabled until the end of the handler.
            Button2.Enabled = false;
            Button3.Enabled = false;
            Button4.Enabled = false;
            Button5.Enabled = false;
            Button6.Enabled = false;
            Button7.Enabled = false;
            Button8.Enabled = false;
            Button9.Enabled = false;
            Button10.Enabled = false;
            Button11.Enabled = false;
            Button12.Enabled = false;
            Button13.Enabled = false;
            Button14.Enabled = false;
            Button15.Enabled = false;

            // The placeholder is shown and repainted before the table work begins.
            TextBox6.Text = "Calculating...";
            Refresh();


            // If either operand is zero, all defaults apply together: 10-degree steps, 18 steps (0
            // to 180 degrees), and x from 0 to 30 in steps of 1. Otherwise lh is the step and rh
            // the count or limit. For example, 5 and 36 give 5-degree steps up to 180 degrees, or
            // x from 0 to 36 in steps of 5.
            if (lh == zero | rh == zero)
            {
                degStep = ten;
                degCount = eighteen;
                xStepGiven = one;
                xLimitGiven = xLimit;
            }
            else
            {
                degStep = lh;
                degCount = rh;
                xStepGiven = lh;
                xLimitGiven = rh;

            }


            // For primes, lh is the upper bound and rh the start. Each replaces its default only
            // when non-zero, so lh 0 and rh 0 keep 3 to 100000.
            if (!(lh == zero))
                primeTo = lh;
            if (!(rh == zero))
            {
                primeFrom = rh;
                // An even start moves to the next odd number, for example 50 becomes 51, because
                // the loop advances by two.
                if (primeFrom % two == zero)
                    primeFrom += one;
            }


            // degree is one degree in radians (pi/180), angleStep is the step in radians, and
            // angleLimit is the upper limit. For example, the defaults give a step of 10 degrees and
            // a limit of 10*18 = 180 degrees.
            degree = pi / hundredEighty;
            angleStep = degree * degStep;
            angleLimit = angleStep * degCount;
            // xStep and xLimit are the working copies the loops use. xStepGiven and xLimitGiven
            // are what the file header and the operand boxes show.
            xStep = xStepGiven;
            xLimit = xLimitGiven;



            // td holds each line as it is written, and tc the path of the file being written. up
            // records the loop direction.
            string td = "", tc = "";
            bool up;

            // Exp and Log share one table. Each row holds x, exp(x) and the log of that value,
            // which should give x back.
            if (RadioButton8.Checked | RadioButton10.Checked)
            {
                TextBox6.Text = "Calculating ExpTbl...";

                Refresh();
                // The path is relative to the current working directory, three levels up.
                // StreamWriter(string) creates the file or overwrites an existing one.
                tc = "..\\\\..\\\\..\\\\ExpTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(xStepGiven);
                TW.WriteLine(td);

                // The step and limit actually used are written into the operand boxes. With the
                // defaults, TextBox1 and TextBox2 show 1 and 30 after the run.
                TextBox1.Text = td;

                td = WNum.strE(xLimitGiven);
                TW.WriteLine(td);

                TextBox2.Text = td;

                // The header line names the three columns that each row below carries.
                td = "X : EXP : LOG";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                td = "EXP";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();
                // up is true when the step is non-negative (xStep >= 0), so the loop climbs to
                // xLimit; with a negative step it descends instead. A zero step never advances, but
                // lh = 0 falls back to a step of 1 above.
                up = xStep >= xStep - xStep;
                // With step 1 and limit 30 this writes 31 rows, for x = 0 to 30. Each row calls
                // calcExp, then calcLog, with the same terms and epsilon.
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = k;

                    // Each row is both written to the file and shown in TextBox6, with Refresh so
                    // progress stays visible while the UI thread is busy.
                    y = WNum.calcExp(x, terms, epsilon, fp);
                    inverse = WNum.calcLog(y, terms, epsilon, fp);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "-EXP";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();
                up = xStep >= xStep - xStep;
                // The "-EXP" section repeats the walk with x = -k, so x = 0 appears in both
                // sections.
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = -k;

                    y = WNum.calcExp(x, terms, epsilon, fp);
                    inverse = WNum.calcLog(y, terms, epsilon, fp);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                // Closing flushes the writer. The file message shown next is later replaced by the
                // result display at the end of the handler.
                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton11.Checked | RadioButton14.Checked)
            {
                // Sin and Asin share a degree-based table. Each row holds k converted to degrees,
                // its sine, and the arcsine of that sine in degrees.
                TextBox6.Text = "Calculating SinTbl...";

                Refresh();
                // The file path follows the same rule as ExpTbl.txt, and any existing SinTbl.txt
                // is overwritten.
                tc = "..\\\\..\\\\..\\\\SinTbl.txt";
                var TW = new IO.StreamWriter(tc);
                // Angle tables record degStep and degCount, the degree values, and not the radian
                // step.
                td = WNum.strE(degStep);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(degCount);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "DEG : SIN : ASIN";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                td = "SIN";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                up = angleStep >= angleStep - angleStep;
                // With the defaults, k runs over 0, 10, …, 180 degrees in radians, which is 19
                // rows. The last row is written only if repeated addition of angleStep at fp
                // digits stays at or below angleLimit.
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    x = k;

                    // calcSin and calcAsin take pi as well as terms and epsilon, so the cached pi
                    // from calcPI above is used for every row.
                    y = WNum.calcSin(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAsin(y, terms, epsilon, fp, pi);
                    // Angles are stored in radians and divided back by degree so the file lists
                    // degrees; the inverse result is converted the same way, making the round trip
                    // visible as DEG : f : af.
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "-SIN";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();
                up = angleStep >= angleStep - angleStep;
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    // x = -k gives the negative angles from 0 down to -180 degrees with the
                    // defaults.
                    x = -k;

                    y = WNum.calcSin(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAsin(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton12.Checked | RadioButton15.Checked)
            {
                // Cos and Acos share a table laid out like the sine table: degrees, cos, and acos
                // converted back to degrees.
                TextBox6.Text = "Calculating CosTbl...";

                Refresh();
                tc = "..\\\\..\\\\..\\\\CosTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(degStep);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(degCount);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "DEG : COS : ACOS";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                td = "COS";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                up = angleStep >= angleStep - angleStep;
                // The cosine walk uses the same angle step and limit as the sine table, so the
                // defaults again give 0 to 180 degrees.
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    x = k;

                    y = WNum.calcCos(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcos(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "-COS";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();
                up = angleStep >= angleStep - angleStep;
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    // The negative section repeats the walk with x = -k.
                    x = -k;

                    y = WNum.calcCos(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcos(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton13.Checked | RadioButton16.Checked)
            {
                // Tan and Atan share a table laid out like the sine table. With the default
                // 10-degree step, the walk includes 90 degrees.
                TextBox6.Text = "Calculating TanTbl...";

                Refresh();
                tc = "..\\\\..\\\\..\\\\TanTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(degStep);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(degCount);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "DEG : TAN : ATAN";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                td = "TAN";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();
                up = angleStep >= angleStep - angleStep;
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    x = k;

                    // Each row computes tan at x, then atan of that value, and prints both angles
                    // in degrees.
                    y = WNum.calcTan(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAtan(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "-TAN";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();
                up = angleStep >= angleStep - angleStep;
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    x = -k;

                    y = WNum.calcTan(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAtan(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton17.Checked | RadioButton20.Checked)
            {
                // Hyperbolic tables use the x step and limit like the Exp table, not degrees. pi
                // is still passed to the routines, but rows print x directly.
                TextBox6.Text = "Calculating SinhTbl...";

                Refresh();
                tc = "..\\\\..\\\\..\\\\SinhTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(xStepGiven);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(xLimitGiven);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "X : SINH : ASINH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                td = "SINH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = k;

                    // Each row holds x, sinh(x) and asinh of that value.
                    y = WNum.calcSinh(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAsinh(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "-SINH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = -k;

                    y = WNum.calcSinh(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAsinh(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton18.Checked | RadioButton21.Checked)
            {
                // Cosh and Acosh share an x-based table with the same layout and defaults as the
                // Sinh table.
                TextBox6.Text = "Calculating CoshTbl...";

                Refresh();
                tc = "..\\\\..\\\\..\\\\CoshTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(xStepGiven);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(xLimitGiven);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "X : COSH : ACOSH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                td = "COSH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = k;

                    y = WNum.calcCosh(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcosh(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "-COSH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    // The negative section feeds -k to calcCosh, so each positive row is followed
                    // later by its mirrored row.
                    x = -k;

                    y = WNum.calcCosh(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcosh(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton19.Checked | RadioButton22.Checked)
            {
                // Tanh and Atanh share an x-based table, from 0 to 30 in steps of 1 by default.
                TextBox6.Text = "Calculating TanhTbl...";

                Refresh();
                tc = "..\\\\..\\\\..\\\\TanhTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(xStepGiven);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(xLimitGiven);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "X : TANH : ATANH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                td = "TANH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();
                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = k;

                    y = WNum.calcTanh(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAtanh(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "-TANH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();
                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = -k;

                    y = WNum.calcTanh(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAtanh(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton23.Checked | RadioButton26.Checked)
            {
                // Csc and Acsc share a degree-based table. With the defaults, the walk includes 0
                // and 180 degrees.
                TextBox6.Text = "Calculating CscTbl...";

                Refresh();
                tc = "..\\\\..\\\\..\\\\CscTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(degStep);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(degCount);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "DEG : CSC : ACSC";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                td = "CSC";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                up = angleStep >= angleStep - angleStep;
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    x = k;

                    // Each row computes csc at x, then acsc of the result, and prints both angles
                    // in degrees.
                    y = WNum.calcCsc(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcsc(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "-CSC";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                up = angleStep >= angleStep - angleStep;
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    x = -k;

                    y = WNum.calcCsc(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcsc(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton24.Checked | RadioButton27.Checked)
            {
                // Sec and Asec share a degree-based table laid out like the sine table.
                TextBox6.Text = "Calculating SecTbl...";

                Refresh();
                tc = "..\\\\..\\\\..\\\\SecTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(degStep);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(degCount);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "DEG : SEC : ASEC";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                td = "SEC";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();
                up = angleStep >= angleStep - angleStep;
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    x = k;

                    y = WNum.calcSec(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAsec(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "-SEC";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();
                up = angleStep >= angleStep - angleStep;
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    x = -k;

                    y = WNum.calcSec(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAsec(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton25.Checked | RadioButton28.Checked)
            {
                // Cot and Acot share a degree-based table laid out like the sine table.
                TextBox6.Text = "Calculating CotTbl...";

                Refresh();

                tc = "..\\\\..\\\\..\\\\CotTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(degStep);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(degCount);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "DEG : COT : ACOT";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                td = "COT";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();
                up = angleStep >= angleStep - angleStep;
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    x = k;

                    y = WNum.calcCot(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcot(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "-COT";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();
                up = angleStep >= angleStep - angleStep;
                for (k = zero; up ? (k <= angleLimit) : (k >= angleLimit); k += angleStep)
                {
                    x = -k;

                    y = WNum.calcCot(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcot(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x / degree) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse / degree);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton29.Checked | RadioButton32.Checked)
            {
                // Csch and Acsch share an x-based table. With the defaults, the first row is x =
                // 0.
                TextBox6.Text = "Calculating CschTbl...";

                Refresh();
                tc = "..\\\\..\\\\..\\\\CschTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(xStepGiven);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(xLimitGiven);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "X : CSCH : ACSCH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                td = "CSCH";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = k;

                    y = WNum.calcCsch(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcsch(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "-CSCH";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();
                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = -k;

                    y = WNum.calcCsch(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcsch(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton30.Checked | RadioButton33.Checked)
            {
                // Sech and Asech share an x-based table with the same layout as the Sinh table.
                TextBox6.Text = "Calculating SechTbl...";

                Refresh();

                tc = "..\\\\..\\\\..\\\\SechTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(xStepGiven);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(xLimitGiven);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "X : SECH : ASECH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                td = "SECH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();
                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = k;

                    y = WNum.calcSech(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAsech(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;
                    Refresh();
                }

                td = "-SECH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();
                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = -k;

                    y = WNum.calcSech(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAsech(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton31.Checked | RadioButton34.Checked)
            {
                // Coth and Acoth share an x-based table with the same layout as the Sinh table.
                TextBox6.Text = "Calculating CothTbl...";

                Refresh();

                tc = "..\\\\..\\\\..\\\\CothTbl.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.strE(xStepGiven);
                TW.WriteLine(td);

                TextBox1.Text = td;

                td = WNum.strE(xLimitGiven);
                TW.WriteLine(td);

                TextBox2.Text = td;

                td = "X : COTH : ACOTH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                td = "COTH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = k;

                    y = WNum.calcCoth(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcoth(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "-COTH";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();
                up = xStep >= xStep - xStep;
                for (k = zero; up ? (k <= xLimit) : (k >= xLimit); k += xStep)
                {
                    x = -k;

                    y = WNum.calcCoth(x, terms, epsilon, fp, pi);
                    inverse = WNum.calcAcoth(y, terms, epsilon, fp, pi);
                    td = WNum.strE(x) + " : " + WNum.strE(y) + " : " + WNum.strE(inverse);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                td = "END";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                TW.Close();
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tc);

                Refresh();
            }
            else if (RadioButton35.Checked | RadioButton36.Checked)
            {
                // Either Decomposition or isPrime selects the prime table. Primes go to a
                // temporary file first, which is then copied over PrmTbl.txt or appended to it,
                // and then deleted.
                TextBox6.Text = "Calculating PrmTbl...";

                Refresh();
                tc = "..\\\\..\\\\..\\\\PrmTbl_tmp.txt";
                var TW = new IO.StreamWriter(tc);
                td = WNum.ToText(primeTo);
                // Only the upper bound is recorded in the file, as "#MAXNUM : " followed by its
                // ToText form. The start value is shown in TextBox2 but not written.
                TW.WriteLine("#MAXNUM : " + td);

                TextBox1.Text = td;

                td = WNum.ToText(primeFrom);
                TextBox2.Text = td;

                td = "#PrimeNumber";
                TW.WriteLine(td);

                TextBox6.Text = td;

                Refresh();

                // 2 is the only even prime and the loop visits odd numbers only. It is written
                // separately whenever the range starts at or below 100.
                if (primeFrom <= hundred)
                {
                    td = WNum.ToText(two);
                    // Removes the "(10)" text and everything after it, when found past the first
                    // character, so the line has the same form as the odd primes written below.
                    i = td.IndexOf("(10)");
                    if (0 < i)
                        td = td.Remove(i);
                    TW.WriteLine(td);

                    TextBox6.Text = td;

                    Refresh();
                }

                // up is always true because two is positive, so the loop ascends. It keeps the
                // same shape as the other table loops.
                up = two >= two - two;
                // Walks only odd candidates from primeFrom up to primeTo in steps of two; this is why
                // primeFrom is bumped to odd earlier, since an even start would test only even numbers.
                for (k = primeFrom; up ? (k <= primeTo) : (k >= primeTo); k += two)
                {
                    // Every odd candidate is tested. With the defaults that is 3, 5, …, 99999,
                    // about 50000 isPrime calls, each followed by a repaint when a prime is found.
                    if (WNum.isPrime(k))
                    {
                        td = WNum.ToText(k);
                        i = td.IndexOf("(10)");
                        if (0 < i)
                            td = td.Remove(i);
                        TW.WriteLine(td);

                        TextBox6.Text = td;
                        Refresh();
                    }
                }


                // The "#END" line closes this block. Like the other lines starting with '#',
                // verification skips it.
                td = "#END";
                TW.WriteLine(td);

                TextBox6.Text = td;
                Refresh();

                // The temporary file is closed before it is copied or appended, so all of its
                // lines are flushed.
                TW.Close();
                string tf = "..\\\\..\\\\..\\\\PrmTbl.txt";

                // A start at or below 100 makes a complete table from 2, so it replaces
                // PrmTbl.txt, with overwrite true. A higher start appends to the existing file, so
                // a later range can be added to an earlier one, together with its own '#' lines.
                if (primeFrom <= hundred)
                    IO.File.Copy(tc, tf, true);
                else
                {
                    AppendFile(tf, tc);
                }

                // The temporary file is removed after its contents reach PrmTbl.txt.
                IO.File.Delete(tc);
                TextBox6.Text = string.Format("a new file ('{0}') has been written", tf);

                Refresh();

                // tb stays true unless a compared pair differs. td1 and td2 keep the last pair
                // read, for the error message.
                bool tb = true;
                tc = "..\\\\..\\\\..\\\\PrmTbl.txt";
                string td1 = "", td2 = "";
                // PrmData.txt must already exist at the same relative location. StreamReader
                // throws FileNotFoundException otherwise.
                var FC2 = new IO.StreamReader("..\\\\..\\\\..\\\\PrmData.txt");
                var FC1 = new IO.StreamReader(tc);
                // Verification compares PrmTbl.txt line by line with PrmData.txt, skipping lines
                // that begin with '#'. It stops at the first value of at least a million, so only
                // primes below that are checked. PrmData.txt must list the same primes in the
                // same order and format.
                while (0 < FC1.Peek())
                {
                    // Peek returns -1 at the end of the stream, which ends the loop. An empty line
                    // would make td1[0] throw IndexOutOfRangeException, so the table must hold no
                    // blank lines.
                    td1 = FC1.ReadLine();
                    if (td1[0] != '#')
                    {
                        // The first number at or above a million ends the check as passed, so later
                        // lines are never compared.
                        if (million <= new WNum(10, td1, fp))
                            break;
                        // Reference lines are read only for non-'#' table lines, so the reference
                        // file holds bare numbers. If it runs out first, ReadLine returns null,
                        // the comparison fails and the result is ERROR.
                        td2 = FC2.ReadLine();
                        if (td1 != td2)
                        {
                            // The first mismatch stops the check and keeps both lines for the
                            // message.
                            tb = false;
                            break;
                        }
                    }
                }

                // The verdict goes to TextBox9, the third memory box, replacing any stored answer
                // there.
                if (tb)
                    TextBox9.Text = "Verify : OK";
                else
                {
                    TextBox9.Text = "Verify : ERROR";
                    // Shows the table line and the reference line that differed.
                    MessageBox.Show("Calc: " + td1 + " Data: " + td2);
                }

                Refresh();
                // Both readers are closed only after the verdict is shown.
                FC1.Close();
                FC2.Close();
            }


            // ans is not assigned in this handler, so this shows the last Compute result in base
            // cd and replaces the file message in TextBox6.
            if (ans.ErrorCode == 0)
            {
                ans = WNum.cardinal(ans, cd);
                TextBox6.Text = WNum.strE(ans);
            }
            else
            {
                TextBox6.Text = "Illegal Number!";
                if (ans.ErrorCode == 256)
                {
                    ans = WNum.cardinal(ans, cd);
                    TextBox6.Text = WNum.strE(ans) + "　ｉ　（虚数）";
                }
            }

            // The buttons come back only when the handler finishes normally, as in Compute.
            Button1.Enabled = true;
            Button2.Enabled = true;
            Button3.Enabled = true;
            Button4.Enabled = true;
            Button5.Enabled = true;
            Button6.Enabled = true;
            Button7.Enabled = true;
            Button8.Enabled = true;
            Button9.Enabled = true;
            Button10.Enabled = true;
            Button11.Enabled = true;
            Button12.Enabled = true;
            Button13.Enabled = true;
            Button14.Enabled = true;
            Button15.Enabled = true;

            // The final repaint shows the restored buttons and the redisplayed result.
            Refresh();
        }



        #region "Save - Load"

        /// <summary>
        /// Appends every line of fileName2 to the end of fileName. The prime table uses it to
        /// extend PrmTbl.txt with a newly computed range.
        /// </summary>
        public void AppendFile(string fileName, string fileName2)
        {
            // Opening with append true adds to an existing file and creates it when it is missing.
            var FC = new IO.StreamWriter(fileName, true);
            var FE = new IO.StreamReader(fileName2);
            // Peek returns -1 at the end of the source, ending the copy. WriteLine re-terminates
            // each line, so the copy ends with a newline even when the source does not.
            while (0 < FE.Peek())
                FC.WriteLine(FE.ReadLine());
            // Closing the writer flushes the appended lines, and the reader is closed afterwards.
            FC.Close();
            FE.Close();
        }

        #endregion
    }
}
