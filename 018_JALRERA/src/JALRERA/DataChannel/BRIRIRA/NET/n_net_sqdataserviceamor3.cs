using System;
using Sybase.PowerBuilder;

namespace JALRERA.DataChannel.BRIRIRA.NET {
    /// <summary>
    /// Every public member wraps one call on the runtime object held in __nvo__. Each call first
    /// switches to that object's session, then converts .NET values to runtime values. After the
    /// call it converts any results back and switches back to the previous session.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    public class n_net_sqdataserviceamor3 : IDisposable {
        /// <summary>
        /// This is the runtime object all calls go to. It is created in the public constructor or
        /// passed in by the internal one, and destroyed in Dispose.
        /// </summary>
        internal c__n_net_sqdataserviceamor3 __nvo__;
        /// <summary>
        /// Dispose destroys the runtime object inside that object's own session. Any member called
        /// after Dispose still uses __nvo__, which then refers to a destroyed object.
        /// </summary>
        public void Dispose() {
            // A second Dispose returns here, so the runtime object is destroyed only once.
            if (____disposed____) return;
            // The flag is set before the session switch and the destroy. If either of them throws,
            // a later Dispose will not try again.
            ____disposed____ = true;
            
            // CurrentSession on the next line has to be this object's session, so the switch must
            // come before the destroy.
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBSession.CurrentSession.DestroyObject(__nvo__);

            // This restores the session that was current before the switch above.
            c__sqdataserviceamor3.RestoreOldSession();
        }
        /// <summary>
        /// This exposes the runtime object as a MarshalByRefObject, so a caller can reach it
        /// without going through these wrappers.
        /// </summary>
        public MarshalByRefObject InternalControl { get { return __nvo__; }}
        private Boolean ____disposed____ = false;
        /// <summary>
        /// The public constructor creates a new runtime object. InitAssembly must run first,
        /// because CreateInstance reads CurrentSession.
        /// </summary>
        public n_net_sqdataserviceamor3() {
            c__sqdataserviceamor3.InitAssembly();

            // The flag is true only when this exact class is being built, not a subclass, since it
            // compares the runtime type name to "n_net_sqdataserviceamor3".
            __nvo__ = (c__n_net_sqdataserviceamor3) ((PBSessionBase)PBSession.CurrentSession).CreateInstance(typeof(c__n_net_sqdataserviceamor3), this.GetType().Name == "n_net_sqdataserviceamor3");
            
            // InitAssembly can change the current session, and this call switches back after the
            // instance exists.
            c__sqdataserviceamor3.RestoreOldSession();
        }
        /// <summary>
        /// This wraps a runtime object that already exists, and does no session switching. Methods
        /// returning n_net_sqdataserviceamor3-style wrappers use this shape to hand back objects
        /// made by the runtime.
        /// </summary>
        internal n_net_sqdataserviceamor3(c__n_net_sqdataserviceamor3 nvo) {
            // The wrapper does not copy the object it is given. Disposing it destroys that same
            // runtime object.
            __nvo__ = nvo;
        }
    
        /// <summary>
        /// Funktion : of_init 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : integer 
        ///</para>
        /// </summary>
        public virtual int of_init() {
            // Like every wrapper below, this switches to the object's session before the call. The
            // runtime code runs against that session's state.
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            // The result is cast to int as soon as the call returns, while the object's session is
            // still current.
            int of_init_retval = (int) __nvo__.of_init();
            
            // This is not in a finally block. If the call above throws, the object's session stays
            // current for the caller.
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_init_retval;
        }
    
        /// <summary>
        /// Funktion : of_setdatabase 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_database
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setdatabase(String @as_database) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            // The .NET string is wrapped in a new PBString, so the runtime method gets its own
            // value and not a reference the caller can change.
            PBString _as_database = new PBString ( @as_database );        
            
            // The setters below only pass a value into the runtime object. Of_init's ordering
            // relative to them is decided by the runtime code, not by this wrapper.
            __nvo__.of_setdatabase(_as_database);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_setdbms 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_dbms
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setdbms(String @as_dbms) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_dbms = new PBString ( @as_dbms );        
            
            __nvo__.of_setdbms(_as_dbms);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_setuserid 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_userid
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setuserid(String @as_userid) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_userid = new PBString ( @as_userid );        
            
            __nvo__.of_setuserid(_as_userid);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_setdbpass 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_dbpass
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setdbpass(String @as_dbpass) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_dbpass = new PBString ( @as_dbpass );        
            
            // The password reaches the runtime object as a plain string through this wrapper.
            __nvo__.of_setdbpass(_as_dbpass);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_setlogid 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_logid
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setlogid(String @as_logid) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_logid = new PBString ( @as_logid );        
            
            __nvo__.of_setlogid(_as_logid);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_setlogpass 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_logpass
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setlogpass(String @as_logpass) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_logpass = new PBString ( @as_logpass );        
            
            __nvo__.of_setlogpass(_as_logpass);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_setservername 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_servername
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setservername(String @as_servername) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_servername = new PBString ( @as_servername );        
            
            __nvo__.of_setservername(_as_servername);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_setdbparm 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_dbparm
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setdbparm(String @as_dbparm) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_dbparm = new PBString ( @as_dbparm );        
            
            __nvo__.of_setdbparm(_as_dbparm);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_setlock 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_lock
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setlock(String @as_lock) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_lock = new PBString ( @as_lock );        
            
            __nvo__.of_setlock(_as_lock);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_setdbtransfer 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_dbtransfer
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setdbtransfer(String @as_dbtransfer) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_dbtransfer = new PBString ( @as_dbtransfer );        
            
