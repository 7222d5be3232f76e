/*
 * Passes PowerBuilder strings through two native ANSI functions that rewrite a character buffer in
 * place, and routes the inherited of_dodecode hook through the decode one. encode and decode_mwi
 * copy a non-null PBString into a StringBuilder, call the native entry point, and write the buffer
 * back into the by-ref argument. A null string is sent as a null buffer and left unchanged. If the
 * library or entry point cannot be loaded, the .NET exception becomes a PowerBuilder runtime error
 * that names the missing piece.
 */
using Sybase.PowerBuilder;
using System;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;

namespace sqdataserviceamor3
{
	[PBGroupAttribute("n_mwi_cryptsrv", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal class c__n_mwi_cryptsrv : c__n_sys_cryptsrv
	{
		/// <summary>
		/// Runtime error code raised with the library name when the native library cannot be
		/// loaded.
		/// </summary>
		private const int DllNotFoundErrorCode = 13;

		/// <summary>
		/// Runtime error code raised with the entry name and character set when the library loads
		/// but lacks the function.
		/// </summary>
		private const int EntryPointNotFoundErrorCode = 14;

		/// <summary>
		/// The getter casts whatever the base stores, so a namespace object of another type
		/// assigned through the base would fail the cast here.
		/// </summary>
		public new c__n_mwi_cryptsrv.c__in_ns in_ns
		{
			get
			{
				return (c__n_mwi_cryptsrv.c__in_ns)base.in_ns;
			}
			set
			{
				base.in_ns = value;
			}
		}

		/// <summary>
		/// The StringBuilder is marshalled as an in/out ANSI buffer, so whatever the native code
		/// writes within its capacity becomes the builder's new content.
		/// </summary>
		[DllImport("bririra2.dll", CharSet = CharSet.Ansi, EntryPoint = "Encode")]
		public static extern void __PBExternal_encode(System.Text.StringBuilder s_txt);

		[DllImport("bririra2.dll", CharSet = CharSet.Ansi, EntryPoint = "Decode")]
		public static extern void __PBExternal_decode_mwi(System.Text.StringBuilder s_txt);

		/// <summary>
		/// The capacity is the input length, so for "abc" the native function gets a 3-character
		/// buffer and its output must fit that space.
		/// </summary>
		public virtual void encode(ref PBString s_txt)
		{
			StringBuilder stringBuilder;
			try
			{
				if (!(bool)s_txt.Null)
				{
					stringBuilder = new StringBuilder(s_txt.Length);
					stringBuilder.Append(s_txt.Value);
				}
				else
				{
					stringBuilder = null;
				}
				__PBExternal_encode(stringBuilder);
				if (stringBuilder != null)
				{
					// The result is copied back only for non-null input, so a null string stays
					// null after the call.
					s_txt = (PBString)stringBuilder.ToString();
				}
			}
			catch (DllNotFoundException)
			{
				// Turns the .NET load failure into a PowerBuilder runtime error so PowerBuilder
				// callers can handle it.
				PBRuntimeError.Throw((RuntimeErrorCode)DllNotFoundErrorCode, new object[] { "bririra2.dll" });
			}
			catch (EntryPointNotFoundException)
			{
				PBRuntimeError.Throw((RuntimeErrorCode)EntryPointNotFoundErrorCode, new object[] { "Encode;Ansi" });
			}
		}

		/// <summary>
		/// Same buffer round trip as encode, but through the native Decode entry.
		/// </summary>
		public virtual void decode_mwi(ref PBString s_txt)
		{
			StringBuilder stringBuilder;
			try
			{
				if (!(bool)s_txt.Null)
				{
					stringBuilder = new StringBuilder(s_txt.Length);
					stringBuilder.Append(s_txt.Value);
				}
				else
				{
					stringBuilder = null;
				}
				__PBExternal_decode_mwi(stringBuilder);
				if (stringBuilder != null)
				{
					s_txt = (PBString)stringBuilder.ToString();
				}
			}
			catch (DllNotFoundException)
			{
				PBRuntimeError.Throw((RuntimeErrorCode)DllNotFoundErrorCode, new object[] { "bririra2.dll" });
			}
			catch (EntryPointNotFoundException)
			{
				PBRuntimeError.Throw((RuntimeErrorCode)EntryPointNotFoundErrorCode, new object[] { "Decode;Ansi" });
			}
		}

		[PBEventAttribute("n_mwi_cryptsrv")]
		public virtual PBLong n_mwi_cryptsrv()
		{
			return c__const.ok;
		}

		/// <summary>
		/// as_text is a local copy, so decode_mwi replaces only that copy and the caller's variable
		/// is untouched; the decoded text reaches the caller only through the return value.
		/// </summary>
		public override PBString of_dodecode(PBString as_text)
		{
			this.decode_mwi(ref as_text);
			return as_text;
		}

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

		public c__n_mwi_cryptsrv()
			: base()
		{
			this._init();
		}

		/// <summary>
		/// A PBAny holding an unbounded any array is loaded into a fresh instance, and a load
		/// result of zero or less yields null. Any other content is cast directly.
		/// </summary>
		public static explicit operator c__n_mwi_cryptsrv(PBAny v)
		{
			if (!(v.Value is PBUnboundedAnyArray))
			{
				return (c__n_mwi_cryptsrv)v.Value;
			}
			PBUnboundedAnyArray anyArray = (PBUnboundedAnyArray)v.Value;
			c__n_mwi_cryptsrv result = new c__n_mwi_cryptsrv();
			if (result.FromUnboundedAnyArray(anyArray) <= 0)
			{
				return null;
			}
			return result;
		}

		/// <summary>
		/// Typed instance namespace exposed through in_ns. Its private empty _init hides the base
		/// one, so the constructor's call does nothing beyond the base constructor.
		/// </summary>
		public class c__in_ns : c__n_sys_cryptsrv.c__in_ns
		{
			private new void _init()
			{
			}

			public c__in_ns()
				: base()
			{
				this._init();
			}

			public static explicit operator c__n_mwi_cryptsrv.c__in_ns(PBAny v)
			{
				if (!(v.Value is PBUnboundedAnyArray))
				{
					return (c__n_mwi_cryptsrv.c__in_ns)v.Value;
				}
				PBUnboundedAnyArray anyArray = (PBUnboundedAnyArray)v.Value;
				c__n_mwi_cryptsrv.c__in_ns result = new c__n_mwi_cryptsrv.c__in_ns();
				if (result.FromUnboundedAnyArray(anyArray) <= 0)
				{
					return null;
				}
				return result;
			}
		}
	}
}
