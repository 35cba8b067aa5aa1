/*
 * Arbitrary-precision signed numbers in any radix up to 36, with arithmetic, radix conversion,
 * number theory and series-based functions built on them. fromstr parses text in the form
 * "digits(base)" into a little-endian digit array. tostr keeps the m_str text in step with that
 * array, because several routines read digits back out of m_str. The digit-level routines opr_add,
 * opr_mul and opr_div first bring both operands to the higher base through cardinal, which passes
 * through base 10 using xn210 and then x102n. The public operators add a detour through fractional
 * for single-digit repeating fractions and return results in the larger operand base. Most higher
 * functions convert their inputs to base 10, many work with six extra fraction digits, and the
 * result goes back to the input base; the static m_xor fields set by setxorcnst are shared by
 * every later use of operator ^.
 */
using System;
using System.Collections.Generic;

namespace WritingNumber
{
    /// <summary>
    /// Value = Sign × (Digits read from index Length−1 down to 0) ÷ Base^PointPosition, so
    /// Digits[0] is the least significant digit. For example, 12.5 in base 10 is Digits [5,2,1],
    /// Length 3, PointPosition 1, Sign 1 and m_str "12.5". Error(i) produces a zero value that
    /// carries an ErrorCode.
    /// </summary>
    public class WNum
    {
        /// <summary>
        /// Radix of Digits. tostr and fromstr handle bases up to 36, using letters for digit values
        /// 10 to 35.
        /// </summary>
        public int Base;
        /// <summary>
        /// Number of Digits entries in use. Every loop indexes Digits only below this count.
        /// </summary>
        public int Length;
        /// <summary>
        /// +1 or −1. Digits hold only the magnitude, so arithmetic combines signs separately.
        /// </summary>
        public int Sign;
        /// <summary>
        /// Number of digits below the point. Digits[0..PointPosition−1] are the fraction and the
        /// remaining digits the integer part.
        /// </summary>
        public int PointPosition;
        /// <summary>
        /// Precision cap. Parsing drops written fraction digits beyond it, normalization truncates
        /// to it, and opr_div produces this many quotient fraction digits.
        /// </summary>
        public int FractionDigits;
        /// <summary>
        /// Set by Error. cardinal copies it onto its result, so a code survives base conversion.
        /// </summary>
        public int ErrorCode;
        /// <summary>
        /// Text of the value in its own base, rebuilt by tostr. getInteger, getDecimal, xn210 and
        /// wnum2int read digits from it, so it must match Digits after every change.
        /// </summary>
        public string m_str;
        /// <summary>
        /// Digit storage, least significant first, with Length entries in use.
        /// </summary>
        public DigitArray Digits;
        /// <summary>
        /// Shared term-count argument for operator ^ when not null; otherwise ^ uses 20.
        /// </summary>
        public static WNum m_xor_nn = null;
        /// <summary>
        /// Shared tolerance for operator ^ when not null; otherwise ^ uses EPSILON at its working
        /// precision.
        /// </summary>
        public static WNum m_xor_ee = null;
        /// <summary>
        /// Shared working precision for operator ^ when nonzero; otherwise ^ uses the larger
        /// operand precision.
        /// </summary>
        public static int m_xor_fp = 0;

        /// <summary>
        /// Negates by multiplying with −1 parsed in me's base and precision. opr_mul derives the
        /// product sign from the two operand signs.
        /// </summary>
        static WNum opr_mns(WNum me)
        {
            WNum ret = null;
            WNum ss = null;

            ss = new WNum(me.Base, "-1", me.FractionDigits);

            ret = opr_mul(me, ss);

            return ret;
        }

        /// <summary>
        /// Adds two signed values digit by digit. Each digit enters with its operand's sign, so a
        /// mixed-sign sum can finish with a negative carry. That case is turned back into sign and
        /// magnitude below, and the result is normalized before it is returned.
        /// </summary>
        static WNum opr_add(WNum me, WNum obj)
        {
            WNum c = null;
            WNum ret;
            int i, ff, end;
            WNum a1 = null, a2 = null;
            int n3, da, db;
            WNum n4 = null;

            c = new WNum();
            n4 = new WNum();
            // Working copies of the operands, reassigned below whenever a base conversion is
            // needed.
            a1 = new WNum(me);
            a2 = new WNum(obj);

            //基礎の調整
            if (a1.Base != a2.Base)
            {
                // The operand with the smaller base is converted to the larger one, so both digit
                // arrays share one radix before their positions are aligned.
                if (a1.Base < a2.Base)
                {
                    a1 = cardinal(a1, a2.Base);
                }
                else
                {
                    a2 = cardinal(a2, a1.Base);
                }
            }
            c.Base = a1.Base;

            //桁数の調整
            end = 0;
            int na, nb;
            // end first takes the larger integer digit count; the fraction digit count is added
            // below.
            int dig1 = a1.Length - a1.PointPosition;
            int dig2 = a2.Length - a2.PointPosition;
            if (dig1 < dig2)
            {
                end += dig2;
            }
            else
            {
                end += dig1;
            }
            // The operand with more fraction digits sets the result PointPosition, capped at
            // a1.FractionDigits. na or nb then offsets the other operand's indices so that digits
            // of equal weight meet. For 1.25 + 3.5 in base 10, PointPosition becomes 2 with na = 1
            // and nb = 0, so 3.5's digit 5 is read at i = 1 and its 3 at i = 2, and end = 1 + 2 =
            // 3.
            dig1 = a1.PointPosition;
            dig2 = a2.PointPosition;
            if (dig1 < dig2)
            {
                if (a1.FractionDigits < dig2)
                {
                    dig2 = a1.FractionDigits;
                }
                end += dig2;
                c.PointPosition = dig2;
                na = 0;
                // The operand with fewer fraction digits is read nb positions later, so its units
                // digit lines up with a2's.
                nb = dig2 - dig1;
            }
            else
            {
                if (a1.FractionDigits < dig1)
                {
                    dig1 = a1.FractionDigits;
                }
                end += dig1;
                c.PointPosition = dig1;
                nb = 0;
                na = dig1 - dig2;
            }

            // One slot above end holds the final carry.
            c.Length = end + 1;
            c.Digits.resize(c.Length);
            c.FractionDigits = a1.FractionDigits;
            // The sign starts positive; the final carry handling below may flip it.
            c.Sign = 1;

            //加算
            ff = 0;
            // Each position sums two signed digits and the incoming carry, a range of about
            // −2·Base to 2·Base−1. The branches fold that sum into 0..Base−1 and set a carry of 1,
            // 0, −1 or −2. In base 10, 3 + (−5) gives −2 at position 0, which is stored as 8 with
            // carry −1.
            for (i = 0; i < end; i++)
            {
                // Indices outside an operand's digits count as zero. This covers both the
                // alignment offset and a shorter integer part.
                n3 = i - nb;
                if (0 <= n3 && n3 < a1.Length)
                {
                    da = a1.Digits[n3] * a1.Sign;
                }
                else
                {
                    da = 0;
                }
                n3 = i - na;
                if (0 <= n3 && n3 < a2.Length)
                {
                    db = a2.Digits[n3] * a2.Sign;
                }
                else
                {
                    db = 0;
                }

                dig1 = da + db + ff;
                if (a1.Base <= dig1)
                {
                    dig1 = dig1 - a1.Base;
                    // A sum of Base or more keeps the excess and carries 1.
                    ff = 1;
                }
                else if (dig1 < -a1.Base)
                {
                    // Two negative digits plus a negative carry can fall below −Base. Adding
                    // 2·Base brings the digit back into range, with carry −2.
                    dig1 = dig1 + a1.Base * 2;
                    ff = -2;
                }
                else if (dig1 < 0)
                {
                    // A single borrow: add Base and carry −1.
                    dig1 = dig1 + a1.Base;
                    ff = -1;
                }
                else
                {
                    ff = 0;
                }
                c.Digits[i] = dig1;
            }

            // A negative final carry means the digit array holds Base^k plus the (negative) true
            // value, in complement form, with k = end + 1: the top digit is Base + ff.
            if (0 < ff)
            {
                // A positive final carry becomes a leading 1, so adding two positive values can
                // gain a digit.
                c.Digits[end] = 1;
            }
            else if (ff < -1)
            {
                // For 3 + (−5) the loop leaves digit 8 with carry −1, so the array becomes 98 with
                // Sign −1, which is 100 − 2.
                c.Digits[end] = c.Base - 2;
                c.Sign = -1;
            }
            else if (ff < 0)
            {
                c.Digits[end] = c.Base - 1;
                c.Sign = -1;
            }
            else
            {
                c.Digits[end] = 0;
            }

            // Converting complement to magnitude, before normalization drops any leading zeros:
            // tmpsub builds Base^k, with a single 1 at index c.Length. Adding it to c, whose Sign
            // is -1, gives Base^k minus the complement, which is the absolute value. The sign is
            // then restored and m_str rebuilt.
            if (c.Sign < 0)
            {
                // In the 3 + (−5) example, tmpsub gives 100 and adding −98 gives 2, which the next
                // lines mark negative. The complement fits in c.Length digits, so Base^k exceeds
                // it and the nested opr_add ends with a non-negative carry.
                n4 = tmpsub(n4, c.Base, c.PointPosition, c.FractionDigits, c.Length + 1);

                c = opr_add(n4, c);
                c.Sign = -1;
                // Sign was changed after the nested call built m_str, so the text is rebuilt to
                // include the minus sign.
                tostr(c);
            }

            // Removes leading zeros and fraction digits beyond FractionDigits, then rebuilds
            // m_str.
            normalization(c);

            ret = c;

            return ret;
        }

        /// <summary>
        /// Subtraction as a + (−b), with the negation done by opr_mns.
        /// </summary>
        static WNum opr_sub(WNum me, WNum obj)
        {
            WNum ret = opr_add(me, opr_mns(obj));

            return ret;
        }

        /// <summary>
        /// Schoolbook multiplication. Output position k collects every digit pair whose indices sum
        /// to k, plus the carry from position k−1.
        /// </summary>
        static WNum opr_mul(WNum me, WNum obj)
        {
            WNum c, ret;
            int i, endd, tmp1;
            WNum a1 = null, a2 = null;
            int j, k, l, m;

            c = new WNum();
            a1 = new WNum(me);
            a2 = new WNum(obj);

            //桁数の調整
            if (a1.Base != a2.Base)
            {
                if (a1.Base < a2.Base)
                {
                    a1 = cardinal(a1, a2.Base);
                }
                else
                {
                    a2 = cardinal(a2, a1.Base);
                }
            }
            c.Base = a1.Base;

            // An L1-digit number times an L2-digit number fits in L1+L2 digits. The loop therefore
            // fills positions 0..endd−1, and the last carry lands at endd = L1+L2−1.
            endd = 0;
            i = a1.Length;
            j = a2.Length;
            endd = endd + (i + j - 1);
            // Fraction digit counts add, each first capped at a1.FractionDigits; normalization
            // later truncates the product to that precision.
            i = a1.PointPosition;
            j = a2.PointPosition;
            if (a1.FractionDigits < i)
            {
                i = a1.FractionDigits;
            }
            if (a1.FractionDigits < j)
            {
                j = a1.FractionDigits;
            }
            c.PointPosition = i + j;
            c.Length = endd + 1;
            c.Digits.resize(c.Length);
            c.FractionDigits = a1.FractionDigits;
            c.Sign = 1;

            // i carries between positions and starts at 0; j begins each position from that carry.
            k = 0;
            i = k;
            j = i;
            for (k = 0; k < endd; k++)
            {
                // tmp1 counts the digit pairs for position k, and l is the first index used in the
                // shorter operand. For lengths 2 and 3, positions k = 0..3 use 1, 2, 2 and 1
                // pairs. At k = 3, l is 1, which pairs a1[1] with a2[2].
                tmp1 = k + 1;
                j = i;

                //桁溢れ対策
                l = 0;
                if (a1.Length < a2.Length)
                {
                    if (a1.Length < tmp1)
                    {
                        if (a2.Length < tmp1)
                        {
                            tmp1 = a2.Length + a1.Length - tmp1;
                            l = a1.Length - tmp1;
                        }
                        else
                        {
                            tmp1 = a1.Length;
                        }
                    }
                }
                else if (a2.Length < tmp1)
                {
                    if (a1.Length < tmp1)
                    {
                        tmp1 = a1.Length + a2.Length - tmp1;
                        l = a2.Length - tmp1;
                    }
                    else
                    {
                        tmp1 = a2.Length;
                    }
                }

                // The shorter operand is indexed by m + l and the longer by k − (m + l), which
                // keeps both indices inside their arrays.
                for (m = 0; m < tmp1; m++)
                {
                    if (a1.Length < a2.Length)
                    {
                        j = j + a1.Digits[m + l] * a2.Digits[k - (m + l)];
                    }
                    else
                    {
                        j = j + a1.Digits[k - (m + l)] * a2.Digits[m + l];
                    }
                }
                // The running sum splits into the carry for the next position and this position's
                // digit.
                i = j / a1.Base;
                j = j % a1.Base;
                c.Digits[k] = j;
            }
            // The last carry becomes the top digit; normalization drops it when it is zero.
            c.Digits[endd] = i;

            // Digits are magnitudes, so the product is negative exactly when the operand signs
            // differ.
            if ((a1.Sign < 0 && 0 < a2.Sign) || (0 < a1.Sign && a2.Sign < 0))
            {
                c.Sign = -1;
            }

            normalization(c);

            ret = c;

            return ret;
        }

        /// <summary>
        /// Long division. Both values go to one base, the divisor is made positive and whole by
        /// moving the point, and quotient digits are found from the top by trying Base−1 down to 1
        /// against a running remainder. The quotient is returned, and the remainder is written into
        /// mod through AssignTo, which overwrites mod's fields. A zero divisor returns Error(1) and
        /// leaves mod as it was.
        /// </summary>
        static WNum opr_div(WNum me, WNum obj, WNum mod)
        {
            WNum hn = null, hm = null;
            WNum ret, yw, nw, qw, quot, tmp, tgt, zero, minus, fint;
            string qt = "";
            int i, j, nc, zc, ncnt, tgtb, tgteps, shift;

            quot = new WNum();
            tgt = new WNum(me);
            // tgtb counts dividend fraction digits pulled into the first partial remainder. It
            // reduces the number of main-loop passes and shifts where quotient digits are stored.
            tgtb = 0;

            zero = new WNum(obj.Base, "0", obj.FractionDigits);
            // The overloaded == compares normalized values, so a zero divisor is caught whatever
            // its digit layout.
            if (obj == zero)
            {
                ret = Error(1);
            }
            else
            {
                //桁数の調整
                nw = new WNum(obj);
                if (tgt.Base != nw.Base)
                {
                    if (tgt.Base < nw.Base)
                    {
                        tgt = cardinal(tgt, nw.Base);
                    }
                    else
                    {
                        nw = cardinal(nw, me.Base);
                    }
                }

                qw = new WNum(tgt);
                zero = new WNum(qw.Base, "0", qw.FractionDigits);
                minus = new WNum(qw.Base, "-1", qw.FractionDigits);

                // A negative divisor is made positive and the dividend is negated with it. The
                // quotient keeps its sign, and the digit search below only meets a positive
                // divisor.
                if (nw < zero)
                {
                    nw = opr_mul(nw, minus);
                    qw = opr_mul(qw, minus);
                }

                quot.Base = qw.Base;

                //除数を整数にする
                if (nw.PointPosition <= qw.PointPosition)
                {
                    // If the divisor has no more fraction digits than the dividend, moving both
                    // points right by the divisor's count only lowers the dividend's
                    // PointPosition. For 7.5 / 0.5 the operands become 75 and 5.
                    qw.PointPosition = qw.PointPosition - nw.PointPosition;
                }
                else
                {
                    // Otherwise the dividend gains shift zero digits at the bottom and becomes
                    // whole. For 1.5 / 0.25 the shift is 1, giving 150 / 25.
                    shift = nw.PointPosition - qw.PointPosition;
                    qw.Digits.resize(qw.Length + shift);
                    // Digits are copied from the top down so each one moves before its new slot is
                    // overwritten.
                    for (i = qw.Length - 1; 0 <= i; i--)
                    {
                        qw.Digits[i + shift] = qw.Digits[i];
                    }
                    for (i = 0; i < shift; i++)
                    {
                        qw.Digits[i] = 0;
                    }
                    qw.Length = qw.Length + shift;
                    qw.PointPosition = 0;
                }
                // The divisor is now read as an integer.
                nw.PointPosition = 0;
                // The dividend's point may not exceed its precision.
                if (qw.FractionDigits < qw.PointPosition)
                {
                    qw.PointPosition = qw.FractionDigits;
                }
                normalization(nw);
                normalization(qw);

                zc = 1;
                ncnt = 0;
                if (qw.Length < nw.Length)
                {
                    // nc is the number of quotient digits: the length difference plus one, plus
                    // FractionDigits for the fraction. For 150 / 25 with FractionDigits 3 that is
                    // 3 − 2 + 1 + 3 = 5.
                    nc = nw.Length - qw.Length + 1 + qw.FractionDigits;
                }
                else
                {
                    nc = qw.Length - nw.Length + 1 + qw.FractionDigits;
                }
                tgteps = nc;
                // quot gets nc digit slots, the dividend's precision and a positive sign.
                quot.Length = nc;
                quot.Digits.resize(quot.Length);
                quot.FractionDigits = qw.FractionDigits;
                quot.Sign = 1;
                // The point is placed from the difference in integer digit counts. For 150 / 25
                // the difference is 1, so PointPosition = 5 − 1 − 1 = 3 and the five digits read
                // as two integer digits and three fraction digits.
                if (0 <= (qw.Length - qw.PointPosition) - (nw.Length - nw.PointPosition))
                {
                    quot.PointPosition = nc - ((qw.Length - qw.PointPosition) - (nw.Length - nw.PointPosition)) - 1;
                }
                else
                {
                    quot.PointPosition = nc - 1;
                }

                //被除数の上位桁を取り出す
                // Digits and the base are parsed in qw.Base, so they are written in its own
                // notation: the base as "10", a digit as one character.
                yw = new WNum(qw.Base, "0", qw.FractionDigits);
                // yw takes leading dividend digits, up to the divisor's length, while it is still
                // below the whole dividend. "10" in base B is B, so each step appends one digit.
                // For 150 / 25 this gives yw = 15 and ncnt = 2, with no fraction digits counted in
                // tgtb.
                for (j = 0; j < nw.Length; j++)
                {
                    if (Abs(yw) < Abs(qw))
                    {
                        qt = "10";
                        tmp = new WNum(qw.Base, qt, qw.FractionDigits);
                        yw = opr_mul(yw, tmp);

                        // The next dividend digit from the top, index Length − j − 1, written as
                        // its character so it parses in qw.Base.
                        qt = string.Format("{0}", int2char(qw.Digits[qw.Length - j - zc]));
                        tmp = new WNum(qw.Base, qt, qw.FractionDigits);
                        yw = opr_add(yw, tmp);

                        ncnt = ncnt + 1;
                        if ((qw.Length - qw.PointPosition) <= j) { tgtb = tgtb + 1; }
                    }
                }

                // Each pass picks the largest digit i with divisor·i ≤ |yw|, stores it from the
                // top of quot and subtracts. If no digit fits, nothing is stored in that slot. For
                // 150 / 25, the first pass finds no digit for 15 and the second finds 6 for 150,
                // giving 06.000.
                for (j = 0; j < nc - tgtb; j++)
                {
                    // Trying from Base−1 downward means the first fit is the largest possible
                    // digit.
                    for (i = qw.Base - 1; 0 < i; i--)
                    {
                        qt = string.Format("{0}", int2char(i));
                        tmp = new WNum(qw.Base, qt, qw.FractionDigits);
                        // The candidate digit is parsed from its character in qw.Base, then
                        // multiplied by the divisor.
                        tmp = opr_mul(nw, tmp);

                        if (Abs(tmp) <= Abs(yw))
                        {
                            quot.Digits[quot.Length - j - zc - tgtb] = i;
                            yw = opr_sub(yw, tmp);
                            break;
                        }
                    }
                    // The last quotient digit is in place, so no further digit is brought down.
                    if (j == nc - 1)
                    {
                        break;
                    }

                    // The remainder shifts one place; the next dividend digit is added below while
                    // any remain.
                    qt = "10";
                    tmp = new WNum(qw.Base, qt, qw.FractionDigits);
                    yw = opr_mul(yw, tmp);

                    // The index Length − j − 1 − ncnt is the first dividend digit not yet used by
                    // the prefix or by earlier passes.
                    if ((j < tgteps) && 0 <= qw.Length - j - zc - ncnt)
                    {
                        qt = string.Format("{0}", int2char(qw.Digits[qw.Length - j - zc - ncnt]));
                        tmp = new WNum(qw.Base, qt, qw.FractionDigits);
                        yw = opr_add(yw, tmp);
                    }
                    else
                    {
                        tmp = new WNum(qw.Base, "0", qw.FractionDigits);
                        // With no dividend digits left, a zero remainder ends the division early;
                        // the remaining quotient slots keep their current contents.
                        if (Abs(yw) == Abs(tmp))
                        {
                            break;
                        }
                    }
                }

                //符号処理
                if ((qw.Sign < 0 && 0 < nw.Sign) || (0 < qw.Sign && nw.Sign < 0))
                {
                    // The divisor is positive by now, so the quotient takes the dividend's sign.
                    quot.Sign = -1;
                }

                // Removes leading and trailing zero digits of the quotient and rebuilds its text.
                normalization(quot);

                //剰余の算出
                fint = getInteger(quot);
                // The remainder is the dividend minus |divisor·trunc(quotient)|, moved toward
                // zero, so it keeps the dividend's sign. For 7 / 2 the quotient 3.5 gives 7 − 6 =
                // 1; for −7 / 2 it gives −7 + 6 = −1.
                tmp = opr_mul(obj, fint);
                tmp = Abs(tmp);

                if (zero < me)
                {
                    // AssignTo copies the value into mod itself; hn only receives a copy.
                    mod.AssignTo(ref hn, opr_sub(me, tmp));
                }
                else
                {
                    mod.AssignTo(ref hm, opr_add(me, tmp));
                }

                ret = quot;
            }
            return ret;
        }

