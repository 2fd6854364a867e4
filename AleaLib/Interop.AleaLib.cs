/*
 * Wraps a COM connection-point container so its event interface can be located and released later.
 * The constructor only stores the container; Init builds an interface GUID from a byte array, asks
 * the container for the matching connection point and keeps it. Dispose runs the private Finalize,
 * which releases that connection point, and then suppresses garbage-collector finalization.
 */
namespace AleaLib {

    sealed partial class _DAleaEvents_EventProvider : _DAleaEvents_Event, global::System.IDisposable {
        private global::System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        private global::System.Collections.ArrayList m_aEventSinkHelpers;

        private global::System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        private void Init() {
            global::System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            global::System.Guid g;
            byte[] bytes = new byte[] {
            69,
            172,
            184,
            23,
            176,
            243,
            196,
            72,
            133,
            191,
            108,
            195,
            25,
            195,
            76,
            16};
            // The Guid byte-array constructor needs exactly 16 bytes.
            g = new global::System.Guid(bytes);
            m_ConnectionPointContainer.FindConnectionPoint(ref g, out pCP);
            this.m_ConnectionPoint = pCP;
            this.m_aEventSinkHelpers = new global::System.Collections.ArrayList();
        }

        public _DAleaEvents_EventProvider(object container) {
            // The cast throws if the object does not implement IConnectionPointContainer, but a
            // null container passes through.
            this.m_ConnectionPointContainer = ((global::System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }

        private void Finalize() {
            // Releases the connection point that Init found; no event sinks are ever advised.
            if (this.m_ConnectionPoint != null) {
                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                // Clearing the field makes a second Dispose call do nothing.
                this.m_ConnectionPoint = null;
            }
        }

        public void Dispose() {
            this.Finalize();
            global::System.GC.SuppressFinalize(this);
        }
    }
}