            __nvo__.of_setdbtransfer(_as_dbtransfer);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }

        /// <summary>
        /// Funktion : of_getamq 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : n_net_amq 
        ///</para>
        /// </summary>
        public virtual n_net_amq of_getamq() {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            // The returned runtime object is wrapped in a new n_net_amq, and each call makes a new
            // wrapper.
            n_net_amq of_getamq_retval = new n_net_amq ( __nvo__.of_getamq());
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getamq_retval;
        }
    
        /// <summary>
        /// Funktion : of_getmusekommpartnerbezeichnung 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_lieferstelle
        ///<br />string   as_haus
        ///<br />string  ref as_anfmaw
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getmusekommpartnerbezeichnung(String @as_lieferstelle, String @as_haus, String @as_anfmaw) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getmusekommpartnerbezeichnung_retval;
            PBString _as_lieferstelle = new PBString ( @as_lieferstelle );
            PBString _as_haus = new PBString ( @as_haus );
            // The runtime signature lists as_anfmaw as ref, but this wrapper passes it by value.
            // Any change the runtime makes to it is not seen by the caller.
            PBString _as_anfmaw = new PBString ( @as_anfmaw );          
            
            // The (String) cast turns the runtime string result into a .NET string.
            of_getmusekommpartnerbezeichnung_retval = (String) __nvo__.of_getmusekommpartnerbezeichnung(_as_lieferstelle, _as_haus, _as_anfmaw);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getmusekommpartnerbezeichnung_retval;
        }
    
        /// <summary>
        /// Funktion : of_getverpackungsform 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_uni
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getverpackungsform(String @as_uni) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getverpackungsform_retval;
            PBString _as_uni = new PBString ( @as_uni );          
            
            of_getverpackungsform_retval = (String) __nvo__.of_getverpackungsform(_as_uni);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getverpackungsform_retval;
        }
    
        /// <summary>
        /// Funktion : of_getlieferant 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_lie
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getlieferant(String @as_lie) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getlieferant_retval;
            PBString _as_lie = new PBString ( @as_lie );          
            
            of_getlieferant_retval = (String) __nvo__.of_getlieferant(_as_lie);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getlieferant_retval;
        }
    
        /// <summary>
        /// Funktion : of_getdarreichungsform 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_key
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getdarreichungsform(String @as_key) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getdarreichungsform_retval;
            PBString _as_key = new PBString ( @as_key );          
            
            of_getdarreichungsform_retval = (String) __nvo__.of_getdarreichungsform(_as_key);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getdarreichungsform_retval;
        }
    
        /// <summary>
        /// Funktion : of_getkostenart 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: int   al_koa
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getkostenart(int @al_koa) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getkostenart_retval;
            // PBLong carries the full 32-bit .NET int, so no range check is needed here.
            PBLong _al_koa = new PBLong ( @al_koa );          
            
            of_getkostenart_retval = (String) __nvo__.of_getkostenart(_al_koa);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getkostenart_retval;
        }
    
        /// <summary>
        /// Funktion : of_getwarengruppe 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_agp
        ///<br />int   al_grt
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getwarengruppe(String @as_agp, int @al_grt) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getwarengruppe_retval;
            PBString _as_agp = new PBString ( @as_agp );
            PBLong _al_grt = new PBLong ( @al_grt );          
            
            of_getwarengruppe_retval = (String) __nvo__.of_getwarengruppe(_as_agp, _al_grt);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getwarengruppe_retval;
        }
    
        /// <summary>
        /// Funktion : of_getindikationsgruppe 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_agp
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getindikationsgruppe(String @as_agp) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getindikationsgruppe_retval;
            PBString _as_agp = new PBString ( @as_agp );          
            
            of_getindikationsgruppe_retval = (String) __nvo__.of_getindikationsgruppe(_as_agp);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getindikationsgruppe_retval;
        }
    
        /// <summary>
        /// Funktion : of_getlagerbedingung 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_key
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getlagerbedingung(String @as_key) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getlagerbedingung_retval;
            PBString _as_key = new PBString ( @as_key );          
            
            of_getlagerbedingung_retval = (String) __nvo__.of_getlagerbedingung(_as_key);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getlagerbedingung_retval;
        }
    
        /// <summary>
        /// Funktion : of_getartikelsortiment 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_kommpartner
        ///<br />string   as_mandant
        ///<br />string   as_artsort
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getartikelsortiment(String @as_kommpartner, String @as_mandant, String @as_artsort) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getartikelsortiment_retval;
            PBString _as_kommpartner = new PBString ( @as_kommpartner );
            PBString _as_mandant = new PBString ( @as_mandant );
            PBString _as_artsort = new PBString ( @as_artsort );          
            
            of_getartikelsortiment_retval = (String) __nvo__.of_getartikelsortiment(_as_kommpartner, _as_mandant, _as_artsort);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getartikelsortiment_retval;
        }
    
        /// <summary>
        /// Funktion : of_gethaus 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_mandant
        ///<br />string   as_hau
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_gethaus(String @as_mandant, String @as_hau) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_gethaus_retval;
            PBString _as_mandant = new PBString ( @as_mandant );
            PBString _as_hau = new PBString ( @as_hau );          
            
            of_gethaus_retval = (String) __nvo__.of_gethaus(_as_mandant, _as_hau);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_gethaus_retval;
        }
    
        /// <summary>
        /// Funktion : of_getanforderungsstelle 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_mandant
        ///<br />string   as_anfmaw
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getanforderungsstelle(String @as_mandant, String @as_anfmaw) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getanforderungsstelle_retval;
            PBString _as_mandant = new PBString ( @as_mandant );
            PBString _as_anfmaw = new PBString ( @as_anfmaw );          
            
            of_getanforderungsstelle_retval = (String) __nvo__.of_getanforderungsstelle(_as_mandant, _as_anfmaw);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getanforderungsstelle_retval;
        }
    
        /// <summary>
        /// Funktion : of_checklicence 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: int   al_format
        ///<br />int   al_typ
        ///<br />boolean   ab_inorout
        ///</para>
        ///
        ///<para>
        /// returns  : boolean 
        ///</para>
        /// </summary>
        public virtual Boolean of_checklicence(int @al_format, int @al_typ, Boolean @ab_inorout) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            Boolean of_checklicence_retval;
            PBLong _al_format = new PBLong ( @al_format );
            PBLong _al_typ = new PBLong ( @al_typ );
            PBBoolean _ab_inorout = new PBBoolean ( @ab_inorout );          
            
            // The (Boolean) cast converts the runtime boolean result. The cast on the return line
            // does nothing further.
            of_checklicence_retval = (Boolean) __nvo__.of_checklicence(_al_format, _al_typ, _ab_inorout);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return (Boolean) of_checklicence_retval;
        }
    
        /// <summary>
        /// Funktion : of_getliefermeldung 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_mandant
        ///<br />int   al_paket
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getliefermeldung(String @as_mandant, int @al_paket) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getliefermeldung_retval;
            PBString _as_mandant = new PBString ( @as_mandant );
            PBLong _al_paket = new PBLong ( @al_paket );          
            
            of_getliefermeldung_retval = (String) __nvo__.of_getliefermeldung(_as_mandant, _al_paket);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getliefermeldung_retval;
        }
    
        /// <summary>
        /// Funktion : of_error 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_message
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_error(String @as_message) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_message = new PBString ( @as_message );        
            
            __nvo__.of_error(_as_message);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_getbestand 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_mandant
        ///<br />int   al_art
        ///<br />string   as_faktor
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getbestand(String @as_mandant, int @al_art, String @as_faktor) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getbestand_retval;
            PBString _as_mandant = new PBString ( @as_mandant );
            PBLong _al_art = new PBLong ( @al_art );
            PBString _as_faktor = new PBString ( @as_faktor );          
            
            of_getbestand_retval = (String) __nvo__.of_getbestand(_as_mandant, _al_art, _as_faktor);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getbestand_retval;
        }
    
        /// <summary>
        /// Funktion : of_isalive 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : boolean 
        ///</para>
        /// </summary>
        public virtual Boolean of_isalive() {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            // The result is read while the object's session is current. Checking liveness still
            // goes through the full session switch.
            Boolean of_isalive_retval = (Boolean) __nvo__.of_isalive();
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_isalive_retval;
        }
    
        /// <summary>
        /// Funktion : of_getkostenstelleninventur 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: int   al_paket
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getkostenstelleninventur(int @al_paket) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getkostenstelleninventur_retval;
            PBLong _al_paket = new PBLong ( @al_paket );          
            
            of_getkostenstelleninventur_retval = (String) __nvo__.of_getkostenstelleninventur(_al_paket);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getkostenstelleninventur_retval;
        }
    
        /// <summary>
        /// Funktion : of_getschrankdaten 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_srvid
        ///<br />string   as_mze
        ///<br />string   as_bcnum
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getschrankdaten(String @as_srvid, String @as_mze, String @as_bcnum) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getschrankdaten_retval;
            PBString _as_srvid = new PBString ( @as_srvid );
            PBString _as_mze = new PBString ( @as_mze );
            PBString _as_bcnum = new PBString ( @as_bcnum );          
            
            of_getschrankdaten_retval = (String) __nvo__.of_getschrankdaten(_as_srvid, _as_mze, _as_bcnum);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getschrankdaten_retval;
        }
    
        /// <summary>
        /// Funktion : of_getabgangsbelegposition 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_abg
        ///<br />int   al_pos
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getabgangsbelegposition(String @as_abg, int @al_pos) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getabgangsbelegposition_retval;
            PBString _as_abg = new PBString ( @as_abg );
            PBLong _al_pos = new PBLong ( @al_pos );          
            
            of_getabgangsbelegposition_retval = (String) __nvo__.of_getabgangsbelegposition(_as_abg, _al_pos);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getabgangsbelegposition_retval;
        }
    
        /// <summary>
        /// Funktion : of_protocol 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: int   al_partnerid
        ///<br />string   as_srvid
        ///<br />string   as_xml
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_protocol(int @al_partnerid, String @as_srvid, String @as_xml) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBLong _al_partnerid = new PBLong ( @al_partnerid );
            PBString _as_srvid = new PBString ( @as_srvid );
            PBString _as_xml = new PBString ( @as_xml );        
            
            __nvo__.of_protocol(_al_partnerid, _as_srvid, _as_xml);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_getverrechnungspreis 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///<br />int   al_partnertype
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getverrechnungspreis(String @as_request, int @al_partnertype) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getverrechnungspreis_retval;
            PBString _as_request = new PBString ( @as_request );
            PBLong _al_partnertype = new PBLong ( @al_partnertype );          
            
            of_getverrechnungspreis_retval = (String) __nvo__.of_getverrechnungspreis(_as_request, _al_partnertype);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getverrechnungspreis_retval;
        }
    
        /// <summary>
        /// Funktion : of_ocibestellung 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_ocibestellung(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_ocibestellung_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_ocibestellung_retval = (String) __nvo__.of_ocibestellung(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_ocibestellung_retval;
        }
    
        /// <summary>
        /// Funktion : of_orbislieferant 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///<br />string   as_login
        ///<br />string   as_pwd
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_orbislieferant(String @as_request, String @as_login, String @as_pwd) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_orbislieferant_retval;
            PBString _as_request = new PBString ( @as_request );
            PBString _as_login = new PBString ( @as_login );
            PBString _as_pwd = new PBString ( @as_pwd );          
            
            of_orbislieferant_retval = (String) __nvo__.of_orbislieferant(_as_request, _as_login, _as_pwd);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_orbislieferant_retval;
        }
    
        /// <summary>
        /// Funktion : of_getbudgetdaten 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: int   al_paket
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getbudgetdaten(int @al_paket) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getbudgetdaten_retval;
            PBLong _al_paket = new PBLong ( @al_paket );          
            
            of_getbudgetdaten_retval = (String) __nvo__.of_getbudgetdaten(_al_paket);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getbudgetdaten_retval;
        }
    
        /// <summary>
        /// Funktion : of_setbudgetgesendet 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: int   al_paket
        ///</para>
        ///
        ///<para>
        /// returns  : boolean 
        ///</para>
        /// </summary>
        public virtual Boolean of_setbudgetgesendet(int @al_paket) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            Boolean of_setbudgetgesendet_retval;
            PBLong _al_paket = new PBLong ( @al_paket );          
            
            of_setbudgetgesendet_retval = (Boolean) __nvo__.of_setbudgetgesendet(_al_paket);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return (Boolean) of_setbudgetgesendet_retval;
        }
    
        /// <summary>
        /// Funktion : of_statumbuchung 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_lieferstelle
        ///<br />string   as_request
        ///<br />string   as_notify
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_statumbuchung(String @as_lieferstelle, String @as_request, String @as_notify) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_statumbuchung_retval;
            PBString _as_lieferstelle = new PBString ( @as_lieferstelle );
            PBString _as_request = new PBString ( @as_request );
            PBString _as_notify = new PBString ( @as_notify );          
            
            of_statumbuchung_retval = (String) __nvo__.of_statumbuchung(_as_lieferstelle, _as_request, _as_notify);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_statumbuchung_retval;
        }
    
        /// <summary>
        /// Funktion : of_checkkompartnertyp 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_kompartnerdes
        ///<br />int   al_format
        ///<br />int   al_typ
        ///</para>
        ///
        ///<para>
        /// returns  : boolean 
        ///</para>
        /// </summary>
        public virtual Boolean of_checkkompartnertyp(String @as_kompartnerdes, int @al_format, int @al_typ) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            Boolean of_checkkompartnertyp_retval;
            PBString _as_kompartnerdes = new PBString ( @as_kompartnerdes );
            PBLong _al_format = new PBLong ( @al_format );
            PBLong _al_typ = new PBLong ( @al_typ );          
            
            of_checkkompartnertyp_retval = (Boolean) __nvo__.of_checkkompartnertyp(_as_kompartnerdes, _al_format, _al_typ);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return (Boolean) of_checkkompartnertyp_retval;
        }
    
        /// <summary>
        /// Funktion : of_getwarenabgangslieferscheinobj 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : n_net_warenabgangslieferscheine 
        ///</para>
        /// </summary>
        public virtual n_net_warenabgangslieferscheine of_getwarenabgangslieferscheinobj() {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            n_net_warenabgangslieferscheine of_getwarenabgangslieferscheinobj_retval = new n_net_warenabgangslieferscheine ( __nvo__.of_getwarenabgangslieferscheinobj());
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getwarenabgangslieferscheinobj_retval;
        }
    
        /// <summary>
        /// Funktion : of_execute 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: int   al_partnerid
        ///<br />string   as_srvid
        ///<br />string   as_xmlin
        ///<br />string[]  ref as_xmlout
        ///<br />integer  ref al_countxmlout
        ///<br />string  ref as_error
        ///<br />string  ref as_xmlprot
        ///</para>
        ///
        ///<para>
        /// returns  : integer 
        ///</para>
        /// </summary>
        public virtual int of_execute(int @al_partnerid, String @as_srvid, String @as_xmlin, ref String[] @as_xmlout, ref int @al_countxmlout, ref String @as_error, ref String @as_xmlprot) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            int of_execute_retval;
            PBLong _al_partnerid = new PBLong ( @al_partnerid );
            PBString _as_srvid = new PBString ( @as_srvid );
            PBString _as_xmlin = new PBString ( @as_xmlin );
            // The out array always starts as a new unbounded runtime string array, whatever the
            // caller passes.
            PBArray _as_xmlout = new PBUnboundedStringArray();
            // A null as_xmlout is allowed, and the runtime then starts from an empty array.
            // Otherwise the caller's elements are copied in first.
            if (as_xmlout != null) _as_xmlout.AssignTranspose(as_xmlout, false);
            // The ref int, string and string values are converted by explicit casts, so they reach
            // the runtime with the caller's current contents.
            PBLong _al_countxmlout = (PBLong) al_countxmlout;
            PBString _as_error = (PBString) as_error;
            PBString _as_xmlprot = (PBString) as_xmlprot;          
            
            // The internal name carries a numeric suffix that tells this seven-argument overload
            // apart from the five-argument of_execute below.
            of_execute_retval = (int) __nvo__.of_execute_7_345252223(_al_partnerid, _as_srvid, _as_xmlin, ref _as_xmlout, ref _al_countxmlout, ref _as_error, ref _as_xmlprot);
            // The .NET array is rebuilt at the size the runtime array has after the call. For
            // example, if the runtime fills three entries, as_xmlout has length 3, whatever length
            // the caller passed.
            as_xmlout = new String[_as_xmlout.GetSize()];
            _as_xmlout.ExportTranspose(as_xmlout, false);
            // Al_countxmlout is set by the runtime and is copied back separately. It is not
            // derived from the array length.
            al_countxmlout = (int) _al_countxmlout;
            // The ref strings are copied back only after the call returns. If the call throws, the
            // caller's variables keep their old values.
            as_error = (String) _as_error;
            as_xmlprot = (String) _as_xmlprot;
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_execute_retval;
        }
    
        /// <summary>
        /// Funktion : of_getartikelsortiment 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_kommpartner
        ///<br />string   as_mandant
        ///<br />string   as_artsort
        ///<br />int   al_asm
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getartikelsortiment(String @as_kommpartner, String @as_mandant, String @as_artsort, int @al_asm) {
            // This overload adds al_asm and calls a separate runtime method with four arguments.
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getartikelsortiment_retval;
            PBString _as_kommpartner = new PBString ( @as_kommpartner );
            PBString _as_mandant = new PBString ( @as_mandant );
            PBString _as_artsort = new PBString ( @as_artsort );
            PBLong _al_asm = new PBLong ( @al_asm );          
            
            of_getartikelsortiment_retval = (String) __nvo__.of_getartikelsortiment(_as_kommpartner, _as_mandant, _as_artsort, _al_asm);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getartikelsortiment_retval;
        }
    
        /// <summary>
        /// Funktion : of_markliefermeldungassent 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_mandant
        ///<br />integer   al_paket
        ///</para>
        ///
        ///<para>
        /// returns  : boolean 
        ///</para>
        /// </summary>
        public virtual Boolean of_markliefermeldungassent(String @as_mandant, int @al_paket) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            Boolean of_markliefermeldungassent_retval;
            PBString _as_mandant = new PBString ( @as_mandant );
            PBLong _al_paket = new PBLong ( @al_paket );          
            
            of_markliefermeldungassent_retval = (Boolean) __nvo__.of_markliefermeldungassent(_as_mandant, _al_paket);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return (Boolean) of_markliefermeldungassent_retval;
        }
    
        /// <summary>
        /// Funktion : of_getclientid 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : integer 
        ///</para>
        /// </summary>
        public virtual int of_getclientid() {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            int of_getclientid_retval = (int) __nvo__.of_getclientid();
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getclientid_retval;
        }
    
        /// <summary>
        /// Funktion : of_setclientid 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: integer   al_mze
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setclientid(int @al_mze) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBLong _al_mze = new PBLong ( @al_mze );        
            
            __nvo__.of_setclientid(_al_mze);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_setlogsql 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: integer   al_log
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setlogsql(int @al_log) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBLong _al_log = new PBLong ( @al_log );        
            
            __nvo__.of_setlogsql(_al_log);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_getserviceversion 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getserviceversion() {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getserviceversion_retval = (String) __nvo__.of_getserviceversion();
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getserviceversion_retval;
        }
    
        /// <summary>
        /// Funktion : of_gethersteller 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_key
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_gethersteller(String @as_key) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_gethersteller_retval;
            PBString _as_key = new PBString ( @as_key );          
            
            of_gethersteller_retval = (String) __nvo__.of_gethersteller(_as_key);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_gethersteller_retval;
        }
    
        /// <summary>
        /// Funktion : of_getauftragstatus 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_mandant
        ///<br />string   as_anforderstelle
        ///<br />integer   al_anf
        ///<br />integer   al_anfpos
        ///<br />integer   al_faktoraege
        ///<br />integer   al_partnertype
        ///<br />string   as_anfdat
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getauftragstatus(String @as_mandant, String @as_anforderstelle, int @al_anf, int @al_anfpos, int @al_faktoraege, int @al_partnertype, String @as_anfdat) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getauftragstatus_retval;
            PBString _as_mandant = new PBString ( @as_mandant );
            PBString _as_anforderstelle = new PBString ( @as_anforderstelle );
            PBLong _al_anf = new PBLong ( @al_anf );
            PBLong _al_anfpos = new PBLong ( @al_anfpos );
            PBLong _al_faktoraege = new PBLong ( @al_faktoraege );
            PBLong _al_partnertype = new PBLong ( @al_partnertype );
            PBString _as_anfdat = new PBString ( @as_anfdat );          
            
            of_getauftragstatus_retval = (String) __nvo__.of_getauftragstatus(_as_mandant, _as_anforderstelle, _al_anf, _al_anfpos, _al_faktoraege, _al_partnertype, _as_anfdat);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getauftragstatus_retval;
        }
    
        /// <summary>
        /// This overload has no as_anfdat and calls the six-argument runtime method.
        /// </summary>
        public virtual String of_getauftragstatus(String @as_mandant, String @as_anforderstelle, int @al_anf, int @al_anfpos, int @al_faktoraege, int @al_partnertype) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getauftragstatus_retval;
            PBString _as_mandant = new PBString ( @as_mandant );
            PBString _as_anforderstelle = new PBString ( @as_anforderstelle );
            PBLong _al_anf = new PBLong ( @al_anf );
            PBLong _al_anfpos = new PBLong ( @al_anfpos );
            PBLong _al_faktoraege = new PBLong ( @al_faktoraege );
            PBLong _al_partnertype = new PBLong ( @al_partnertype );          
            
            of_getauftragstatus_retval = (String) __nvo__.of_getauftragstatus(_as_mandant, _as_anforderstelle, _al_anf, _al_anfpos, _al_faktoraege, _al_partnertype);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getauftragstatus_retval;
        }
    
        /// <summary>
        /// Funktion : of_getwarengruppentyp 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: integer   al_grt
        ///<br />integer   al_partnertype
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getwarengruppentyp(int @al_grt, int @al_partnertype) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getwarengruppentyp_retval;
            PBLong _al_grt = new PBLong ( @al_grt );
            PBLong _al_partnertype = new PBLong ( @al_partnertype );          
            
            of_getwarengruppentyp_retval = (String) __nvo__.of_getwarengruppentyp(_al_grt, _al_partnertype);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getwarengruppentyp_retval;
        }
    
        /// <summary>
        /// Funktion : of_getartikelstatus 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: integer   al_sta
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getartikelstatus(int @al_sta) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getartikelstatus_retval;
            PBLong _al_sta = new PBLong ( @al_sta );          
            
            of_getartikelstatus_retval = (String) __nvo__.of_getartikelstatus(_al_sta);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getartikelstatus_retval;
        }
    
        /// <summary>
        /// Funktion : of_getgenerika 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_key
        ///<br />integer   al_partnertype
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getgenerika(String @as_key, int @al_partnertype) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getgenerika_retval;
            PBString _as_key = new PBString ( @as_key );
            PBLong _al_partnertype = new PBLong ( @al_partnertype );          
            
            of_getgenerika_retval = (String) __nvo__.of_getgenerika(_as_key, _al_partnertype);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getgenerika_retval;
        }
    
        /// <summary>
        /// Funktion : of_getartikel 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_mandant
        ///<br />integer   al_art
        ///<br />integer   al_partnertype
        ///<br />string   as_kmpfromconfig
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getartikel(String @as_mandant, int @al_art, int @al_partnertype, String @as_kmpfromconfig) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getartikel_retval;
            PBString _as_mandant = new PBString ( @as_mandant );
            PBLong _al_art = new PBLong ( @al_art );
            PBLong _al_partnertype = new PBLong ( @al_partnertype );
            PBString _as_kmpfromconfig = new PBString ( @as_kmpfromconfig );          
            
            of_getartikel_retval = (String) __nvo__.of_getartikel(_as_mandant, _al_art, _al_partnertype, _as_kmpfromconfig);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getartikel_retval;
        }
    
        /// <summary>
        /// Funktion : of_getperiodstartval 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getperiodstartval() {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getperiodstartval_retval = (String) __nvo__.of_getperiodstartval();
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getperiodstartval_retval;
        }
    
        /// <summary>
        /// Funktion : of_setperiodstartval 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_dtm
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setperiodstartval(String @as_dtm) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_dtm = new PBString ( @as_dtm );        
            
            __nvo__.of_setperiodstartval(_as_dtm);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_getwirkstoff 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: integer   al_key
        ///<br />string   as_key
        ///<br />integer   al_partnertype
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getwirkstoff(int @al_key, String @as_key, int @al_partnertype) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getwirkstoff_retval;
            PBLong _al_key = new PBLong ( @al_key );
            PBString _as_key = new PBString ( @as_key );
            PBLong _al_partnertype = new PBLong ( @al_partnertype );          
            
            of_getwirkstoff_retval = (String) __nvo__.of_getwirkstoff(_al_key, _as_key, _al_partnertype);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getwirkstoff_retval;
        }
    
        /// <summary>
        /// Funktion : of_eundlartikel 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_eundlartikel(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_eundlartikel_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_eundlartikel_retval = (String) __nvo__.of_eundlartikel(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_eundlartikel_retval;
        }
    
        /// <summary>
        /// Funktion : of_asanusartikel 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_asanusartikel(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_asanusartikel_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_asanusartikel_retval = (String) __nvo__.of_asanusartikel(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_asanusartikel_retval;
        }
    
        /// <summary>
        /// Funktion : of_eundlartikelsort 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_eundlartikelsort(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_eundlartikelsort_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_eundlartikelsort_retval = (String) __nvo__.of_eundlartikelsort(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_eundlartikelsort_retval;
        }
    
        /// <summary>
        /// Funktion : of_asanusartikelsort 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_asanusartikelsort(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_asanusartikelsort_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_asanusartikelsort_retval = (String) __nvo__.of_asanusartikelsort(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_asanusartikelsort_retval;
        }
    
        /// <summary>
        /// Funktion : of_eundlbarcode 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_eundlbarcode(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_eundlbarcode_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_eundlbarcode_retval = (String) __nvo__.of_eundlbarcode(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_eundlbarcode_retval;
        }
    
        /// <summary>
        /// Funktion : of_idartikel 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_idartikel(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_idartikel_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_idartikel_retval = (String) __nvo__.of_idartikel(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_idartikel_retval;
        }
    
        /// <summary>
        /// Funktion : of_idartikelsort 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_idartikelsort(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_idartikelsort_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_idartikelsort_retval = (String) __nvo__.of_idartikelsort(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_idartikelsort_retval;
        }
    
        /// <summary>
        /// Funktion : of_idwarenabgang 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_idwarenabgang(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_idwarenabgang_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_idwarenabgang_retval = (String) __nvo__.of_idwarenabgang(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_idwarenabgang_retval;
        }
    
        /// <summary>
        /// Funktion : of_execute 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: int   al_partnerid
        ///<br />string   as_srvid
        ///<br />string   as_xmlin
        ///<br />string  ref as_xmlout
        ///<br />string  ref as_error
        ///</para>
        ///
        ///<para>
        /// returns  : integer 
        ///</para>
        /// </summary>
        public virtual int of_execute(int @al_partnerid, String @as_srvid, String @as_xmlin, ref String @as_xmlout, ref String @as_error) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            int of_execute_retval;
            PBLong _al_partnerid = new PBLong ( @al_partnerid );
            PBString _as_srvid = new PBString ( @as_srvid );
            PBString _as_xmlin = new PBString ( @as_xmlin );
            // Here as_xmlout is a single string, unlike the array in the seven-argument overload.
            PBString _as_xmlout = (PBString) as_xmlout;
            PBString _as_error = (PBString) as_error;          
            
            // Both ref values are written back to the caller after the call.
            of_execute_retval = (int) __nvo__.of_execute(_al_partnerid, _as_srvid, _as_xmlin, ref _as_xmlout, ref _as_error);
            as_xmlout = (String) _as_xmlout;
            as_error = (String) _as_error;
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_execute_retval;
        }
    
        /// <summary>
        /// Funktion : of_spgethandlingmsgmaxdate 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: short   al_mze
        ///</para>
        ///
        ///<para>
        /// returns  : datetime 
        ///</para>
        /// </summary>
        public virtual DateTime of_spgethandlingmsgmaxdate(short @al_mze) {
            // Al_mze is a short here and is passed as PBInt, not PBLong as in the other methods
            // that take al_mze.
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            DateTime of_spgethandlingmsgmaxdate_retval;
            PBInt _al_mze = new PBInt ( @al_mze );          
            
            // The runtime datetime result is cast to System.DateTime.
            of_spgethandlingmsgmaxdate_retval = (DateTime) __nvo__.of_spgethandlingmsgmaxdate(_al_mze);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_spgethandlingmsgmaxdate_retval;
        }
    
        /// <summary>
        /// Funktion : of_spgetlasthandlingmessageretrievaldate 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : datetime 
        ///</para>
        /// </summary>
        public virtual DateTime of_spgetlasthandlingmessageretrievaldate() {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            DateTime of_spgetlasthandlingmessageretrievaldate_retval = (DateTime) __nvo__.of_spgetlasthandlingmessageretrievaldate();
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_spgetlasthandlingmessageretrievaldate_retval;
        }
    
        /// <summary>
        /// Funktion : of_spgetcachednotifications 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: int   al_offset
        ///<br />int   al_mze
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_spgetcachednotifications(int @al_offset, int @al_mze) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_spgetcachednotifications_retval;
            PBLong _al_offset = new PBLong ( @al_offset );
            PBLong _al_mze = new PBLong ( @al_mze );          
            
            of_spgetcachednotifications_retval = (String) __nvo__.of_spgetcachednotifications(_al_offset, _al_mze);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_spgetcachednotifications_retval;
        }
    
        /// <summary>
        /// Funktion : of_mediconnectartikel 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_mediconnectartikel(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_mediconnectartikel_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_mediconnectartikel_retval = (String) __nvo__.of_mediconnectartikel(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_mediconnectartikel_retval;
        }
    
        /// <summary>
        /// Funktion : of_mediconnectartikelsort 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_mediconnectartikelsort(String @as_request) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_mediconnectartikelsort_retval;
            PBString _as_request = new PBString ( @as_request );          
            
            of_mediconnectartikelsort_retval = (String) __nvo__.of_mediconnectartikelsort(_as_request);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_mediconnectartikelsort_retval;
        }
    
        /// <summary>
        /// Funktion : of_getclientid 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_mat
        ///</para>
        ///
        ///<para>
        /// returns  : integer 
        ///</para>
        /// </summary>
        public virtual int of_getclientid(String @as_mat) {
            // This overload takes as_mat and returns an int. The overload without arguments calls
            // a different runtime method.
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            int of_getclientid_retval;
            PBString _as_mat = new PBString ( @as_mat );          
            
            of_getclientid_retval = (int) __nvo__.of_getclientid(_as_mat);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getclientid_retval;
        }
    
        /// <summary>
        /// Funktion : of_spgetstatusforid 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_id
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_spgetstatusforid(String @as_id) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_spgetstatusforid_retval;
            PBString _as_id = new PBString ( @as_id );          
            
            of_spgetstatusforid_retval = (String) __nvo__.of_spgetstatusforid(_as_id);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_spgetstatusforid_retval;
        }
    
        /// <summary>
        /// Funktion : of_spnotificationtimeout 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: integer   al_timeout
        ///</para>
        ///
        ///<para>
        /// returns  : boolean 
        ///</para>
        /// </summary>
        public virtual Boolean of_spnotificationtimeout(int @al_timeout) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            Boolean of_spnotificationtimeout_retval;
            PBLong _al_timeout = new PBLong ( @al_timeout );          
            
            of_spnotificationtimeout_retval = (Boolean) __nvo__.of_spnotificationtimeout(_al_timeout);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return (Boolean) of_spnotificationtimeout_retval;
        }
    
        /// <summary>
        /// Funktion : of_spisverificationrequired 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_ppn
        ///<br />string   as_gtin
        ///<br />string   as_chades
        ///<br />datetime   adtm_expiry
        ///<br />string   as_serialno
        ///<br />integer   al_mze
        ///</para>
        ///
        ///<para>
        /// returns  : integer 
        ///</para>
        /// </summary>
        public virtual int of_spisverificationrequired(String @as_ppn, String @as_gtin, String @as_chades, DateTime @adtm_expiry, String @as_serialno, int @al_mze) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            int of_spisverificationrequired_retval;
            PBString _as_ppn = new PBString ( @as_ppn );
            PBString _as_gtin = new PBString ( @as_gtin );
            PBString _as_chades = new PBString ( @as_chades );
            // The expiry is passed with its time of day, as PBDateTime.
            PBDateTime _adtm_expiry = new PBDateTime ( @adtm_expiry );
            PBString _as_serialno = new PBString ( @as_serialno );
            PBLong _al_mze = new PBLong ( @al_mze );          
            
            of_spisverificationrequired_retval = (int) __nvo__.of_spisverificationrequired(_as_ppn, _as_gtin, _as_chades, _adtm_expiry, _as_serialno, _al_mze);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_spisverificationrequired_retval;
        }
    
        /// <summary>
        /// Funktion : of_spgetsspandsaverequest 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_transclient
        ///<br />string   as_ppn
        ///<br />string   as_serialno
        ///<br />integer   al_actioncode
        ///<br />string   as_chades
        ///<br />date   adt_datver
        ///<br />string   as_bel
        ///<br />integer   al_pos
        ///<br />integer   al_mze
        ///<br />integer   al_status
        ///<br />integer   al_bla
        ///<br />string   as_pzn
        ///<br />string   as_expirydatestring
        ///</para>
        ///
        ///<para>
        /// returns  : integer 
        ///</para>
        /// </summary>
        public virtual int of_spgetsspandsaverequest(String @as_transclient, String @as_ppn, String @as_serialno, int @al_actioncode, String @as_chades, DateTime @adt_datver, String @as_bel, int @al_pos, int @al_mze, int @al_status, int @al_bla, String @as_pzn, String @as_expirydatestring) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            int of_spgetsspandsaverequest_retval;
            PBString _as_transclient = new PBString ( @as_transclient );
            PBString _as_ppn = new PBString ( @as_ppn );
            PBString _as_serialno = new PBString ( @as_serialno );
            PBLong _al_actioncode = new PBLong ( @al_actioncode );
            PBString _as_chades = new PBString ( @as_chades );
            // Adt_datver is a DateTime in .NET but passed as PBDate, so only the date part matters
            // to the runtime.
            PBDate _adt_datver = new PBDate ( @adt_datver );
            PBString _as_bel = new PBString ( @as_bel );
            PBLong _al_pos = new PBLong ( @al_pos );
            PBLong _al_mze = new PBLong ( @al_mze );
            PBLong _al_status = new PBLong ( @al_status );
            PBLong _al_bla = new PBLong ( @al_bla );
            PBString _as_pzn = new PBString ( @as_pzn );
            PBString _as_expirydatestring = new PBString ( @as_expirydatestring );          
            
            of_spgetsspandsaverequest_retval = (int) __nvo__.of_spgetsspandsaverequest(_as_transclient, _as_ppn, _as_serialno, _al_actioncode, _as_chades, _adt_datver, _as_bel, _al_pos, _al_mze, _al_status, _al_bla, _as_pzn, _as_expirydatestring);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_spgetsspandsaverequest_retval;
        }
    
        /// <summary>
        /// Funktion : of_setmaxdop 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: integer   al_log
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setmaxdop(int @al_log) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBLong _al_log = new PBLong ( @al_log );        
            
            __nvo__.of_setmaxdop(_al_log);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_orbisartikelsort 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///<br />string   as_login
        ///<br />string   as_pwd
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_orbisartikelsort(String @as_request, String @as_login, String @as_pwd) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_orbisartikelsort_retval;
            PBString _as_request = new PBString ( @as_request );
            PBString _as_login = new PBString ( @as_login );
            PBString _as_pwd = new PBString ( @as_pwd );          
            
            of_orbisartikelsort_retval = (String) __nvo__.of_orbisartikelsort(_as_request, _as_login, _as_pwd);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_orbisartikelsort_retval;
        }
    
        /// <summary>
        /// Funktion : of_orbisartikel 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_request
        ///<br />string   as_login
        ///<br />string   as_pwd
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_orbisartikel(String @as_request, String @as_login, String @as_pwd) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_orbisartikel_retval;
            PBString _as_request = new PBString ( @as_request );
            PBString _as_login = new PBString ( @as_login );
            PBString _as_pwd = new PBString ( @as_pwd );          
            
            of_orbisartikel_retval = (String) __nvo__.of_orbisartikel(_as_request, _as_login, _as_pwd);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_orbisartikel_retval;
        }
    
        /// <summary>
        /// Funktion : of_setformatversion 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_formatversion
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setformatversion(String @as_formatversion) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            PBString _as_formatversion = new PBString ( @as_formatversion );        
            
            __nvo__.of_setformatversion(_as_formatversion);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_getkunde 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getkunde() {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getkunde_retval = (String) __nvo__.of_getkunde();
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getkunde_retval;
        }
    
        /// <summary>
        /// Funktion : of_getiv 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getiv() {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getiv_retval = (String) __nvo__.of_getiv();
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getiv_retval;
        }
    
        /// <summary>
        /// Funktion : of_getpatientendaten 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: string   as_haunr
        ///<br />string   as_fallnr
        ///<br />string   as_name
        ///<br />string   as_chr
        ///<br />string   as_gebdat
        ///<br />string   as_active
        ///<br />string   as_entlassungsdatum
        ///<br />integer[]   al_verrechnungstyp
        ///</para>
        ///
        ///<para>
        /// returns  : string 
        ///</para>
        /// </summary>
        public virtual String of_getpatientendaten(String @as_haunr, String @as_fallnr, String @as_name, String @as_chr, String @as_gebdat, String @as_active, String @as_entlassungsdatum, int[] @al_verrechnungstyp) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            String of_getpatientendaten_retval;
            PBString _as_haunr = new PBString ( @as_haunr );
            PBString _as_fallnr = new PBString ( @as_fallnr );
            PBString _as_name = new PBString ( @as_name );
            PBString _as_chr = new PBString ( @as_chr );
            PBString _as_gebdat = new PBString ( @as_gebdat );
            PBString _as_active = new PBString ( @as_active );
            PBString _as_entlassungsdatum = new PBString ( @as_entlassungsdatum );
            // The verrechnungstyp array is sent as an unbounded runtime long array.
            PBArray _al_verrechnungstyp = new PBUnboundedLongArray();
            // A null al_verrechnungstyp is allowed and passes an empty array. The array is input
            // only and is not copied back.
            if (al_verrechnungstyp != null) _al_verrechnungstyp.AssignTranspose(al_verrechnungstyp, false);          
            
            // The suffixed internal name picks the eight-argument runtime method.
            of_getpatientendaten_retval = (String) __nvo__.of_getpatientendaten_8_1746598010(_as_haunr, _as_fallnr, _as_name, _as_chr, _as_gebdat, _as_active, _as_entlassungsdatum, _al_verrechnungstyp);
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getpatientendaten_retval;
        }
    
        /// <summary>
        /// Funktion : of_getkmpdata 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: integer  ref al_srv
        ///<br />string  ref as_des
        ///<br />string  ref as_urlsrv
        ///<br />string  ref as_urlmuse
        ///<br />integer  ref al_portmuse
        ///<br />string  ref as_logid
        ///<br />string  ref as_logpasscrypt
        ///<br />string  ref as_logidmuse
        ///<br />string  ref as_musepwdcrypt
        ///<br />string  ref as_userfile
        ///<br />string  ref as_pwdfilecrypt
        ///<br />string  ref as_fileping
        ///<br />string  ref as_filelogin
        ///<br />string  ref as_filedoc
        ///<br />string  ref as_filelogout
        ///</para>
        ///
        ///<para>
        /// returns  : integer 
        ///</para>
        /// </summary>
        public virtual int of_getkmpdata(ref int @al_srv, ref String @as_des, ref String @as_urlsrv, ref String @as_urlmuse, ref int @al_portmuse, ref String @as_logid, ref String @as_logpasscrypt, ref String @as_logidmuse, ref String @as_musepwdcrypt, ref String @as_userfile, ref String @as_pwdfilecrypt, ref String @as_fileping, ref String @as_filelogin, ref String @as_filedoc, ref String @as_filelogout) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            int of_getkmpdata_retval;
            // Each ref argument goes in with the caller's value and comes back with whatever the
            // runtime set. The fields named crypt are passed unchanged, and this wrapper does not
            // decrypt them.
            PBLong _al_srv = (PBLong) al_srv;
            PBString _as_des = (PBString) as_des;
            PBString _as_urlsrv = (PBString) as_urlsrv;
            PBString _as_urlmuse = (PBString) as_urlmuse;
            PBLong _al_portmuse = (PBLong) al_portmuse;
            PBString _as_logid = (PBString) as_logid;
            PBString _as_logpasscrypt = (PBString) as_logpasscrypt;
            PBString _as_logidmuse = (PBString) as_logidmuse;
            PBString _as_musepwdcrypt = (PBString) as_musepwdcrypt;
            PBString _as_userfile = (PBString) as_userfile;
            PBString _as_pwdfilecrypt = (PBString) as_pwdfilecrypt;
            PBString _as_fileping = (PBString) as_fileping;
            PBString _as_filelogin = (PBString) as_filelogin;
            PBString _as_filedoc = (PBString) as_filedoc;
            PBString _as_filelogout = (PBString) as_filelogout;          
            
            of_getkmpdata_retval = (int) __nvo__.of_getkmpdata(ref _al_srv, ref _as_des, ref _as_urlsrv, ref _as_urlmuse, ref _al_portmuse, ref _as_logid, ref _as_logpasscrypt, ref _as_logidmuse, ref _as_musepwdcrypt, ref _as_userfile, ref _as_pwdfilecrypt, ref _as_fileping, ref _as_filelogin, ref _as_filedoc, ref _as_filelogout);
            // The fifteen values are written back in order after the call, and none of them if the
            // call throws.
            al_srv = (int) _al_srv;
            as_des = (String) _as_des;
            as_urlsrv = (String) _as_urlsrv;
            as_urlmuse = (String) _as_urlmuse;
            al_portmuse = (int) _al_portmuse;
            as_logid = (String) _as_logid;
            as_logpasscrypt = (String) _as_logpasscrypt;
            as_logidmuse = (String) _as_logidmuse;
            as_musepwdcrypt = (String) _as_musepwdcrypt;
            as_userfile = (String) _as_userfile;
            as_pwdfilecrypt = (String) _as_pwdfilecrypt;
            as_fileping = (String) _as_fileping;
            as_filelogin = (String) _as_filelogin;
            as_filedoc = (String) _as_filedoc;
            as_filelogout = (String) _as_filelogout;
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getkmpdata_retval;
        }
    
        /// <summary>
        /// An_kmp must not be null, since its __nvo__ is read before the call.
        /// </summary>
        public virtual int of_getkmpdata(ref n_net_kmp @an_kmp) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            int of_getkmpdata_retval;
            // This passes the caller's runtime object, not a copy.
            c__n_net_kmp _an_kmp = an_kmp.__nvo__;          
            
            of_getkmpdata_retval = (int) __nvo__.of_getkmpdata_1_555973179<c__n_net_kmp>(ref _an_kmp);
            // A new n_net_kmp wrapper is always assigned back, even when the runtime returns the
            // same object, so the caller's reference changes.
            an_kmp = new n_net_kmp ( _an_kmp );
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getkmpdata_retval;
        }
    
        /// <summary>
        /// Funktion : of_setkmp 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: n_net_kmp   an_kmp
        ///</para>
        ///
        ///<para>
        /// returns  : (None) 
        ///</para>
        /// </summary>
        public virtual void of_setkmp(n_net_kmp @an_kmp) {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            // An_kmp must not be null. The runtime object gets the wrapped object itself, so later
            // changes made through an_kmp act on the same object.
            __nvo__.of_setkmp(an_kmp.__nvo__);
            
            c__sqdataserviceamor3.RestoreOldSession();
        }
    
        /// <summary>
        /// Funktion : of_getkmp 
        ///
        ///<para>
        /// Zugriff  : public 
        ///</para>
        ///
        ///<para>
        /// Argumente: None 
        ///</para>
        ///
        ///<para>
        ///
        ///</para>
        ///
        ///<para>
        /// returns  : n_net_kmp 
        ///</para>
        /// </summary>
        public virtual n_net_kmp of_getkmp() {
            c__sqdataserviceamor3.InitSession(__nvo__.Session);
            
            // Each call wraps the returned runtime object in a new n_net_kmp.
            n_net_kmp of_getkmp_retval = new n_net_kmp ( __nvo__.of_getkmp());
            
            c__sqdataserviceamor3.RestoreOldSession();
            
            return of_getkmp_retval;
        }
    }
}