        /// <summary>
        /// Square-and-multiply power in base 10. The exponent is halved each round, and the
        /// remainder bit decides whether the current square joins the product. For n = 5 the bits
        /// 1, 0, 1 give yw = a · a^4 = a^5.
        /// </summary>
        static WNum power(WNum a, WNum n)
        {
            WNum ret, xw1, xw2, tmp, zero, one, two, yw, hn, bit, xw3, res;

            xw1 = cardinal(a, 10);
            xw2 = cardinal(n, 10);
            tmp = new WNum(xw1);
            zero = new WNum(10, "0", xw1.FractionDigits);
            one = new WNum(10, "1", xw1.FractionDigits);
            two = new WNum(10, "2", xw1.FractionDigits);
            yw = new WNum(10, "1", xw1.FractionDigits);

            // The loop works on |n|; a negative n takes the reciprocal at the end.
            if (xw2 < zero)
            {
                hn = -xw2;
            }
            else
            {
                hn = xw2;
            }

            bit = new WNum();
            xw3 = new WNum();
            // With FractionDigits 0, the halving in opr_div gives a whole quotient; for example, 5
            // becomes 2 with remainder 1.
            hn.FractionDigits = 0;
            while (hn > zero)
            {
                // The remainder written into xw3 is the low bit of the current exponent.
                hn = opr_div(hn, two, xw3);
                bit.Assign(xw3);
                if (bit == one)
                {
                    yw = opr_mul(yw, tmp);
                }

                tmp = opr_mul(tmp, tmp);
            }

            // For n ≥ 0 the result is the product. A negative n returns 1/yw when yw is positive
            // and zero otherwise.
            if (xw2 >= zero)
            {
                res = yw;
            }
            else if (yw > zero)
            {
                res = opr_div(one, yw, xw3);
            }
            else
            {
                res = zero;
            }

            // The result goes back to a's base.
            ret = cardinal(res, xw1.Base);
            return ret;
        }

        /// <summary>
        /// Newton iteration for the n-th root: next = ((n−1)·prev + a / prev^(n−1)) / n, repeated
        /// while the estimate keeps dropping. The result is written in the larger of the two
        /// operand bases.
        /// </summary>
        static WNum nthroot(WNum a, WNum n)
        {
            WNum ret;
            WNum xw1, xw2, prev, cur, pp, qq, rr, nn, yw, xw3, pw, rem;
            int n1;

            xw1 = cardinal(a, 10);
            xw2 = cardinal(n, 10);

            // n1 is the larger operand base, used for the result.
            if (a.Base < n.Base)
            {
                n1 = n.Base;
            }
            else
            {
                n1 = a.Base;
            }

            prev = new WNum();
            cur = new WNum();
            pp = new WNum(10, "0", a.FractionDigits);
            qq = new WNum(10, "1", a.FractionDigits);

            // a ≤ 0 or n < 0 gives Error(1); n = 0 gives 1.
            if (xw1 <= pp || xw2 < pp)
            {
                ret = Error(1);
            }
            else if (xw2 == pp)
            {
                ret = cardinal(qq, n1);
            }
            else
            {
                rr = cardinal(a, 10);
                nn = xw2 - qq;
                rem = new WNum();
                // The start is max(a, 1), which is at or above the root, so the iterates fall
                // toward the root. The loop ends on the first estimate that does not drop. For a =
                // 16 and n = 2 the first step is (16 + 16/16) / 2 = 8.5.
                if (rr > qq)
                {
                    cur = rr;
                }
                else
                {
                    cur = qq;
                }

                do
                {
                    prev = cur;
                    yw = opr_mul(nn, prev);
                    // A zero estimate or a zero power would make the division below fail, so the
                    // loop stops there.
                    if (prev == pp)
                    {
                        break;
                    }

                    pw = power(prev, nn);
                    if (pw == pp)
                    {
                        break;
                    }

                    xw3 = opr_div(rr, pw, rem);
                    cur = opr_div(opr_add(yw, xw3), xw2, rem);
                }
                while (cur < prev);

                // The last estimate goes to the larger operand base.
                ret = cardinal(cur, n1);
            }

            return ret;
        }

        /// <summary>
        /// Decimal text to int. int.Parse throws on text that is not an integer.
        /// </summary>
        static int xs210(string str)
        {
            int a;
            a = int.Parse(str);
            return a;
        }

        /// <summary>
        /// int to decimal text.
        /// </summary>
        static string x102s(int n)
        {
            string ret;
            ret = string.Format("{0}", n);
            return ret;
        }

        //変換モジュール

        //任意の進数のWNum型から10進数へ変換
        static WNum xn210(WNum obj, int n)
        {
            // Converts a value in base n to base 10 by Horner's rule over the characters of m_str,
            // then divides by n^PointPosition to restore the point. For "1A.8" in base 16: (1·16 +
            // 10)·16 = 416, plus 8 is 424, and 424 / 16 = 26.5.
            char w;
            int i, ns, fp;
            string buf;
            WNum ret, fd, pd, acc, xw, rem;

            fp = obj.FractionDigits;

            acc = new WNum(10, "0", fp);
            fd = new WNum(10, "1", fp);
            xw = new WNum(10, x102s(n), fp);

            // fd = n^PointPosition, the factor the integer reading must be divided by.
            for (i = 0; i < obj.PointPosition; i++)
            {
                fd = opr_mul(fd, xw);
            }

            // Covers every character but the last. '-' and '.' fail the test and are skipped, so
            // the loop reads all digits as one integer.
            for (i = 0; i < obj.m_str.Length - 1; i++)
            {
                w = obj.m_str[i];
                if (('0' <= w && w <= '9') || ('A' <= w && w <= 'Z') || ('a' <= w && w <= 'z'))
                {
                    buf = "";
                    ns = 0;
                    if ('0' <= w && w <= '9')
                    {
                        ns = w - '0';
                    }
                    else if ('A' <= w && w <= 'Z')
                    {
                        ns = w - 'A' + 10;
                    }
                    else if ('a' <= w && w <= 'z')
                    {
                        ns = w - 'a' + 10;
                    }
                    // The digit's value as decimal text, so 'A' becomes "10" and is parsed in base
                    // 10.
                    buf = buf + string.Format("{0}", ns);

                    pd = new WNum(10, buf, fp);
                    acc = opr_mul(opr_add(acc, pd), xw);
                }
            }

            buf = "";
            // The last character is handled separately so it is added without the extra
            // multiplication by n. m_str as written by tostr ends in a digit whenever the value
            // has digits.
            w = obj.m_str[i];
            ns = 0;

            if ('0' <= w && w <= '9')
            {
                ns = w - '0';
            }
            else if ('A' <= w && w <= 'Z')
            {
                ns = w - 'A' + 10;
            }
            else if ('a' <= w && w <= 'z')
            {
                ns = w - 'a' + 10;
            }
            buf = buf + string.Format("{0}", ns);

            pd = new WNum(10, buf, fp);
            rem = new WNum();
            // The division by fd runs at precision fp, so fraction digits beyond it are lost.
            ret = opr_div(opr_add(acc, pd), fd, rem);

            // The '-' character was skipped above, so the sign is copied from obj.
            ret.Sign = obj.Sign;
            normalization(ret);

            return ret;
        }

        //n進数String型から10進数String型へ変換
        static string xn210(string str, int n)
        {
            // Integer Horner's rule in an int for text without sign or point; "1A" in base 16
            // gives (0 + 1)·16 + 10 = 26. The value is accumulated in an int.
            int i, ns;
            string buf, ret;

            buf = "";
            ns = 0;

            for (i = 0; i < str.Length - 1; i++)
            {
                ns = (ns + char2int(str[i])) * n;
            }
            ns = ns + char2int(str[i]);

            buf = x102s(ns);

            ret = buf;

            return ret;
        }

        //10進数のWNum型からn進数へ変換
        static WNum x102n(WNum obj, int n)
        {
            // Converts a base-10 value to base n. The integer part is built by repeated division,
            // reading remainders as digits; the fraction is built by repeated multiplication,
            // reading off integer parts. 26.5 to base 16 gives "1A" and "0.8", which add to 1A.8.
            WNum ret;
            WNum ym, yd, hn, ten, r4, tmp, r2, r3, r5;
            string buf, work;
            int i, k;
            char wc;

            // Magnitudes only; the sign is put back at the end.
            ym = Abs(getInteger(obj));
            yd = Abs(getDecimal(obj));

            buf = "";
            work = "";

            //初期化
            k = obj.FractionDigits;
            hn = new WNum(10, "0", 0);
            // ten holds 1, so the integer loop below runs while tmp ≥ 1. r4 holds the target base
            // n.
            ten = new WNum(10, "1", 0);
            r4 = new WNum(10, x102s(n), 0);
            r2 = new WNum();
            r3 = new WNum();

            //整数部分
            tmp = new WNum(10, ym.m_str, 0);
            // tmp was rebuilt with FractionDigits 0, so every division below gives a whole
            // quotient.
            if (tmp != hn)
            {
                // The first opr_div is called only for its remainder in r2 and the second for the
                // quotient. For 26 in base 16: remainder 10 gives 'A' with quotient 1, then
                // remainder 1 gives '1' with quotient 0.
                while (ten <= tmp)
                {
                    opr_div(tmp, r4, r2);
                    r3.Assign(r2);

                    // The remainder is below n, so it becomes one digit character.
                    wc = wnum2char(r3);
                    work = work + wc;

                    tmp = opr_div(tmp, r4, r2);
                }

                // Remainders arrive least significant first, so they are copied in reverse.
                i = work.Length - 1;
                while (0 <= i)	//反転コピー
                {
                    buf = buf + work[i];
                    i = i - 1;
                }

                // Parsed back in base n at the source precision k.
                r5 = new WNum(n, buf, k);
                normalization(r5);
            }
            else
            {
                // A zero integer part in base n.
                r5 = new WNum(n, "0", k);
            }

            //小数部分
            work = "0.";
            buf = "";
            tmp = new WNum(10, yd.m_str, k);
            // In the fraction part, r4 is the base again and ten still holds 1, now at precision
            // k.
            r4 = new WNum(10, x102s(n), k);
            hn = new WNum(10, "0", k);
            ten = new WNum(10, "1", k);

            if (tmp != hn)
            {
                i = 0;
                // Stops after k digits or once the fraction runs out. Each step multiplies by n
                // and moves the integer digit into the text. For 0.5 to base 16: 0.5·16 = 8 gives
                // '8' and leaves 0.
                while (i < k && tmp != hn && tmp != ten)
                {
                    tmp = opr_mul(tmp, r4);
                    wc = wnum2char(getInteger(tmp));
                    work = work + wc;
                    tmp = getDecimal(tmp);
                    i = i + 1;
                }

                // "0.ddd" is parsed in base n and added to the integer part, which is also in base
                // n.
                r4 = new WNum(n, work, k);
                r5 = opr_add(r5, r4);
                normalization(r5);
            }

            // The sign is restored, then normalization rebuilds m_str with it.
            r5.Sign = obj.Sign;
            normalization(r5);
            ret = r5;

            return ret;
        }

        /// <summary>
        /// int-based conversion from decimal text to base n by remainders; "26" with n = 16 gives
        /// "A1", reversed to "1A". For 0 the loop does not run and the result is empty.
        /// </summary>
        static string x102n(string str, int n)
        {
            string buf;
            string ret = null;
            int a;
            char wc;

            ret = "";

            int ns = xs210(str);
            a = ns;
            buf = "";
            while (0 != a)
            {
                wc = int2char(a % n);
                buf = buf + wc;
                a = a / n;
            }
            a = buf.Length - 1;
            while (0 <= a)	//反転コピー
            {
                ret = ret + buf[a];
                a = a - 1;
            }
            return ret;
        }

        /// <summary>
        /// Builds 1 / Base^(PointPosition+1) in base 10 and returns that quotient's FractionDigits.
        /// opr_div takes that count from the dividend, which here is me.FractionDigits.
        /// </summary>
        static int compFP(WNum me)
        {
            WNum yw, tmp, ret, xw, rem;

            yw = new WNum(10, "1", me.FractionDigits);
            tmp = new WNum(10, "1", me.FractionDigits);
            xw = new WNum(10, x102s(me.Base), me.FractionDigits);

            int i;
            for (i = 0; i <= me.PointPosition; i++)
            {
                yw = opr_mul(yw, xw);
            }

            rem = new WNum();
            ret = opr_div(tmp, yw, rem);

            int fp;
            fp = ret.FractionDigits;

            return fp;
        }

        /// <summary>
        /// Digit character for a value from 0 to 35; larger values give '\0' through int2char.
        /// </summary>
        static char wnum2char(WNum a)
        {
            char ret;

            int ch;
            ch = wnum2int(a);
            ret = int2char(ch);

            return ret;
        }

        /// <summary>
        /// Integer value of a WNum read through the string xn210 from its own m_str. char2int
        /// counts any non-digit character there as 0.
        /// </summary>
        static int wnum2int(WNum a)
        {
            int ret;

            ret = xs210(xn210(a.m_str, a.Base));
            return ret;
        }

        /// <summary>
        /// 0–9 map to '0'–'9' and 10–35 to 'A'–'Z'; 36 and above give '\0'.
        /// </summary>
        static char int2char(int a)
        {
            char ret;

            if (a < 10)
            {
                ret = (char)(a + '0');
            }
            else if (a < 36)
            {
                ret = (char)(a - 10 + 'A');
            }
            else
            {
                ret = '\0';
            }

            return ret;
        }

        /// <summary>
        /// Case-insensitive inverse of int2char; any character that is not a letter or digit gives
        /// 0.
        /// </summary>
        static int char2int(char c)
        {
            int ret;

            if ('0' <= c && c <= '9')
            {
                ret = c - '0';
            }
            else if ('a' <= c && c <= 'z')
            {
                ret = c - 'a' + 10;
            }
            else if ('A' <= c && c <= 'Z')
            {
                ret = c - 'A' + 10;
            }
            else
            {
                ret = 0;
            }

            return ret;
        }

