/*
 * Gives the host two reversible text transforms: a native encode/decode pair and a managed cipher
 * keyed by a string, which turns each character into three output characters. of_encode tries the
 * native pair first and uses the cipher only when a native round trip fails to reproduce the
 * input; it marks cipher output with a leading and trailing "~", which of_decode uses to pick the
 * matching reverse path. The cipher depends on the nested in_ns helper for hex conversion, so
 * create must run before of_encrypt or of_decrypt.
 */
using System;
using System.Text;
using System.Runtime.InteropServices;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using PB = Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroupAttribute("n_sys_cryptsrv",PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl",null,"sqdataserviceamor3")]
internal class c__n_sys_cryptsrv : c__n_sys_basesrv
{
	/// <summary>
	/// The native routine rewrites the ANSI buffer passed to it in place; encode and decode read
	/// the result back out of the same builder.
	/// </summary>
	[DllImport("pablo.dll", EntryPoint="Encode", CharSet=CharSet.Ansi)]
	public static extern void __PBExternal_encode(System.Text.StringBuilder s_txt);

	[DllImport("pablo.dll", EntryPoint="Decode", CharSet=CharSet.Ansi)]
	public static extern void __PBExternal_decode(System.Text.StringBuilder s_txt);


	/// <summary>
	/// A null PBString sends a null builder to the native call and leaves s_txt as it was. A
	/// missing library or entry point is turned into a PowerBuilder runtime error rather than a
	/// .NET exception.
	/// </summary>
	public virtual void encode(ref PBString s_txt) 
	{
		System.Text.StringBuilder x_s_txt = null;

		try
		{
			if (!s_txt.Null)
			{
				x_s_txt = new System.Text.StringBuilder(s_txt.Length);
				x_s_txt.Append(s_txt.Value);
			}

			__PBExternal_encode(x_s_txt);

			if (x_s_txt != null)
			s_txt = x_s_txt.ToString();
		}
		catch (System.DllNotFoundException) {
			PBRuntimeError.Throw(RuntimeErrorCode.Function_DllLoadFailure, new object[] { "pablo.dll" });
		}
		catch (System.EntryPointNotFoundException) {
			PBRuntimeError.Throw(RuntimeErrorCode.Function_Notfound, new object[] { "Encode;Ansi" });
		}
	}

	/// <summary>
	/// Mirrors encode, including the null handling and the error mapping, but calls the native
	/// Decode routine.
	/// </summary>
	public virtual void decode(ref PBString s_txt) 
	{
		System.Text.StringBuilder x_s_txt = null;

		try
		{
			if (!s_txt.Null)
			{
				x_s_txt = new System.Text.StringBuilder(s_txt.Length);
				x_s_txt.Append(s_txt.Value);
			}

			__PBExternal_decode(x_s_txt);

			if (x_s_txt != null)
			s_txt = x_s_txt.ToString();
		}
		catch (System.DllNotFoundException) {
			PBRuntimeError.Throw(RuntimeErrorCode.Function_DllLoadFailure, new object[] { "pablo.dll" });
		}
		catch (System.EntryPointNotFoundException) {
			PBRuntimeError.Throw(RuntimeErrorCode.Function_Notfound, new object[] { "Decode;Ansi" });
		}
	}
	[PBEventAttribute("n_sys_cryptsrv")]
	public virtual void n_sys_cryptsrv() {}

	public c__n_sys_cryptsrv() : base()
	{
		_init();
	}

	/// <summary>
	/// An unbounded any array becomes a fresh instance filled through FromUnboundedAnyArray, or
	/// null when that call reports nothing filled. Any other value is cast directly.
	/// </summary>
	public static explicit operator c__n_sys_cryptsrv(PBAny v) {
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
			c__n_sys_cryptsrv PBParentFor_this = new c__n_sys_cryptsrv();
			if (PBParentFor_this.FromUnboundedAnyArray(a) > 0)
				return PBParentFor_this;
			else
				return null;
		}
		else
			return (c__n_sys_cryptsrv)(v.Value);
	}
	public virtual PBString of_encode(PBString as_text) 
	{
		// The result is accepted only if the native decode gives back the exact input; otherwise
		// the managed cipher is used.
		if(of_dodecode(this.of_doencode(as_text))!=as_text)
		{
			// The tildes mark the cipher form so that of_decode sends it to of_decrypt instead of
			// the native decode.
			as_text =(new PBString("~" )+this.of_encrypt(as_text))+new PBString( "~");
		}
		else
		{
			as_text = this.of_doencode(as_text);
		}
		return as_text;
	}
	public virtual PBString of_encrypt(PBString as_text,PBString as_key) 
	{
		PBInt li_len=PBInt.DefaultValue;
		PBInt li_cnt=PBInt.DefaultValue;
		PBString ls_temp=PBString.DefaultValue;
		PBString ls_hex=PBString.DefaultValue;

		li_len = (PBInt)PBSystemFunctions.Len(as_text);
		li_cnt = new PBInt(1);
		while((bool)(li_cnt <= li_len))
		{
			// The check character is taken from the key at position ((i + n) mod keylength) + 1,
			// where n is the text length. Example: text "A" with key "specialkey" gives i=1 and
			// n=1, so (1+1) mod 10 + 1 = 3, which selects 'e'.
			ls_temp = ls_temp + PBSystemFunctions.Mid(as_key,(PBLong)((PBDouble)PBSystemFunctions.Mod((PBDouble)((PBDouble)li_cnt+(PBLong)li_len),(PBDouble)(PBSystemFunctions.Len(as_key)))+(PBDouble)new PBInt(1)),(PBLong)new PBInt(1));
			// Each character is stored as the hex of 255 minus its code. For 'A' (65) that is the
			// hex of 190, so "A" becomes "e" followed by two hex digits.
			ls_hex = in_ns.of_hex((PBULong)new PBInt(255)-(PBULong)PBSystemFunctions.Asc(PBSystemFunctions.Mid(as_text,(PBLong)li_cnt,(PBLong)new PBInt(1))));
			// Values below 16 produce one hex digit and are padded so that every group stays
			// exactly three characters long.
			if(PBSystemFunctions.Len(ls_hex)==(PBLong)new PBInt(1))
			{
				ls_hex = new PBString("0")+ls_hex;
			}
			/*  Umkodieren  */  
			ls_temp = ls_temp + ls_hex;
	
			li_cnt += new PBInt(1);
		}
		return ls_temp;
	}
	public virtual PBString of_decrypt(PBString as_text,PBString as_key) 
	{
		PBBoolean lb_error = new PBBoolean(true);
		PBInt li_len=PBInt.DefaultValue;
		PBInt li_cnt=PBInt.DefaultValue;
		PBInt li_pos=PBInt.DefaultValue;
		PBString ls_temp=PBString.DefaultValue;
		PBString ls_hex=PBString.DefaultValue;
		PBString ls_help=PBString.DefaultValue;
		PBString ls_return=PBString.DefaultValue;
		c__exu_sys lnv_error = null;


		// Input whose length is not a multiple of three skips the loop entirely. The method then
		// returns ls_temp still at its default value, without raising an error.
		if(PBSystemFunctions.Mod((PBDouble)(li_len = (PBInt)PBSystemFunctions.Len(as_text)), new PBInt(3)) == new PBInt(0))
		{
			li_len = (PBInt)(li_len/new PBInt(3));
			li_cnt = new PBInt(1);
			while((bool)(li_cnt <= li_len))
			{
				// This is the start of group i: for i=2 the position is (2-1)*3+1 = 4.
				li_pos = (PBInt)(((PBLong) li_cnt - (PBLong)new PBInt(1))*(PBLong)new PBInt(3) + (PBLong)new PBInt(1));
				// The first character of each group must equal the key character that of_encrypt
				// would have chosen. li_len now holds the character count, which equals the n used
				// during encryption.
				ls_hex = PBSystemFunctions.Mid(as_text, (PBLong)li_pos, (PBLong)new PBInt(1));
				
				/*  Cäsara entschlüsseln   */
				if(PBSystemFunctions.Mid(as_key,(PBLong)(PBSystemFunctions.Mod((PBDouble)((PBLong)li_cnt + (PBLong)li_len), (PBDouble) PBSystemFunctions.Len(as_key))+(PBDouble)new PBInt(1)),(PBLong)new PBInt(1))!=ls_hex)
				{
					lb_error = new PBBoolean(false);
					break;
				}
			
				ls_help = PBSystemFunctions.Mid(as_text, (PBLong)li_pos + (PBLong)new PBInt(1), (PBLong)new PBInt(2));
				// The two hex digits are parsed and subtracted from 255, which reverses the step
				// in of_encrypt.
				ls_temp = ls_temp + PBSystemFunctions.String(PBSystemFunctions.Char((PBULong)new PBInt(255)- (in_ns.of_longofhex(ls_help))));
				li_cnt += new PBInt(1);
			}
			
		}
		if(lb_error == new PBBoolean(true))
		{
			ls_return = ls_temp;
		}
		else
		{
			// A key mismatch stops decoding and throws c__exu_sysE with the class name plus
			// ".of_Decrypt". This includes text that was encrypted with a different key.
			lnv_error =(c__exu_sys)CreateInstance(typeof(c__exu_sys));
			( (PBThrowable) lnv_error).SetMessage(( ClassName()+new PBString(".of_Decrypt")));
			throw new c__exu_sysE(lnv_error);
		}
	
		return ls_return;
	}
	public virtual PBString of_encrypt(PBString as_text) 
	{
		return this.of_encrypt(as_text,default_crypt_key);
	}
	/// <summary>
	/// Both one-argument overloads use this key, so changing it makes previously stored cipher text
	/// fail the key check in of_decrypt.
	/// </summary>
	[PBConstantAttribute]
	public static PBString default_crypt_key=new PBString("0FA8EB6CD14");
	public virtual PBString of_decrypt(PBString as_text) 
	{
		return this.of_decrypt(as_text,default_crypt_key);
	}
	public virtual PBString of_decode(PBString as_text) 
	{
		if (PBSystemFunctions.Left(as_text,(PBLong)new PBInt(1))==new PBString("~")&PBSystemFunctions.Right(as_text,(PBLong)new PBInt(1))==new PBString("~"))
		{
			// The tildes are stripped from both ends before decryption.
			as_text = this.of_decrypt(PBSystemFunctions.Mid(as_text,(PBLong)new PBInt(2),(PBSystemFunctions.Len(as_text)-(PBLong)new PBInt(2))));
		}
		else
		{
			as_text = this.of_dodecode(as_text);
		}
		return as_text;
	}
	public virtual PBString of_doencode(PBString as_text) 
	{
		encode(ref as_text);
	
		return as_text;
	}
	public virtual PBString of_dodecode(PBString as_text) 
	{
		decode(ref as_text);
	
		return as_text;
	}
	/// <summary>
	/// This helper supplies of_hex and of_longofhex to the cipher methods. The outer create builds
	/// it and the outer destroy releases it.
	/// </summary>
	public class c__in_ns : c__n_sys_numericalsrv
	{
		[PBEventAttribute("create")]
		public override void create() 
		{
			base.create();
		}

		[PBEventAttribute("destroy")]
		public override void destroy() 
		{
			base.destroy();
		}

		public c__in_ns() : base()
		{
			_init();
		}

		public static explicit operator c__n_sys_cryptsrv.c__in_ns(PBAny v) {
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
				c__n_sys_cryptsrv.c__in_ns PBParentFor_this = new c__n_sys_cryptsrv.c__in_ns();
				if (PBParentFor_this.FromUnboundedAnyArray(a) > 0)
					return PBParentFor_this;
				else
					return null;
			}
			else
				return (c__n_sys_cryptsrv.c__in_ns)(v.Value);
		}
	}
	[PBEventAttribute("create")]
	public override void create() 
	{
		base.create();
		// in_ns is created only after the base create has run.
		this.in_ns = (c__n_sys_cryptsrv.c__in_ns)this.CreateInstance(this, "c__in_ns");	
	}

	[PBEventAttribute("destroy")]
	public override void destroy() 
	{	
		base.destroy();
		((IPBSession)PBSession.CurrentSession).DestroyObject(this.in_ns);	
	}
	/// <summary>
	/// This field stays null until create runs, and of_encrypt and of_decrypt dereference it.
	/// </summary>
	public c__n_sys_cryptsrv.c__in_ns in_ns = null;
	/// <summary>
	/// Runs the base checks first and continues only if they return ok. It then round-trips
	/// uppercase and lowercase letters, umlauts, punctuation and digits through both the encode
	/// pair and the keyed cipher, and appends a message to as_errors for each pair whose output
	/// differs from its input.
	/// </summary>
	[PBEventAttribute("ue_testobject")]
	public override PBInt ue_testobject__ARRAY_string( [PBArrayAttribute(typeof(PBString))] ref PBArray as_errors ) 
	{
		PBInt li_rc = c__const.ok;
		PBString ls_base= new PBString("ABCDEFGHIJKLMNOPQRSTUVWXYZÜÄÖ");
		PBString ls_lower=PBString.DefaultValue;
		PBString ls_sonderzeichen=new PBString("!\"§$%&/()=1234567890");
		PBString ls_test=PBString.DefaultValue;
		PBString ls_result=PBString.DefaultValue;
		PBInt PBSelfFor_this = PBInt.DefaultValue;

		PBSelfFor_this = base.ue_testobject__ARRAY_string(ref as_errors);
		li_rc = PBSelfFor_this;
	
		if((PBLong)li_rc == c__const.ok )
		{
			ls_lower = PBSystemFunctions.Lower(ls_base);
			ls_test= ls_base + ls_lower + ls_sonderzeichen;
			ls_result=this.of_encode(ls_test);
			ls_result = this.of_decode(ls_result);
			if(ls_test!=ls_result)
			{
				// Extending the array to its upper bound plus one appends the message after any
				// existing entries.
				as_errors[as_errors.Extend( (int)(PBSystemFunctions.UpperBound(as_errors)+(PBLong)new PBInt(1)))]= new PBString("n_sys_CryptSrv.of_Encode/of_Decode korrupt.");
				li_rc = c__const.error;
			}
	
			ls_test= ls_base + ls_lower + ls_sonderzeichen;
			ls_result=this.of_encrypt(ls_test,new PBString("specialkey"));
			ls_result = this.of_decrypt(ls_result,new PBString("specialkey"));
			if(ls_test!=ls_result)
			{
				as_errors[as_errors.Extend( (int)(PBSystemFunctions.UpperBound(as_errors)+(PBLong)new PBInt(1)))]= new PBString("n_sys_CryptSrv.of_Encrypt/of_Decrypt korrupt.");
				li_rc = c__const.error;
			}
		}
		return PBSelfFor_this;
	}

}
