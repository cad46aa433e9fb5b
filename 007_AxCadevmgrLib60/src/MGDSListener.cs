/*
 * Hosts an ActiveX listener control in Windows Forms and turns its single MicroGDSStart callback
 * into a .NET event. AttachInterfaces obtains the control's interface, then CreateSink connects an
 * AxMGDSListenerEventMulticaster to the control's _DMGDSListenerEvents connection point. When the
 * control calls MicroGDSStart, the multicaster wraps sessionID in an event object and hands it
 * back to the host, which invokes any subscribed handlers.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxCadevmgrLib60
{
    // Event delegates.

    public delegate void _DMGDSListenerEvents_MicroGDSStartEventHandler(object sender, _DMGDSListenerEvents_MicroGDSStartEvent e);

    // ActiveX control class.

    [
        DesignTimeVisible(true), 
        AxHost.Clsid("{bfa2f8e9-53ae-11d3-9a8d-00105a48fa67}"),
        DefaultEvent("MicroGDSStart")
    ] 
    
    public class AxMGDSListener : AxHost
    {
        private CadevmgrLib60._DMGDSListener ocx;        // ActiveX control interface.
        private AxMGDSListenerEventMulticaster eventMulticaster;         // Event multicaster.
        private ConnectionPointCookie cookie;        // Reference to current event sink.

        // Event member delegates.

        private _DMGDSListenerEvents_MicroGDSStartEventHandler microGDSStartHandler;

        // Constructor.

        public AxMGDSListener()
            : 
            base( "bfa2f8e9-53ae-11d3-9a8d-00105a48fa67" )
        {
            // Registers AboutBox so the AxHost About box command calls through to the control.
            SetAboutBoxDelegate( new AboutBoxDelegate( AboutBox ) );
        }

        #region metodos

        public event _DMGDSListenerEvents_MicroGDSStartEventHandler MicroGDSStart
        {
            // Synchronized locks on this instance, so concurrent subscribe and unsubscribe calls
            // cannot lose a handler from the combined delegate.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add { microGDSStartHandler += value; }        
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove { microGDSStartHandler -= value; }        
        }        
        public virtual void AboutBox()
        {
            // ocx stays null until AttachInterfaces succeeds, so calling AboutBox before that
            // raises InvalidActiveXStateException.
            if (ocx == null)
            {
                throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
            }
            ocx.AboutBox();
        }
        
        protected override void CreateSink()
        {
            try 
            {
                eventMulticaster = new AxMGDSListenerEventMulticaster(this);
                // The cookie connects the multicaster to ocx's event interface; it needs ocx,
                // which AttachInterfaces sets, and any exception here is caught and ignored.
                cookie = new ConnectionPointCookie(ocx, eventMulticaster, typeof(CadevmgrLib60._DMGDSListenerEvents));               
            }
            catch (Exception) 
            {
            }            
        }               
        
        protected override void DetachSink()
        {
            try
            {
                // If CreateSink never assigned cookie, the resulting exception is caught here as
                // well.
                cookie.Disconnect();
            }
            catch (Exception) 
            {
            }            
        }        
        
        protected override void AttachInterfaces()
        {
            try 
            {
                // A failed cast or GetOcx call is swallowed, which leaves ocx null.
                ocx = (CadevmgrLib60._DMGDSListener) GetOcx();
            }
            catch (Exception) 
            {
            }
        }

        internal void RaiseOnMicroGDSStart(object sender, _DMGDSListenerEvents_MicroGDSStartEvent e)
        {
            // Checking for null skips the call when nobody has subscribed.
            if (microGDSStartHandler != null) microGDSStartHandler(sender, e);            
        }

        #endregion

    }

    public class _DMGDSListenerEvents_MicroGDSStartEvent
    {
        #region Construtor

        public _DMGDSListenerEvents_MicroGDSStartEvent(int sessionID)
        {
            this.sessionID = sessionID;
        }
        #endregion

        #region campos

        /// <summary>
        /// Public field that carries the session number supplied by the control.
        /// </summary>
        public int sessionID;

        #endregion
    }
    // Event multicaster.

    [
        System.Runtime.InteropServices.ClassInterfaceAttribute(
        System.Runtime.InteropServices.ClassInterfaceType.None) 
    ] 
    
    public class AxMGDSListenerEventMulticaster : CadevmgrLib60._DMGDSListenerEvents        
    {
        private AxMGDSListener parent;

        public AxMGDSListenerEventMulticaster(AxMGDSListener parent)
        {
            this.parent = parent;
        }
        #region metodos

        /// <summary>
        /// Called by the control through the connection point; the host is passed as sender so
        /// handlers see the control, not the multicaster.
        /// </summary>
        public virtual void MicroGDSStart(int sessionID)
        {
            _DMGDSListenerEvents_MicroGDSStartEvent e = new _DMGDSListenerEvents_MicroGDSStartEvent(sessionID); 
            parent.RaiseOnMicroGDSStart(parent,e);
        }
        #endregion
    }

}