        /// <summary>
        /// Rebuilds m_str from Digits: a '-' for negative values, digits from the top with letters
        /// above 9, and a '.' after the digit at index PointPosition when PointPosition is above 0.
        /// </summary>
        static void tostr(WNum me)
        {
            if (36 < me.Base)
            {
                me = Error(1);
            }
            else
            {
                int i, stop, d;
                char c;

                me.m_str = "";
                if (me.Sign < 0)
                {
                    me.m_str = me.m_str + '-';
                }

                // stop is the last index printed. It starts at 0 and, at the point, becomes
                // PointPosition − FractionDigits − 1, clamped at 0.
                stop = 0;
                for (i = me.Length - 1; stop <= i; i--)
                {
                    d = me.Digits[i];
                    if (d < 10)
                    {
                        c = (char)(d + '0');
                    }
                    else
                    {
                        c = (char)(d - 10 + 'A');
                    }
                    me.m_str = me.m_str + c;

                    // The i != 0 test means a PointPosition of 0 prints no point.
                    if (i != 0 && i == me.PointPosition)
                    {
                        me.m_str = me.m_str + '.';
                        stop = i - me.FractionDigits - 1;
                        if (stop < 0)
                        {
                            stop = 0;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Parses m_str into Digits. Accepted form: an optional sign, digits and one '.', then an
        /// optional '#' exponent with its own sign, whose digits are read in the same base.
        /// Fraction digits beyond FractionDigits are dropped. A digit not below Base, or any other
        /// character, ends the parse and turns me itself into Error(1).
        /// </summary>
        static void fromstr(WNum me)
        {
            // expStart, expValue and expSign describe the optional exponent after '#'; they stay
            // 0, 0 and 1 when there is none.
            int expStart = 0, expValue = 0, expSign = 1;
            int i, dot, end, pos, skip, top, shift, digit;
            char ch;

            if (36 < me.Base)
            {
                me.op_Assign(Error(1));
                return;
            }

            me.Sign = 1;
            dot = 0;
            i = 0;
            // An empty m_str is parsed as "0".
            if (me.m_str.Length == 0)
            {
                me.m_str = me.m_str + "0";
            }
            // i skips a leading sign character in every index computed below.
            if (me.m_str[0] == '+')
            {
                i = i + 1;
                me.Sign = 1;
            }
            else if (me.m_str[0] == '-')
            {
                i = i + 1;
                me.Sign = -1;
            }
            // PointPosition starts at 0 and is set only when a '.' is found.
            me.PointPosition = 0;

            //指数部
            end = me.m_str.IndexOf('#');
            // expStart is the offset from '#' to the first exponent digit: 1 when a digit or
            // letter follows, 2 after an explicit '+' or '-'.
            if (0 <= end)
            {
                ch = me.m_str[end + 1];
                if ('0' <= ch && ch <= '9')
                {
                    expStart = 1;
                }
                if ('a' <= ch && ch <= 'z')
                {
                    expStart = 1;
                }
                if ('A' <= ch && ch <= 'Z')
                {
                    expStart = 1;
                }
                else if (ch == '+')
                {
                    expStart = 2;
                }
                else if (ch == '-')
                {
                    expSign = -1;
                    expStart = 2;
                }

                // Exponent digits are read in me.Base by Horner's rule, stopping at the first
                // non-alphanumeric character.
                for (pos = end + expStart; pos < me.m_str.Length; pos++)
                {
                    expValue = expValue * me.Base;
                    ch = me.m_str[pos];
                    if ('0' <= ch && ch <= '9')
                    {
                        expValue = expValue + ch - '0';
                    }
                    else if ('a' <= ch && ch <= 'z')
                    {
                        expValue = expValue + ch - 'a' + 10;
                    }
                    else if ('A' <= ch && ch <= 'Z')
                    {
                        expValue = expValue + ch - 'A' + 10;
                    }
                    else
                    {
                        break;
                    }
                }
            }
            else
            {
                // Without '#', the mantissa runs to the end of the text.
                end = me.m_str.Length;
            }

            shift = 0;
            // From here m_str holds only the sign and the mantissa.
            me.m_str = me.m_str.Substring(0, end);
            pos = me.m_str.IndexOf('.');
            // PointPosition is the number of characters after '.', e.g. 2 for "1.25".
            if (0 <= pos)
            {
                me.PointPosition = me.m_str.Length - pos - 1;
                dot = dot + 1;
            }
            skip = end;
            if (me.FractionDigits < end - i - dot - 1)
            {
                skip = me.FractionDigits + i + dot + 1;
            }
            // Only a negative exponent uses skip and shift. The point moves left by expValue, and
            // the mantissa starts shift places below the top of the array. For "15#-1",
            // PointPosition becomes 1 and the digits 1 and 5 land at indices 1 and 0, giving 1.5.
            // Otherwise skip is reset to 0.
            if (expSign < 0)
            {
                skip = end - skip;
                me.PointPosition = me.PointPosition + (expValue - skip);
                shift = expValue;
            }
            else
            {
                skip = 0;
            }
            // Length counts the mantissa digits plus expValue. A positive exponent keeps
            // PointPosition as written, so the extra low slots move the mantissa up: "1.5#2" fills
            // Digits [0,0,5,1] with PointPosition 1, which is 150.0, and the zero strip below
            // leaves 150.
            me.Length = end - i - dot + expValue - skip;
            me.Digits.resize(me.Length);

            //仮数部
            top = end - i + shift;
            dot = 0;
            // Characters fill Digits from the top index downward. After the '.', dot shifts the
            // index by one so the point takes no slot.
            for (pos = shift; pos < top; pos++)
            {
                ch = me.m_str[pos - shift + i];
                if (('0' <= ch && ch <= '9') || ('a' <= ch && ch <= 'z') || ('A' <= ch && ch <= 'Z'))
                {
                    if ('0' <= ch && ch <= '9')
                    {
                        digit = ch - '0';
                    }
                    else if ('a' <= ch && ch <= 'z')
                    {
                        digit = ch - 'a' + 10;
                    }
                    else
                    {
                        digit = ch - 'A' + 10;
                    }
                    // A digit not below the base, such as '9' in base 8, turns the whole value
                    // into Error(1).
                    if (me.Base <= digit)
                    {
                        me.op_Assign(Error(1));
                        return;
                    }
                    me.Digits[me.Length - (pos - dot) - 1] = digit;
                }
                else if (dot == 0 && ch == '.')
                {
                    top = pos + me.FractionDigits + 1;
                    if (end - i + shift < top)
                    {
                        // top never passes the end of the mantissa text.
                        top = end - i + shift;
                    }
                    dot = dot + 1;
                }
                else
                {
                    // A second '.' or any other character turns the value into Error(1).
                    me.op_Assign(Error(1));
                    return;
                }
            }

            //小数部末尾の0を削除
            skip = 0;
            // Zero fraction digits at the bottom are counted here and removed below, with
            // PointPosition lowered by the same count.
            for (pos = 0; pos < me.PointPosition; pos++)
            {
                if (me.Digits[pos] == 0)
                {
                    skip = skip + 1;
                }
                else
                {
                    break;
                }
            }
            for (pos = skip; pos < me.Length; pos++)
            {
                // Shifts the kept digits down by skip.
                me.Digits[pos - skip] = me.Digits[pos];
            }
            me.Length = me.Length - skip;
            me.PointPosition = me.PointPosition - skip;
            me.Digits.resize(me.Length);

            // m_str is rebuilt in canonical form from Digits.
            tostr(me);
        }

        /// <summary>
        /// Returns a new value with a single 1 at index f − 1 and zeros below it, in base n with
        /// PointPosition p and precision fp; the me argument is only replaced. opr_add uses it to
        /// build Base^k for its complement step.
        /// </summary>
        static WNum tmpsub(WNum me, int n, int p, int fp, int f)
        {
            me = new WNum();
            me.Base = n;
            me.PointPosition = p;
            me.FractionDigits = fp;
            me.Length = f;
            me.Digits.resize(me.Length);
            me.Digits[me.Length - 1] = 1;
            tostr(me);

            WNum ret = me;
            return ret;
        }

        /// <summary>
        /// Copies every field of obj into this and returns a second copy. Digits is taken through
        /// Clone for both.
        /// </summary>
        public WNum op_Assign(WNum obj)
        {
            WNum ret;

            Base = obj.Base;
            Length = obj.Length;
            Sign = obj.Sign;
            PointPosition = obj.PointPosition;
            FractionDigits = obj.FractionDigits;
            ErrorCode = obj.ErrorCode;
            Digits = (DigitArray)obj.Digits.Clone();
            m_str = obj.m_str;

            ret = new WNum();
            ret.Base = obj.Base;
            ret.Length = obj.Length;
            ret.Sign = obj.Sign;
            ret.PointPosition = obj.PointPosition;
            ret.FractionDigits = obj.FractionDigits;
            ret.ErrorCode = obj.ErrorCode;
            ret.Digits = (DigitArray)obj.Digits.Clone();
            ret.m_str = obj.m_str;

            return ret;
        }

        /// <summary>
        /// Copies obj into this and sets a to a new value copied from obj. The constructors call it
        /// with a throwaway init to reset their own fields.
        /// </summary>
        public void op_Assign(ref WNum a, WNum obj)
        {
            WNum b;

            Base = obj.Base;
            Length = obj.Length;
            Sign = obj.Sign;
            PointPosition = obj.PointPosition;
            FractionDigits = obj.FractionDigits;
            ErrorCode = obj.ErrorCode;
            Digits = (DigitArray)obj.Digits.Clone();
            m_str = obj.m_str;

            b = new WNum();
            b.Base = obj.Base;
            b.Length = obj.Length;
            b.Sign = obj.Sign;
            b.PointPosition = obj.PointPosition;
            b.FractionDigits = obj.FractionDigits;
            b.ErrorCode = obj.ErrorCode;
            b.Digits = (DigitArray)obj.Digits.Clone();
            b.m_str = obj.m_str;

            a = new WNum(b);
        }

        /// <summary>
        /// Same behaviour as op_Assign(WNum): fills this from obj and returns another copy.
        /// </summary>
        public WNum Assign(WNum obj)
        {
            WNum ret;

            Base = obj.Base;
            Length = obj.Length;
            Sign = obj.Sign;
            PointPosition = obj.PointPosition;
            FractionDigits = obj.FractionDigits;
            ErrorCode = obj.ErrorCode;
            Digits = (DigitArray)obj.Digits.Clone();
            m_str = obj.m_str;

            ret = new WNum();
            ret.Base = obj.Base;
            ret.Length = obj.Length;
            ret.Sign = obj.Sign;
            ret.PointPosition = obj.PointPosition;
            ret.FractionDigits = obj.FractionDigits;
            ret.ErrorCode = obj.ErrorCode;
            ret.Digits = (DigitArray)obj.Digits.Clone();
            ret.m_str = obj.m_str;

            return ret;
        }

        /// <summary>
        /// Same behaviour as op_Assign(ref, obj). Callers use it to write a result into an argument
        /// object, such as mod in opr_div, while a receives a copy they ignore.
        /// </summary>
        public void AssignTo(ref WNum a, WNum obj)
        {
            WNum b;

            Base = obj.Base;
            Length = obj.Length;
            Sign = obj.Sign;
            PointPosition = obj.PointPosition;
            FractionDigits = obj.FractionDigits;
            ErrorCode = obj.ErrorCode;
            Digits = (DigitArray)obj.Digits.Clone();
            m_str = obj.m_str;

            b = new WNum();
            b.Base = obj.Base;
            b.Length = obj.Length;
            b.Sign = obj.Sign;
            b.PointPosition = obj.PointPosition;
            b.FractionDigits = obj.FractionDigits;
            b.ErrorCode = obj.ErrorCode;
            b.Digits = (DigitArray)obj.Digits.Clone();
            b.m_str = obj.m_str;

            a = new WNum(b);
        }

        //"数値(基数)"形式の文字列から生成
        public WNum(string str, int fp, bool keepWrittenDigits)
        {
            // Parses "mantissa(base)" text in the form ToText and strE produce. For "1A.8(16)",
            // m_str becomes "1A.8" and Base becomes 16. fp is the precision, raised to the written
            // fraction count when keepWrittenDigits is true.
            WNum init = null;
            string mantissa, baseText;
            int open, close, sharp, dot;

            // Resets all fields to the WNum() defaults, which gives Digits an array before fromstr
            // resizes it.
            op_Assign(ref init, new WNum());

            open = str.IndexOf("(");
            close = str.IndexOf(")");
            m_str = str.Substring(0, open);
            sharp = m_str.IndexOf("#");
            if (0 <= sharp)
            {
                // The written fraction count comes from the mantissa before any '#' exponent.
                mantissa = m_str.Substring(0, sharp);
            }
            else
            {
                mantissa = m_str;
            }
            dot = mantissa.IndexOf(".");
            if (dot < 0)
            {
                // Without a '.', dot is set to the last index, so the count below is Length −
                // (Length − 1) − 1 = 0.
                dot = mantissa.Length - 1;
            }
            baseText = str.Substring(open + 1, close - open - 1);
            // TryParse leaves Base at 0 when the bracket text is not an integer, and every digit
            // then fails the base check in fromstr.
            int.TryParse(baseText, out Base);
            if (keepWrittenDigits && fp < mantissa.Length - dot - 1)
            {
                fp = mantissa.Length - dot - 1;
            }
            // The precision is fixed before fromstr, which uses it to cut the written fraction.
            FractionDigits = fp;
            fromstr(this);
        }

        /// <summary>
        /// Like the constructor above, except the precision is always the written fraction count;
        /// for example, "2.50(10)" gets FractionDigits 2.
        /// </summary>
        public WNum(string str)
        {
            WNum init = null;
            string mantissa, baseText;
            int open, close, sharp, dot;

            op_Assign(ref init, new WNum());

            open = str.IndexOf("(");
            close = str.IndexOf(")");
            m_str = str.Substring(0, open);
            sharp = m_str.IndexOf("#");
            if (0 <= sharp)
            {
                mantissa = m_str.Substring(0, sharp);
            }
            else
            {
                mantissa = m_str;
            }
            dot = mantissa.IndexOf(".");
            if (dot < 0)
            {
                dot = mantissa.Length - 1;
            }
            baseText = str.Substring(open + 1, close - open - 1);
            int.TryParse(baseText, out Base);
            FractionDigits = mantissa.Length - dot - 1;
            fromstr(this);
        }

        /// <summary>
        /// Main constructor: parses str in base n with precision fp. Text outside the accepted form
        /// makes this value Error(1) in place.
        /// </summary>
        public WNum(int n, string str, int fp)
        {
            WNum init = null;

            op_Assign(ref init, new WNum());
            Base = n;
            FractionDigits = fp;
            m_str = str;
            fromstr(this);
        }

        /// <summary>
        /// Zero in base n with no digits stored and precision 3.
        /// </summary>
        public WNum(int n)
        {
            Base = n;
            Length = 0;
            Sign = 1;
            PointPosition = 0;
            FractionDigits = 3;
            ErrorCode = 0;
            m_str = "0";
            Digits = new DigitArray();
        }

        /// <summary>
        /// Base 0 with no digits, used as a blank target that Assign, op_Assign and AssignTo
        /// overwrite.
        /// </summary>
        public WNum()
        {
            Base = 0;
            Length = 0;
            Sign = 1;
            PointPosition = 0;
            FractionDigits = 3;
            ErrorCode = 0;
            m_str = "0";
            Digits = new DigitArray();
        }

        /// <summary>
        /// Copy constructor; the arithmetic routines use it so they work on copies of their
        /// operands.
        /// </summary>
        public WNum(WNum obj)
        {
            Base = obj.Base;
            Length = obj.Length;
            Sign = obj.Sign;
            PointPosition = obj.PointPosition;
            FractionDigits = obj.FractionDigits;
            ErrorCode = obj.ErrorCode;
            Digits = (DigitArray)obj.Digits.Clone();
            m_str = obj.m_str;
        }

        /// <summary>
        /// Sets the shared values used by every later operator ^ call. Passing null, null and 0
        /// restores the defaults.
        /// </summary>
        public static void setxorcnst(WNum nn, WNum ee, int fp)
        {
            m_xor_nn = nn;
            m_xor_ee = ee;
            m_xor_fp = fp;
        }

        /// <summary>
        /// Zero in base 10 with precision 0 and the given code. Callers use 1 for domain errors and
        /// 256 for a fractional power of a negative base.
        /// </summary>
        public static WNum Error(int i)
        {
            WNum ret = new WNum(10, "0", 0);
            ret.ErrorCode = i;
            return ret;
        }

        /// <summary>
        /// 10^−fp, written as "0." plus fp − 1 zeros and a 1, then parsed at precision mfp; fp = 3
        /// gives "0.001". If mfp is below fp, parsing drops the 1 and the result is zero.
        /// </summary>
        public static WNum EPSILON(int fp, int mfp)
        {
            string buf = "0.";
            int i;

            for (i = 0; i < fp - 1; i++)
            {
                buf = buf + "0";
            }
            buf = buf + "1";

            WNum ret = new WNum(10, buf, mfp);
            return ret;
        }

        /// <summary>
        /// EPSILON raised to 0.5 through operator ^, so it follows the shared ^ settings.
        /// </summary>
        public static WNum SQRT_EPSILON(int fp, int mfp)
        {
            WNum half = new WNum(10, "0.5", mfp);
            WNum ret = EPSILON(fp, mfp) ^ half;
            return ret;
        }

        /// <summary>
        /// The fourth root of EPSILON; calcPI uses it as its stopping bound.
        /// </summary>
        public static WNum SQRT_SQRT_EPSILON(int fp, int mfp)
        {
            WNum quarter = new WNum(10, "0.25", mfp);
            WNum ret = EPSILON(fp, mfp) ^ quarter;
            return ret;
        }

        /// <summary>
        /// +1 or −1 in me's base and precision; Abs multiplies by it.
        /// </summary>
        public static WNum Sign2(WNum me)
        {
            WNum ret = new WNum(me.Base, string.Format("{0}", me.Sign), me.FractionDigits);
            return ret;
        }

        //比較演算

        public static bool operator ==(WNum me, WNum obj)
        {
            // Compares normalized copies: signs first, then, after bringing both to the larger
            // base, integer digit counts, then digits from the top with missing low digits read as
            // 0. ErrorCode is not compared.
            WNum a1, a2;
            bool ret = true;
            int i, len, da, db;

            a1 = new WNum(me);
            a2 = new WNum(obj);
            normalization(a1);
            normalization(a2);

            if (a1.Sign != a2.Sign)
            {
                ret = false;
            }
            else
            {
                if (a1.Base != a2.Base)
                {
                    if (a1.Base < a2.Base)
                    {
                        a1 = cardinal(a1, a2.Base);
                    }
                    else
                    {
                        a2 = cardinal(a2, a1.Base);
                    }
                }

                // Normalization removed leading zeros, so different integer digit counts mean
                // different values.
                if ((a1.Length - a1.PointPosition) != (a2.Length - a2.PointPosition))
                {
                    ret = false;
                }
                else
                {
                    // The scan runs over the longer digit string, aligned at the top.
                    if (a1.Length < a2.Length)
                    {
                        len = a2.Length;
                    }
                    else
                    {
                        len = a1.Length;
                    }

                    for (i = 0; i < len; i++)
                    {
                        if (0 <= a1.Length - i - 1)
                        {
                            da = a1.Digits[a1.Length - i - 1];
                        }
                        else
                        {
                            da = 0;
                        }
                        if (0 <= a2.Length - i - 1)
                        {
                            db = a2.Digits[a2.Length - i - 1];
                        }
                        else
                        {
                            db = 0;
                        }
                        if (da != db)
                        {
                            ret = false;
                            break;
                        }
                    }
                }
            }
            return ret;
        }

        /// <summary>
        /// Negation of the value comparison above.
        /// </summary>
        public static bool operator !=(WNum me, WNum obj)
        {
            return !(me == obj);
        }

        /// <summary>
        /// Decides by sign, then by integer digit count, then by the first differing digit from the
        /// top. When both are negative each answer is reversed, since a larger magnitude is then
        /// the smaller value.
        /// </summary>
        public static bool operator <(WNum me, WNum obj)
        {
            WNum a1, a2;
            bool ret, tie;
            int i, len, da, db, ia, ib;

            a1 = new WNum(me);
            a2 = new WNum(obj);
            normalization(a1);
            normalization(a2);

            if (a2.Sign < a1.Sign)
            {
                ret = false;
            }
            else if (a1.Sign < a2.Sign)
            {
                ret = true;
            }
            else
            {
                if (a1.Base != a2.Base)
                {
                    if (a1.Base < a2.Base)
                    {
                        a1 = cardinal(a1, a2.Base);
                    }
                    else
                    {
                        a2 = cardinal(a2, a1.Base);
                    }
                }

                // ia and ib are integer digit counts after normalization.
                ia = a1.Length - a1.PointPosition;
                ib = a2.Length - a2.PointPosition;
                if (ia < ib)
                {
                    // Fewer integer digits means a smaller magnitude, so a1 < a2 exactly when the
                    // common sign is positive.
                    ret = 0 < a1.Sign;
                }
                else if (ib < ia)
                {
                    ret = !(0 < a1.Sign);
                }
                else
                {
                    // tie is the answer when no digit differs within len; equal lengths give false
                    // here, so equal values are not less.
                    if (a1.Length < a2.Length)
                    {
                        len = a2.Length;
                        tie = 0 < a1.Sign;
                    }
                    else
                    {
                        len = a1.Length;
                        if (a1.Length == a2.Length)
                        {
                            tie = false;
                        }
                        else
                        {
                            tie = !(0 < a1.Sign);
                        }
                    }

                    ret = tie;
                    for (i = 0; i < len; i++)
                    {
                        if (0 <= a1.Length - i - 1)
                        {
                            da = a1.Digits[a1.Length - i - 1];
                        }
                        else
                        {
                            da = 0;
                        }
                        if (0 <= a2.Length - i - 1)
                        {
                            db = a2.Digits[a2.Length - i - 1];
                        }
                        else
                        {
                            db = 0;
                        }
                        // The first differing digit from the top decides, again reversed for
                        // negatives.
                        if (da < db)
                        {
                            ret = 0 < a1.Sign;
                            break;
                        }
                        if (db < da)
                        {
                            ret = !(0 < a1.Sign);
                            break;
                        }
                    }
                }
            }
            return ret;
        }

        /// <summary>
        /// Same as operator &lt;, except that equal digit strings give true.
        /// </summary>
        public static bool operator <=(WNum me, WNum obj)
        {
            WNum a1, a2;
            bool ret, tie;
            int i, len, da, db, ia, ib;

            a1 = new WNum(me);
            a2 = new WNum(obj);
            normalization(a1);
            normalization(a2);

            if (a2.Sign < a1.Sign)
            {
                ret = false;
            }
            else if (a1.Sign < a2.Sign)
            {
                ret = true;
            }
            else
            {
                if (a1.Base != a2.Base)
                {
                    if (a1.Base < a2.Base)
                    {
                        a1 = cardinal(a1, a2.Base);
                    }
                    else
                    {
                        a2 = cardinal(a2, a1.Base);
                    }
                }

                ia = a1.Length - a1.PointPosition;
                ib = a2.Length - a2.PointPosition;
                if (ia < ib)
                {
                    ret = 0 < a1.Sign;
                }
                else if (ib < ia)
                {
                    ret = !(0 < a1.Sign);
                }
                else
                {
                    if (a1.Length < a2.Length)
                    {
                        len = a2.Length;
                        tie = 0 < a1.Sign;
                    }
                    else
                    {
                        len = a1.Length;
                        if (a1.Length == a2.Length)
                        {
                            tie = true;
                        }
                        else
                        {
                            tie = !(0 < a1.Sign);
                        }
                    }

                    ret = tie;
                    for (i = 0; i < len; i++)
                    {
                        if (0 <= a1.Length - i - 1)
                        {
                            da = a1.Digits[a1.Length - i - 1];
                        }
                        else
                        {
                            da = 0;
                        }
                        if (0 <= a2.Length - i - 1)
                        {
                            db = a2.Digits[a2.Length - i - 1];
                        }
                        else
                        {
                            db = 0;
                        }
                        if (da < db)
                        {
                            ret = 0 < a1.Sign;
                            break;
                        }
                        if (db < da)
                        {
                            ret = !(0 < a1.Sign);
                            break;
                        }
                    }
                }
            }
            return ret;
        }

        /// <summary>
        /// Defined as not &lt;=, so it follows the same base conversion and normalization.
        /// </summary>
        public static bool operator >(WNum me, WNum obj)
        {
            return !(me <= obj);
        }

        /// <summary>
        /// Defined as not &lt;.
        /// </summary>
        public static bool operator >=(WNum me, WNum obj)
        {
            return !(me < obj);
        }

        //四則演算

        public static WNum operator -(WNum me, WNum obj)
        {
            // a − b = a + (−b), both through the public operators.
            WNum ret = me + -obj;
            return ret;
        }

        public static WNum operator -(WNum me)
        {
            // Negation through operator *, so it takes that operator's fraction path when me is a
            // repeating fraction.
            WNum ss = new WNum(me.Base, "-1", me.FractionDigits);
            WNum ret = me * ss;
            return ret;
        }

        /// <summary>
        /// Adds after equalising precision. When either operand is a single-digit repeating
        /// fraction such as 0.333, the sum is formed from an exact numerator and denominator and
        /// divided once at the end. The result is written in the larger operand base.
        /// </summary>
        public static WNum operator +(WNum me, WNum obj)
        {
            WNum ret, a1, a2, res, numA, denA, numB, denB, sum, rem, lcmv;
            WNum outNumA, outDenA, outNumB, outDenB;
            int n;
            bool fa, fb;

            a1 = new WNum(me);
            a2 = new WNum(obj);
            // Both operands get the larger precision.
            if (a1.FractionDigits < a2.FractionDigits)
            {
                a1.FractionDigits = a2.FractionDigits;
            }
            else
            {
                a2.FractionDigits = a1.FractionDigits;
            }
            // n is the result base, the larger of the two.
            if (a1.Base < a2.Base)
            {
                n = a2.Base;
            }
            else
            {
                n = a1.Base;
            }

            numA = new WNum();
            denA = new WNum();
            numB = new WNum();
            denB = new WNum();
            rem = new WNum();
            outNumA = new WNum();
            outDenA = new WNum();
            outNumB = new WNum();
            outDenB = new WNum();

            // With f false, fractional writes a numerator and denominator and returns true only
            // for a repeating fraction; any other operand takes the plain path.
            fa = fractional(a1, outNumA, outDenA, false);
            numA.Assign(outNumA);
            denA.Assign(outDenA);
            fb = fractional(a2, outNumB, outDenB, false);
            numB.Assign(outNumB);
            denB.Assign(outDenB);

            if (!fa && !fb)
            {
                // Neither operand is a repeating fraction: plain digit addition.
                res = opr_add(a1, a2);
                ret = cardinal(res, n);
            }
            else
            {
                // Whole plus fraction: a + n/d = (a·d + n)/d. For 1 + 0.333 at precision 3, 0.333
                // is 1/3, giving (3 + 1)/3.
                if (!fa)
                {
                    a1 = opr_mul(a1, denB);
                    sum = opr_add(a1, numB);
                    res = opr_div(sum, denB, rem);
                }
                else if (!fb)
                {
                    a2 = opr_mul(a2, denA);
                    sum = opr_add(a2, numA);
                    res = opr_div(sum, denA, rem);
                }
                else
                {
                    // Lcm gives the common denominator.
                    lcmv = Lcm(denA, denB);
                    // Each operand whose denominator is below the LCM is scaled up to it. The sum
                    // is then divided by denA, which now equals denB.
                    if (denA < lcmv)
                    {
                        numA = opr_mul(numA, opr_div(lcmv, denA, rem));
                        denA = lcmv;
                    }
                    if (denB < lcmv)
                    {
                        numB = opr_mul(numB, opr_div(lcmv, denB, rem));
                        denB = lcmv;
                    }
                    sum = opr_add(numA, numB);
                    res = opr_div(sum, denA, rem);
                }
                // The exact result goes back to the larger operand base.
                res = cardinal(res, n);
                ret = res;
            }
            return ret;
        }

        /// <summary>
        /// Multiplies after equalising precision. A single-digit repeating fraction operand is used
        /// as its exact fraction, so 0.333 · 3 becomes 3 · 1 / 3 = 1 rather than the 0.999 that
        /// plain digit multiplication gives.
        /// </summary>
        public static WNum operator *(WNum me, WNum obj)
        {
            WNum ret, a1, a2, res, numA, denA, numB, denB, prod, den, rem, lcmv;
            WNum outNumA, outDenA, outNumB, outDenB;
            int n;
            bool fa, fb;

            a1 = new WNum(me);
            a2 = new WNum(obj);
            if (a1.FractionDigits < a2.FractionDigits)
            {
                a1.FractionDigits = a2.FractionDigits;
            }
            else
            {
                a2.FractionDigits = a1.FractionDigits;
            }
            if (a1.Base < a2.Base)
            {
                n = a2.Base;
            }
            else
            {
                n = a1.Base;
            }

            numA = new WNum();
            denA = new WNum();
            numB = new WNum();
            denB = new WNum();
            rem = new WNum();
            outNumA = new WNum();
            outDenA = new WNum();
            outNumB = new WNum();
            outDenB = new WNum();

            fa = fractional(a1, outNumA, outDenA, false);
            numA.Assign(outNumA);
            denA.Assign(outDenA);
            fb = fractional(a2, outNumB, outDenB, false);
            numB.Assign(outNumB);
            denB.Assign(outDenB);

            if (!fa && !fb)
            {
                res = opr_mul(a1, a2);
                ret = cardinal(res, n);
            }
            else
            {
                if (!fa)
                {
                    prod = opr_mul(a1, numB);
                    res = opr_div(prod, denB, rem);
                }
                else if (!fb)
                {
                    prod = opr_mul(a2, numA);
                    res = opr_div(prod, denA, rem);
                }
                else
                {
                    lcmv = Lcm(denA, denB);
                    // Multiplying a numerator and its denominator by the same lcmv leaves that
                    // fraction's value unchanged before the products are formed. 0.333 · 0.666
                    // becomes 1/3 · 2/3 = 2/9.
                    if (denA < denB)
                    {
                        numA = opr_mul(numA, lcmv);
                        denA = opr_mul(denA, lcmv);
                    }
                    else if (denB < denA)
                    {
                        numB = opr_mul(numB, lcmv);
                        denB = opr_mul(denB, lcmv);
                    }
                    prod = opr_mul(numA, numB);
                    den = opr_mul(denA, denB);
                    res = opr_div(prod, den, rem);
                }
                res = cardinal(res, n);
                ret = res;
            }
            return ret;
        }

        /// <summary>
        /// Divides in base 10 after equalising precision, and a zero divisor gives Error(1).
        /// Repeating-fraction operands are first turned into exact fractions, and the result goes
        /// back to the larger operand base.
        /// </summary>
        public static WNum operator /(WNum me, WNum obj)
        {
            WNum ret, a1, a2, res, numA, denA, numB, denB, prod, den, rem, lcmv, zero;
            WNum outNumA, outDenA, outNumB, outDenB;
            int n;
            bool fa, fb;

            a1 = new WNum(me);
            a2 = new WNum(obj);
            if (a1.FractionDigits < a2.FractionDigits)
            {
                a1.FractionDigits = a2.FractionDigits;
            }
            else
            {
                a2.FractionDigits = a1.FractionDigits;
            }
            if (a1.Base < a2.Base)
            {
                n = a2.Base;
            }
            else
            {
                n = a1.Base;
            }
            // Both operands move to base 10 before the zero test and the fraction handling.
            a1 = cardinal(a1, 10);
            a2 = cardinal(a2, 10);
            zero = new WNum(10, "0", a1.FractionDigits);

            if (a2 == zero)
            {
                ret = Error(1);
            }
            else
            {
                numA = new WNum();
                denA = new WNum();
                numB = new WNum();
                denB = new WNum();
                rem = new WNum();
                outNumA = new WNum();
                outDenA = new WNum();
                outNumB = new WNum();
                outDenB = new WNum();

                fa = fractional(a1, outNumA, outDenA, false);
                numA.Assign(outNumA);
                denA.Assign(outDenA);
                fb = fractional(a2, outNumB, outDenB, false);
                numB.Assign(outNumB);
                denB.Assign(outDenB);

                if (!fa && !fb)
                {
                    res = opr_div(a1, a2, rem);
                    ret = cardinal(res, n);
                }
                else
                {
                    // a / (n/d) = a·d / n.
                    if (!fa)
                    {
                        prod = opr_mul(a1, denB);
                        res = opr_div(prod, numB, rem);
                    }
                    else if (!fb)
                    {
                        // (n/d) / b = n / (b·d).
                        prod = opr_mul(a2, denA);
                        res = opr_div(numA, prod, rem);
                    }
                    else
                    {
                        lcmv = Lcm(denA, denB);
                        if (denA < denB)
                        {
                            numA = opr_mul(numA, lcmv);
                            denA = opr_mul(denA, lcmv);
                        }
                        else if (denB < denA)
                        {
                            numB = opr_mul(numB, lcmv);
                            denB = opr_mul(denB, lcmv);
                        }
                        // (nA/dA) / (nB/dB) = nA·dB / (dA·nB).
                        prod = opr_mul(numA, denB);
                        den = opr_mul(denA, numB);
                        res = opr_div(prod, den, rem);
                    }
                    res = cardinal(res, n);
                    ret = res;
                }
            }
            return ret;
        }

        /// <summary>
        /// Remainder with the dividend's sign, computed in base 10 and returned in the larger
        /// operand base; a zero divisor gives Error(1).
        /// </summary>
        public static WNum operator %(WNum me, WNum obj)
        {
            WNum ret, a1, a2, res, numA, denA, numB, denB, prod, den, rem, lcmv, zero, fint, sub;
            WNum outNumA, outDenA, outNumB, outDenB;
            WNum discard = null;
            int n;
            bool fa, fb;

            res = new WNum();
            a1 = new WNum(me);
            a2 = new WNum(obj);
            if (a1.FractionDigits < a2.FractionDigits)
            {
                a1.FractionDigits = a2.FractionDigits;
            }
            else
            {
                a2.FractionDigits = a1.FractionDigits;
            }
            if (a1.Base < a2.Base)
            {
                n = a2.Base;
            }
            else
            {
                n = a1.Base;
            }
            a1 = cardinal(a1, 10);
            a2 = cardinal(a2, 10);
            zero = new WNum(10, "0", a1.FractionDigits);

            if (a2 == zero)
            {
                ret = Error(1);
            }
            else
            {
                numA = new WNum();
                denA = new WNum();
                numB = new WNum();
                denB = new WNum();
                rem = new WNum();
                outNumA = new WNum();
                outDenA = new WNum();
                outNumB = new WNum();
                outDenB = new WNum();

                fa = fractional(a1, outNumA, outDenA, false);
                numA.Assign(outNumA);
                denA.Assign(outDenA);
                fb = fractional(a2, outNumB, outDenB, false);
                numB.Assign(outNumB);
                denB.Assign(outDenB);

                if (!fa && !fb)
                {
                    // Plain case: opr_div writes the remainder into rem. For −7 % 2 that is −7 + 6
                    // = −1.
                    opr_div(a1, a2, rem);
                    res.Assign(rem);
                    ret = cardinal(res, n);
                }
                else
                {
                    if (!fa)
                    {
                        // Each fraction case finds the whole quotient q = trunc(a1 / b) and
                        // returns a1 with |q·b| taken toward zero; here b = numB/denB, so q·b is
                        // numB·q/denB.
                        prod = opr_mul(a1, denB);
                        res = opr_div(prod, numB, rem);
                        fint = getInteger(res);
                        sub = opr_mul(numB, fint);
                        sub = opr_div(sub, denB, rem);
                        sub = Abs(sub);
                        if (zero < a1)
                        {
                            // AssignTo overwrites res, which held the quotient, with the
                            // remainder; discard only gets a copy.
                            res.AssignTo(ref discard, opr_sub(a1, sub));
                        }
                        else
                        {
                            res.AssignTo(ref discard, opr_add(a1, sub));
                        }
                    }
                    else if (!fb)
                    {
                        // The dividend is the fraction here: the quotient is numA / (a2·denA), and
                        // |a2·q| is taken off a1.
                        prod = opr_mul(a2, denA);
                        res = opr_div(numA, prod, rem);
                        fint = getInteger(res);
                        sub = opr_mul(a2, fint);
                        sub = Abs(sub);
                        if (zero < a1)
                        {
                            res.AssignTo(ref discard, opr_sub(a1, sub));
                        }
                        else
                        {
                            res.AssignTo(ref discard, opr_add(a1, sub));
                        }
                    }
                    else
                    {
                        // Both are fractions: the quotient is numA·denB / (denA·numB), and
                        // |numB·q/denB| is taken off a1.
                        lcmv = Lcm(denA, denB);
                        if (denA < denB)
                        {
                            numA = opr_mul(numA, lcmv);
                            denA = opr_mul(denA, lcmv);
                        }
                        else if (denB < denA)
                        {
                            numB = opr_mul(numB, lcmv);
                            denB = opr_mul(denB, lcmv);
                        }
                        prod = opr_mul(numA, denB);
                        den = opr_mul(denA, numB);
                        res = opr_div(prod, den, rem);
                        fint = getInteger(res);
                        sub = opr_mul(numB, fint);
                        sub = opr_div(sub, denB, rem);
                        sub = Abs(sub);
                        if (zero < a1)
                        {
                            res.AssignTo(ref discard, opr_sub(a1, sub));
                        }
                        else
                        {
                            res.AssignTo(ref discard, opr_add(a1, sub));
                        }
                    }
                    res = cardinal(res, n);
                    ret = res;
                }
            }
            return ret;
        }

        //べき乗

        public static WNum opr_xor(WNum me, WNum obj, WNum n, WNum eps, int fp)
        {
            // Real power me^obj in base 10. A zero base gives 0. A negative base needs a whole
            // exponent, or the result is Error(256), and an odd exponent makes the result
            // negative. A negative exponent takes the reciprocal. Whole exponents go through
            // power; others through exp(dec · ln a1) · a1^int, using series settings n, eps and
            // fp.
            WNum ret, a1, a2, zero, two, one, res, ip, dp, xn, xe, dec, y;
            bool invert, negate;
            int nb;

            if (me.Base < obj.Base)
            {
                nb = obj.Base;
            }
            else
            {
                nb = me.Base;
            }
            a1 = cardinal(me, 10);
            a2 = cardinal(obj, 10);
            if (a1.FractionDigits < a2.FractionDigits)
            {
                a1.FractionDigits = a2.FractionDigits;
            }
            else
            {
                a2.FractionDigits = a1.FractionDigits;
            }
            zero = new WNum(10, "0", a1.FractionDigits);
            two = new WNum(10, "2", a1.FractionDigits);
            one = new WNum(10, "1", a1.FractionDigits);
            invert = false;
            negate = false;

            // 0^y returns zero for every y.
            if (a1 == zero)
            {
                ret = zero;
            }
            else
            {
                if (a1 < zero)
                {
                    // A negative base allows only a whole exponent, and oddness is tested on its
                    // integer part.
                    ip = getInteger(a2);
                    dp = getDecimal(a2);
                    if (Abs(dp) != zero)
                    {
                        return Error(256);
                    }
                    // An odd exponent gives a negative result; the base is then made positive.
                    if (Abs(ip) % two != zero)
                    {
                        negate = !negate;
                    }
                    a1 = -a1;
                }
                // a^−y = 1/a^y, applied after the power is formed.
                if (a2 < zero)
                {
                    a2 = -a2;
                    invert = true;
                }

                // Whole exponents, such as 2^3, use power directly.
                if (getDecimal(a2) == zero)
                {
                    res = power(a1, getInteger(a2));
                    if (invert)
                    {
                        res = one / res;
                    }
                    if (negate)
                    {
                        res = -res;
                    }
                    ret = cardinal(res, nb);
                }
                else
                {
                    // For 2^1.5, dec = 0.5 and the result is exp(0.5 · ln 2) · 2^1.
                    xn = cardinal(n, 10);
                    xe = cardinal(eps, 10);
                    dec = getDecimal(a2);
                    // y = dec · ln a1, with the series settings converted to base 10.
                    y = dec * calcLog(a1, xn, xe, fp);
                    res = calcExp(y, xn, xe, fp);
                    res = res * power(a1, getInteger(a2));
                    if (invert)
                    {
                        res = one / res;
                    }
                    if (negate)
                    {
                        res = -res;
                    }
                    res = cardinal(res, nb);
                    // getValid cuts the result to FractionDigits significant digits through strE.
                    res = getValid(res);
                    ret = res;
                }
            }
            return ret;
        }

        /// <summary>
        /// Power for a positive base and a non-negative rational exponent. fractional turns obj
        /// into num/den, and the result is the den-th root of a1^num. For 4 with exponent 0.5, the
        /// exponent becomes 1/2 and the result is the square root of 4^1, which is 2.
        /// </summary>
        public static WNum opr_xor(WNum me, WNum obj)
        {
            WNum ret, a1, a2, zero, res, num, den, outNum, outDen, pw;
            int nb;

            if (me.Base < obj.Base)
            {
                nb = obj.Base;
            }
            else
            {
                nb = me.Base;
            }
            a1 = cardinal(me, 10);
            a2 = cardinal(obj, 10);
            if (a1.FractionDigits < a2.FractionDigits)
            {
                a1.FractionDigits = a2.FractionDigits;
            }
            else
            {
                a2.FractionDigits = a1.FractionDigits;
            }
            zero = new WNum(10, "0", a1.FractionDigits);

            // a1 ≤ 0 or a2 < 0 gives Error(1).
            if (a1 <= zero || a2 < zero)
            {
                ret = Error(1);
            }
            else
            {
                num = new WNum();
                den = new WNum();
                outNum = new WNum();
                outDen = new WNum();
                // With f true, fractional writes every exponent as a reduced fraction, e.g. 0.5 as
                // 5/10 reduced to 1/2.
                fractional(a2, outNum, outDen, true);
                num.Assign(outNum);
                den.Assign(outDen);

                pw = power(a1, num);
                if (pw > zero)
                {
                    res = nthroot(pw, den);
                }
                else
                {
                    res = zero;
                }
                res = cardinal(res, nb);
                ret = res;
            }
            return ret;
        }

        /// <summary>
        /// Calls the five-argument opr_xor with the shared settings. The precision is m_xor_fp when
        /// nonzero, otherwise the larger operand precision; the term count is m_xor_nn or 20; the
        /// tolerance is m_xor_ee or 10^−f. C# gives ^ lower precedence than + and *, so an
        /// expression such as x ^ half + hundredth raises x to half + hundredth.
        /// </summary>
        public static WNum operator ^(WNum me, WNum obj)
        {
            WNum ret, a1, a2, nn, ee;
            int f, nb;

            if (me.Base < obj.Base)
            {
                nb = obj.Base;
            }
            else
            {
                nb = me.Base;
            }
            a1 = cardinal(me, 10);
            a2 = cardinal(obj, 10);
            if (a1.FractionDigits < a2.FractionDigits)
            {
                a1.FractionDigits = a2.FractionDigits;
            }
            else
            {
                a2.FractionDigits = a1.FractionDigits;
            }

            // f becomes the working precision for both operands.
            if (m_xor_fp != 0)
            {
                f = m_xor_fp;
            }
            else
            {
                f = a1.FractionDigits;
            }
            a1.FractionDigits = f;
            a2.FractionDigits = f;

            // The cast makes this a reference test, because the overloaded == would copy both
            // operands and dereference null.
            if ((object)m_xor_nn != null)
            {
                nn = m_xor_nn;
            }
            else
            {
                nn = new WNum(10, "20", f);
            }
            if ((object)m_xor_ee != null)
            {
                ee = m_xor_ee;
            }
            else
            {
                ee = EPSILON(f, f);
            }
            // The series settings are used in base 10.
            nn = cardinal(nn, 10);
            ee = cardinal(ee, 10);

            ret = opr_xor(a1, a2, nn, ee, f);
            // Normalized, then returned in the larger operand base.
            normalization(ret);
            ret = cardinal(ret, nb);
            return ret;
        }

        //文字列表現

        public static string ToText(WNum me)
        {
            // The same "text(base)" form that the string constructors parse.
            string ret = me.m_str + "(" + me.Base + ")";
            return ret;
        }

        /// <summary>
        /// Scientific form "d.ddd#exp(base)" in me's base with at most FractionDigits significant
        /// digits. For 123.45 in base 10 with FractionDigits 3, the digits 12345 are cut to "123",
        /// the exponent is 2 and the result is "1.23#2(10)".
        /// </summary>
        public static string strE(WNum me)
        {
            WNum a, fig, e;
            int i, f;
            string ret;

            // All digits read as one integer, with the point removed.
            a = getDecimalInt(me);
            // Keeps the first FractionDigits characters of that text, counting a leading '-'.
            if (me.FractionDigits < a.m_str.Length)
            {
                a.m_str = a.m_str.Remove(me.FractionDigits);
            }
            a = new WNum(me.Base, a.m_str, me.FractionDigits);

            fig = cardinal(getFigure(me), 10);
            // The exponent is read as a decimal int from its base-10 text.
            f = int.Parse(fig.m_str);

            i = a.m_str.Length - 1;
            // Trailing '0' characters are removed, keeping at least one digit after any sign.
            while ((a.Sign < 0 ? 1 : 0) < i && a.m_str[i] == '0')
            {
                a.m_str = a.m_str.Remove(i);
                i = a.m_str.Length - 1;
            }
            a = new WNum(me.Base, a.m_str, me.FractionDigits);

            if (1 < a.Length)
            {
                i = 0;
                if (a.m_str[0] == '+' || a.m_str[0] == '-')
                {
                    i = 1;
                }
                // A '.' after the first digit, or after the sign when present, gives the d.ddd
                // mantissa.
                a.m_str = a.m_str.Insert(i + 1, ".");
            }
            a = new WNum(me.Base, a.m_str, me.FractionDigits);

            // The exponent is written in me's base.
            e = cardinal(fig, me.Base);
            ret = a.m_str + "#" + e.m_str + "(" + me.Base + ")";
            return ret;
        }

        /// <summary>
        /// Cuts me to FractionDigits significant digits by writing it in scientific form with strE
        /// and parsing that back.
        /// </summary>
        public static WNum getValid(WNum me)
        {
            WNum ret = new WNum(strE(me), me.FractionDigits, false);
            return ret;
        }

        /// <summary>
        /// Exponent of the leading digit in scientific notation, as a value in me's base. For
        /// 123.45 it is 2. For 0.05 the loop passes one zero digit and gives −2.
        /// </summary>
        public static WNum getFigure(WNum me)
        {
            int fig, i;
            WNum one, zero;

            one = new WNum(me.Base, "1", me.FractionDigits);
            zero = new WNum(me.Base, "0", me.FractionDigits);
            fig = 0;

            // Below 1 in magnitude, the exponent is negative and counts the zero digits before the
            // first nonzero one.
            if (Abs(me) < one && Abs(me) != zero)
            {
                i = me.Length + fig - 2;
                while (0 < i && me.Digits[i] == 0)
                {
                    fig = fig - 1;
                    i = me.Length + fig - 2;
                }
                fig = fig - 1;
            }
            else
            {
                fig = me.Length - me.PointPosition - 1;
            }

            WNum ret = cardinal(new WNum(10, string.Format("{0}", fig), me.FractionDigits), me.Base);
            return ret;
        }

        /// <summary>
        /// The digit string read as a whole number; for example, 12.5 becomes 125.
        /// </summary>
        public static WNum getDecimalInt(WNum me)
        {
            WNum ret = new WNum(me);
            ret.PointPosition = 0;
            normalization(ret);
            return ret;
        }

        /// <summary>
        /// Whole part by truncation toward zero, cut from the front of m_str: Length −
        /// PointPosition characters plus one for a '-'. −12.5 gives "-12".
        /// </summary>
        public static WNum getInteger(WNum me)
        {
            int i, c = 0;
            string buf = "";

            if (me.Sign < 0)
            {
                c = c + 1;
            }
            for (i = 0; i < me.Length - me.PointPosition + c; i++)
            {
                buf = buf + me.m_str[i];
            }

            WNum ret = new WNum(me.Base, buf, me.FractionDigits);
            return ret;
        }

        /// <summary>
        /// Fraction part as "0.ddd" or "-0.ddd", taken from the characters of m_str after the
        /// point. A value without fraction gives "0.", which parses to zero. For −12.5 the result
        /// is −0.5.
        /// </summary>
        public static WNum getDecimal(WNum me)
        {
            string buf = "";
            int i, b = 0;

            if (me.Sign < 0)
            {
                buf = buf + "-0.";
                b = b + 1;
            }
            else
            {
                buf = buf + "0.";
            }
            // A leading '+' would also shift the indices by one; tostr never writes one.
            if (me.m_str[0] == '+')
            {
                b = b + 1;
            }
            for (i = me.Length - me.PointPosition + 1; i <= me.Length; i++)
            {
                buf = buf + me.m_str[i + b];
            }

            WNum ret = new WNum(me.Base, buf, me.FractionDigits);
            return ret;
        }

        /// <summary>
        /// Converts to base n through base 10, xn210 then x102n, even when me is already in base n;
        /// the error code is kept.
        /// </summary>
        public static WNum cardinal(WNum me, int n)
        {
            WNum ret;

            ret = xn210(me, me.Base);
            ret = x102n(ret, n);
            ret.ErrorCode = me.ErrorCode;

            return ret;
        }

        //アドバンスドトリビアル演算

        public static WNum Gcd(WNum a, WNum b)
        {
            // Subtractive Euclid in base 10: the larger value loses the smaller until the two
            // meet, so gcd(12, 18) runs 18 → 6 and then 12 → 6. If either value is zero the result
            // is 1. The result is written in the larger operand base.
            WNum res1, res2, one, zero, ret;
            int n;

            if (a.Base < b.Base)
            {
                n = b.Base;
            }
            else
            {
                n = a.Base;
            }

            res1 = cardinal(a, 10);
            res2 = cardinal(b, 10);
            one = new WNum(res1.Base, "1", res1.FractionDigits);
            zero = new WNum(res1.Base, "0", res1.FractionDigits);

            // Either value zero returns 1.
            if (res1 == zero || res2 == zero)
            {
                ret = cardinal(one, n);
            }
            else
            {
                // Each subtraction keeps the gcd of the pair unchanged.
                while (res1 != res2)
                {
                    if (res1 < res2)
                    {
                        res2 = opr_sub(res2, res1);
                    }
                    else
                    {
                        res1 = opr_sub(res1, res2);
                    }
                }

                ret = cardinal(res1, n);
            }

            return ret;
        }

        /// <summary>
        /// Subtraction Euclid that leaves its loop early once either value falls below √b, and
        /// finishes those two values with Gcd.
        /// </summary>
        public static WNum GcdWithRoot(WNum a, WNum b)
        {
            WNum res1, res2, one, zero, two, root, ret;
            int n;

            if (a.Base < b.Base)
            {
                n = b.Base;
            }
            else
            {
                n = a.Base;
            }

            res1 = cardinal(a, 10);
            res2 = cardinal(b, 10);
            one = new WNum(res1.Base, "1", res1.FractionDigits);
            zero = new WNum(res1.Base, "0", res1.FractionDigits);
            two = new WNum(res1.Base, "2", res1.FractionDigits);

            // The square root of b is computed once, before the loop.
            root = nthroot(res2, two);

            if (res1 == zero || res2 == zero)
            {
                ret = cardinal(one, n);
            }
            else
            {
                while (res1 != res2)
                {
                    if (res1 < res2)
                    {
                        res2 = opr_sub(res2, res1);
                    }
                    else
                    {
                        res1 = opr_sub(res1, res2);
                    }

                    // Once either value drops below root, Gcd finishes from the current pair,
                    // which has the same gcd as the inputs.
                    if (res2 < root)
                    {
                        res1 = Gcd(res1, res2);
                        break;
                    }

                    if (res1 < root)
                    {
                        res1 = Gcd(res1, res2);
                        break;
                    }
                }

                ret = cardinal(res1, n);
            }

            return ret;
        }

        /// <summary>
        /// Splits each value into a list of factors by repeated Decomposition until the remainder
        /// is prime. It then scans vct1 from its last entry and returns the first entry that also
        /// appears anywhere in vct2, or 1 if none matches. 12 gives the list [2, 2, 3].
        /// </summary>
        public static WNum GcdByFactors(WNum a, WNum b)
        {
            int kw, ff, n;
            WNum xw, yw, res1, res2, one, zero, ret, tmp2, c;
            bool fla, flb;
            List<WNum> vct1, vct2;

            if (a.Base < b.Base)
            {
                n = b.Base;
            }
            else
            {
                n = a.Base;
            }
            xw = new WNum();
            yw = new WNum();
            res1 = cardinal(a, 10);
            res2 = cardinal(b, 10);

            one = new WNum(res1.Base, "1", res1.FractionDigits);
            zero = new WNum(res1.Base, "0", res1.FractionDigits);
            // A value that is 1 or prime forms a list by itself.
            fla = res1 == one || isPrime(res1);
            flb = res2 == one || isPrime(res2);
            ret = new WNum(res1.Base, "1", res1.FractionDigits);
            vct1 = new List<WNum>();
            vct2 = new List<WNum>();

            if (res1 == zero || res2 == zero)
            {
                c = cardinal(one, n);
            }
            else
            {
                tmp2 = new WNum(res1);
                // Decomposition writes the factor it found into xw and the cofactor into yw.
                while (!fla)
                {
                    Decomposition(tmp2, xw, yw);

                    vct1.Add(new WNum(xw));
                    tmp2 = new WNum(yw);
                    fla = isPrime(tmp2);
                }
                vct1.Add(new WNum(tmp2));

                tmp2 = new WNum(res2);
                while (!flb)
                {
                    Decomposition(tmp2, xw, yw);

                    vct2.Add(new WNum(xw));
                    tmp2 = new WNum(yw);
                    flb = isPrime(tmp2);
                }
                vct2.Add(new WNum(tmp2));

                fla = false;
                // The outer loop runs from the end of vct1, and the first match ends both loops.
                for (kw = vct1.Count - 1; 0 <= kw; kw--)
                {
                    for (ff = vct2.Count - 1; 0 <= ff; ff--)
                    {
                        if (vct1[kw] == vct2[ff])
                        {
                            ret = new WNum(vct1[kw]);
                            fla = true;
                            break;
                        }
                    }

                    if (fla)
                    {
                        break;
                    }
                }

                ret = cardinal(ret, n);
                c = ret;
            }

            return c;
        }

        /// <summary>
        /// lcm = a / gcd(a, b) · b, so lcm(4, 6) = 4 / 2 · 6 = 12; a zero input gives 0. b enters
        /// in its own base, and opr_mul brings it to the common one.
        /// </summary>
        public static WNum Lcm(WNum a, WNum b)
        {
            WNum res1, res2, ret, ret2, tmp;
            int n;

            if (a.Base < b.Base)
            {
                n = b.Base;
            }
            else
            {
                n = a.Base;
            }

            res1 = cardinal(a, 10);
            res2 = cardinal(b, 10);

            ret2 = new WNum(10, "0", res1.FractionDigits);

            if (res1 == ret2 || res2 == ret2)
            {
                ret = cardinal(ret2, n);
            }
            else
            {
                tmp = new WNum();
                ret = opr_mul(opr_div(res1, Gcd(res1, res2), tmp), b);
                ret = cardinal(ret, n);
            }

            return ret;
        }

        //小数を分数(b/c)に変換する
        public static bool fractional(WNum a, WNum b, WNum c, bool f)
        {
            // Writes a value as a fraction b/c by overwriting b and c through AssignTo. With f
            // false, this happens only for a single repeating digit filling every fraction place,
            // such as 0.333, and the call returns true. With f true, whole numbers become n/1 and
            // other fractions become digits over a power of the base, reduced, and the call
            // returns false.
            WNum discard = null;
            WNum n, yw2, yw3, q_int, q_dec, ten, one, zero, r3, rem1, rem2, gcd_ret, t_qint, t_zeropd;
            int i, j, k;
            bool ret;

            n = new WNum(a);
            yw2 = new WNum();
            yw2.Assign(b);
            yw3 = new WNum();
            yw3.Assign(c);
            q_int = getInteger(n);
            q_dec = getDecimal(n);
            ten = new WNum(n.Base, "10", n.FractionDigits);
            one = new WNum(n.Base, "1", n.FractionDigits);
            zero = new WNum(n.Base, "0", n.FractionDigits);
            r3 = new WNum(one);
            rem1 = new WNum();
            rem2 = new WNum();

            // A whole number becomes n/1 when f is true; otherwise nothing is written.
            if (q_dec == zero)
            {
                if (f)
                {
                    yw2 = q_int;
                    yw3 = one;
                    yw2.Sign = n.Sign;
                    normalization(yw2);
                    b.AssignTo(ref discard, yw2);
                    c.AssignTo(ref discard, yw3);
                }

                ret = false;
            }
            else
            {
                //同じ数字が繰り返す循環小数
                if (1 < q_dec.PointPosition && q_dec.FractionDigits == q_dec.PointPosition)
                {
                    // A fraction of at least two digits that fills every FractionDigits place is
                    // tested for one repeated digit i. The first match gives i/(Base − 1),
                    // reduced, plus the whole part.
                    for (i = 1; i < n.Base; i++)
                    {
                        j = 0;
                        for (k = 1; k < q_dec.Length; k++)
                        {
                            if (q_dec.Digits[q_dec.Length - k - 1] != i)
                            {
                                j = j + 1;
                                break;
                            }
                        }

                        if (j == 0)
                        {
                            // "10" in the value's base is Base itself, so yw3 is Base − 1: 9 in
                            // base 10, F in base 16.
                            yw3 = new WNum(n.Base, "10", n.FractionDigits);
                            yw3 = opr_sub(yw3, one);
                            yw2 = new WNum(n.Base, string.Format("{0}", int2char(i)), n.FractionDigits);
                            t_zeropd = GcdWithRoot(yw2, yw3);
                            yw2 = opr_div(yw2, t_zeropd, rem1);
                            yw3 = opr_div(yw3, t_zeropd, rem1);
                            yw2 = opr_add(yw2, opr_mul(yw3, Abs(q_int)));

                            yw2.Sign = n.Sign;
                            normalization(yw2);
                            b.AssignTo(ref discard, yw2);
                            c.AssignTo(ref discard, yw3);

                            return true;
                        }
                    }
                }

                if (f)
                {
                    for (i = 0; i < n.PointPosition; i++)
                    {
                        r3 = r3 * ten;
                    }

                    yw2 = opr_mul(q_dec, r3);
                    yw3 = r3;

                    gcd_ret = GcdWithRoot(yw2, yw3);

                    t_qint = opr_div(yw2, gcd_ret, rem1);
                    t_zeropd = opr_div(yw3, gcd_ret, rem2);

                    if (Abs(rem1) == zero && Abs(rem2) == zero)
                    {
                        yw2 = t_qint;
                        yw3 = t_zeropd;
                    }

                    yw2 = opr_add(yw2, opr_mul(yw3, q_int));
                    yw2.Sign = n.Sign;
                    normalization(yw2);
                    b.AssignTo(ref discard, yw2);
                    c.AssignTo(ref discard, yw3);
                }

                ret = false;
            }

            return ret;
        }

        //レシオ計算
        public static WNum ratio(WNum a, WNum b, WNum bb, WNum c, WNum cc)
        {
            WNum tmp, tmp2, ret;

            tmp = (a - b) / (c - b);
            tmp2 = cc - bb;
            ret = bb + tmp2 * tmp;

            WNum r3 = new WNum(strE(ret), ret.FractionDigits, false);

            return r3;
        }

        //階乗関数
        public static WNum factorial(WNum x, WNum n, WNum eps, int fp, WNum pi, WNum ne)
        {
            WNum a, res1, res3, xw2, xe, zero;

            a = cardinal(x, 10);
            res3 = getDecimal(a);
            xw2 = cardinal(n, 10);
            xe = cardinal(eps, 10);
            pi = cardinal(pi, 10);
            ne = cardinal(ne, 10);

            zero = new WNum(10, "0", fp);

            if (res3 == zero)
            {
                res1 = factorial(a);
            }
            else
            {
                res1 = calcStirling(a, xw2, xe, fp, pi, ne);
            }
            return res1;
        }

        public static WNum factorial(WNum x)
        {
            WNum yw, res, ret, one_int, zero;

            yw = getInteger(x);

            one_int = new WNum(yw.Base, "1", yw.FractionDigits);
            zero = new WNum(yw.Base, "0", yw.FractionDigits);

            if (yw == zero)
            {
                ret = one_int;
            }
            else
            {
                res = new WNum(yw);
                yw = opr_sub(yw, one_int);

                while (one_int < yw)
                {
                    res = res * yw;
                    yw = opr_sub(yw, one_int);
                }

                ret = res;
            }

            return ret;
        }

        public static WNum factorial2(WNum x, WNum n, WNum eps, int fp, WNum pi, WNum ne)
        {
            WNum a, res1, res3, xw2, xe, zero;

            a = cardinal(x, 10);
            res3 = getDecimal(a);
            xw2 = cardinal(n, 10);
            xe = cardinal(eps, 10);
            pi = cardinal(pi, 10);
            ne = cardinal(ne, 10);

            zero = new WNum(10, "0", fp);

            if (res3 == zero)
            {
                res1 = factorial(a);
            }
            else
            {
                res1 = calcStirling2(a, xw2, xe, fp, pi, ne);
            }
            return res1;
        }

        //基礎計算

        public static void normalization(WNum me)
        {
            if (me.Length < 1 || me.Length <= me.PointPosition)
            {
                me = new WNum(me.Base, "0", me.FractionDigits);
            }
            else
            {
                int i, cnt;

                //非有効桁削除
                i = me.Length - 1;
                cnt = 0;
                while (me.PointPosition < i)
                {
                    if (me.Digits[i] == 0)
                    {
                        cnt = cnt + 1;
                    }
                    else
                    {
                        break;
                    }
                    i = i - 1;
                }
                me.Length = me.Length - cnt;
                me.Digits.resize(me.Length);

                //精度調整(切捨)
                i = 0;
                cnt = 0;
                while (i < me.PointPosition)
                {
                    if (me.Digits[i] == 0 || i < (me.PointPosition - me.FractionDigits))
                    {
                        cnt = cnt + 1;
                    }
                    else
                    {
                        break;
                    }
                    i = i + 1;
                }
                for (i = cnt; i < me.Length; i++)
                {
                    me.Digits[i - cnt] = me.Digits[i];
                }
                me.Length = me.Length - cnt;
                me.PointPosition = me.PointPosition - cnt;
                me.Digits.resize(me.Length);

                tostr(me);
            }
        }

        public static WNum Abs(WNum me)
        {
            WNum ret;

            ret = opr_mul(Sign2(me), me);

            return ret;
        }

        //定数

        public static WNum calcPI(int fp)
        {
            WNum one, two, three, four, x0125, half, x0625, p_, p1_, p1, p2, mun, eps4, ret;

            fp = fp + 6;
            eps4 = SQRT_SQRT_EPSILON(fp, fp);

            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);
            three = new WNum(10, "3", fp);
            four = new WNum(10, "4", fp);
            x0125 = new WNum(10, "0.125", fp);
            half = new WNum(10, "0.5", fp);

            p_ = x0125 ^ half;

            p1_ = one + three * p_;
            p1 = p1_ ^ half;
            x0625 = new WNum(10, "0.625", fp);
            p2 = p1 - x0625;

            p1 = two * p1;

            p_ = p2 - p_;
            p1_ = p1_ + p2;
            mun = four;

            do
            {
                mun = two * mun;
                p2 = (p1_ + p1) / two;
                p1 = p1_ * p1 ^ half;
                p2 = p2 - p1;
                p1 = two * p1;

                p_ = p_ - p2;
                p1_ = p2 + p1;
            }
            while (eps4 < p2);

            p2 = p2 * p2 / four;
            p1_ = p1_ + p1;
            ret = (p1_ * p1_ - p2 - p2 / two) / (p1_ * p_ - p2) / mun;
            ret.FractionDigits = ret.FractionDigits - 6;
            normalization(ret);

            return ret;
        }

        public static WNum calcPI2(WNum x, WNum n, WNum eps, int fp)
        {
            WNum ret, xw1, xn, xe, tmp, tmp1, tmp2, hundred, tenThousand, one, ten, w1, w2;
            int nb;

            fp = fp + 6;

            nb = x.Base;

            xw1 = cardinal(x, 10);
            xn = cardinal(n, 10);
            xe = cardinal(eps, 10);

            ten = new WNum(10, "10", fp);
            tenThousand = new WNum(10, "10000", fp);
            one = new WNum(10, "1", fp);
            hundred = new WNum(10, "100", fp);
            tmp2 = calcLog(ten, xn, xe, fp) / tenThousand;

            tmp = new WNum(10, "0", fp);

            for (tmp1 = -xw1; tmp1 <= xw1; tmp1 = tmp1 + one)
            {
                w1 = tmp1 / hundred;
                w1 = w1 * w1;
                w2 = ten ^ w1;
                tmp = tmp + one / w2;
            }
            tmp = tmp * tmp * tmp2;

            ret = cardinal(tmp, nb);
            ret.FractionDigits = ret.FractionDigits - 6;
            normalization(ret);

            return ret;
        }

        public static WNum PI50(int fp)
        {
            WNum ret = new WNum(10, "3.14159265358979323846264338327950288419716939937510", fp);

            return ret;
        }

        public static WNum calcE(WNum n, WNum eps, int fp)
        {
            WNum ret, xw2, xe, one;

            xw2 = cardinal(n, 10);
            xe = cardinal(eps, 10);

            one = new WNum(10, "1", fp);
            ret = calcExp2(one, xw2, xe, fp);

            return ret;
        }

        public static WNum E50(int fp)
        {
            WNum ret = new WNum(10, "2.71828182845904523536028747135266249775724709369995", fp);

            return ret;
        }

        public static WNum calcEuler(WNum n, WNum eps, int fp)
        {
            WNum ret, xw2, xe, tmp, one, tmp2, tmp3, ans, xw, k;

            xw2 = cardinal(n, 10);
            xe = cardinal(eps, 10);

            tmp = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);
            k = new WNum(10, "1", fp);

            for (; ; k = k + one)
            {
                tmp2 = one / k;
                tmp3 = (k + one) / k;

                xw = calcLog(tmp3, xw2, xe, fp);
                ans = tmp2 - xw;
                tmp = tmp + ans;

                if (Abs(ans) < xe)
                {
                    break;
                }
            }
            ret = tmp;

            return ret;
        }

        public static WNum Euler50(int fp)
        {
            WNum ret = new WNum(10, "0.57721566490153286060651209008240243104215933593992", fp);

            return ret;
        }

        public static WNum calcStirling(WNum x, WNum n, WNum eps, int fp, WNum pi, WNum ne)
        {
            WNum ret, res, half, one, two, five, ten, twelve, a, b, c, d, e;

            res = cardinal(x, 10);
            pi = cardinal(pi, 10);
            ne = cardinal(ne, 10);
            half = new WNum(10, "0.5", fp);
            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);
            five = new WNum(10, "5", fp);
            ten = new WNum(10, "10", fp);
            twelve = new WNum(10, "12", fp);
            a = res;
            b = new WNum(10, "1", fp);

            while (true)
            {
                a = a + one;
                if (!(a < five))
                {
                    break;
                }
                b = b / a;
            }

            d = two * pi / a ^ half;

            e = one / ne * (a + one / (twelve * a - one / (ten * a))) ^ a;

            c = b * d * e;

            c = cardinal(c, x.Base);

            ret = c;

            return ret;
        }

        public static WNum calcStirling2(WNum x, WNum n, WNum eps, int fp, WNum pi, WNum ne)
        {
            WNum ret, res, xw2, xe, half, one, two, five, a, b, c, d, e, p, xx, ap, ccc;

            res = cardinal(x, 10);
            xw2 = cardinal(n, 10);
            xe = cardinal(eps, 10);
            pi = cardinal(pi, 10);
            ne = cardinal(ne, 10);

            half = new WNum(10, "0.5", fp);
            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);
            five = new WNum(10, "5", fp);

            a = res;
            b = new WNum(10, "1", fp);

            while (true)
            {
                a = a + one;
                if (!(a < five))
                {
                    break;
                }
                b = b / a;
            }

            c = new WNum();
            for (p = new WNum(10, "1", fp); ; p = p + one)
            {
                d = two * p;

                e = Bernoulli(d, xe, fp);
                xx = d - one;
                ap = power(a, xx);
                ccc = e / (d * xx * ap);
                c = c + ccc;

                if (Abs(ccc) < xe)
                {
                    break;
                }
            }

            d = calcLog(two * pi, xw2, xe, fp) * half;
            e = (a - half) * calcLog(a, xw2, xe, fp);

            c = c + d - a + e;
            c = calcExp(c, xw2, xe, fp);
            c = c * b;

            c = cardinal(c, x.Base);

            ret = c;

            return ret;
        }

        public static WNum Binomial(WNum n, WNum k)
        {
            WNum res1, res2, res3, m, ret;

            res1 = cardinal(n, 10);
            res2 = cardinal(k, 10);

            res3 = factorial(res1);
            m = factorial(res1 - res2);
            res2 = factorial(res2);

            ret = cardinal(res3 / (m * res2), n.Base);

            return ret;
        }

        public static WNum Bernoulli(WNum x, WNum eps, int fp)
        {
            WNum zero, one, two, four, xw1, xe, idx, a, c, p, num, den, g, sgn, ret;
            List<WNum> tmp;

            zero = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);
            four = new WNum(10, "4", fp);

            xw1 = cardinal(x, 10);
            xe = cardinal(eps, 10);

            idx = xw1 + one;
            tmp = new List<WNum>();
            for (a = zero; a < idx; a = a + one)
            {
                tmp.Add(new WNum());
            }

            num = new WNum();
            den = new WNum();
            sgn = -one;
            p = one;
            tmp[0] = one;
            tmp[1] = one;

            for (c = two; c <= xw1; c = c + one)
            {
                for (a = one; a < c; a = a + one)
                {
                    idx = a - one;
                    tmp[int.Parse(idx.m_str)] = a * tmp[int.Parse(a.m_str)];
                }
                idx = c - one;
                tmp[int.Parse(idx.m_str)] = zero;

                for (a = c; a >= two; a = a - one)
                {
                    idx = a - two;
                    tmp[int.Parse(a.m_str)] = tmp[int.Parse(a.m_str)] + tmp[int.Parse(idx.m_str)];
                }

                if (c % two == zero)
                {
                    p = p * four;
                    sgn = sgn * -one;
                    num = c * tmp[0];
                    den = p * (p - one);
                    if (num < one / xe && den < one / xe)
                    {
                        g = GcdWithRoot(num, den);
                        num = num / g;
                        den = den / g;
                    }
                }
            }

            ret = sgn * num / den;
            ret = cardinal(ret, x.Base);

            return ret;
        }

