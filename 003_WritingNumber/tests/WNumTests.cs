/*
 * Checks WNum's parsing and printing, arithmetic within and across bases, base change, constants,
 * series functions, number theory and error codes. Most numbers are built at 10 digits and
 * compared either as exact text or within 10^-8 through Near. The later tests pin down signs,
 * repeating fractions, high precision and exponent text.
 */
using WritingNumber;
using Xunit;

namespace WritingNumber.Tests
{
    public class WNumTests
    {
        const int fp = 10;
        /// <summary>
        /// n and eps are shared by every series call: 20 in base 10, and a tolerance of 10^-fp.
        /// </summary>
        static readonly WNum n = new WNum(10, "20", fp);
        static readonly WNum eps = WNum.EPSILON(fp, fp);

        static WNum N(string s)
        {
            return new WNum(s, fp, true);
        }

        /// <summary>
        /// True when actual lies within 10^-digits of expected (written in base 10).
        /// </summary>
        static bool Near(string expected, WNum actual, int digits = 8)
        {
            return WNum.Abs(actual - N(expected + "(10)")) < WNum.EPSILON(digits, fp);
        }

        [Fact]
        public void ParsesAndPrintsMantissaExponentBase()
        {
            // ToText writes plain digits and strE writes mantissa#exponent. 2.5#-2 is 0.025, and
            // A#1(16) is A0(16)=160.
            Assert.Equal("15(10)", WNum.ToText(N("1.5#1(10)")));
            Assert.Equal("0.025(10)", WNum.ToText(N("2.5#-2(10)")));
            Assert.Equal("A0(16)", WNum.ToText(N("A#1(16)")));
            Assert.Equal("1.5#1(10)", WNum.strE(N("15(10)")));
            Assert.Equal("2.5#-2(10)", WNum.strE(N("0.025(10)")));
        }

        [Fact]
        public void OperatorsInOneBase()
        {
            WNum a = N("7(10)"), b = N("2(10)");
            Assert.Equal("9(10)", WNum.ToText(a + b));
            Assert.Equal("5(10)", WNum.ToText(a - b));
            Assert.Equal("14(10)", WNum.ToText(a * b));
            // / keeps the fraction, 7/2=3.5, % leaves 1, and ^ is a power, also for a fractional
            // exponent: 7^0.5=2.6457.
            Assert.Equal("3.5(10)", WNum.ToText(a / b));
            Assert.Equal("1(10)", WNum.ToText(a % b));
            Assert.Equal("49(10)", WNum.ToText(a ^ b));
            Assert.True(Near("2.6457513110", a ^ N("0.5(10)")));
        }

        [Fact]
        public void OperatorsAcrossBasesAnswerInTheLargerBase()
        {
            // FF(16)+1=256 is answered in base 16 as 100. A binary 2 times 3 answers in base 10.
            Assert.Equal("100(16)", WNum.ToText(N("FF(16)") + N("1(10)")));
            Assert.Equal("6(10)", WNum.ToText(N("10(2)") * N("3(10)")));
        }

        [Fact]
        public void CardinalConvertsBetweenBases()
        {
            Assert.Equal("11111111(2)", WNum.ToText(WNum.cardinal(N("255(10)"), 2)));
            Assert.Equal("FF(16)", WNum.ToText(WNum.cardinal(N("255(10)"), 16)));
            Assert.Equal("0.5(10)", WNum.ToText(WNum.cardinal(N("0.1(2)"), 10)));
        }

        [Fact]
        public void Constants()
        {
            // The constants are cut, not rounded, to fp digits: π 3.14159265358… gives …535, and e
            // 2.71828182845… gives …284.
            Assert.Equal("3.1415926535(10)", WNum.ToText(WNum.PI50(fp)));
            Assert.Equal("2.7182818284(10)", WNum.ToText(WNum.E50(fp)));
        }

        [Fact]
        public void ExpAndLog()
        {
            Assert.True(Near("4.4816890703", WNum.calcExp(N("1.5(10)"), n, eps, fp)));
            Assert.True(Near("0.2231301601", WNum.calcExp(N("-1.5(10)"), n, eps, fp)));
            Assert.True(Near("1.0986122886", WNum.calcLog(N("3(10)"), n, eps, fp)));
            Assert.True(Near("3", WNum.calcLogBase(N("8(10)"), N("2(10)"), n, eps, fp)));
        }

