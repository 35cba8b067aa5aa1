/*
 * Builds numbers from mantissa#exponent(base) text at 10 digits of precision and prints them with
 * strE. It shows sums across bases, a division, a base change, a signed zero, a series exp, and
 * complex products and polar form.
 */
using System;
using WritingNumber;

namespace Example
{
    class Program
    {
        static void Main()
        {
            WNum a = new WNum("1.5#1(10)", 10, true);
            WNum b = new WNum("-99(10)", 10, true);
            WNum one = new WNum("1(10)", 10, true);
            WNum h = new WNum("FF(16)", 10, true);
            Console.WriteLine("15 + FF(16) = " + WNum.strE(a + h));
            Console.WriteLine("-99 + 1 = " + WNum.strE(b + one));
            Console.WriteLine("15 / 7 = " + WNum.strE(a / new WNum("7(10)", 10, true)));
            Console.WriteLine("47919 in base 2 = " + WNum.strE(WNum.cardinal(new WNum("47919(10)", 10, true), 2)));
            Console.WriteLine("0 * -1 = " + WNum.strE(new WNum("0(10)", 10, true) * new WNum("-1(10)", 10, true)));
            // eps and n are passed to calcExp with the precision, just as the unit tests pass
            // them.
            WNum eps = WNum.EPSILON(10, 10), n = new WNum(10, "20", 10);
            Console.WriteLine("exp(1.5) = " + WNum.strE(WNum.calcExp(new WNum("1.5(10)", 10, true), n, eps, 10)));
            ComplexNumber z = new ComplexNumber(new WNum("3(10)", 10, true), new WNum("4(10)", 10, true));
            ComplexNumber w = new ComplexNumber(new WNum("1(10)", 10, true), new WNum("2(10)", 10, true));
            // A ComplexNumber prints through strE as its real part, with the other part read from
            // Imaginary.
            ComplexNumber p = z * w;
            Console.WriteLine("(3+4i)(1+2i) = " + WNum.strE(p) + " + " + WNum.strE(p.Imaginary) + "i");
            // In polar form the real slot holds the magnitude, 5, and Imaginary holds the angle.
            ComplexNumber q = ComplexNumber.ToPhasor(z);
            Console.WriteLine("3+4i polar = " + WNum.strE(q) + " angle " + WNum.strE(q.Imaginary));
        }
    }
}
