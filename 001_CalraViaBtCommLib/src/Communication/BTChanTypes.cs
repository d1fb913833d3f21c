namespace CalraVia.BtCommLib.Communication
{
    /// <summary>
    /// It lists all available Channel Types. For example one channel type shall be Open Channel, other one  Ams Channel or other one Tls Channel.
    /// </summary>
    public enum BTChanTypes { Open };
}
