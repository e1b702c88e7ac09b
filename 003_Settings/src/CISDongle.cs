using System;
using System.Diagnostics;


namespace Settings
{
	/// <summary>
	/// Licence details for up to CISMaxDongles hardware keys, one slot each, with slot 0 as the
	/// primary key. Lookups return CISMaxDongles + 1 (5) for "not found". Every accessor treats an
	/// index outside 0 to 3, including 5, as unlicensed.
	/// </summary>
	public class CISDongle
	{
        /// <summary>
        /// These are static, so every CISDongle instance talks to the same key objects.
        /// </summary>
        public static SentinelKey oSentinelKey = new SentinelKey();
        public static SentinelKeysLicense oSentinelKeysLicense = new SentinelKeysLicense();

		public enum TCISOperatingMode		//licenses available
		{
			CISModeNoLicense,
			CISModeBeta,
			CISModeInstaller,
			CISModeNormal
		}

		public enum TCISProtectedProduct	// Products managed by the dongle.
		{
			CISProductNone,
			CISProductAll,
			CISProductHomeGate,
			CISProductSchedulePlus,
			CISProductOPC,
			CISProductVirtualSwitch,
			CISProductDCBuildingMonitor,
			CISProductDCEmergencyMonitor,
			CISProductDCWizard
		}

		public struct TCISLicenseInfoRecord {
			public TCISProtectedProduct	Product ;
			public TCISOperatingMode	OperatingMode ;
			public uint					BetaRunsLeft ;	// 0 to FFFFFFFF.
			public System.DateTime		BetaEndDate ;	// If beta, the date license expires.
			public uint					NetworkLimit ;	// 0 to FFFFFFFF. 0 = none allowed.
			public uint					ClientLimit ;	// 0 to FFFFFFFF. 0 = none allowed
			public uint					SeatsLimit ;	// 0 to FFFFFFFF. 0 = none allowed
			public uint					KeyVersion ;	// 0 to FFFFFFFF.
		}

		public const int			CISMaxDongles				=	4 ;
		/// <summary>
		/// The same 0x7FFFFFFF value is stored into the uint limit fields to mean "unlimited".
		/// </summary>
		private const int			CISUnlimitedNetworks		=	2147483647;	// = $7FFFFFFF
		private const int			CISUnlimitedBetaRuns		=	2147483647;	// = $7FFFFFFF

		public const uint			LorsalixDeveloperID			=	2840740062 ;		// = $A95240DE
		public const int			UnlimitedNetworksThreshold	=	10794 ;			// is outside range of valid network limits

        /// <summary>
        /// The slot index is the order in which keys are reached in CISDongleAcquire.
        /// </summary>
        private TCISLicenseInfoRecord[] CISLicenseInfo = new TCISLicenseInfoRecord[CISMaxDongles];
		/// <summary>
		/// This marks "no beta end date". It holds the time InitialiseDongles ran, so a key without
		/// a cutoff reads as ending at start-up time.
		/// </summary>
		public System.DateTime CISNoBetaEndDate ;

		/// <summary>
		/// CISMaxDongles + 1 means no key is held, which forces the next challenge to acquire
		/// again.
		/// </summary>
		public int LastChallengeDongle;

		/// <summary>
		/// Resets one slot to "no licence". An out-of-range index is ignored without error.
		/// </summary>
		public void SetBadDongle(int dongle) {
      if ((0 <= dongle) && (dongle < CISMaxDongles)) {
        CISLicenseInfo[dongle].Product      = TCISProtectedProduct.CISProductNone ;
        CISLicenseInfo[dongle].OperatingMode  = TCISOperatingMode.CISModeNoLicense;
        CISLicenseInfo[dongle].BetaRunsLeft  = CISUnlimitedBetaRuns ;  // So can not time beta out
        CISLicenseInfo[dongle].BetaEndDate   = CISNoBetaEndDate ;
        CISLicenseInfo[dongle].NetworkLimit  = 0 ;
        CISLicenseInfo[dongle].ClientLimit   = 0 ;
        CISLicenseInfo[dongle].SeatsLimit    = 0 ;
        CISLicenseInfo[dongle].KeyVersion    = 0 ;
      }
		}

    internal void InitialiseDongles() {
      int i;

      LastChallengeDongle = CISMaxDongles + 1;
      // This must be set before the loop, because SetBadDongle copies it into every slot.
      CISNoBetaEndDate = System.DateTime.Now;
      for (i = 0; i <= CISMaxDongles-1; i++)
        SetBadDongle(i);
    }

