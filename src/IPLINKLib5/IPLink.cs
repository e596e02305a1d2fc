namespace IPLINKLib5
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the control's default dispatch interface joined with its events. It
    /// carries the Guid of _DClientIPLink and names IPLinkClass as the class to create.
    /// </summary>
    [ComImport, Guid("8D8E0B99-AECB-4653-8981-6AC8E19D21AC"), CoClass(typeof(IPLinkClass))]
    public interface IPLink : _DClientIPLink, _DClientIPLinkEvents_Event
    {
    }
}
