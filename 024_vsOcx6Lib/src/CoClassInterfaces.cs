namespace vsOcx6Lib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The coclass interfaces: each is the control's default interface plus its event interface, and
    /// names the class that COM creates for it.
    /// </summary>
    [ComImport, Guid("3B008052-905A-11D1-B4AE-444553540000"), CoClass(typeof(vsAwkClass))]
    public interface vsAwk : IvsAwk, _vsAwkEvents_Event
    {
    }

    [ComImport, Guid("3B00804E-905A-11D1-B4AE-444553540000"), CoClass(typeof(vsElasticClass))]
    public interface vsElastic : IvsElastic, _vsElasticEvents_Event
    {
    }

    [ComImport, Guid("3B008050-905A-11D1-B4AE-444553540000"), CoClass(typeof(vsIndexTabClass))]
    public interface vsIndexTab : IvsIndexTab, _vsIndexTabEvents_Event
    {
    }

    /// <summary>
    /// The managed event interfaces carry no events: C# cannot let the event provider's add_ and
    /// remove_ methods implement declared events, so handlers are added through those methods (or,
    /// as the Ax wrapper does, through a sink on the connection point).
    /// </summary>
    [ComEventInterface(typeof(_vsAwkEvents), typeof(_vsAwkEvents_EventProvider)), ComVisible(false)]
    public interface _vsAwkEvents_Event
    {
    }

    [ComVisible(false)]
    public interface _vsElasticEvents_Event
    {
    }

    [ComVisible(false)]
    public interface _vsIndexTabEvents_Event
    {
    }
}
