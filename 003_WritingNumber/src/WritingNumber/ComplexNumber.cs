using System.Runtime.InteropServices;

namespace WritingNumber
{
	/// <summary>
	/// Complex number whose WNum base holds the real part, or the magnitude when mc_phasor is true;
	/// Imaginary holds the imaginary part, or the angle in polar form.
	/// </summary>
	public class ComplexNumber : WNum
	{
public WNum Imaginary;
public bool mc_phasor;
/// <summary>
/// Copies obj into this and returns a second value built the same way. In both, Imaginary is shared
/// with obj, not cloned.
/// </summary>
public ComplexNumber CopyFrom(ComplexNumber obj)
{
	ComplexNumber sst=null;
	Imaginary = new WNum();
	mc_phasor = false;
	this.Base = obj.Base;
	this.Length = obj.Length;
	this.Sign = obj.Sign;
	this.PointPosition = obj.PointPosition;
	this.FractionDigits = obj.FractionDigits;
	this.ErrorCode = obj.ErrorCode;
	this.Digits = (DigitArray)(obj.Digits.Clone());
	this.m_str = (string)(obj.m_str.Clone());
	this.Imaginary.ErrorCode = 256;
	this.Imaginary = obj.Imaginary;
	this.mc_phasor = obj.mc_phasor;
	{sst=new ComplexNumber();sst.Base = obj.Base;
	sst.Length = obj.Length;
	sst.Sign = obj.Sign;
	sst.PointPosition = obj.PointPosition;
	sst.FractionDigits = obj.FractionDigits;
	sst.ErrorCode = obj.ErrorCode;
	sst.Digits = (DigitArray)(obj.Digits.Clone());
	sst.m_str = (string)(obj.m_str.Clone());
	sst.Imaginary.ErrorCode = 256;
	sst.Imaginary = obj.Imaginary;
	sst.mc_phasor = obj.mc_phasor;
	return sst;}
}
public void CopyFrom(ref ComplexNumber result, ComplexNumber obj)
{
	ComplexNumber st=null;
	Imaginary = new WNum();
	mc_phasor = false;
	this.Base = obj.Base;
	this.Length = obj.Length;
	this.Sign = obj.Sign;
	this.PointPosition = obj.PointPosition;
	this.FractionDigits = obj.FractionDigits;
	this.ErrorCode = obj.ErrorCode;
	this.Digits = (DigitArray)(obj.Digits.Clone());
	this.m_str = (string)(obj.m_str.Clone());
	this.Imaginary.ErrorCode = 256;
	this.Imaginary = obj.Imaginary;
	this.mc_phasor = obj.mc_phasor;
	st = new ComplexNumber();
	st.Imaginary = new WNum();
	st.mc_phasor = false;
	st.Base = obj.Base;
	st.Length = obj.Length;
	st.Sign = obj.Sign;
	st.PointPosition = obj.PointPosition;
	st.FractionDigits = obj.FractionDigits;
	st.ErrorCode = obj.ErrorCode;
	st.Digits = (DigitArray)(obj.Digits.Clone());
	st.m_str = (string)(obj.m_str.Clone());
	st.Imaginary.ErrorCode = 256;
	st.Imaginary = obj.Imaginary;
	st.mc_phasor = obj.mc_phasor;
	result = new ComplexNumber(st);
}
/// <summary>
/// Takes the real part from obj and resets this to orthogonal form; the ErrorCode of the new
/// imaginary part is set to 256.
/// </summary>
public ComplexNumber Assign(WNum obj)
{
	ComplexNumber x=null;
	Imaginary = new WNum();
	mc_phasor = false;
	this.Base = obj.Base;
	this.Length = obj.Length;
	this.Sign = obj.Sign;
	this.PointPosition = obj.PointPosition;
	this.FractionDigits = obj.FractionDigits;
	this.ErrorCode = obj.ErrorCode;
	this.Digits = (DigitArray)(obj.Digits.Clone());
	this.m_str = (string)(obj.m_str.Clone());
	this.Imaginary.ErrorCode = 256;
	{x=new ComplexNumber();x.Imaginary = new WNum();
	x.mc_phasor = false;
	x.Base = obj.Base;
	x.Length = obj.Length;
	x.Sign = obj.Sign;
	x.PointPosition = obj.PointPosition;
	x.FractionDigits = obj.FractionDigits;
	x.ErrorCode = obj.ErrorCode;
	x.Digits = (DigitArray)(obj.Digits.Clone());
	x.m_str = (string)(obj.m_str.Clone());
	x.Imaginary.ErrorCode = 256;
	return x;}
}
public void CopyFrom(ref ComplexNumber result, WNum obj)
{
	ComplexNumber st=null;
	Imaginary = new WNum();
	mc_phasor = false;
	this.Base = obj.Base;
	this.Length = obj.Length;
	this.Sign = obj.Sign;
	this.PointPosition = obj.PointPosition;
	this.FractionDigits = obj.FractionDigits;
	this.ErrorCode = obj.ErrorCode;
	this.Digits = (DigitArray)(obj.Digits.Clone());
	this.m_str = (string)(obj.m_str.Clone());
	this.Imaginary.ErrorCode = 256;
	st=new ComplexNumber();
	st.Imaginary = new WNum();
	st.mc_phasor = false;
	st.Base = obj.Base;
	st.Length = obj.Length;
	st.Sign = obj.Sign;
	st.PointPosition = obj.PointPosition;
	st.FractionDigits = obj.FractionDigits;
	st.ErrorCode = obj.ErrorCode;
	st.Digits = (DigitArray)(obj.Digits.Clone());
	st.m_str = (string)(obj.m_str.Clone());
	st.Imaginary.ErrorCode = 256;
	result = new ComplexNumber(st);
}
public ComplexNumber op_Assign(ComplexNumber obj)
{
	ComplexNumber sst=null;
	ComplexNumber tmp=null;
	this.CopyFrom(ref tmp, obj);
	this.Imaginary = obj.Imaginary;
	this.mc_phasor = obj.mc_phasor;
	{sst=new ComplexNumber();sst.CopyFrom(ref tmp, obj);
	sst.Imaginary = obj.Imaginary;
	sst.mc_phasor = obj.mc_phasor;
	return sst;}
}
public void op_Assign(ref ComplexNumber result, ComplexNumber obj)
{
	ComplexNumber st=null;
	this.CopyFrom(new ComplexNumber(obj));
	this.Imaginary = obj.Imaginary;
	this.mc_phasor = obj.mc_phasor;
	st=new ComplexNumber();
	st.CopyFrom(new ComplexNumber(obj));
	st.Imaginary = obj.Imaginary;
	st.mc_phasor = obj.mc_phasor;
	result = new ComplexNumber(st);
}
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
/// When polar is true, rlobj is taken as the magnitude and imobj as the angle, and setTheta reduces
/// the angle into -pi..pi.
/// </summary>
public ComplexNumber(WNum rlobj, WNum imobj, [MarshalAs(UnmanagedType.U1)]bool polar)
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
/// Only the real digits and m_str are cloned; Imaginary is the same object as in obj, so both
/// values share it.
/// </summary>
public ComplexNumber(ComplexNumber obj)
{
	this.Imaginary = new WNum();
	this.mc_phasor = false;
	this.Base = obj.Base;
	this.Length = obj.Length;
	this.Sign = obj.Sign;
	this.PointPosition = obj.PointPosition;
	this.FractionDigits = obj.FractionDigits;
	this.ErrorCode = obj.ErrorCode;
	this.Digits = (DigitArray)(obj.Digits.Clone());
	this.m_str = (string)(obj.m_str.Clone());
	this.Imaginary.ErrorCode = 256;
	this.Imaginary = obj.Imaginary;
	this.mc_phasor = obj.mc_phasor;
}
public static void setPhasor(ComplexNumber me, [MarshalAs(UnmanagedType.U1)]bool polar)
{
	me.mc_phasor = polar;
}
/// <summary>
/// Puts the angle of a polar value into the range from -pi to pi and marks the value as polar; the
/// magnitude is copied back unchanged.
/// </summary>
public static void setTheta(ComplexNumber me)
{
	WNum lc=null;
	WNum im;
	int o;
	WNum thn,pii;
	WNum stl=null;
	lc=null;
	WNum zrs=null;
	pii=null;
	thn=null;
	im=null;
	// Pi is computed to the real part's FractionDigits, so the angle is reduced at the precision
	// of the magnitude.
	o = me.FractionDigits;
	stl = new WNum(me);
	lc = new WNum(me.Imaginary);
	zrs = new WNum(10, "0", o);
	pii = new WNum(10, "2", o);
	thn = new WNum();
	im = new WNum();
	if(50 < o){
		im = WNum.calcPI(o);
	}else{
		im = WNum.PI50(o);
	}
	thn = im * pii;
	// After the remainder by 2*pi the angle can still lie outside -pi..pi; one shift by 2*pi
	// brings it back, e.g. 4 becomes 4 - 6.283... = -2.283...
	lc = lc % thn;
	if(lc < -im){
		lc = thn + lc;
	}else if(im < lc){
		lc = -thn + lc;
	}
	me.Assign(stl);
	me.Imaginary = lc;
	me.mc_phasor = true;
}
/// <summary>
/// Equality compares both stored parts directly with no form conversion, so a polar value and the
/// same number in orthogonal form do not compare equal.
/// </summary>
public static bool operator ==(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber cF;
	ComplexNumber st=null;
	cF=null;
	st = new ComplexNumber(me);
	cF = new ComplexNumber(obj);
	bool bl = (((WNum)st == (WNum)cF) && (st.Imaginary == cF.Imaginary) ? true : false);
	return bl;
}
public static bool operator !=(ComplexNumber me, ComplexNumber obj)
{
	bool bl = (!(me == obj) ? true : false);
	return bl;
}
/// <summary>
/// Ordering compares magnitudes only, so 3+4i and 5 are neither less nor greater than each other,
/// but == still reports them unequal.
/// </summary>
public static bool operator <(ComplexNumber me, ComplexNumber obj)
{
	WNum rhs;
	WNum lc=null;
	rhs=null;
	lc = Magnitude(me);
	rhs = Magnitude(obj);
	bool bl = (lc < rhs ? true : false);
	return bl;
}
public static bool operator <=(ComplexNumber me, ComplexNumber obj)
{
	WNum rhs;
	WNum lc=null;
	rhs=null;
	lc = Magnitude(me);
	rhs = Magnitude(obj);
	bool bl = (lc <= rhs ? true : false);
	return bl;
}
public static bool operator >(ComplexNumber me, ComplexNumber obj)
{
	bool bl = (!(me <= obj) ? true : false);
	return bl;
}
public static bool operator >=(ComplexNumber me, ComplexNumber obj)
{
	bool bl = (!(me < obj) ? true : false);
	return bl;
}
/// <summary>
/// The WNum operand is promoted to a complex number with a zero imaginary part at the same base and
/// FractionDigits.
/// </summary>
public static ComplexNumber operator -(ComplexNumber me, WNum obj)
{
	ComplexNumber rhs=null;
	rhs = new ComplexNumber(obj, new WNum(obj.Base, "0", obj.FractionDigits));
	ComplexNumber resst = me - rhs;
	return resst;
}
/// <summary>
/// Both operands are brought to orthogonal form first; the result takes the form of the left
/// operand, whatever the right operand's form.
/// </summary>
public static ComplexNumber operator -(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber result;
	ComplexNumber obja=null;
	ComplexNumber objb=null;
	result=null;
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
	ComplexNumber resst = result;
	return resst;
}
public static ComplexNumber operator -(ComplexNumber me)
{
	ComplexNumber result;
	ComplexNumber obja=null;
	result=null;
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
	ComplexNumber resst = result;
	return resst;
}
public static ComplexNumber operator +(ComplexNumber me, WNum obj)
{
	ComplexNumber rhs=null;
	rhs = new ComplexNumber(obj, new WNum(obj.Base, "0", obj.FractionDigits));
	ComplexNumber resst = me + rhs;
	return resst;
}
public static ComplexNumber operator +(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber result;
	ComplexNumber obja=null;
	ComplexNumber objb=null;
	result=null;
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
	ComplexNumber resst = result;
	return resst;
}
public static ComplexNumber operator *(ComplexNumber me, WNum obj)
{
	ComplexNumber rhs=null;
	rhs = new ComplexNumber(obj, new WNum(obj.Base, "0", obj.FractionDigits));
	ComplexNumber resst = me * rhs;
	return resst;
}
/// <summary>
/// (a+bi)(c+di) = (ac-bd) + (ad+bc)i, worked out on orthogonal parts.
/// </summary>
public static ComplexNumber operator *(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber obja=null;
	ComplexNumber result;
	ComplexNumber objb=null;
	result=null;
	obja = new ComplexNumber(me);
	objb = new ComplexNumber(obj);
	if(me.mc_phasor){
		obja = ComplexNumber.ToOrthogonal(obja);
	}
	if(obj.mc_phasor){
		objb = ComplexNumber.ToOrthogonal(objb);
	}
	result = new ComplexNumber();
	result.Assign((WNum)obja * (WNum)objb - obja.Imaginary * objb.Imaginary);
	result.Imaginary = obja.Imaginary * (WNum)objb + (WNum)obja * objb.Imaginary;
	if(me.mc_phasor){
		result = ComplexNumber.ToPhasor(result);
	}
	ComplexNumber resst = result;
	return resst;
}
public static ComplexNumber operator /(ComplexNumber me, WNum obj)
{
	ComplexNumber rhs=null;
	rhs = new ComplexNumber(obj, new WNum(obj.Base, "0", obj.FractionDigits));
	ComplexNumber resst = me / rhs;
	return resst;
}
/// <summary>
/// Divides by multiplying with the conjugate: ((ac+bd) + (bc-ad)i) / (c*c+d*d), where sqabs gives
/// c*c+d*d. For a zero divisor the result is whatever WNum division gives for a zero denominator.
/// </summary>
public static ComplexNumber operator /(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber obja=null;
	ComplexNumber objb=null;
	ComplexNumber result;
	WNum list=null;
	obja = new ComplexNumber(me);
	objb = new ComplexNumber(obj);
	if(me.mc_phasor){
		obja = ComplexNumber.ToOrthogonal(obja);
	}
	if(obj.mc_phasor){
		objb = ComplexNumber.ToOrthogonal(objb);
	}
	result = new ComplexNumber();
	list = sqabs(objb);
	result.Assign((((WNum)obja * (WNum)objb + obja.Imaginary * objb.Imaginary) / list));
	result.Imaginary = (obja.Imaginary * (WNum)objb - (WNum)obja * objb.Imaginary) / list;
	if(me.mc_phasor){
		result = ComplexNumber.ToPhasor(result);
	}
	ComplexNumber resst = result;
	return resst;
}
public static ComplexNumber operator ^(ComplexNumber me, WNum obj)
{
	ComplexNumber rhs=null;
	rhs = new ComplexNumber(obj, new WNum(obj.Base, "0", obj.FractionDigits));
	ComplexNumber resst = me ^ rhs;
	return resst;
}
/// <summary>
/// For a = r*e^(i*p) and w = x+yi, a^w has magnitude r^x * e^(-p*y) and angle y*ln(r) + x*p; the
/// angle is reduced again by the polar constructor.
/// </summary>
public static ComplexNumber operator ^(ComplexNumber me, ComplexNumber obj)
{
	ComplexNumber obja=null;
	ComplexNumber objb=null;
	int zh;
	WNum q;
	WNum r=null;
	q=null;
	ComplexNumber lg;
	WNum th,nr,pw;
	WNum nm=null;
	pw=null;
	nr=null;
	th=null;
	WNum er,im;
	WNum sl=null;
	im=null;
	er=null;
	lg=null;
	obja = new ComplexNumber(me);
	objb = new ComplexNumber(obj);
	r=null;
	q=null;
	// The static m_xor_fp, m_xor_nn and m_xor_ee override the working precision, the n argument
	// and the epsilon when set; otherwise the left operand's FractionDigits, 20 and EPSILON are
	// used.
	if(0 != WNum.m_xor_fp){
		zh = WNum.m_xor_fp;
	}else{
		zh = obja.FractionDigits;
	}
	if(null != (object)WNum.m_xor_nn){
		r = WNum.m_xor_nn;
	}else{
		r = new WNum(10, "20", zh);
	}
	if(null != (object)WNum.m_xor_ee){
		q = WNum.m_xor_ee;
	}else{
		q = WNum.EPSILON(zh, zh);
	}
	nm=null;
	pw=null;
	nr=null;
	th=null;
	if(!obja.mc_phasor){
		obja = ComplexNumber.ToPhasor(obja);
	}
	nm = obja;
	pw = obja.Imaginary;
	if(objb.mc_phasor){
		objb = ComplexNumber.ToOrthogonal(objb);
	}
	nr = objb;
	th = objb.Imaginary;
	sl = WNum.calcExp(pw * -th, r, q, zh);
	im = (nm ^ nr) * sl;
	er = th * WNum.calcLog(nm, r, q, zh) + nr * pw;
	lg = new ComplexNumber(im, er, true);
	// The result is returned in the same form as the left operand.
	if(!me.mc_phasor){
		lg = ComplexNumber.ToOrthogonal(lg);
	}
	ComplexNumber resst = lg;
	return resst;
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
/// Natural log of a complex number: ln(r) + i*theta, returned in orthogonal form. The angle is the
/// stored reduced angle, so only the principal value is given.
/// </summary>
public static ComplexNumber calcLog(ComplexNumber me, WNum n, WNum eps, int fp)
{
	ComplexNumber copy=null;
	ComplexNumber lg;
	WNum bs,oh,ae;
	WNum st=null;
	ae=null;
	lg=null;
	oh=null;
	bs=null;
	copy = new ComplexNumber(me);
	if(!copy.mc_phasor){
		copy = ComplexNumber.ToPhasor(copy);
	}
	st = new WNum(n);
	ae = new WNum(eps);
	lg = new ComplexNumber();
	oh = copy;
	bs = WNum.calcLog(oh, st, ae, fp);
	lg.Assign(bs);
	lg.Imaginary = copy.Imaginary;
	lg.mc_phasor = false;
	ComplexNumber resst = lg;
	return resst;
}
/// <summary>
/// Squared magnitude; in polar form this is the stored magnitude squared, in orthogonal form re*re
/// + im*im.
/// </summary>
public static WNum sqabs(ComplexNumber me)
{
	WNum re=null;
	WNum resst,list;
	WNum im=null;
	list=null;
	re = new WNum((WNum)me);
	if(me.mc_phasor){
		resst = re * re;
	}else{
		im = me.Imaginary;
		list = re * re + im * im;
		resst = list;
	}
	return resst;
}
/// <summary>
/// In polar form the stored magnitude is returned as is, with no copy; in orthogonal form the
/// square root is taken as a power of 0.5 at the real part's FractionDigits.
/// </summary>
public static WNum Magnitude(ComplexNumber me)
{
	WNum re=null;
	WNum resst,list,hu;
	WNum im=null;
	hu=null;
	list=null;
	if(me.mc_phasor){
		resst = me;
	}else{
		re = new WNum((WNum)me);
		im = new WNum(me.Imaginary);
		hu = new WNum(10, "0.5", re.FractionDigits);
		list = (re * re + im * im) ^ hu;
		resst = list;
	}
	return resst;
}
/// <summary>
/// Angle of the number. In orthogonal form it is taken from calcAtan2 with the real part first and
/// the imaginary part second.
/// </summary>
public static WNum theta(ComplexNumber me, WNum n, WNum eps, int fp, WNum pi)
{
	WNum resst,ut,ln;
	WNum im=null;
	ln=null;
	ut=null;
	if(me.mc_phasor){
		resst = me.Imaginary;
	}else{
		im = new WNum((WNum)me);
		ln = new WNum(me.Imaginary);
		ut = WNum.calcAtan2(im, ln, n, eps, fp, pi);
		resst = ut;
	}
	return resst;
}
/// <summary>
/// Converts to polar form; a value already polar is returned as a copy. The magnitude and angle are
/// read from the argument me, not from the working copy.
/// </summary>
public static ComplexNumber ToPhasor(ComplexNumber me)
{
	ComplexNumber work=null;
	int fp;
	WNum q;
	WNum epsilon=null;
	q=null;
	int fp2;
	ComplexNumber e=null;
	WNum y,s;
	WNum o=null;
	WNum pi=null;
	y=null;
	s=null;
	work = new ComplexNumber(me);
	if(work.mc_phasor){
		e=work;
	}else{
		fp = work.FractionDigits;
		epsilon=null;
		q=null;
		if(0 != WNum.m_xor_fp){
			fp2 = WNum.m_xor_fp;
		}else{
			fp2 = work.FractionDigits;
		}
		if(null != (object)WNum.m_xor_nn){
			epsilon = WNum.m_xor_nn;
		}else{
			epsilon = new WNum(10, "20", fp2);
		}
		if(null != (object)WNum.m_xor_ee){
			q = WNum.m_xor_ee;
		}else{
			q = WNum.EPSILON(fp2, fp2);
		}
		o = new WNum(10, "0", fp);
		pi = new WNum();
		if(50 < fp){
			pi = WNum.calcPI(fp);
		}else{
			pi = WNum.PI50(fp);
		}
		// setTheta below both reduces the angle and sets mc_phasor, so mc_phasor stays false until
		// then.
		s = ComplexNumber.Magnitude(me);
		y = ComplexNumber.theta(me, epsilon, q, fp, pi);
		work = new ComplexNumber();
		work.Assign(s);
		work.Imaginary = y;
		work.mc_phasor = false;
		ComplexNumber.setTheta(work);
		e = work;
	}
	return e;
}
/// <summary>
/// Converts to orthogonal form as r*cos(theta) + r*sin(theta)i; a value already orthogonal is
/// returned as a copy.
/// </summary>
public static ComplexNumber ToOrthogonal(ComplexNumber me)
{
	ComplexNumber work=null;
	int fp;
	WNum q;
	WNum epsilon=null;
	q=null;
	int fp2;
	WNum tl;
	ComplexNumber rs;
	WNum cs=null;
	tl=null;
	WNum x,c;
	WNum pi=null;
	WNum m=null;
	c=null;
	x=null;
	work = new ComplexNumber(me);
	if(!work.mc_phasor){
		rs=work;
	}else{
		fp = work.FractionDigits;
		epsilon=null;
		q=null;
		if(0 != WNum.m_xor_fp){
			fp2 = WNum.m_xor_fp;
		}else{
			fp2 = work.FractionDigits;
		}
		if(null != (object)WNum.m_xor_nn){
			epsilon = WNum.m_xor_nn;
		}else{
			epsilon = new WNum(10, "20", fp2);
		}
		if(null != (object)WNum.m_xor_ee){
			q = WNum.m_xor_ee;
		}else{
			q = WNum.EPSILON(fp2, fp2);
		}
		m = new WNum(10, "0", fp);
		tl = new WNum();
		cs = new WNum();
		pi = new WNum();
		if(50 < fp){
			pi = WNum.calcPI(fp);
		}else{
			pi = WNum.PI50(fp);
		}
		x = me;
		c = me.Imaginary;
		tl = WNum.calcCos(c, epsilon, q, fp, pi);
		cs = WNum.calcSin(c, epsilon, q, fp, pi);
		work = new ComplexNumber();
		work.Assign(tl * x);
		work.Imaginary = cs * x;
		work.mc_phasor = false;
		rs = work;
	}
	return rs;
}
	}
}
