/*
 * Keeps a set of distinct values of mixed types in one string and answers membership by substring
 * search. Each value becomes a key wrapped in asterisks; strings are also put in single quotes
 * with embedded quotes doubled, and date-times are formatted through the application's transaction
 * object. of_addtolist rejects null or empty input and values already present, otherwise it
 * appends the key. of_isinlist searches is_list for the same key, and of_reset empties it. Long
 * and long long values give identical keys, so 5 added as one type is found as the other.
 */
using System;
using Sybase.PowerBuilder; 


[Sybase.PowerBuilder.PBGroupAttribute("n_sys_uniquelist", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
		[Sybase.PowerBuilder.PBAutoInstantiateAttribute]
	internal class c__n_sys_uniquelist : c__n_sys 
	{
		/// <summary>
		/// The whole set as concatenated keys; after adding 5, 12 and O'Neil it holds
		/// "*5**12**'O''Neil'*".
		/// </summary>
		public Sybase.PowerBuilder.PBString is_list;
		[Sybase.PowerBuilder.PBEventAttribute("n_sys_uniquelist")]
		public virtual void n_sys_uniquelist ()
		{
		}

		public virtual Sybase.PowerBuilder.PBBoolean of_isinlist (Sybase.PowerBuilder.PBLong al_value)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			 ls_value=of_getcheckvalue ( al_value) ;

			// Pos gives the key's start position or 0, so any positive value means found. In
			// "*5**12*" the key "*12*" is found at 4, and "*2*" is not found.
			return Sybase.PowerBuilder.PBSystemFunctions.Pos(is_list,ls_value) > new Sybase.PowerBuilder.PBInt(0);
		}

		public virtual Sybase.PowerBuilder.PBBoolean of_isinlist (Sybase.PowerBuilder.PBLongLong all_value)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			 ls_value=of_getcheckvalue ( all_value) ;

			return Sybase.PowerBuilder.PBSystemFunctions.Pos(is_list,ls_value) > new Sybase.PowerBuilder.PBInt(0);
		}

		public virtual Sybase.PowerBuilder.PBBoolean of_isinlist (Sybase.PowerBuilder.PBString as_value)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			 ls_value=of_getcheckvalue ( as_value) ;

			return Sybase.PowerBuilder.PBSystemFunctions.Pos(is_list,ls_value) > new Sybase.PowerBuilder.PBInt(0);
		}

		public virtual Sybase.PowerBuilder.PBBoolean of_isinlist (Sybase.PowerBuilder.PBDateTime adtm_value)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			 ls_value=of_getcheckvalue ( adtm_value) ;

			return Sybase.PowerBuilder.PBSystemFunctions.Pos(is_list,ls_value) > new Sybase.PowerBuilder.PBInt(0);
		}

		public virtual Sybase.PowerBuilder.PBInt of_addtolist (Sybase.PowerBuilder.PBLongLong all_value)
		{
			Sybase.PowerBuilder.PBLong li_ret = Sybase.PowerBuilder.PBLong.DefaultValue;

			// Null is rejected before the duplicate test, and both cases return the same error
			// code, so the result does not tell them apart.
			if (Sybase.PowerBuilder.PBSystemFunctions.IsNull(all_value))
			{
				 li_ret=@c__const.error ;
			}
			 else
			if (of_isinlist ( all_value))
			{
				 li_ret=@c__const.error ;
			}
			else
			{
				of_add ( of_getcheckvalue ( all_value)) ;

				 li_ret=@c__const.ok ;
			}
			 

			return (Sybase.PowerBuilder.PBInt)li_ret ;
		}

		public virtual Sybase.PowerBuilder.PBInt of_addtolist (Sybase.PowerBuilder.PBLong al_value)
		{
			Sybase.PowerBuilder.PBLong li_ret = Sybase.PowerBuilder.PBLong.DefaultValue;

			if (Sybase.PowerBuilder.PBSystemFunctions.IsNull(al_value))
			{
				 li_ret=@c__const.error ;
			}
			 else
			if (of_isinlist ( al_value))
			{
				 li_ret=@c__const.error ;
			}
			else
			{
				of_add ( of_getcheckvalue ( al_value)) ;

				 li_ret=@c__const.ok ;
			}
			 

			return (Sybase.PowerBuilder.PBInt)li_ret ;
		}

		public virtual Sybase.PowerBuilder.PBInt of_addtolist (Sybase.PowerBuilder.PBString as_value)
		{
			Sybase.PowerBuilder.PBLong li_ret = Sybase.PowerBuilder.PBLong.DefaultValue;

			// Strings are tested for emptiness through the string service instead of IsNull, so
			// whatever that service counts as empty is refused.
			if (@c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty ( as_value))
			{
				 li_ret=@c__const.error ;
			}
			 else
			if (of_isinlist ( as_value))
			{
				 li_ret=@c__const.error ;
			}
			else
			{
				// The key is built the same way as in of_isinlist, so the stored form and the
				// searched form match.
				of_add ( of_getcheckvalue ( as_value)) ;

				 li_ret=@c__const.ok ;
			}
			 

			return (Sybase.PowerBuilder.PBInt)li_ret ;
		}

		public virtual Sybase.PowerBuilder.PBInt of_addtolist (Sybase.PowerBuilder.PBDateTime adtm_value)
		{
			Sybase.PowerBuilder.PBLong li_ret = Sybase.PowerBuilder.PBLong.DefaultValue;

			if (Sybase.PowerBuilder.PBSystemFunctions.IsNull(adtm_value))
			{
				 li_ret=@c__const.error ;
			}
			 else
			if (of_isinlist ( adtm_value))
			{
				 li_ret=@c__const.error ;
			}
			else
			{
				of_add ( of_getcheckvalue ( adtm_value)) ;

				 li_ret=@c__const.ok ;
			}
			 

			return (Sybase.PowerBuilder.PBInt)li_ret ;
		}

		[Sybase.PowerBuilder.PBFunctionAttribute("of_reset", new string[]{ }, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.Subroutine)]
		public virtual void of_reset ()
		{
			 // After this, every of_isinlist call returns false until something is added.
			 is_list=new Sybase.PowerBuilder.PBString("") ;
		}

		private Sybase.PowerBuilder.PBString of_getcheckvalue (Sybase.PowerBuilder.PBLong al_value)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			 // 42 becomes "*42*"; the asterisks keep the key "*4*" from matching inside it.
			 ls_value=new Sybase.PowerBuilder.PBString("*")+Sybase.PowerBuilder.PBSystemFunctions.String(al_value)+new Sybase.PowerBuilder.PBString("*") ;

			return ls_value ;
		}

		private Sybase.PowerBuilder.PBString of_getcheckvalue (Sybase.PowerBuilder.PBDateTime adtm_value)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			 // The key depends on of_datetimetodbstring, so two date-times that format to the same
			 // text count as one value.
			 ls_value=new Sybase.PowerBuilder.PBString("*")+@c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring ( adtm_value)+new Sybase.PowerBuilder.PBString("*") ;

			return ls_value ;
		}

		private Sybase.PowerBuilder.PBString of_getcheckvalue (Sybase.PowerBuilder.PBLongLong all_value)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			 ls_value=new Sybase.PowerBuilder.PBString("*")+Sybase.PowerBuilder.PBSystemFunctions.String(all_value)+new Sybase.PowerBuilder.PBString("*") ;

			return ls_value ;
		}

		private Sybase.PowerBuilder.PBString of_getcheckvalue (Sybase.PowerBuilder.PBString as_value)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			 // O'Neil gives "*'O''Neil'*". The quotes also keep the string "5" ("*'5'*") apart
			 // from the number 5 ("*5*").
			 ls_value=new Sybase.PowerBuilder.PBString("*'")+@c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace ( as_value, new Sybase.PowerBuilder.PBString("'"), new Sybase.PowerBuilder.PBString("''"))+new Sybase.PowerBuilder.PBString("'*") ;

			return ls_value ;
		}

		private void of_add (Sybase.PowerBuilder.PBString as_newvalue)
		{
			 // Keys are appended with no separator; the asterisks at both ends of each key act as
			 // the boundaries.
			 is_list+=as_newvalue ;
		}


		public virtual Sybase.PowerBuilder.PBString of_getcheckvalue (Sybase.PowerBuilder.PBDecimal adec_value)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			 ls_value=new Sybase.PowerBuilder.PBString("*")+Sybase.PowerBuilder.PBSystemFunctions.String(adec_value)+new Sybase.PowerBuilder.PBString("*") ;

			return ls_value ;
		}

		public virtual Sybase.PowerBuilder.PBBoolean of_isinlist (Sybase.PowerBuilder.PBDecimal adec_value)
		{
			Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;

			 // The value goes through ToPBDecimal(-1) before the key is built, and of_addtolist
			 // does the same, so stored and searched keys use one form.
			 ls_value=of_getcheckvalue ( adec_value.ToPBDecimal(-1)) ;

			return Sybase.PowerBuilder.PBSystemFunctions.Pos(is_list,ls_value) > new Sybase.PowerBuilder.PBInt(0);
		}

		public virtual Sybase.PowerBuilder.PBInt of_addtolist (Sybase.PowerBuilder.PBDecimal adec_value)
		{
			Sybase.PowerBuilder.PBLong li_ret = Sybase.PowerBuilder.PBLong.DefaultValue;

			if (Sybase.PowerBuilder.PBSystemFunctions.IsNull(adec_value))
			{
				 li_ret=@c__const.error ;
			}
			 else
			if (of_isinlist ( adec_value.ToPBDecimal(-1)))
			{
				 li_ret=@c__const.error ;
			}
			else
			{
				of_add ( of_getcheckvalue ( adec_value.ToPBDecimal(-1))) ;

				 li_ret=@c__const.ok ;
			}
			 

			return (Sybase.PowerBuilder.PBInt)li_ret ;
		}

		[Sybase.PowerBuilder.PBEventAttribute("create")]
		public override  void create ()
		{
			base.create();
			return ;
		
		}

		[Sybase.PowerBuilder.PBEventAttribute("destroy")]
		public override  void destroy ()
		{
			base.destroy();
			return ;
		
		}


		[Sybase.PowerBuilder.PBEventAttribute("documentation")]
		public override  void documentation ()
		{
			base.documentation();
		}

		public override object Clone ()
		{
			c__n_sys_uniquelist ret = ((c__n_sys_uniquelist)base.Clone());
			// The clone starts with the same set.
			ret.is_list = this.is_list;
			return ret;
		}

		public c__n_sys_uniquelist ()
		{
			is_list=Sybase.PowerBuilder.PBString.DefaultValue;
			this._init();
		}
	
		public static explicit operator c__n_sys_uniquelist(Sybase.PowerBuilder.PBAny v)
		{
			// A PBAny holding an unbounded any array is rebuilt through FromUnboundedAnyArray, or
			// null when that returns 0 or less; other values are cast directly.
			if(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) { Sybase.PowerBuilder.PBUnboundedAnyArray tmp = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value; c__n_sys_uniquelist ret = new c__n_sys_uniquelist(); if(ret.FromUnboundedAnyArray(tmp) > 0) return ret; else return null;} else
			return (c__n_sys_uniquelist)v.Value;
		}

}
