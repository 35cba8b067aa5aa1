/*
 * Represents complex numbers built on the arbitrary-precision WNum type. The inherited WNum value
 * is the real part, or the magnitude when mc_phasor is set, and Imaginary is the imaginary part or
 * the angle. Arithmetic operators turn both operands into rectangular form with ToOrthogonal,
 * compute with WNum operators, and call ToPhasor on the result only when the left operand was
 * polar. Power and logarithm work in polar form instead. ToPhasor is built from Magnitude, theta
 * and setTheta, which folds the angle into [-π, π]. Precision comes from FractionDigits unless the
 * WNum statics m_xor_fp, m_xor_nn or m_xor_ee are set.
 */
namespace WritingNumber
{
	public class ComplexNumber : WNum
	{
/// <summary>
/// Holds the imaginary part in rectangular form, or the angle in radians in polar form.
/// </summary>
public WNum Imaginary;
/// <summary>
/// When true, the inherited WNum value is read as the magnitude and Imaginary as the angle.
/// </summary>
public bool mc_phasor;
/// <summary>
/// Overwrites this with obj and also returns a separate copy. Digits is cloned for each, but
/// Imaginary is assigned by reference, so obj, this and the copy share one Imaginary object.
/// </summary>
public ComplexNumber CopyFrom(ComplexNumber obj)
{
	ComplexNumber copy;
	this.Base = obj.Base;
	this.Length = obj.Length;
	this.Sign = obj.Sign;
	this.PointPosition = obj.PointPosition;
	this.FractionDigits = obj.FractionDigits;
	this.ErrorCode = obj.ErrorCode;
	this.Digits = (DigitArray)(obj.Digits.Clone());
	this.m_str = obj.m_str;
	this.Imaginary = obj.Imaginary;
	this.mc_phasor = obj.mc_phasor;
	copy = new ComplexNumber();
	copy.Base = obj.Base;
	copy.Length = obj.Length;
	copy.Sign = obj.Sign;
	copy.PointPosition = obj.PointPosition;
	copy.FractionDigits = obj.FractionDigits;
	copy.ErrorCode = obj.ErrorCode;
	copy.Digits = (DigitArray)(obj.Digits.Clone());
	copy.m_str = obj.m_str;
	copy.Imaginary = obj.Imaginary;
	copy.mc_phasor = obj.mc_phasor;
	return copy;
}
/// <summary>
/// Does the same copy as the overload above, but hands the copy back through result. The copy
/// constructor used there again shares Imaginary rather than duplicating it.
/// </summary>
public void CopyFrom(ref ComplexNumber result, ComplexNumber obj)
{
	ComplexNumber copy;
	this.Base = obj.Base;
	this.Length = obj.Length;
	this.Sign = obj.Sign;
	this.PointPosition = obj.PointPosition;
	this.FractionDigits = obj.FractionDigits;
	this.ErrorCode = obj.ErrorCode;
	this.Digits = (DigitArray)(obj.Digits.Clone());
	this.m_str = obj.m_str;
	this.Imaginary = obj.Imaginary;
	this.mc_phasor = obj.mc_phasor;
	copy = new ComplexNumber();
	copy.Base = obj.Base;
	copy.Length = obj.Length;
	copy.Sign = obj.Sign;
	copy.PointPosition = obj.PointPosition;
	copy.FractionDigits = obj.FractionDigits;
	copy.ErrorCode = obj.ErrorCode;
	copy.Digits = (DigitArray)(obj.Digits.Clone());
	copy.m_str = obj.m_str;
	copy.Imaginary = obj.Imaginary;
	copy.mc_phasor = obj.mc_phasor;
	result = new ComplexNumber(copy);
}
/// <summary>
/// Loads a real-only value and resets this to rectangular form with a fresh Imaginary marked with
/// ErrorCode 256. Constructors that take an imaginary part replace that Imaginary afterwards. The
/// returned copy is built the same way, independently of this.
/// </summary>
public ComplexNumber Assign(WNum obj)
{
	ComplexNumber copy;
	Imaginary = new WNum();
	mc_phasor = false;
	this.Base = obj.Base;
	this.Length = obj.Length;
	this.Sign = obj.Sign;
	this.PointPosition = obj.PointPosition;
	this.FractionDigits = obj.FractionDigits;
	this.ErrorCode = obj.ErrorCode;
	this.Digits = (DigitArray)(obj.Digits.Clone());
	this.m_str = obj.m_str;
	this.Imaginary.ErrorCode = 256;
	copy = new ComplexNumber();
	copy.Base = obj.Base;
	copy.Length = obj.Length;
	copy.Sign = obj.Sign;
	copy.PointPosition = obj.PointPosition;
	copy.FractionDigits = obj.FractionDigits;
	copy.ErrorCode = obj.ErrorCode;
	copy.Digits = (DigitArray)(obj.Digits.Clone());
	copy.m_str = obj.m_str;
	copy.Imaginary.ErrorCode = 256;
	return copy;
}
/// <summary>
/// Overload resolution picks this version only when the argument's static type is WNum; a
/// ComplexNumber argument selects the more specific overload above.
/// </summary>
public void CopyFrom(ref ComplexNumber result, WNum obj)
{
	ComplexNumber copy;
	Imaginary = new WNum();
	mc_phasor = false;
	this.Base = obj.Base;
	this.Length = obj.Length;
	this.Sign = obj.Sign;
	this.PointPosition = obj.PointPosition;
	this.FractionDigits = obj.FractionDigits;
	this.ErrorCode = obj.ErrorCode;
	this.Digits = (DigitArray)(obj.Digits.Clone());
	this.m_str = obj.m_str;
	this.Imaginary.ErrorCode = 256;
	copy = new ComplexNumber();
	copy.Base = obj.Base;
	copy.Length = obj.Length;
	copy.Sign = obj.Sign;
	copy.PointPosition = obj.PointPosition;
	copy.FractionDigits = obj.FractionDigits;
	copy.ErrorCode = obj.ErrorCode;
	copy.Digits = (DigitArray)(obj.Digits.Clone());
	copy.m_str = obj.m_str;
	copy.Imaginary.ErrorCode = 256;
	result = new ComplexNumber(copy);
}
/// <summary>
/// Because obj is typed ComplexNumber, CopyFrom here resolves to the full-copy overload. The
/// returned value is a second object with its own cloned Digits.
/// </summary>
public ComplexNumber op_Assign(ComplexNumber obj)
{
	ComplexNumber copy;
	ComplexNumber discard=null;
	this.CopyFrom(ref discard, obj);
	this.Imaginary = obj.Imaginary;
	this.mc_phasor = obj.mc_phasor;
	copy = new ComplexNumber();
	copy.CopyFrom(ref discard, obj);
	copy.Imaginary = obj.Imaginary;
	copy.mc_phasor = obj.mc_phasor;
	return copy;
}
/// <summary>
/// Drops the return value of CopyFrom and passes a further copy out through result.
/// </summary>
public void op_Assign(ref ComplexNumber result, ComplexNumber obj)
{
	ComplexNumber copy;
	this.CopyFrom(new ComplexNumber(obj));
	this.Imaginary = obj.Imaginary;
	this.mc_phasor = obj.mc_phasor;
	copy = new ComplexNumber();
	copy.CopyFrom(new ComplexNumber(obj));
	copy.Imaginary = obj.Imaginary;
	copy.mc_phasor = obj.mc_phasor;
	result = new ComplexNumber(copy);
}
/// <summary>
/// Passes n both to the base and to the Imaginary WNum, so the two parts are built alike.
/// </summary>
public ComplexNumber(int n):base(n)
{
	this.Imaginary = new WNum(n);
	this.mc_phasor = false;
}
public ComplexNumber()
{
	this.Imaginary = new WNum();
	this.mc_phasor = false;
}
/// <summary>
/// Copies both arguments. When polar is set, imobj is taken as an angle and setTheta reduces it and
/// marks the value as polar. For example, angle 7 becomes about 7 − 6.28319 = 0.71681.
/// </summary>
public ComplexNumber(WNum rlobj, WNum imobj, bool polar)
{
	this.Assign(new WNum(rlobj));
	this.Imaginary = new WNum(imobj);
	this.mc_phasor = false;
	if(polar){
	    ComplexNumber.setTheta(this);
	}
}
public ComplexNumber(WNum rlobj, WNum imobj)
{
	this.Assign(new WNum(rlobj));
	this.Imaginary = new WNum(imobj);
	this.mc_phasor = false;
}
/// <summary>
/// Clones Digits but shares obj's Imaginary by reference.
/// </summary>
public ComplexNumber(ComplexNumber obj)
{
	this.Base = obj.Base;
	this.Length = obj.Length;
	this.Sign = obj.Sign;
	this.PointPosition = obj.PointPosition;
	this.FractionDigits = obj.FractionDigits;
	this.ErrorCode = obj.ErrorCode;
	this.Digits = (DigitArray)(obj.Digits.Clone());
	this.m_str = obj.m_str;
	this.Imaginary = obj.Imaginary;
	this.mc_phasor = obj.mc_phasor;
}
/// <summary>
/// Only flips the flag and converts nothing. A rectangular 3+4i flagged as polar is then read as
/// magnitude 3 and angle 4 radians.
/// </summary>
public static void setPhasor(ComplexNumber me, bool polar)
{
	me.mc_phasor = polar;
}
/// <summary>
/// Folds the angle held in Imaginary into [-π, π] at me's FractionDigits and marks me as polar. The
/// magnitude is kept as it is.
/// </summary>
public static void setTheta(ComplexNumber me)
{
	WNum angle;
	int fp;
	WNum twoPi,two;
	WNum magnitude;
	WNum pi;
	fp = me.FractionDigits;
	magnitude = new WNum(me);
	angle = new WNum(me.Imaginary);
	two = new WNum(10, "2", fp);
	// Above 50 fraction digits π is computed with calcPI; otherwise it comes from PI50.
	if(50 < fp){
		pi = WNum.calcPI(fp);
	}else{
		pi = WNum.PI50(fp);
	}
	twoPi = pi * two;
	// If the remainder lies in (-2π, 2π), the shift below lands it in [-π, π]. For example, 4
	// stays 4 after the remainder, exceeds π, and becomes 4 − 6.28319 = −2.28319.
	angle = angle % twoPi;
	if(angle < -pi){
		angle = twoPi + angle;
	}else if(pi < angle){
		angle = -twoPi + angle;
	}
	// Assign replaces Imaginary, so the angle must be stored after this call or it would be lost.
	me.Assign(magnitude);
	me.Imaginary = angle;
	me.mc_phasor = true;
}
public static bool operator ==(ComplexNumber me, ComplexNumber obj)
{
	// Compares the stored fields without converting forms, so a polar value and its rectangular
	// equivalent are not equal.
	return (WNum)me == (WNum)obj && me.Imaginary == obj.Imaginary;
}
public static bool operator !=(ComplexNumber me, ComplexNumber obj)
{
	return !(me == obj);
}
/// <summary>
/// Ordering uses magnitude only, so 3+4i and 5+0i are neither less nor greater than each other.
/// </summary>
public static bool operator <(ComplexNumber me, ComplexNumber obj)
{
	return Magnitude(me) < Magnitude(obj);
}
public static bool operator <=(ComplexNumber me, ComplexNumber obj)
{
	return Magnitude(me) <= Magnitude(obj);
}
/// <summary>
/// Built by negating &lt;=, so two values with equal magnitude satisfy both &lt;= and &gt;= even
/// when == is false.
/// </summary>
public static bool operator >(ComplexNumber me, ComplexNumber obj)
{
	return !(me <= obj);
}
public static bool operator >=(ComplexNumber me, ComplexNumber obj)
{
	return !(me < obj);
}
public static ComplexNumber operator -(ComplexNumber me, WNum obj)
{
	// Widens a WNum to a complex value with a zero imaginary part, using obj's base and fraction
	// digits.
	ComplexNumber rhs = new ComplexNumber(obj, new WNum(obj.Base, "0", obj.FractionDigits));
	return me - rhs;
}
/// <summary>
/// Subtracts in rectangular form. Only the left operand's form decides whether the result is
/// converted back to polar.
/// </summary>
public static ComplexNumber operator -(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber result;
	ComplexNumber obja;
	ComplexNumber objb;
	obja = new ComplexNumber(me);
	objb = new ComplexNumber(obj);
	if(me.mc_phasor){
		obja = ComplexNumber.ToOrthogonal(obja);
	}
	if(obj.mc_phasor){
		objb = ComplexNumber.ToOrthogonal(objb);
	}
	result = new ComplexNumber();
	result.Assign((WNum)obja - (WNum)objb);
	result.Imaginary = obja.Imaginary - objb.Imaginary;
	if(me.mc_phasor){
		result = ComplexNumber.ToPhasor(result);
	}
	return result;
}
public static ComplexNumber operator -(ComplexNumber me)
{
	ComplexNumber result;
	ComplexNumber obja;
	obja = new ComplexNumber(me);
	if(me.mc_phasor){
		obja = ComplexNumber.ToOrthogonal(obja);
	}
	result = new ComplexNumber();
	result.Assign(-((WNum)obja));
	result.Imaginary = -obja.Imaginary;
	if(me.mc_phasor){
		result = ComplexNumber.ToPhasor(result);
	}
	return result;
}
public static ComplexNumber operator +(ComplexNumber me, WNum obj)
{
	ComplexNumber rhs = new ComplexNumber(obj, new WNum(obj.Base, "0", obj.FractionDigits));
	return me + rhs;
}
public static ComplexNumber operator +(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber result;
	ComplexNumber obja;
	ComplexNumber objb;
	obja = new ComplexNumber(me);
	objb = new ComplexNumber(obj);
	if(me.mc_phasor){
		obja = ComplexNumber.ToOrthogonal(obja);
	}
	if(obj.mc_phasor){
		objb = ComplexNumber.ToOrthogonal(objb);
	}
	result = new ComplexNumber();
	result.Assign((WNum)obja + (WNum)objb);
	result.Imaginary = obja.Imaginary + objb.Imaginary;
	if(me.mc_phasor){
		result = ComplexNumber.ToPhasor(result);
	}
	return result;
}
public static ComplexNumber operator *(ComplexNumber me, WNum obj)
{
	ComplexNumber rhs = new ComplexNumber(obj, new WNum(obj.Base, "0", obj.FractionDigits));
	return me * rhs;
}
public static ComplexNumber operator *(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber obja;
	ComplexNumber result;
	ComplexNumber objb;
	obja = new ComplexNumber(me);
	objb = new ComplexNumber(obj);
	if(me.mc_phasor){
		obja = ComplexNumber.ToOrthogonal(obja);
	}
	if(obj.mc_phasor){
		objb = ComplexNumber.ToOrthogonal(objb);
	}
	result = new ComplexNumber();
	// (a+bi)(c+di) = (ac−bd) + (bc+ad)i. For example, (1+2i)(3+4i) gives real 3−8 = −5 and
	// imaginary 6+4 = 10.
	result.Assign((WNum)obja * (WNum)objb - obja.Imaginary * objb.Imaginary);
	// objb is used here as a WNum, meaning its real part.
	result.Imaginary = obja.Imaginary * objb + (WNum)obja * objb.Imaginary;
	if(me.mc_phasor){
		result = ComplexNumber.ToPhasor(result);
	}
	return result;
}
public static ComplexNumber operator /(ComplexNumber me, WNum obj)
{
	ComplexNumber rhs = new ComplexNumber(obj, new WNum(obj.Base, "0", obj.FractionDigits));
	return me / rhs;
}
public static ComplexNumber operator /(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber obja;
	ComplexNumber objb;
	ComplexNumber result;
	WNum norm;
	obja = new ComplexNumber(me);
	objb = new ComplexNumber(obj);
	if(me.mc_phasor){
		obja = ComplexNumber.ToOrthogonal(obja);
	}
	if(obj.mc_phasor){
		objb = ComplexNumber.ToOrthogonal(objb);
	}
	result = new ComplexNumber();
	// objb is rectangular at this point, so norm is c²+d². For 3+4i the norm is 25.
	norm = sqabs(objb);
	// Multiplies by the conjugate and divides by the norm. (1+2i)/(3+4i) gives real (3+8)/25 =
	// 0.44 and imaginary (6−4)/25 = 0.08.
	result.Assign(((WNum)obja * (WNum)objb + obja.Imaginary * objb.Imaginary) / norm);
	result.Imaginary = (obja.Imaginary * objb - (WNum)obja * objb.Imaginary) / norm;
	if(me.mc_phasor){
		result = ComplexNumber.ToPhasor(result);
	}
	return result;
}
public static ComplexNumber operator ^(ComplexNumber me, WNum obj)
{
	ComplexNumber rhs = new ComplexNumber(obj, new WNum(obj.Base, "0", obj.FractionDigits));
	return me ^ rhs;
}
/// <summary>
/// Raises me to a complex power: the base is taken in polar form (r, p) and the exponent in
/// rectangular form (x, y). The result is in polar form unless me was rectangular.
/// </summary>
public static ComplexNumber operator ^(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber obja;
	ComplexNumber objb;
	int f;
	WNum ee;
	WNum nn;
	ComplexNumber result;
	WNum y,x,p;
	WNum r;
	WNum angle,magnitude;
	WNum decay;
	obja = new ComplexNumber(me);
	objb = new ComplexNumber(obj);
	// Nonzero or non-null WNum statics override the defaults: digits from obja, the literal 20 in
	// base 10, and EPSILON(f, f).
	if(0 != WNum.m_xor_fp){
		f = WNum.m_xor_fp;
	}else{
		f = obja.FractionDigits;
	}
	if(null != (object)WNum.m_xor_nn){
		nn = WNum.m_xor_nn;
	}else{
		nn = new WNum(10, "20", f);
	}
	if(null != (object)WNum.m_xor_ee){
		ee = WNum.m_xor_ee;
	}else{
		ee = WNum.EPSILON(f, f);
	}
	if(!obja.mc_phasor){
		obja = ComplexNumber.ToPhasor(obja);
	}
	r = obja;
	p = obja.Imaginary;
	if(objb.mc_phasor){
		objb = ComplexNumber.ToOrthogonal(objb);
	}
	x = objb;
	y = objb.Imaginary;
	// From exp((x+iy)(ln r + ip)): the magnitude is r^x·exp(−py) and the angle is y·ln r + x·p.
	decay = WNum.calcExp(p * -y, nn, ee, f);
	magnitude = (r ^ x) * decay;
	angle = y * WNum.calcLog(r, nn, ee, f) + x * p;
	// The polar constructor runs setTheta, which brings the computed angle back into [-π, π].
	result = new ComplexNumber(magnitude, angle, true);
	if(!me.mc_phasor){
		result = ComplexNumber.ToOrthogonal(result);
	}
	return result;
}
/// <summary>
/// The power operator under the name Visual Basic's ^ looks for; C#'s operator ^ above is
/// op_ExclusiveOr.
/// </summary>
[System.Runtime.CompilerServices.SpecialName]
public static ComplexNumber op_Exponent(ComplexNumber me, ComplexNumber obj)
{
	return me ^ obj;
}
/// <summary>
/// Returns the logarithm in rectangular form, with ln of the magnitude as the real part and the
/// polar angle as the imaginary part. Because ToPhasor normalizes that angle, it lies in [-π, π].
/// </summary>
public static ComplexNumber calcLog(ComplexNumber me, WNum n, WNum eps, int fp)
{
	ComplexNumber copy;
	ComplexNumber result;
	WNum ln;
	copy = new ComplexNumber(me);
	if(!copy.mc_phasor){
		copy = ComplexNumber.ToPhasor(copy);
	}
	result = new ComplexNumber();
	ln = WNum.calcLog(copy, new WNum(n), new WNum(eps), fp);
	result.Assign(ln);
	result.Imaginary = copy.Imaginary;
	result.mc_phasor = false;
	return result;
}
/// <summary>
/// Returns the squared modulus: magnitude² for a polar value, re²+im² for a rectangular one. For
/// 3+4i that is 25.
/// </summary>
public static WNum sqabs(ComplexNumber me)
{
	WNum re;
	WNum result;
	WNum im;
	re = new WNum(me);
	if(me.mc_phasor){
		result = re * re;
	}else{
		im = me.Imaginary;
		result = re * re + im * im;
	}
	return result;
}
/// <summary>
/// For a polar value this returns me itself as a WNum, not a copy. For a rectangular value it takes
/// the square root as a power of 0.5 at the real part's precision, so 3+4i gives 5.
/// </summary>
public static WNum Magnitude(ComplexNumber me)
{
	WNum re;
	WNum result,half;
	WNum im;
	if(me.mc_phasor){
		result = me;
	}else{
		re = new WNum(me);
		im = new WNum(me.Imaginary);
		half = new WNum(10, "0.5", re.FractionDigits);
		result = (re * re + im * im) ^ half;
	}
	return result;
}
/// <summary>
/// For a polar value this returns the stored Imaginary object itself; otherwise it delegates to
/// calcAtan2 with the real part first.
/// </summary>
public static WNum theta(ComplexNumber me, WNum n, WNum eps, int fp, WNum pi)
{
	WNum result,im;
	WNum re;
	if(me.mc_phasor){
		result = me.Imaginary;
	}else{
		re = new WNum(me);
		im = new WNum(me.Imaginary);
		result = WNum.calcAtan2(re, im, n, eps, fp, pi);
	}
	return result;
}
/// <summary>
/// Always returns a new object, even when me is already polar, but that object still shares me's
/// Imaginary.
/// </summary>
public static ComplexNumber ToPhasor(ComplexNumber me)
{
	ComplexNumber work;
	int fp;
	WNum ee;
	WNum nn;
	int f;
	ComplexNumber result;
	WNum angle,magnitude;
	WNum pi;
	work = new ComplexNumber(me);
	if(work.mc_phasor){
		result=work;
	}else{
		// fp sets the precision of π and theta, while f only feeds the default nn and ee.
		fp = work.FractionDigits;
		if(0 != WNum.m_xor_fp){
			f = WNum.m_xor_fp;
		}else{
			f = work.FractionDigits;
		}
		if(null != (object)WNum.m_xor_nn){
			nn = WNum.m_xor_nn;
		}else{
			nn = new WNum(10, "20", f);
		}
		if(null != (object)WNum.m_xor_ee){
			ee = WNum.m_xor_ee;
		}else{
			ee = WNum.EPSILON(f, f);
		}
		if(50 < fp){
			pi = WNum.calcPI(fp);
		}else{
			pi = WNum.PI50(fp);
		}
		magnitude = ComplexNumber.Magnitude(me);
		angle = ComplexNumber.theta(me, nn, ee, fp, pi);
		work = new ComplexNumber();
		work.Assign(magnitude);
		work.Imaginary = angle;
		// setTheta below sets the flag to true after folding the angle.
		work.mc_phasor = false;
		ComplexNumber.setTheta(work);
		result = work;
	}
	return result;
}
/// <summary>
/// Like ToPhasor, this returns a copy sharing Imaginary when no conversion is needed.
/// </summary>
public static ComplexNumber ToOrthogonal(ComplexNumber me)
{
	ComplexNumber work;
	int fp;
	WNum ee;
	WNum nn;
	int f;
	WNum cos;
	ComplexNumber result;
	WNum sin;
	WNum magnitude,angle;
	WNum pi;
	work = new ComplexNumber(me);
	if(!work.mc_phasor){
		result=work;
	}else{
		fp = work.FractionDigits;
		if(0 != WNum.m_xor_fp){
			f = WNum.m_xor_fp;
		}else{
			f = work.FractionDigits;
		}
		if(null != (object)WNum.m_xor_nn){
			nn = WNum.m_xor_nn;
		}else{
			nn = new WNum(10, "20", f);
		}
		if(null != (object)WNum.m_xor_ee){
			ee = WNum.m_xor_ee;
		}else{
			ee = WNum.EPSILON(f, f);
		}
		if(50 < fp){
			pi = WNum.calcPI(fp);
		}else{
			pi = WNum.PI50(fp);
		}
		magnitude = me;
		angle = me.Imaginary;
		cos = WNum.calcCos(angle, nn, ee, fp, pi);
		sin = WNum.calcSin(angle, nn, ee, fp, pi);
		work = new ComplexNumber();
		// real = magnitude·cos(angle) and imaginary = magnitude·sin(angle). For example, magnitude
		// 2 at angle 0 gives 2+0i.
		work.Assign(cos * magnitude);
		work.Imaginary = sin * magnitude;
		work.mc_phasor = false;
		result = work;
	}
	return result;
}
	}
}