        /// <summary>
        /// Reads every slot in order: slot 0 uses feature 2080 and later slots use 3104. The first
        /// licence or read failure marks only that slot bad and returns at once. Slots after it
        /// keep whatever they held before, which is the bad state after construction.
        /// </summary>
        public void CISDongleAcquire()
        {
            int maxDongle, dongle;
            uint r;
            int tries;
            byte[] buf;
            int i;
            uint contents;
            uint uError;
            string DateString;

            buf = new byte[256];


            // Acquisition moves the held licence, so a later challenge must not assume its earlier
            // key is still selected.
            LastChallengeDongle = CISMaxDongles + 1;

            maxDongle = CISMaxDongles - 1;  //Maximum number of dongles
                for (dongle = 0; dongle <= maxDongle; dongle++)
                {
                    if (dongle == 0)
                    {
                        // Primary dongle cannot be optional. Get the license for this key with the default feature 2080
                        tries = 1;
                        // tries starts at 1 and the loop stops at 5, so there are at most four
                        // calls.
                        do
                        {
                            r = CISDongle.oSentinelKey.SFNTGetLicense(LorsalixDeveloperID, oSentinelKeysLicense.SOFTWARE_KEY, 12660, 2080);
                            tries++;
                        } while ((r != 0) && (tries < 5));
                        // If the license isn't found, try again, up to four attempts in all
                    }
                    else
                    {
                        //Look at subsequent dongles. These all have the 'optional' feature 3104
                        tries = 1;
                        do
                        {
                            r = CISDongle.oSentinelKey.SFNTGetLicense(LorsalixDeveloperID, oSentinelKeysLicense.SOFTWARE_KEY, 12660, 3104);
                            tries++;
                        } while ((r != 0) && (tries < 5));
                    }
                    if (r != 0)
                    {
                        Trace.WriteLine("No Lorsalix dongle found");
                        SetBadDongle(dongle);
                        return;
                    }

                    uError = oSentinelKey.SFNTReadInteger(8, out contents);        //Read 'Num_Beta_Runs'
                    if (uError != 0)
                    {
                        Trace.WriteLine("Cant read Beta_Num_Runs");
                        SetBadDongle(dongle);
                        return;
                    }
                    // A value of 998 or less marks a beta key. The slot records the value read,
                    // and the key's counter then drops by one. For example, a read of 5 stores 5
                    // and leaves 4 on the key.
                    if (contents < 999)        //contents less than 999.
                    {             // if contents has value then is a beta dongle. Num_Beta_Runs takes a numeric value
                        CISLicenseInfo[dongle].BetaRunsLeft = contents;
                        CISDongle.oSentinelKey.SFNTCounterDecrement(8, 1);
                    }
                    else
                        CISLicenseInfo[dongle].BetaRunsLeft = CISUnlimitedBetaRuns;
                    //This dongle count decrement only applies to beta dongles

                    for (i = 0; i < buf.Length; i++)
                        buf[i] = (byte)0;
                    // The buffer was zeroed just before, so bytes left over from the previous slot
                    // cannot extend this string.
                    uError = oSentinelKey.SFNTReadString(9, buf, (uint)buf.Length);      //Read 'Beta_CutoffDate'
                    if (uError != 0)
                    {
                        Trace.WriteLine("Cant read Beta_CutoffDate");
                        SetBadDongle(dongle);
                        return;
                    }
                    i = 0;
                    DateString = String.Empty;
                    while (buf[i] != 0)
                        DateString = DateString + Convert.ToChar(buf[i++]);  //concatenating

                    // Expected layout is a 4-digit year at 0–3, a 2-digit month at 5–6 and a
                    // 2-digit day at 8–9. "0000/00/00" means there is no cutoff. A string that is
                    // too short or holds invalid numbers throws, and the catch stores the no-date
                    // marker.
                    if (DateString == "0000/00/00")
                        CISLicenseInfo[dongle].BetaEndDate = CISNoBetaEndDate;
                    else
                        try
                        {
                            CISLicenseInfo[dongle].BetaEndDate = new DateTime(Convert.ToInt32(DateString.Substring(0, 4)),
                                Convert.ToInt32(DateString.Substring(5, 2)),
                                Convert.ToInt32(DateString.Substring(8, 2)));

                        }
                    catch (Exception)
                        {
                            // malformed date on the dongle
                            CISLicenseInfo[dongle].BetaEndDate = CISNoBetaEndDate;
                        }
                            



                    uError = oSentinelKey.SFNTReadInteger(10, out contents);     //Read 'Network_Limit_Num'
                    if (uError != 0)
                    {
                        Trace.WriteLine("Cant read Network Limit");
                        SetBadDongle(dongle);
                        return;
                    }
                    CISLicenseInfo[dongle].NetworkLimit = contents;
                    // A read of 10793 is kept as is. 10794 or more becomes CISUnlimitedNetworks.
                    if (contents >= UnlimitedNetworksThreshold)
                        CISLicenseInfo[dongle].NetworkLimit = CISUnlimitedNetworks;
                    //values at or above the threshold mean 'unlimited'

                    uError = oSentinelKey.SFNTReadInteger(26, out contents);   //Read 'Clients_Limit_Num'
                    if (uError != 0)
                    {
                        Trace.WriteLine("Cant read Clients");
                        SetBadDongle(dongle);
                        return;
                    }
                    CISLicenseInfo[dongle].ClientLimit = contents;

                    uError = oSentinelKey.SFNTReadInteger(24, out contents);   //Read 'Seats_Limit_Num'
                    if (uError != 0)
                    {
                        Trace.WriteLine("Cant read Seats");
                        SetBadDongle(dongle);
                        return;
                    }
                    CISLicenseInfo[dongle].SeatsLimit = contents;

                    uError = oSentinelKey.SFNTReadInteger(12, out contents);  //Read 'Product_ID_Num'
                    if (uError != 0)
                    {
                        Trace.WriteLine("Cant read Product_ID");
                        SetBadDongle(dongle);
                        return;
                    }
                    // Key codes 0 to 7 follow the enum order shifted by one, so 0 means All. Any
                    // other code gives None.
                    switch (contents)
                    {
                        case 0:
                            CISLicenseInfo[dongle].Product = TCISProtectedProduct.CISProductAll;
                            break;
                        case 1:
                            CISLicenseInfo[dongle].Product = TCISProtectedProduct.CISProductHomeGate;
                            break;
                        case 2:
                            CISLicenseInfo[dongle].Product = TCISProtectedProduct.CISProductSchedulePlus;
                            break;
                        case 3:
                            CISLicenseInfo[dongle].Product = TCISProtectedProduct.CISProductOPC;
                            break;
                        case 4:
                            CISLicenseInfo[dongle].Product = TCISProtectedProduct.CISProductVirtualSwitch;
                            break;
                        case 5:
                            CISLicenseInfo[dongle].Product = TCISProtectedProduct.CISProductDCBuildingMonitor;
                            break;
                        case 6:
                            CISLicenseInfo[dongle].Product = TCISProtectedProduct.CISProductDCEmergencyMonitor;
                            break;
                        case 7:
                            CISLicenseInfo[dongle].Product = TCISProtectedProduct.CISProductDCWizard;
                            break;
                        default:
                            CISLicenseInfo[dongle].Product = TCISProtectedProduct.CISProductNone;
                            break;
                    }

                    uError = oSentinelKey.SFNTReadInteger(7, out contents);   //Read 'Product_Mode'
                    if (uError != 0)
                    {
                        Trace.WriteLine("Cant read Product_Mode");
                        SetBadDongle(dongle);
                        return;
                    }
                    // Mode codes do not follow the enum order: 0 is Normal, 1 is Beta and 2 is
                    // Installer. A value above int.MaxValue turns negative after the cast and
                    // falls to NoLicense.
                    switch ((int)contents)     //contents should be 0,1 or 2
                    {
                        case 0:
                            CISLicenseInfo[dongle].OperatingMode = TCISOperatingMode.CISModeNormal;
                            break;
                        case 1:
                            CISLicenseInfo[dongle].OperatingMode = TCISOperatingMode.CISModeBeta;
                            break;
                        case 2:
                            CISLicenseInfo[dongle].OperatingMode = TCISOperatingMode.CISModeInstaller;
                            break;
                        default:
                            CISLicenseInfo[dongle].OperatingMode = TCISOperatingMode.CISModeNoLicense;
                            break;
                    }



                    uError = oSentinelKey.SFNTReadInteger(36, out contents);        //Read the Key version
                    if (uError != 0)
                    {
                        Trace.WriteLine("Cant read Key Version");
                        SetBadDongle(dongle);
                        return;
                    }
                    CISLicenseInfo[dongle].KeyVersion = contents;


                }  //next dongle-looping through the four dongles
        }

