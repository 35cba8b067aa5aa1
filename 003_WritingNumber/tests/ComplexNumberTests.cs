/*
 * Checks ComplexNumber arithmetic, power, log and the change between rectangular and polar form,
 * at 10 digits. Each part is compared within 10^-7 of a decimal expectation.
 */
using WritingNumber;
using Xunit;

namespace WritingNumber.Tests
{
    public class ComplexNumberTests
    {
        const int fp = 10;

        static ComplexNumber C(string re, string im)
        {
            return new ComplexNumber(new WNum(re + "(10)", fp, true), new WNum(im + "(10)", fp, true));
        }

        static bool Near(string expected, WNum actual)
        {
            // A difference below 10^-7 passes, which allows for the last digits of series results.
            return WNum.Abs(actual - new WNum(expected + "(10)", fp, true)) < WNum.EPSILON(7, fp);
        }

        static void AssertParts(string re, string im, ComplexNumber actual)
        {
            Assert.True(Near(re, actual), WNum.strE(actual));
            Assert.True(Near(im, actual.Imaginary), WNum.strE(actual.Imaginary));
        }

        [Fact]
        public void Arithmetic()
        {
            ComplexNumber a = C("3", "4"), b = C("1", "2");
            AssertParts("4", "6", a + b);
            AssertParts("2", "2", a - b);
            AssertParts("-5", "10", a * b);
            AssertParts("2.2", "-0.4", a / b);
        }

        [Fact]
        public void PowerKeepsTheLeftOperandsForm()
        {
            AssertParts("0", "2", C("1", "1") ^ C("2", "0"));
            // Raising a polar number keeps the result polar: (√2, π/4) squared gives magnitude 2
            // and angle π/2.
            ComplexNumber polar = ComplexNumber.op_Exponent(ComplexNumber.ToPhasor(C("1", "1")), C("2", "0"));
            Assert.True(polar.mc_phasor);
            AssertParts("2", "1.5707963268", polar);
        }

        [Fact]
        public void Log()
        {
            WNum n = new WNum(10, "20", fp);
            ComplexNumber lg = ComplexNumber.calcLog(C("3", "4"), n, WNum.EPSILON(fp, fp), fp);
            Assert.False(lg.mc_phasor);
            // log(3+4i)=ln 5+i·atan2(4,3), and it comes back in rectangular form.
            AssertParts("1.6094379124", "0.9272952180", lg);
        }

        [Fact]
        public void PolarAndOrthogonalConversion()
        {
            ComplexNumber polar = ComplexNumber.ToPhasor(C("-3", "-4"));
            Assert.True(polar.mc_phasor);
            // The angle of -3-4i is atan2(-4,-3)=-2.2143, so it is negative rather than taken past
            // π.
            AssertParts("5", "-2.2142974355", polar);
            ComplexNumber back = ComplexNumber.ToOrthogonal(polar);
            Assert.False(back.mc_phasor);
            AssertParts("-3", "-4", back);
        }

        [Fact]
        public void ZeroDivisorGivesErrorCodeOne()
        {
            Assert.Equal(1, (C("1", "1") / C("0", "0")).ErrorCode);
        }
    }
}