        [Fact]
        public void TrigonometricFunctionsAndInverses()
        {
            WNum pi = WNum.PI50(fp);
            WNum sin = WNum.calcSin(N("0.5(10)"), n, eps, fp, pi);
            Assert.True(Near("0.4794255386", sin));
            Assert.True(Near("0.5", WNum.calcAsin(sin, n, eps, fp, pi)));
            Assert.True(Near("0.8775825619", WNum.calcCos(N("0.5(10)"), n, eps, fp, pi)));
            Assert.True(Near("1.0471975512", WNum.calcAcos(N("0.5(10)"), n, eps, fp, pi)));
            Assert.True(Near("0.5463024898", WNum.calcTan(N("0.5(10)"), n, eps, fp, pi)));
            Assert.True(Near("0.4636476090", WNum.calcAtan(N("0.5(10)"), n, eps, fp, pi)));
            Assert.True(Near("1.8304877217", WNum.calcCot(N("0.5(10)"), n, eps, fp, pi)));
            Assert.True(Near("0.5235987756", WNum.calcAcsc(N("2(10)"), n, eps, fp, pi)));
        }

        [Fact]
        public void HyperbolicFunctionsAndInverses()
        {
            WNum pi = WNum.PI50(fp);
            WNum sinh = WNum.calcSinh(N("0.5(10)"), n, eps, fp, pi);
            Assert.True(Near("0.5210953054", sinh));
            Assert.True(Near("0.5", WNum.calcAsinh(sinh, n, eps, fp, pi)));
            Assert.True(Near("-0.4812118250", WNum.calcAsinh(N("-0.5(10)"), n, eps, fp, pi)));
            Assert.True(Near("1.3169578969", WNum.calcAcosh(N("2(10)"), n, eps, fp, pi)));
            Assert.True(Near("0.5493061443", WNum.calcAtanh(N("0.5(10)"), n, eps, fp, pi)));
            Assert.True(Near("2.1639534137", WNum.calcCoth(N("0.5(10)"), n, eps, fp, pi)));
        }

        [Fact]
        public void FactorialIsExactForIntegersAndStirlingOtherwise()
        {
            WNum pi = WNum.PI50(fp), e = WNum.E50(fp);
            // An integer factorial is exact past fp, with all 19 digits of 20!. The Stirling
            // results for 0.5 only come within 10^-4 (factorial) and 10^-6 (factorial2) of √π/2.
            Assert.Equal("2432902008176640000(10)", WNum.ToText(WNum.factorial(N("20(10)"), n, eps, fp, pi, e)));
            Assert.Equal("1(10)", WNum.ToText(WNum.factorial(N("0(10)"), n, eps, fp, pi, e)));
            Assert.True(Near("0.8862269254", WNum.factorial(N("0.5(10)"), n, eps, fp, pi, e), 4));
            Assert.True(Near("0.8862269254", WNum.factorial2(N("0.5(10)"), n, eps, fp, pi, e), 6));
        }

        [Fact]
        public void NumberTheory()
        {
            Assert.Equal("6(10)", WNum.ToText(WNum.Gcd(N("12(10)"), N("18(10)"))));
            Assert.Equal("12(10)", WNum.ToText(WNum.Lcm(N("4(10)"), N("6(10)"))));
            WNum num = new WNum(), den = new WNum();
            // fractional writes into the two WNum objects passed in: 2.25=9/4.
            WNum.fractional(N("2.25(10)"), num, den, true);
            Assert.Equal("9(10)", WNum.ToText(num));
            Assert.Equal("4(10)", WNum.ToText(den));
            Assert.True(WNum.isPrime(N("97(10)")));
            Assert.False(WNum.isPrime(N("91(10)")));
            Assert.False(WNum.isPrime(N("25(10)")));
            WNum p = new WNum(), q = new WNum();
            // Decomposition returns false for a composite and fills its factors, 7 and 13. For a
            // prime it returns true with the number in q.
            Assert.False(WNum.Decomposition(N("91(10)"), p, q));
            Assert.Equal("7(10)", WNum.ToText(p));
            Assert.Equal("13(10)", WNum.ToText(q));
            Assert.True(WNum.Decomposition(N("13(10)"), p, q));
            Assert.Equal("13(10)", WNum.ToText(q));
            Assert.Equal("7(10)", WNum.ToText(WNum.GcdByFactors(N("7(10)"), N("14(10)"))));
            Assert.Equal("7(10)", WNum.ToText(WNum.GcdByFactors(N("49(10)"), N("14(10)"))));
        }

        [Fact]
        public void Binomial()
        {
            Assert.Equal("10(10)", WNum.ToText(WNum.Binomial(N("5(10)"), N("2(10)"))));
        }