        //素数判定

        public static bool isPrime(WNum x)
        {
            WNum xw, zero, one, two, three, r5, r7, r11, r13, r17, r19, r23, r29, r30, rem, hundredth, half, root, limit, d;
            bool[] sieve;
            int lim, next, step, k;

            xw = cardinal(x, 10);
            xw = getInteger(xw);

            if (18 < xw.Length)
            {
                return isPrime2(xw);
            }

            zero = new WNum(10, "0", 3);
            one = new WNum(10, "1", 3);
            two = new WNum(10, "2", 3);
            three = new WNum(10, "3", 3);

            if (xw == two || xw == three)	//2と3は素数とする
            {
                return true;
            }
            if (xw < two)
            {
                return false;
            }

            r30 = new WNum(10, "30", 3);
            r5 = new WNum(10, "5", 3);
            r7 = new WNum(10, "7", 3);
            r11 = new WNum(10, "11", 3);
            r13 = new WNum(10, "13", 3);
            r17 = new WNum(10, "17", 3);
            r19 = new WNum(10, "19", 3);
            r23 = new WNum(10, "23", 3);
            r29 = new WNum(10, "29", 3);

            if (xw <= r30 && (xw == two || xw == three || xw == r5))
            {
                return true;
            }

            rem = xw % r30;
            if (!(rem == one || rem == r7 || rem == r11 || rem == r13 || rem == r17 || rem == r19 || rem == r23 || rem == r29))
            {
                return false;
            }

            hundredth = new WNum(10, "0.01", 3);
            half = new WNum(10, "0.5", 3);
            d = new WNum(10, "5", 3);

            root = xw ^ half + hundredth;
            limit = getInteger(root);

            if (limit % two == zero)
            {
                limit = limit - one;
            }

            //Eratosthenesの篩
            lim = int.Parse(limit.m_str);
            sieve = new bool[lim / 2 + 1];

            next = int.Parse(d.m_str);
            while (d <= limit)
            {
                if (xw % d == zero)	//合成数だったら
                {
                    return false;
                }

                step = int.Parse(d.m_str);
                for (k = step; k <= lim; k = k + step * 2)
                {
                    if (k / 2 <= lim / 2)
                    {
                        sieve[k / 2] = true;
                    }
                }

                while (next / 2 <= lim / 2 && sieve[next / 2])
                {
                    next = next + 2;
                }

                d = new WNum(10, string.Format("{0}", next), 3);
            }

            return true;
        }

