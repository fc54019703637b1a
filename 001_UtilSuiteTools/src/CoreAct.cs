/*
 * Wraps a regwid instance from the ixnono.sy library: it gathers identifiers, texts and lookup
 * tables in properties, then hands them all to that instance in one setup call. A caller builds
 * the object with either a fresh regwid or its own. It then assigns the ID, text, rank and
 * blacklist properties and calls setup, which reads them only at that moment. When LCS reports
 * version 2 or higher, setup also passes a second set of keys, edition names and channel tables.
 * checkSystem and setupDone later report on the state that setup leaves in the shared regwid.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Windows.Forms;
using ixnono.sy;
using ixnono.LL;

namespace UtilSuite.Tools
{
	public class CoreAct
	{
		/// <summary>
		/// Paired by position with Sndaab, and both hold ten entries. In the version 2 branch of
		/// setup they become the aaa and eee arguments, and Sndaaa is also assigned as VAKey2.
		/// </summary>
		private String[] Sndaaa;
		private String[] Sndaab;

		/// <summary>
		/// Eleven entries, with an empty string at index 0; the first array is handed to regwid as
		/// EditonName2_s.
		/// </summary>
		private String[] Sndeditonname_s;
		private String[] Sndeditonname;

		/// <summary>
		/// Nine RT and three VL channel names, given to regwid only in the version 2 branch of
		/// setup.
		/// </summary>
		private String[] ChnnelStrRT;
		private String[] ChnnelStrVL;
			
		const string UtilSuiteName = "UtilSuite";
			
		const string UtilSuiteCorp = "jalnorio";

		private ixnono.sy.regwid m_rw;
		private string[] m_ID01RT;
		private string[] m_ID02;
		private string[] m_ID01VL;
		private string m_SID;
		private string m_XID;
		private string m_proCorp;
		private string m_prostr;
		private string m_eula;
		private string m_pol;
		private string m_pubk;
		/// <summary>
		/// Neither constructor sets these arrays or the blacklist fields, so they stay null unless
		/// assigned before setup, which passes them on as they are.
		/// </summary>
		private int[] m_SndLocalLank;
		private int[] m_SndAllowLank;
		private bool m_noUACCheck;
		private int[] m_BlackList;
		private string m_BlackListFile;
		private bool m_noSetURL;

		public ixnono.sy.regwid Rw {
			get {
				return m_rw;
			}
		}
		
		public string [] ID01RT {
			get {
				return m_ID01RT;
			}
			set {
				m_ID01RT = value;
			}
		}
		
		public string[] ID02 {
			get {
				return m_ID02;
			}
			set {
				m_ID02 = value;
			}
		}
		
		public string [] ID01VL {
			get {
				return m_ID01VL;
			}
			set {
				m_ID01VL = value;
			}
		}
		
		public string SID {
			get {
				return m_SID;
			}
			set {
				m_SID = value;
			}
		}
		
		public string XID {
			get {
				return m_XID;
			}
			set {
				m_XID = value;
			}
		}
		
		public string ProCorp {
			get {
				return m_proCorp;
			}
			set {
				m_proCorp = value;
			}
		}
		
		public string Prostr {
			get {
				return m_prostr;
			}
			set {
				m_prostr = value;
			}
		}
		
		public string Eula {
			get {
				return m_eula;
			}
			set {
				m_eula = value;
			}
		}
		
		public string Pol {
			get {
				return m_pol;
			}
			set {
				m_pol = value;
			}
		}
		
		public string Pubk {
			get {
				return m_pubk;
			}
			set {
				m_pubk = value;
			}
		}
		
		public int[] SndLocalLank {
			get {
				return m_SndLocalLank;
			}
			set {
				m_SndLocalLank = value;
			}
		}
		
		public int[] SndAllowLank {
			get {
				return m_SndAllowLank;
			}
			set {
				m_SndAllowLank = value;
			}
		}
		
		/// <summary>
		/// Creates its own regwid and presets VAHaveNotAct to false and Noregediton to true; the
		/// other constructor leaves such flags as the supplied instance has them.
		/// </summary>
		public CoreAct ()
		{
			Sndaaa = new string[]{ "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX"};
			Sndaab = new string[]{ "US1", "US2", "US3", "US4", "US5", "US6", "US7", "US8", "US9", "USP"};
			Sndeditonname_s = new string[]{ "", "Core", "Basic", "BasicPlus", "Standard", "StandardPlus", "Pro", "ProPlus", "Enterprise", "Ultimate", "Preview"};
			Sndeditonname = new string[]{ "", "", "Basic", "Basic", "Basic", "Basic", "Premium", "Premium", "Premium", "Premium", "Preview"};

			ChnnelStrRT = new string[]{ "Genenal Channel", "Retail Channel", "2013seijin Channel", "Special_Direct Channel", "Preview Channel", "Free Channel", "Free_Registed Channel", "Special_Resaler Channel", "TimeBaseEval Channel"};
			ChnnelStrVL = new string[]{ "Genenal Channel", "Volume_Direct Channel", "Volume_Resaler Channel"};


            m_pubk = "";

            m_noUACCheck = false;
            m_noSetURL = false;

            m_rw = new regwid();
            m_rw.VAHaveNotAct = false;
            m_rw.Noregediton = true;

		}
		
		/// <summary>
		/// Adopts the caller's regwid, so setup and checkSystem act on an object the caller also
		/// holds.
		/// </summary>
		public CoreAct (ixnono.sy.regwid rw)
		{
			Sndaaa = new string[]{ "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX"};
			Sndaab = new string[]{ "US1", "US2", "US3", "US4", "US5", "US6", "US7", "US8", "US9", "USP"};
			Sndeditonname_s = new string[]{ "", "Core", "Basic", "BasicPlus", "Standard", "StandardPlus", "Pro", "ProPlus", "Enterprise", "Ultimate", "Preview"};
			Sndeditonname = new string[]{ "", "", "Basic", "Basic", "Basic", "Basic", "Premium", "Premium", "Premium", "Premium", "Preview"};

			ChnnelStrRT = new string[]{ "Genenal Channel", "Retail Channel", "2013seijin Channel", "Special_Direct Channel", "Preview Channel", "Free Channel", "Free_Registed Channel", "Special_Resaler Channel", "TimeBaseEval Channel"};
			ChnnelStrVL = new string[]{ "Genenal Channel", "Volume_Direct Channel", "Volume_Resaler Channel"};


			
			m_pubk = "";
			m_noUACCheck = false;
			m_noSetURL = false;

			m_rw = rw;
		}
		
		public bool NoUACCheck {
			get {
				return m_noUACCheck;
			}
			set {
				m_noUACCheck = value;
			}
		}
		
		public int[] BlackList {
			get {
				return m_BlackList;
			}
			set {
				m_BlackList = value;
			}
		}
		
		public string BlackListFile {
			get {
				return m_BlackListFile;
			}
			set {
				m_BlackListFile = value;
			}
		}
		
		/// <summary>
		/// Read from regwid on every access, so it reflects whatever setup left behind.
		/// </summary>
		public bool setupDone {
			get {
				return m_rw.SetupDone;
			}
		}
		
		
		public bool checkSystem()
		{
			
			// Without a finished setup, ks is never called and the result is false.
			if (m_rw.SetupDone) {
				try {
					// Calls both ks overloads with the same key and number. Only
					// UnauthorizedAccessException turns into false; any other exception reaches
					// the caller.
					Rw.ks(true, "aaa", 10000, false, false);
					Rw.ks("aaa", 10000, false, false);
				} catch (System.UnauthorizedAccessException) {
					return false;
				}
				return true;
				
			} else {
				return false;
			}
		}
		
		public bool NoSetURL {
			get {
				return this.m_noSetURL;
			}
			set {
				this.m_noSetURL = value;
			}
		}
		
		/// <summary>
		/// Must run after the properties are assigned, since each one is read here and copied into
		/// the regwid call; noShowMessageBox is forwarded unchanged.
		/// </summary>
		public void setup(bool noShowMessageBox = false)
		{
			
			string[] aaa = null;
			string[] eee = null;

			string vlid = "";
			string rtid = "";

			string s1;
			string s2;
			
			s1 = "";
			s2 = "";




			// With NoSetURL true, the address and this flag keep whatever values the regwid
			// already holds.
			if ((m_noSetURL == false)) {
				m_rw.url = "https://s.jalnorio.example/nocms/activation/";
				m_rw.UseServerIDCheck = true;
			}
			
			m_rw.neWiD = true;
			m_rw.Newd = true;


			LCS ll = new LCS();

			// Below version 2, aaa and eee stay null, vlid, rtid, s1 and s2 stay empty, and none
			// of the second-set regwid properties are assigned.
			if (ll.Version >= 2) {
				
				aaa = Sndaaa;
				eee = Sndaab;
				vlid = "10579";
				rtid = "54895";
				s1 = "SPASys";
				s2 = UtilSuiteName;
			
				m_rw.EditonName2_s = Sndeditonname_s;
				m_rw.VAKey2 = Sndaaa;
				m_rw.Dsoftname2 = UtilSuiteName;
				m_rw.Dmaker2 = UtilSuiteCorp;
			
				m_rw.SwLank_pLank = m_SndLocalLank;
				m_rw.AllowSndIDLank = m_SndAllowLank;
			
				m_rw.UseSnd32BitReg = true;
				m_rw.UseServerIDCheck = true;
				m_rw.UseCode3 = true;
			
				m_rw.ChannelStrArray = ChnnelStrRT;
				m_rw.ChannelStrArrayVL = ChnnelStrVL;
			}
			
			m_rw.VAKey1 = m_ID01VL;
			
			// Taken from the running assembly's info through the Visual Basic My project.
			m_rw.Dsoftname1 = My.MyProject.Application.Info.ProductName;
			m_rw.Dmaker1 = My.MyProject.Application.Info.CompanyName;
			
			m_rw.SetupMsgFlg = true;
			Rw.MustUACSetup = true;
			
			
			m_rw.setup(m_proCorp, m_prostr, m_ID01RT, m_ID02, true, m_SID, m_eula, m_pol, m_XID, false, 6, s1, s2, aaa, eee, vlid, rtid, 1, "", false, true, noShowMessageBox, null, m_BlackList, m_noUACCheck, m_BlackListFile, m_pubk);
			
			// Set again after the call, so the flag is true when setup returns on every branch.
			m_rw.UseServerIDCheck = true;
			
		}



	}

}