        [Fact]
        public void ErrorPathsGiveErrorCodeOne()
        {
            WNum pi = WNum.PI50(fp);
            // ErrorCode 1 marks dividing or taking a remainder by 0, log 0, asin 2, and the digit
            // 9 read in base 8.
            Assert.Equal(1, (N("1(10)") / N("0(10)")).ErrorCode);
            Assert.Equal(1, (N("1(10)") % N("0(10)")).ErrorCode);
            Assert.Equal(1, WNum.calcLog(N("0(10)"), n, eps, fp).ErrorCode);
            Assert.Equal(1, WNum.calcAsin(N("2(10)"), n, eps, fp, pi).ErrorCode);
            Assert.Equal(1, N("19(8)").ErrorCode);
        }

        // The slips mended in WNum.cs.

        [Fact]
        public void SumsWithANegativeResult()
        {
            // The sign comes out right whether the magnitudes are added or subtracted: -99+1=-98,
            // and -1344.4-88772=-90116.4.
            Assert.Equal("-98(10)", WNum.ToText(N("-99(10)") + N("1(10)")));
            Assert.Equal("-15944(10)", WNum.ToText(N("-8419(10)") + N("-7525(10)")));
            Assert.Equal("-90116.4(10)", WNum.ToText(N("-1344.4(10)") - N("88772(10)")));
            // A remainder keeps the dividend's sign, and since |-9458|<61518 it is the dividend
            // itself.
            Assert.Equal("-9458(10)", WNum.ToText(N("-9458(10)") % N("61518(10)")));
            Assert.Equal("-FE(16)", WNum.ToText(N("-FF(16)") + N("1(16)")));
        }

        [Fact]
        public void RepeatingDigitsAreAddedAndMultipliedAsFractions()
        {
            // 1/3+1/9=4/9, shown cut to 0.4444444444, and -4/3+1=-1/3.
            Assert.Equal("0.4444444444(10)", WNum.ToText(N("1(10)") / N("3(10)") + N("1(10)") / N("9(10)")));
            Assert.Equal("-0.3333333333(10)", WNum.ToText(N("-4(10)") / N("3(10)") + N("1(10)")));
            Assert.Equal("0.6666666666(10)", WNum.ToText(N("2(10)") / N("9(10)") * N("3(10)")));
            // 0.AAAAAAAAAA(16)*3 gives exactly 2, not 1.FFFFFFFFFE, so the repeating digits are
            // treated as 2/3.
            Assert.Equal("2(16)", WNum.ToText(N("0.AAAAAAAAAA(16)") * N("3(16)")));
        }

        [Fact]
        public void ExpReturnsAt45Digits()
        {
            WNum x = WNum.calcExp(new WNum("1(10)", 45, true), new WNum(10, "20", 45), WNum.EPSILON(45, 45), 45);
            // exp(1) computed at 45 digits is rebuilt at 43 from its digit text m_str, so the last
            // two digits may differ from E50.
            Assert.Equal(WNum.ToText(WNum.E50(43)), WNum.ToText(new WNum(10, x.m_str, 43)));
        }

        [Fact]
        public void BernoulliNumbers()
        {
            // These are B6=1/42, B8=-1/30 and B10=5/66.
            Assert.True(Near("0.0238095238", WNum.Bernoulli(N("6(10)"), eps, fp)));
            Assert.True(Near("-0.0333333333", WNum.Bernoulli(N("8(10)"), eps, fp)));
            Assert.True(Near("0.0757575757", WNum.Bernoulli(N("10(10)"), eps, fp)));
        }

        [Fact]
        public void ExponentIsWrittenInTheNumbersBase()
        {
            WNum x = WNum.cardinal(new WNum("47919(10)", 20, true), 2);
            // 47919 has 16 binary digits, so the exponent is 15, written 1111 in base 2. Parsing
            // that text back gives the same integer.
            Assert.Equal("1.011101100101111#1111(2)", WNum.strE(x));
            Assert.Equal("1011101100101111(2)", WNum.ToText(new WNum(WNum.strE(x), 20, true)));
            // 16^10 has exponent 10, written A. 2^-10 has exponent -1010.
            Assert.Equal("1#A(16)", WNum.strE(N("10000000000(16)")));
            Assert.Equal("1#-1010(2)", WNum.strE(N("0.0000000001(2)")));
        }

        [Fact]
        public void NegativeZeroKeepsADigit()
        {
            // 0 times -1 keeps the minus sign and the single digit 0.
            Assert.Equal("-0#0(10)", WNum.strE(N("0(10)") * N("-1(10)")));
        }
    }
}