        public static bool isPrime2(WNum x)
        {
            WNum xw, zero, one, two, three, r5, r7, r11, r13, r17, r19, r23, r29, r30, rem, hundredth, half, root, limit, d;

            xw = cardinal(x, 10);
            xw = getInteger(xw);

            zero = new WNum(10, "0", 3);
            one = new WNum(10, "1", 3);
            two = new WNum(10, "2", 3);
            three = new WNum(10, "3", 3);
            r5 = new WNum(10, "5", 3);
            r7 = new WNum(10, "7", 3);
            r11 = new WNum(10, "11", 3);
            r13 = new WNum(10, "13", 3);
            r17 = new WNum(10, "17", 3);
            r19 = new WNum(10, "19", 3);
            r23 = new WNum(10, "23", 3);
            r29 = new WNum(10, "29", 3);
            r30 = new WNum(10, "30", 3);

            if (xw == two || xw == three)	//2と3は素数とする
            {
                return true;
            }

            if (xw <= r30 && (xw == two || xw == three || xw == r5))
            {
                return true;
            }

            rem = xw % r30;
            if (!(rem == one || rem == r7 || rem == r11 || rem == r13 || rem == r17 || rem == r19 || rem == r23 || rem == r29))
            {
                return false;
            }

            hundredth = new WNum(10, "0.01", 3);
            half = new WNum(10, "0.5", 3);
            d = new WNum(10, "5", 3);

            root = xw ^ half + hundredth;
            limit = getInteger(root);

            if (limit % two == zero)
            {
                limit = limit - one;
            }

            while (d <= limit)
            {
                if (xw % d == zero)	//合成数だったら
                {
                    return false;
                }
                d = d + two;
            }

            return true;
        }

