/*
 * Tests the COM event provider behind _DVTCameraEvents_Event against a fake connection point.
 * Adding a handler must advise a separate sink under a new cookie, and that sink may call only its
 * own handler and write the handler's ref results back. Removing that same delegate must unadvise
 * its cookie. The provider type comes from ComEventInterfaceAttribute and is built with the
 * container as its one constructor argument.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using VTCameraLib;
using Xunit;

namespace CameraKit.Tests
{
    public class EventProviderTests
    {
        /// <summary>A connection point container with one connection point, for the provider.</summary>
        class FakeControl : IConnectionPointContainer, IConnectionPoint
        {
            public Guid AskedFor;
            public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
            public readonly List<int> Unadvised = new List<int>();
            /// <summary>
            /// Cookies count up from 100, so the first two Advise calls get 100 and 101.
            /// </summary>
            int next = 100;

            /// <summary>
            /// Hands back itself for any interface id, and records the id so the test can check it.
            /// </summary>
            public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) { AskedFor = riid; ppCP = this; }
            public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = next++; Sinks[pdwCookie] = pUnkSink; }
            public void Unadvise(int dwCookie) { Unadvised.Add(dwCookie); Sinks.Remove(dwCookie); }
            /// <summary>
            /// These throw if the provider ever calls them, which would fail the test.
            /// </summary>
            public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw new NotImplementedException();
            public void GetConnectionInterface(out Guid pIID) => throw new NotImplementedException();
            public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) => throw new NotImplementedException();
            public void EnumConnections(out IEnumConnections ppEnum) => throw new NotImplementedException();
        }

        static _DVTCameraEvents_Event ProviderFor(object container)
        {
            // As the runtime does it: the attribute on the event interface names the provider.
            var attribute = typeof(_DVTCameraEvents_Event).GetCustomAttribute<ComEventInterfaceAttribute>();
            Assert.Equal(typeof(_DVTCameraEvents), attribute.SourceInterface);
            // NonPublic lets CreateInstance reach a constructor that is not public.
            return (_DVTCameraEvents_Event)Activator.CreateInstance(attribute.EventProvider,
                BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null, new[] { container }, null);
        }

        [Fact]
        public void EachHandlerIsItsOwnSinkAndRemovalUnadvisesItsCookie()
        {
            var control = new FakeControl();
            var events = ProviderFor(control);
            int aeCalls = 0, frameCalls = 0;
            _DVTCameraEvents_OnDeviceFinishedAEEventHandler ae = (ref int exposure) => { aeCalls++; exposure = 42; };
            _DVTCameraEvents_OnDeviceFrameEventEventHandler frame = (ref int p, ref int w, ref int h, ref int bit) => { frameCalls++; bit = 24; };
            events.OnDeviceFinishedAE += ae;
            events.OnDeviceFrameEvent += frame;

            Assert.Equal(typeof(_DVTCameraEvents).GUID, control.AskedFor);
            // Each added handler got its own Advise call, so two sinks exist, under cookies 100
            // and 101.
            Assert.Equal(new[] { 100, 101 }, control.Sinks.Keys);
            var aeSink = (_DVTCameraEvents)control.Sinks[100];
            int value = 1;
            aeSink.OnDeviceFinishedAE(ref value);
            int ptr = 0, width = 0, height = 0, nBit = 8;
            // The AE handler's sink ignores frame events, so frameCalls stays 0 and nBit stays 8.
            aeSink.OnDeviceFrameEvent(ref ptr, ref width, ref height, ref nBit);
            Assert.Equal(42, value);
            Assert.Equal((1, 0, 8), (aeCalls, frameCalls, nBit));

            // A new delegate instance matches no added handler, so nothing is unadvised.
            events.OnDeviceFinishedAE -= (ref int exposure) => { };
            Assert.Empty(control.Unadvised);

            // Only cookie 100 is released; sink 101 still reaches the frame handler, which sets
            // nBit to 24.
            events.OnDeviceFinishedAE -= ae;
            Assert.Equal(new[] { 100 }, control.Unadvised);
            ((_DVTCameraEvents)control.Sinks[101]).OnDeviceFrameEvent(ref ptr, ref width, ref height, ref nBit);
            Assert.Equal((1, 1, 24), (aeCalls, frameCalls, nBit));
        }
    }
}