    //##########CISDongleFindProduct########Purpose:##########
    //Locates the required dongle containing a copy of the required product
    public int CISDongleFindProduct(TCISProtectedProduct CheckProduct)
    {
      // The first pass needs the exact product in Normal mode. A Normal-mode "All" slot matches
      // only when CheckProduct is itself All.
      int i = 0;
      for (;i <= CISMaxDongles - 1;i++)  //looping
      {
        if ((CISLicenseInfo[i].Product == CheckProduct) && (CISLicenseInfo[i].OperatingMode == TCISOperatingMode.CISModeNormal))  //checking dongle with the specified product
          return i;
      }

      // The fallback accepts any slot holding All in Installer mode, whatever product was asked
      // for.
      for (i = 0;i <= CISMaxDongles - 1;i++)  //looping
      {
        //check for an installation proctected product image
        if ((CISLicenseInfo[i].Product == TCISProtectedProduct.CISProductAll) && (CISLicenseInfo[i].OperatingMode == TCISOperatingMode.CISModeInstaller))
          return i;
      }
      // 5 is out of range for every accessor, so callers that pass it on get NoLicense, 0 or the
      // current time.
      return CISMaxDongles + 1;

    }

    //#######CISDongleGetOpMode##############Purpose:##########
    //	Returns the CIS license mode of operation
    public TCISOperatingMode CISDongleGetOpMode(int Dongle)
    {
      // The message says "challenge" but is also logged from here.
      if ((Dongle < 0) || (Dongle >= CISMaxDongles))
      {
        Trace.WriteLine("Dongle out of range in challenge");
        return TCISOperatingMode.CISModeNoLicense;
      } else
        return CISLicenseInfo[Dongle].OperatingMode;
    }