        public static bool isPrime3(WNum x)
        {
            WNum xw1, zero, one, two, three, hundredth, half, root, limit, d, hm, cnt;
            List<WNum> vct;
            int k;

            xw1 = cardinal(x, 10);
            xw1 = getInteger(xw1);

            zero = new WNum(10, "0", 3);
            one = new WNum(10, "1", 3);
            two = new WNum(10, "2", 3);
            three = new WNum(10, "3", 3);

            if (xw1 == two || xw1 == three)
            {
                return true;
            }
            if (xw1 % two == zero)
            {
                return false;
            }
            if (xw1 % three == zero)
            {
                return false;
            }

            hundredth = new WNum(10, "0.01", 3);
            half = new WNum(10, "0.5", 3);
            d = new WNum(10, "5", 3);

            root = xw1 ^ half + hundredth;
            limit = getInteger(root);

            if (limit % two == zero)
            {
                limit = limit - one;
            }

            vct = new List<WNum>();
            hm = new WNum(10, "1", 3);
            cnt = new WNum(10, "2", 3);

            while (hm <= xw1)
            {
                hm = hm * cnt;
                cnt = cnt + one;
            }
            cnt = cnt - one;

            if (cnt % two == zero)
            {
                cnt = cnt - one;
            }

            vct.Add(three);

            while (d < cnt)
            {
                if (xw1 % d == zero)
                {
                    return false;
                }
                vct.Add(d);
                d = d + two;

                for (k = 0; k < vct.Count; k++)
                {
                    if (d % vct[k] == zero)
                    {
                        d = d + two;
                        k = 0;
                    }
                }
            }

            while (d <= limit)
            {
                if (xw1 % d == zero)
                {
                    return false;
                }
                d = d + two;

                for (k = 0; k < vct.Count; k++)
                {
                    if (d % vct[k] == zero)
                    {
                        d = d + two;
                        k = 0;
                    }
                }
            }

            return true;
        }

