using Settings;

namespace Controllers
{
    /// <summary>
    /// The program's licence, read from the dongle through CISDongle. The key must hold the
    /// emergency monitor product: its network limit caps the network files admitted, and without
    /// it nothing connects. Status polling also needs the building monitor product.
    /// </summary>
    public class DongleSupport
    {
        public uint m_DongleNetwork;
        public bool m_DongleAllowConnect;
        public bool m_DongleAllowStatus;

        private CISDongle m_CISDongle;
        private int m_DongleID;
        private CISDongle.TCISOperatingMode m_DongleMode;

        public void DongleInitialise()
        {
            m_CISDongle = new CISDongle();
            m_CISDongle.CISDongleAcquire();
        }

        /// <summary>
        /// Takes the licence from the keys read by DongleInitialise.
        /// </summary>
        public void DonglePrimeRuntime()
        {
            m_DongleID = m_CISDongle.CISDongleFindProduct(CISDongle.TCISProtectedProduct.CISProductDCEmergencyMonitor);
            m_DongleMode = m_CISDongle.CISDongleGetOpMode(m_DongleID);
            m_DongleNetwork = m_CISDongle.CISDongleGetNetworks(m_DongleID);
            m_DongleAllowConnect = m_DongleMode != CISDongle.TCISOperatingMode.CISModeNoLicense && m_DongleNetwork > 0;
            m_DongleAllowStatus = m_DongleAllowConnect &&
                m_CISDongle.CISDongleFindProduct(CISDongle.TCISProtectedProduct.CISProductDCBuildingMonitor) < CISDongle.CISMaxDongles;
        }

        /// <summary>
        /// Challenges the licensed key; a failed challenge withdraws the licence.
        /// </summary>
        public bool DoChallange()
        {
            if (m_CISDongle.CISDongleChallenge(m_DongleID, m_CISDongle.CISDongleMakeChallengeIdentity()))
            {
                return true;
            }
            m_DongleMode = CISDongle.TCISOperatingMode.CISModeNoLicense;
            m_DongleNetwork = 0;
            m_DongleAllowConnect = false;
            m_DongleAllowStatus = false;
            return false;
        }

        /// <summary>
        /// Called now and then: when the key no longer answers, the keys are read again and
        /// challenged, so that one plugged in since is taken.
        /// </summary>
        public void DongleWatchDog_Timer()
        {
            if (!DoChallange())
            {
                m_CISDongle.CISDongleAcquire();
                DonglePrimeRuntime();
                DoChallange();
            }
        }

        public string DisplayTitle()
        {
            return "DALI Status report - " + m_CISDongle.CISDongleGetOpModeString(m_DongleMode);
        }
    }
}