    //####CISDongleGetNetworks##########Purpose:#######
    //Returns the number of networks the dongle licenses for
    //Returns 0 if there's a problem with the dongle, otherwise a license value
        public uint CISDongleGetNetworks(int Dongle) {
      // 0 means both "out of range" and "no networks allowed".
      if ((Dongle < 0) || (Dongle >= CISMaxDongles))
      {
        Trace.WriteLine("Dongle out of range in challenge");
        return 0;
      } else
      return CISLicenseInfo[Dongle].NetworkLimit;

    }

    //#############CISDongleFindBeta##########:Purpose:##########
    //Locates the dongle containing a beta copy of the required product
        public int CISDongleFindBeta() {
      // Only an All-product slot in Beta mode counts.
      for (int i = 0; i <= CISMaxDongles-1; i++)
      {
        if ((CISLicenseInfo[i].Product == TCISProtectedProduct.CISProductAll) && (CISLicenseInfo[i].OperatingMode == TCISOperatingMode.CISModeBeta))
          return i;
      }
      return CISMaxDongles + 1;// appears to be an error indicator ('not found')

    }

    //##########################CISDongleMakeChallengeIdentity################################
    //			Computes the identity of the challenge to be sent for the query driven
    //			challenge.  Creates a value based on the current year and month which will
    //			always be the same response for a given year and month.
    //
    //			Assumes the current date is set correctly.
    //
    //####################################################################
        public int CISDongleMakeChallengeIdentity() {
      DateTime DateTimeValue = DateTime.Now;
      int Year = DateTimeValue.Year;
      int Month = DateTimeValue.Month;
      // The value rises by 1 each month and by 12 each year, and wraps to 0 every 500 months. It
      // is always 0 to 499 and is used as the Identity row in CISDongleChallenge.
      int Answer = ((Year-2000)*12 + Month) % 500;
      return Answer;
    }

    //                  #############CISDongleChallenge#################
//		  Prompts CIS license dongle for a response and compares this to the expected
//		  value.  Returns true (yay) if the response was correct (ie if the right dongle was
//		  there) and users should operate in the mode specified in CISLicenseInfo[Dongle].OperatingMode