        public static bool isPrime4(WNum x)
        {
            WNum xw1, zero, one, two, three, hundredth, half, root, limit, d;
            bool[] sieve;
            int lim, next, step, k;

            xw1 = cardinal(x, 10);
            xw1 = getInteger(xw1);

            if (18 < xw1.Length)
            {
                return isPrime5(xw1);
            }

            zero = new WNum(10, "0", 3);
            one = new WNum(10, "1", 3);
            two = new WNum(10, "2", 3);
            three = new WNum(10, "3", 3);

            if (xw1 == two || xw1 == three)
            {
                return true;
            }
            if (xw1 % two == zero)
            {
                return false;
            }
            if (xw1 % three == zero)
            {
                return false;
            }

            hundredth = new WNum(10, "0.01", 3);
            half = new WNum(10, "0.5", 3);
            d = new WNum(10, "5", 3);

            root = xw1 ^ half + hundredth;
            limit = getInteger(root);

            if (limit % two == zero)
            {
                limit = limit - one;
            }

            lim = int.Parse(limit.m_str);
            sieve = new bool[lim / 2 + 1];

            next = int.Parse(d.m_str);
            while (d <= limit)
            {
                if (xw1 % d == zero)	//合成数だったら
                {
                    return false;
                }

                step = int.Parse(d.m_str);
                for (k = step; k <= lim; k = k + step * 2)
                {
                    if (k / 2 <= lim / 2)
                    {
                        sieve[k / 2] = true;
                    }
                }

                while (next / 2 <= lim / 2 && sieve[next / 2])
                {
                    next = next + 2;
                }

                d = new WNum(10, string.Format("{0}", next), 3);
            }

            return true;
        }

        public static bool isPrime5(WNum x)
        {
            WNum xw1, zero, one, two, three, hundredth, half, root, limit, d;

            xw1 = cardinal(x, 10);
            xw1 = getInteger(xw1);

            zero = new WNum(10, "0", 3);
            one = new WNum(10, "1", 3);
            two = new WNum(10, "2", 3);
            three = new WNum(10, "3", 3);

            if (xw1 == two || xw1 == three)
            {
                return true;
            }
            if (xw1 % two == zero)
            {
                return false;
            }
            if (xw1 % three == zero)
            {
                return false;
            }

            hundredth = new WNum(10, "0.01", 3);
            half = new WNum(10, "0.5", 3);
            d = new WNum(10, "5", 3);

            root = xw1 ^ half + hundredth;
            limit = getInteger(root);

            if (limit % two == zero)
            {
                limit = limit - one;
            }

            while (d <= limit)
            {
                if (xw1 % d == zero)	//合成数だったら
                {
                    return false;
                }

                d = d + two;
            }

            return true;
        }

        public static bool isPrimeEasy(WNum x)
        {
            WNum xw1, one, two, three, r7, r11, r13, r17, r19, r23, r29, r30, bb;
            bool ret;

            xw1 = cardinal(x, 10);
            xw1 = getInteger(xw1);

            one = new WNum(10, "1", 3);
            two = new WNum(10, "2", 3);
            three = new WNum(10, "3", 3);
            r7 = new WNum(10, "7", 3);
            r11 = new WNum(10, "11", 3);
            r13 = new WNum(10, "13", 3);
            r17 = new WNum(10, "17", 3);
            r19 = new WNum(10, "19", 3);
            r23 = new WNum(10, "23", 3);
            r29 = new WNum(10, "29", 3);
            r30 = new WNum(10, "30", 3);

            if (xw1 == two || xw1 == three)
            {
                ret = true;
            }
            else
            {
                bb = xw1 % r30;
                if (bb == one || bb == r7 || bb == r11 || bb == r13 || bb == r17 || bb == r19 || bb == r23 || bb == r29)
                {
                    ret = true;
                }
                else
                {
                    ret = false;
                }
            }

            return ret;
        }

        //素因数分解

        public static bool Decomposition(WNum x, WNum p, WNum q)
        {
            WNum x1, zero, one, two, three, hundredth, half, root, limit, d;
            bool[] sieve;
            int lim, next, step, k;

            x1 = cardinal(x, 10);
            x1 = getInteger(x1);

            if (18 < x1.Length)
            {
                return Decomposition2(x1, p, q);
            }

            zero = new WNum(10, "0", 3);
            one = new WNum(10, "1", 3);
            two = new WNum(10, "2", 3);
            three = new WNum(10, "3", 3);

            if (x1 == two || x1 == three)
            {
                q.op_Assign(cardinal(x1, x.Base));
                p.op_Assign(cardinal(one, x.Base));
                return true;
            }
            if (x1 % two == zero)
            {
                q.op_Assign(cardinal(x1 / two, x.Base));
                p.op_Assign(cardinal(two, x.Base));
                return false;
            }
            if (x1 % three == zero)
            {
                q.op_Assign(cardinal(x1 / three, x.Base));
                p.op_Assign(cardinal(three, x.Base));
                return false;
            }

            hundredth = new WNum(10, "0.01", 3);
            half = new WNum(10, "0.5", 3);
            d = new WNum(10, "5", 3);

            root = x1 ^ half + hundredth;
            limit = getInteger(root);

            if (limit % two == zero)
            {
                limit = limit - one;
            }

            //Eratosthenesの篩
            lim = int.Parse(limit.m_str);
            sieve = new bool[lim / 2 + 1];

            next = int.Parse(d.m_str);
            while (d <= limit)
            {
                if (x1 % d == zero)
                {
                    q.op_Assign(cardinal(x1 / d, x.Base));
                    p.op_Assign(cardinal(d, x.Base));
                    return false;
                }

                step = int.Parse(d.m_str);
                for (k = step; k <= lim; k = k + step * 2)
                {
                    if (k / 2 <= lim / 2)
                    {
                        sieve[k / 2] = true;
                    }
                }

                while (next / 2 <= lim / 2 && sieve[next / 2])
                {
                    next = next + 2;
                }

                d = new WNum(10, string.Format("{0}", next), 3);
            }

            q.op_Assign(cardinal(x1, x.Base));
            p.op_Assign(cardinal(one, x.Base));
            return true;
        }

        public static bool Decomposition2(WNum x, WNum p, WNum q)
        {
            WNum x1, zero, one, two, three, hundredth, half, root, limit, d;

            x1 = cardinal(x, 10);
            x1 = getInteger(x1);

            zero = new WNum(10, "0", 3);
            one = new WNum(10, "1", 3);
            two = new WNum(10, "2", 3);
            three = new WNum(10, "3", 3);

            if (x1 == two || x1 == three)
            {
                q.op_Assign(cardinal(x1, x.Base));
                p.op_Assign(cardinal(one, x.Base));
                return true;
            }
            if (x1 % two == zero)
            {
                q.op_Assign(cardinal(x1 / two, x.Base));
                p.op_Assign(cardinal(two, x.Base));
                return false;
            }
            if (x1 % three == zero)
            {
                q.op_Assign(cardinal(x1 / three, x.Base));
                p.op_Assign(cardinal(three, x.Base));
                return false;
            }

            hundredth = new WNum(10, "0.01", 3);
            half = new WNum(10, "0.5", 3);
            d = new WNum(10, "5", 3);

            root = x1 ^ half + hundredth;
            limit = getInteger(root);

            if (limit % two == zero)
            {
                limit = limit - one;
            }

            while (d <= limit)
            {
                if (x1 % d == zero)
                {
                    q.op_Assign(cardinal(x1 / d, x.Base));
                    p.op_Assign(cardinal(d, x.Base));
                    return false;
                }
                d = d + two;
            }

            q.op_Assign(cardinal(x1, x.Base));
            p.op_Assign(cardinal(one, x.Base));
            return true;
        }

        public static bool Decomposition3(WNum x, WNum p, WNum q)
        {
            WNum x1, zero, one, two, three, hundredth, half, root, limit, d, hm, cnt;
            List<WNum> vct;
            int k;

            x1 = cardinal(x, 10);
            x1 = getInteger(x1);

            zero = new WNum(10, "0", 3);
            one = new WNum(10, "1", 3);
            two = new WNum(10, "2", 3);
            three = new WNum(10, "3", 3);

            if (x1 == two || x1 == three)
            {
                q.op_Assign(cardinal(x1, x.Base));
                p.op_Assign(cardinal(one, x.Base));
                return true;
            }
            if (x1 % two == zero)
            {
                q.op_Assign(cardinal(x1 / two, x.Base));
                p.op_Assign(cardinal(two, x.Base));
                return false;
            }
            if (x1 % three == zero)
            {
                q.op_Assign(cardinal(x1 / three, x.Base));
                p.op_Assign(cardinal(three, x.Base));
                return false;
            }

            hundredth = new WNum(10, "0.01", 3);
            half = new WNum(10, "0.5", 3);
            d = new WNum(10, "5", 3);

            root = x1 ^ half + hundredth;
            limit = getInteger(root);

            if (limit % two == zero)
            {
                limit = limit - one;
            }

            vct = new List<WNum>();
            hm = new WNum(10, "1", 3);
            cnt = new WNum(10, "2", 3);

            while (hm <= x1)
            {
                hm = hm * cnt;
                cnt = cnt + one;
            }
            cnt = cnt - one;

            if (cnt % two == zero)
            {
                cnt = cnt - one;
            }

            vct.Add(three);

            while (d < cnt)
            {
                if (x1 % d == zero)
                {
                    q.op_Assign(cardinal(x1 / d, x.Base));
                    p.op_Assign(cardinal(d, x.Base));
                    return false;
                }
                vct.Add(d);
                d = d + two;

                for (k = 0; k < vct.Count; k++)
                {
                    if (d % vct[k] == zero)
                    {
                        d = d + two;
                        k = 0;
                    }
                }
            }

            while (d <= limit)
            {
                if (x1 % d == zero)
                {
                    q.op_Assign(cardinal(x1 / d, x.Base));
                    p.op_Assign(cardinal(d, x.Base));
                    return false;
                }
                d = d + two;

                for (k = 0; k < vct.Count; k++)
                {
                    if (d % vct[k] == zero)
                    {
                        d = d + two;
                        k = 0;
                    }
                }
            }

            q.op_Assign(cardinal(x1, x.Base));
            p.op_Assign(cardinal(one, x.Base));
            return true;
        }

        public static bool Decomposition4(WNum x, WNum p, WNum q)
        {
            WNum x1, zero, one, two, three, hundredth, half, root, limit, d;

            x1 = cardinal(x, 10);
            x1 = getInteger(x1);

            zero = new WNum(10, "0", 3);
            one = new WNum(10, "1", 3);
            two = new WNum(10, "2", 3);
            three = new WNum(10, "3", 3);

            if (x1 == two || x1 == three)
            {
                q.op_Assign(cardinal(x1, x.Base));
                p.op_Assign(cardinal(one, x.Base));
                return true;
            }
            if (x1 % two == zero)
            {
                q.op_Assign(cardinal(x1 / two, x.Base));
                p.op_Assign(cardinal(two, x.Base));
                return false;
            }
            if (x1 % three == zero)
            {
                q.op_Assign(cardinal(x1 / three, x.Base));
                p.op_Assign(cardinal(three, x.Base));
                return false;
            }

            hundredth = new WNum(10, "0.01", 3);
            half = new WNum(10, "0.5", 3);
            d = new WNum(10, "5", 3);

            root = x1 ^ half + hundredth;
            limit = getInteger(root);

            if (limit % two == zero)
            {
                limit = limit - one;
            }

            while (d <= limit)
            {
                if (x1 % d == zero)
                {
                    q.op_Assign(cardinal(x1 / d, x.Base));
                    p.op_Assign(cardinal(d, x.Base));
                    return false;
                }
                d = d + two;
                while (!isPrimeEasy(d))
                {
                    d = d + two;
                }
            }

            q.op_Assign(cardinal(x1, x.Base));
            p.op_Assign(cardinal(one, x.Base));
            return true;
        }

        //指数関数

        public static WNum calcExp(WNum x, WNum n, WNum eps, int fp)
        {
            WNum ret, zero, one, res4, xn, xe, e, res1, res, res2, sum, den, prev, term, absDec, diff, rel;

            fp = fp + 6;

            zero = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);

            res4 = cardinal(x, 10);

            if (Abs(res4) == zero)
            {
                ret = one;
            }
            else
            {
                xn = cardinal(n, 10);
                xe = cardinal(eps, 10);

                res1 = getInteger(res4);	//整数部
                res = getDecimal(res4);	//小数部

                if (50 < fp)
                {
                    e = calcE(xn, xe, fp);
                }
                else
                {
                    e = E50(fp);
                }
                res2 = power(e, res1);	//e^整数部

                sum = new WNum(10, "1", fp);
                den = new WNum(10, "1", fp);
                term = new WNum(10, "1", fp);
                absDec = Abs(res);
                for (; ; den = den + one)
                {
                    prev = sum;
                    term = term * absDec / den;
                    sum = sum + term;
                    diff = sum - prev;
                    rel = Abs(diff) / Abs(prev);
                    if (rel < xe)
                    {
                        break;
                    }
                }

                if (res < zero)
                {
                    sum = one / sum;
                }

                sum = sum * res2;
                sum.FractionDigits = sum.FractionDigits - 6;
                normalization(sum);
                sum = cardinal(sum, x.Base);

                ret = sum;
            }

            return ret;
        }

        public static WNum calcExp2(WNum x, WNum n, WNum eps, int fp)
        {
            WNum ret, zero, one, xv, xe, sum, den, prev, term, absx, diff, rel;

            fp = fp + 6;
            zero = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);

            xv = cardinal(x, 10);

            if (Abs(xv) == zero)
            {
                ret = one;
            }
            else
            {
                xe = cardinal(eps, 10);

                sum = new WNum(10, "1", fp);
                den = new WNum(10, "1", fp);
                term = new WNum(10, "1", fp);
                absx = Abs(xv);

                for (; ; den = den + one)
                {
                    prev = sum;
                    term = term * absx / den;
                    sum = sum + term;
                    diff = sum - prev;
                    rel = Abs(diff) / Abs(prev);
                    if (rel < xe)
                    {
                        break;
                    }
                }

                if (xv < zero)
                {
                    sum = one / sum;
                }

                sum.FractionDigits = sum.FractionDigits - 6;
                normalization(sum);
                sum = cardinal(sum, x.Base);

                ret = sum;
            }

