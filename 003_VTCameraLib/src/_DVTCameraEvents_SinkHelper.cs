/*
 * Receives camera event callbacks through the _DVTCameraEvents interface and forwards each one to
 * its matching public delegate field. A callback with no delegate assigned is dropped silently.
 * Arguments are passed on by reference, so any value a handler writes reaches the caller of the
 * callback.
 */
namespace VTCameraLib { 
using System.Runtime.InteropServices;

/// <summary>
/// FHidden marks the type as hidden in the type library. ClassInterfaceType.None means COM sees
/// only the implemented _DVTCameraEvents interface, not a generated class interface.
/// </summary>
[TypeLibType(TypeLibTypeFlags.FHidden)]
[ClassInterface(ClassInterfaceType.None)]
public sealed class _DVTCameraEvents_SinkHelper : _DVTCameraEvents
{
    
    public _DVTCameraEvents_OnDeviceFinishedAEEventHandler m_OnDeviceFinishedAEDelegate;
    
    public _DVTCameraEvents_OnDeviceFinishedAWBEventHandler m_OnDeviceFinishedAWBDelegate;
    
    public _DVTCameraEvents_OnDeviceFinishedSnapEventHandler m_OnDeviceFinishedSnapDelegate;
    
    public _DVTCameraEvents_OnDeviceTrgFrameEventEventHandler m_OnDeviceTrgFrameEventDelegate;
    
    public _DVTCameraEvents_OnDeviceFrameEventEventHandler m_OnDeviceFrameEventDelegate;
    
    public _DVTCameraEvents_OnDeviceEventsEventHandler m_OnDeviceEventsDelegate;
    
    /// <summary>
    /// Starts at 0; nothing in this class reads or changes it.
    /// </summary>
    public int m_dwCookie;
    
    /// <summary>
    /// Because the constructor is internal, only code in this assembly can create the sink, and
    /// every handler starts unset.
    /// </summary>
    internal _DVTCameraEvents_SinkHelper()
    {
        this.m_dwCookie = 0;
        this.m_OnDeviceFinishedAEDelegate = null;
        this.m_OnDeviceFinishedAWBDelegate = null;
        this.m_OnDeviceFinishedSnapDelegate = null;
        this.m_OnDeviceTrgFrameEventDelegate = null;
        this.m_OnDeviceFrameEventDelegate = null;
        this.m_OnDeviceEventsDelegate = null;
    }
    
    public void OnDeviceFinishedAE(ref int a)
    {
        // The null check keeps an event with no subscriber from throwing a NullReferenceException.
        if ((this.m_OnDeviceFinishedAEDelegate != null))
        {
            this.m_OnDeviceFinishedAEDelegate(ref a);
        }
    }
    
    public void OnDeviceFinishedAWB(ref int a, ref int b, ref int c, ref int d)
    {
        if ((this.m_OnDeviceFinishedAWBDelegate != null))
        {
            this.m_OnDeviceFinishedAWBDelegate(ref a, ref b, ref c, ref d);
        }
    }
    
    public void OnDeviceFinishedSnap(ref object a)
    {
        if ((this.m_OnDeviceFinishedSnapDelegate != null))
        {
            // The object is passed by reference, so a handler can replace it for the caller.
            this.m_OnDeviceFinishedSnapDelegate(ref a);
        }
    }
    
    public void OnDeviceTrgFrameEvent(ref int a, ref int b, ref int c, ref int d)
    {
        if ((this.m_OnDeviceTrgFrameEventDelegate != null))
        {
            this.m_OnDeviceTrgFrameEventDelegate(ref a, ref b, ref c, ref d);
        }
    }
    
    public void OnDeviceFrameEvent(ref int a, ref int b, ref int c, ref int d)
    {
        if ((this.m_OnDeviceFrameEventDelegate != null))
        {
            this.m_OnDeviceFrameEventDelegate(ref a, ref b, ref c, ref d);
        }
    }
    
    /// <summary>
    /// Uses the same null-guarded forwarding as the other callbacks, passing a single int by
    /// reference.
    /// </summary>
    public void OnDeviceEvents(ref int a)
    {
        if ((this.m_OnDeviceEventsDelegate != null))
        {
            this.m_OnDeviceEventsDelegate(ref a);
        }
    }
}
}
