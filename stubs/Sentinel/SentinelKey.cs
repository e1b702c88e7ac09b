// Stand-in for the licence dongle maker's API (SentinelKey, SentinelKeysLicense), which can't be
// had here. It always answers "no key": no licence is granted, nothing can be read and every
// challenge fails, so the licence gates of the programs that use it stay shut.
public class SentinelKeysLicense
{
    public uint SOFTWARE_KEY = 1;
    // The challenge tables of a real key; with no key no row is ever read.
    public byte[,] QUERY_SP_CHALLENGE_AES_SP_SIMPLE_QUERY = new byte[0, 4];
    public byte[,] RESPONSE_SP_CHALLENGE_AES_SP_SIMPLE_QUERY = new byte[0, 4];
}

public class SentinelKey
{
    // The status every call returns: no key found.
    public const uint NoKey = 3;

    public uint SFNTGetLicense(uint developerId, uint software, uint licenseId, uint feature)
    {
        return NoKey;
    }

    public uint SFNTReadInteger(uint feature, out uint value)
    {
        value = 0;
        return NoKey;
    }

    public uint SFNTReadString(uint feature, byte[] buffer, uint length)
    {
        return NoKey;
    }

    public uint SFNTCounterDecrement(uint feature, uint amount)
    {
        return NoKey;
    }

    public uint SFNTQueryFeature(uint feature, uint flags, byte[] query, uint queryLength, byte[] response, uint responseLength)
    {
        return NoKey;
    }
}