            return ret;
        }

        public static WNum calcExp3(WNum x, WNum n, WNum eps, int fp)
        {
            WNum ret, one, xv, xe, sum, p, fact, pw, term;

            fp = fp + 6;
            one = new WNum(10, "1", fp);
            xv = cardinal(x, 10);

            xe = EPSILON(fp, fp);

            sum = new WNum(10, "0", fp);

            for (p = new WNum(10, "0", fp); ; p = p + one)
            {
                fact = factorial(p);
                pw = power(xv, p);

                term = pw / fact;
                sum = sum + term;

                if (Abs(term) < xe)
                {
                    break;
                }
            }

            sum.FractionDigits = sum.FractionDigits - 6;
            normalization(sum);
            sum = cardinal(sum, x.Base);

            ret = sum;

            return ret;
        }

        //対数関数

        public static WNum calcLog(WNum x, WNum n, WNum eps, int fp)
        {
            WNum ret, zero, one, two, xw1, xn, xe, w, pd, muh, sgn, neg, pw, term, e, pp, p3p, y;
            bool inverted;

            fp = fp + 6;

            zero = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);

            xw1 = cardinal(x, 10);
            xn = cardinal(n, 10);
            xe = cardinal(eps, 10);

            inverted = false;

            if (xw1 == one)
            {
                ret = zero; //ln(1)=0
            }
            else if (xw1 <= zero)
            {
                ret = Error(1);
            }
            else
            {
                if (50 < fp)
                {
                    e = calcE(xn, xe, fp);
                }
                else
                {
                    e = E50(fp);
                }

                //ppは整数部
                pp = -one;
                muh = one / e;

                if (muh < xw1)
                {
                    while (muh < xw1)
                    {
                        muh = muh * e;
                        pp = pp + one;
                    }
                }
                else
                {
                    muh = one;

                    while (xw1 < muh)
                    {
                        muh = muh / e;
                        pp = pp + one;
                    }
                    pp = -pp - one;
                }

                p3p = muh / xw1;
                if (p3p < two)
                {
                    y = p3p - one;
                }
                else
                {
                    y = one / p3p - one + xe;

                    inverted = true;
                }

                sgn = -one;
                neg = -one;
                pw = one;
                w = zero;

                for (pd = one; ; pd = pd + one)
                {
                    sgn = sgn * neg;
                    pw = pw * y;
                    term = sgn / pd * pw;
                    w = w + term;
                    if (Abs(term) < xe)
                    {
                        break;
                    }
                }
                if (inverted)
                {
                    w = -w;
                }

                w = pp - w;
                w.FractionDigits = w.FractionDigits - 6;
                normalization(w);
                w = cardinal(w, x.Base);

                ret = w;
            }
            return ret;
        }

        public static WNum calcLog2(WNum x, WNum n, WNum eps, int fp)
        {
            WNum ret, zero, one, two, xw1, xe, w, pd, muh, sgn, neg, pw, term;
            bool inverted;

            fp = fp + 6;

            zero = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);

            xw1 = cardinal(x, 10);
            xe = cardinal(eps, 10);

            inverted = false;

            if (xw1 == one)
            {
                ret = zero; //ln(1)=0
            }
            else if (xw1 <= zero)
            {
                ret = Error(1);
            }
            else
            {
                if (xw1 < two)
                {
                    muh = xw1 - one;
                }
                else
                {
                    muh = one / xw1 - one + xe;
                    inverted = true;
                }

                sgn = -one;
                neg = -one;
                pw = one;
                w = zero;

                for (pd = new WNum(10, "1", fp); ; pd = pd + one)
                {
                    sgn = sgn * neg;
                    pw = pw * muh;
                    term = sgn / pd * pw;
                    w = w + term;
                    if (Abs(term) < xe)
                    {
                        break;
                    }
                }
                if (inverted)
                {
                    w = -w;
                }

                w.FractionDigits = w.FractionDigits - 6;
                normalization(w);
                w = cardinal(w, x.Base);

                ret = w;
            }
            return ret;
        }

        public static WNum calcLog3(WNum x, WNum n, WNum eps, int fp)
        {
            WNum ret, zero, one, two, xw1, xe, u, pw, den, u2, sum, term;
            bool inverted;

            fp = fp + 6;

            zero = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);

            xw1 = cardinal(x, 10);
            xe = EPSILON(fp, fp);

            inverted = false;

            if (xw1 <= zero)
            {
                ret = Error(1);
            }
            else
            {
                if (xw1 < one)
                {
                    xw1 = one / xw1;
                    inverted = true;
                }

                //ln(x) = 2 * sum(u^(2k+1)/(2k+1)), u = (x-1)/(x+1)
                u = (xw1 - one) / (xw1 + one);

                pw = two * u;
                den = one;
                u2 = power(u, two);
                sum = pw;

                for (; ; )
                {
                    pw = pw * u2;
                    den = den + two;
                    term = pw / den;
                    sum = sum + term;
                    if (Abs(term) < xe)
                    {
                        break;
                    }
                }

                if (inverted)
                {
                    sum = -sum;
                }

                sum.FractionDigits = sum.FractionDigits - 6;
                normalization(sum);
                sum = cardinal(sum, x.Base);

                ret = sum;
            }

            return ret;
        }

        public static WNum calcLogBase(WNum x, WNum y, WNum n, WNum eps, int fp)
        {
            WNum ret;

            ret = calcLog(x, n, eps, fp) / calcLog(y, n, eps, fp);

            return ret;
        }

        //三角関数

        public static WNum calcSin(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, one, two, xv, xn, xe, sum, k, p, fact, pw, sgn, term, twoPi, halfPi;

            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);

            xv = cardinal(x, 10);
            xn = cardinal(n, 10);
            xe = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            sum = new WNum(10, "0", fp);

            twoPi = pi * two;
            xv = xv % twoPi;
            halfPi = pi / two;
            if (xv < -halfPi)
            {
                xv = -pi - xv;
            }
            if (halfPi < xv)
            {
                xv = pi - xv;
            }

            for (k = new WNum(10, "0", fp); k <= xn; k = k + one)
            {
                p = k * two + one;	//2n+1
                fact = factorial(p);	//(2n+1)!
                pw = power(xv, p);	//x^(2n+1)
                sgn = power(-one, k);
                term = sgn * pw / fact;
                sum = sum + term;
                if (Abs(term) < xe)
                {
                    break;
                }
            }

            sum = cardinal(sum, x.Base);

            ret = sum;

            return ret;
        }

        public static WNum calcCos(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, zero, one, two, xv, xn, xe, sum, k, p, fact, pw, sgn, term, twoPi;

            zero = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);

            xv = cardinal(x, 10);
            xn = cardinal(n, 10);
            xe = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            sum = new WNum(10, "0", fp);

            twoPi = pi * two;
            xv = xv % twoPi;
            if (xv < zero)
            {
                xv = -xv;
            }
            if (pi < xv)
            {
                xv = twoPi - xv;
            }

            for (k = new WNum(10, "0", fp); k < xn; k = k + one)
            {
                p = k * two;	//2n
                fact = factorial(p);	//(2n)!
                pw = power(xv, p);	//x^2n
                sgn = power(-one, k);
                term = sgn * pw / fact;
                sum = sum + term;
                if (Abs(term) < xe)
                {
                    break;
                }
            }

            sum = cardinal(sum, x.Base);

            ret = sum;

            return ret;
        }

        public static WNum calcTan(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, xv, xn, xe, zero, minusOne, two, four, res, halfPi, quarterPi, limit, s, c;
            bool fq;

            xv = cardinal(x, 10);
            xn = cardinal(n, 10);
            xe = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            zero = new WNum(10, "0", fp);
            minusOne = new WNum(10, "-1", fp);
            two = new WNum(10, "2", fp);
            four = new WNum(10, "4", fp);
            limit = new WNum();

            fq = false;

            halfPi = pi / two;
            quarterPi = pi / four;
            xv = xv % pi;

            if (halfPi < xv)
            {
                xv = -(pi - xv);
            }

            if (xv < -halfPi)
            {
                fq = !fq;
                xv = -pi - xv;
            }

            if (xv < zero)
            {
                fq = !fq;
                xv = -xv;
            }

            if (quarterPi < limit)
            {
                res = minusOne / calcTan(halfPi - xv, xn, xe, fp, pi);
            }
            else
            {
                s = calcSin(xv, xn, xe, fp, pi);
                c = calcCos(xv, xn, xe, fp, pi);

                res = s / c;
                if (fq)
                {
                    res = minusOne * res;
                }
            }

            res = cardinal(res, x.Base);
            ret = res;

            return ret;
        }

        public static WNum calcAsin(WNum x, WNum n, WNum eps, int fp, WNum pi)	//ラジアン表示
        {
            WNum ret, zero, one, two, half, sqrt2, four, xv, xn, xe, sum, k, p, kk, t, q, bb, at, y;

            zero = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);
            half = new WNum(10, "0.5", fp);
            sqrt2 = two ^ half;
            four = new WNum(10, "4", fp);

            xv = cardinal(x, 10);
            xn = cardinal(n, 10);
            xe = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            sum = new WNum(10, "0", fp);

            if (one < Abs(xv))
            {
                ret = Error(1);
            }
            else if (one == Abs(xv))
            {
                sum = pi / two;
                if (xv < zero)
                {
                    sum = -sum;
                }
                ret = sum;
            }
            else
            {
                if (one / sqrt2 < Abs(xv) && Abs(xv) < one)
                {
                    p = pi / two;
                    kk = one - (xv ^ two);
                    t = kk ^ half;
                    q = calcAsin(t, xn, xe, fp, pi);
                    sum = p - q;
                }
                else
                {
                    for (k = new WNum(10, "0", fp); k <= xn; k = k + one)
                    {
                        p = k * two;
                        kk = p + one;
                        t = power(four, k);
                        q = power(factorial(k), two);
                        bb = factorial(p);
                        at = power(Abs(xv), kk);
                        y = bb * at / (kk * t * q);
                        sum = sum + y;
                        if (Abs(y) < xe)
                        {
                            break;
                        }
                    }
                }

                if (xv < zero)
                {
                    sum = -sum;
                }
                sum = cardinal(sum, x.Base);
                ret = sum;
            }

            return ret;
        }

        public static WNum calcAcos(WNum x, WNum n, WNum eps, int fp, WNum pi)	//ラジアン表示
        {
            WNum ret, one, two, xv, xn, xe, asin, res;

            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);

            xv = cardinal(x, 10);
            xn = cardinal(n, 10);
            xe = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            if (one < Abs(xv))
            {
                ret = Error(1);
            }
            else
            {
                asin = calcAsin(xv, xn, xe, fp, pi);
                res = pi / two - asin;
                res = cardinal(res, x.Base);
                ret = res;
            }

            return ret;
        }

        public static WNum calcAtan(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, zero, one, two, half, sqrt2, xv, xn, xe, halfPi, sum, k, f, pw, sgn, term, t;
            bool flag;

            zero = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);
            half = new WNum(10, "0.5", fp);
            sqrt2 = two ^ half;

            xv = cardinal(x, 10);
            xn = cardinal(n, 10);
            xe = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            flag = false;

            halfPi = pi / two;
            sum = new WNum(10, "0", fp);

            if (xv < zero)
            {
                flag = true;
                xv = -xv;
            }

            if (sqrt2 + one < Abs(xv))
            {
                sum = halfPi - calcAtan(one / xv, xn, xe, fp, pi);
            }
            else if (sqrt2 - one < Abs(xv) && Abs(xv) <= sqrt2 + one)
            {
                t = (xv - one) / (xv + one);
                sum = halfPi / two + calcAtan(t, xn, xe, fp, pi);	//pi/4
            }
            else
            {
                for (k = new WNum(10, "0", fp); k <= xn; k = k + one)
                {
                    f = k * two + one;
                    pw = power(xv, f);
                    sgn = power(-one, k);
                    term = pw * sgn / f;
                    sum = sum + term;
                    if (Abs(term) < xe)
                    {
                        break;
                    }
                }
            }

            if (flag)
            {
                sum = -sum;
            }

            ret = cardinal(sum, x.Base);

            return ret;
        }

        public static WNum calcAtan2(WNum x, WNum y, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum tmp, ret, tmp1;

            tmp = y / x;
            ret = calcAtan(tmp, n, eps, fp, pi);

            tmp1 = new WNum(x.Base, "0", fp);
            if (x < tmp1)
            {
                if (y < tmp1)
                {
                    ret = -pi + ret;
                }
                else
                {
                    ret = pi + ret;
                }
            }

            ret = cardinal(ret, x.Base);

            return ret;
        }

        public static WNum calcCsc(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp;

            tmp = new WNum(10, "1", fp);

            ret = tmp / calcSin(x, n, eps, fp, pi);

            ret = cardinal(ret, x.Base);

            return ret;
        }

        public static WNum calcSec(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp;

            tmp = new WNum(10, "1", fp);

            ret = tmp / calcCos(x, n, eps, fp, pi);

            ret = cardinal(ret, x.Base);

            return ret;
        }

        public static WNum calcCot(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp;

            tmp = new WNum(10, "1", fp);

            ret = tmp / calcTan(x, n, eps, fp, pi);

            ret = cardinal(ret, x.Base);

            return ret;
        }

        public static WNum calcAcsc(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp;

            tmp = new WNum(10, "1", fp);

            tmp = tmp / x;
            ret = calcAsin(tmp, n, eps, fp, pi);

            ret = cardinal(ret, x.Base);

            return ret;
        }

        public static WNum calcAsec(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp;

            tmp = new WNum(10, "1", fp);

            tmp = tmp / x;
            ret = calcAcos(tmp, n, eps, fp, pi);

            ret = cardinal(ret, x.Base);

            return ret;
        }

        public static WNum calcAcot(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp;

            tmp = new WNum(10, "1", fp);

            tmp = tmp / x;
            ret = calcAtan(tmp, n, eps, fp, pi);

            ret = cardinal(ret, x.Base);

            return ret;
        }

        //双曲線関数

        public static WNum calcSinh(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp, r1, one, two;

            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);

            r1 = cardinal(x, 10);
            n = cardinal(n, 10);
            eps = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            tmp = calcExp(r1, n, eps, fp);

            r1 = (tmp - one / tmp) / two;

            r1 = cardinal(r1, x.Base);

            ret = r1;

            return ret;
        }

        public static WNum calcCosh(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp, r1, one, two;

            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);

            r1 = cardinal(x, 10);
            n = cardinal(n, 10);
            eps = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            tmp = calcExp(r1, n, eps, fp);

            r1 = (tmp + one / tmp) / two;

            r1 = cardinal(r1, x.Base);

            ret = r1;

            return ret;
        }

        public static WNum calcTanh(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, one, r1, two, r2, tmp2;

            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);

            r1 = cardinal(x, 10);
            n = cardinal(n, 10);
            eps = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            tmp2 = two * r1;

            r2 = one / calcExp(tmp2, n, eps, fp);

            r1 = (one - r2) / (one + r2);

            r1 = cardinal(r1, x.Base);

            ret = r1;

            return ret;
        }

        public static WNum calcAsinh(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp, tmp1, one, r1, two, zero, one_half;

            zero = new WNum(10, "0", fp);
            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);
            one_half = new WNum(10, "0.5", fp);

            r1 = cardinal(x, 10);
            n = cardinal(n, 10);
            eps = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            tmp = power(r1, two) + one;

            if (r1 < zero)
            {
                tmp1 = tmp ^ one_half;
                tmp1 = tmp1 - r1;

                ret = -calcLog(tmp1, n, eps, fp);
            }
            else
            {
                tmp1 = tmp ^ one_half;
                tmp1 = tmp1 + r1;

                ret = calcLog(tmp1, n, eps, fp);
            }

            ret = cardinal(ret, x.Base);

            return ret;
        }

        public static WNum calcAcosh(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp, tmp1, r1, one, one_half, two;

            one = new WNum(10, "1", fp);
            two = new WNum(10, "2", fp);
            one_half = new WNum(10, "0.5", fp);

            r1 = cardinal(x, 10);
            n = cardinal(n, 10);
            eps = cardinal(eps, 10);
            pi = cardinal(pi, 10);

            if (r1 < one)
            {
                ret = Error(1);
            }
            else
            {
                tmp = power(r1, two) - one;
                tmp1 = tmp ^ one_half;

                tmp1 = tmp1 + Abs(r1);

                tmp = calcLog(tmp1, n, eps, fp);

                ret = cardinal(tmp, x.Base);
            }

            return ret;
        }

        public static WNum calcAtanh(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, tmp, r1, tmp1, one, one_half;

            one = new WNum(10, "1", fp);
            one_half = new WNum(10, "0.5", fp);

            r1 = cardinal(x, 10);
            n = cardinal(n, 10);
            eps = cardinal(eps, 10);

            if (one <= Abs(r1))
            {
                ret = Error(1);
            }
            else
            {
                pi = cardinal(pi, 10);

                tmp = (one + r1) / (one - r1);

                tmp1 = one_half * calcLog(tmp, n, eps, fp);

                tmp1 = cardinal(tmp1, x.Base);

                ret = tmp1;
            }

            return ret;
        }

        public static WNum calcCsch(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum ret, one, r1;

            one = new WNum(10, "1", fp);

            r1 = one / calcSinh(x, n, eps, fp, pi);

            r1 = cardinal(r1, x.Base);

            ret = r1;

            return ret;
        }

        public static WNum calcSech(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum one, r1, ret;

            one = new WNum(10, "1", fp);

            r1 = one / calcCosh(x, n, eps, fp, pi);

            r1 = cardinal(r1, x.Base);

            ret = r1;

            return ret;
        }

        public static WNum calcCoth(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum one, r1, ret;

            one = new WNum(10, "1", fp);

            r1 = one / calcTanh(x, n, eps, fp, pi);

            r1 = cardinal(r1, x.Base);

            ret = r1;

            return ret;
        }

        public static WNum calcAcsch(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum one, r1, ret;

            one = new WNum(10, "1", fp);

            r1 = one / x;
            r1 = calcAsinh(r1, n, eps, fp, pi);

            r1 = cardinal(r1, x.Base);

            ret = r1;

            return ret;
        }

        public static WNum calcAsech(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum one, r1, ret;

            one = new WNum(10, "1", fp);

            r1 = one / x;
            r1 = calcAcosh(r1, n, eps, fp, pi);

            r1 = cardinal(r1, x.Base);

            ret = r1;

            return ret;
        }

        public static WNum calcAcoth(WNum x, WNum n, WNum eps, int fp, WNum pi)
        {
            WNum one, r1, ret;

            one = new WNum(10, "1", fp);

            r1 = one / x;
            r1 = calcAtanh(r1, n, eps, fp, pi);

            r1 = cardinal(r1, x.Base);

            ret = r1;

            return ret;
        }
    }
}
