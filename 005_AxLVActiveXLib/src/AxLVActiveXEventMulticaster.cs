/*
 * Receives the control's COM events and forwards each one to the wrapping AxLVActiveX, packaging
 * any arguments into an event-args object first.
 */
using System;

namespace AxLVActiveXLib
{

    /// <summary>
    /// With ClassInterfaceType.None, COM sees only the implemented event interface.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class AxLVActiveXEventMulticaster : LVActiveXLib._DLVActiveXEvents {

		private AxLVActiveX parent;

		public AxLVActiveXEventMulticaster(AxLVActiveX parent) {
			this.parent = parent;
		}

        /// <summary>
        /// The parent is passed as the sender.
        /// </summary>
        public virtual void OnEvent(int iEventID, int iParameter) {
            _DLVActiveXEvents_OnEventEvent e = new _DLVActiveXEvents_OnEventEvent(iEventID, iParameter);
            parent.RaiseOnOnEvent(parent, e);
        }
		public virtual void CreateComplete() {
			EventArgs e = new EventArgs();
			parent.RaiseOnCreateComplete(parent, e);
		}
	}
}
