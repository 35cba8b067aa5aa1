using System;

namespace WritingNumber
{
    /// <summary>
    /// Growable array of int digits behind WNum.Digits. resize keeps the digits it holds and
    /// fills new places with 0; Clone gives a separate copy.
    /// </summary>
    public class DigitArray : ICloneable
    {
        int[] digits = new int[0];

        public int this[int i]
        {
            get { return digits[i]; }
            set { digits[i] = value; }
        }

        public void resize(int n)
        {
            Array.Resize(ref digits, n);
        }

        public object Clone()
        {
            DigitArray ret = new DigitArray();
            ret.digits = (int[])digits.Clone();
            return ret;
        }
    }
}