    public bool CISDongleChallenge(int Dongle, int Identity)
    {
      // Identity must be a valid row in both query and response tables. Dongle must lie within 0
      // to 3, otherwise the result is false.
      byte[] buf;
      int i;
      uint Developer;
      long r;
      byte[] rbytes;
      bool Answer;
      Answer = false;
      rbytes = new byte[4];
      if ((Dongle < 0) || (Dongle >= CISMaxDongles))
      {
        Trace.WriteLine("Dongle out of range in challenge");
        return Answer;
      }

      // Licences are taken again for slots 0 to Dongle, with the same features in the same order
      // as CISDongleAcquire. This is skipped when the same slot was challenged last.
      if (Dongle != LastChallengeDongle)
      {
        //new dongle so try to acquire
        Developer = LorsalixDeveloperID;
        for (i = 0; i <= Dongle; i++)
        {
          // Get the feature that was found before
          if (i == 0)
            r = oSentinelKey.SFNTGetLicense(Developer, oSentinelKeysLicense.SOFTWARE_KEY, 12660, 2080);
          else
            r = oSentinelKey.SFNTGetLicense(Developer, oSentinelKeysLicense.SOFTWARE_KEY, 12660, 3104);
          if (r != 0)
          {
            //failure found the dongle before!
            Trace.WriteLine("Could not find dongle during challenge");
            // The requested slot is marked bad even when an earlier slot failed.
            // LastChallengeDongle is left unchanged, so the next call tries again.
            SetBadDongle(Dongle);
            return Answer;
          }
        }
        LastChallengeDongle = Dongle;
      }

      // Only the first 4 bytes are sent.
      buf = new byte[500];

      for (i = 0; i < 4; i++)     //byte 0-3
        buf[i] = oSentinelKeysLicense.QUERY_SP_CHALLENGE_AES_SP_SIMPLE_QUERY[Identity,i];

      // Sends 4 query bytes and expects 4 back. Any nonzero status leaves the result false.
      r = oSentinelKey.SFNTQueryFeature(35, 1, buf, 4, rbytes, 4);
      if (r == 0)
      {
        // Compare response with expected result
        Answer = true;
        // All four bytes must match. A single mismatch makes the result false.
        for (i = 0; i < 4; i++)   //bytes 0-3
        {
          if (rbytes[i] != oSentinelKeysLicense.RESPONSE_SP_CHALLENGE_AES_SP_SIMPLE_QUERY[Identity,i])
          {
            Answer = false;
          }
        }
      }


      return Answer;

    }

    //##########CISDongleGetOpModeString#########Purpose
    //Returns a string detailing the operating mode of the dongle
    //
    public string CISDongleGetOpModeString(TCISOperatingMode Mode)
    {
      // Beta mode is shown as "FSM", and every unlisted mode is shown as "Unlicenced".
      switch (Mode)
      {
        case TCISOperatingMode.CISModeBeta:
          return ("FSM");
        case TCISOperatingMode.CISModeInstaller:
          return ("Installer");
        case TCISOperatingMode.CISModeNormal:
          return ("Normal");
        default:
          return ("Unlicenced");
      }
    }

    /// <summary>
    /// The Int64 overloads behave like the int ones but write no trace. A call with an int argument
    /// picks the int overload.
    /// </summary>
    public TCISOperatingMode CISDongleGetOpMode(Int64 Dongle)
    {
      if ((Dongle < 0) || (Dongle >= CISMaxDongles))
        return TCISOperatingMode.CISModeNoLicense;
      else
        return CISLicenseInfo[Dongle].OperatingMode;
    }

    public Int64 CISDongleGetNetworks(Int64 Dongle)
    {
      if ((Dongle < 0) || (Dongle >= CISMaxDongles))
        return 0;
      else
        return CISLicenseInfo[Dongle].NetworkLimit;
    }

    /// <summary>
    /// Out of range gives the current time, which is the same kind of value as the no-beta marker.
    /// </summary>
    public DateTime CISDongleBetaDate(Int64 Dongle)
    {
      if ((Dongle < 0) || (Dongle >= CISMaxDongles))
        return DateTime.Now;
      else
        return CISLicenseInfo[Dongle].BetaEndDate;
    }

    /// <summary>
    /// Out of range gives 0, the same as a key with no runs left.
    /// </summary>
    public Int64 CISDongleBetaRunsLeft(Int64 Dongle)
    {
      if ((Dongle < 0) || (Dongle >= CISMaxDongles))
        return 0;
      else
        return CISLicenseInfo[Dongle].BetaRunsLeft;
    }

        /// <summary>
        /// Construction only marks all slots bad. Nothing is read from a key until CISDongleAcquire
        /// is called.
        /// </summary>
        public CISDongle()
        {
            InitialiseDongles();
        }

        ~CISDongle() //destructor CISDongle
        {

        }

	}
}
