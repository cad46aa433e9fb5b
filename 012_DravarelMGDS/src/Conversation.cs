using System;

namespace Dravarel.MGDS
{
    /// <summary>
    /// Conversation class.
    /// </summary>
    public class Conversation : IDisposable
    {
        /// <summary>
        /// Passing 0 as the session id is how Start() asks for any session.
        /// </summary>
        public const int AnySession = 0;
        /// <summary>
        /// Started guards against starting twice and stopping twice; Disposed blocks Start after
        /// Dispose.
        /// </summary>
        private bool _started;
        private bool _disposed;

        /// <summary>
        /// Conversation constructor.
        /// </summary>
        public Conversation()
        {
            _started = false;
            _disposed = false;
        }

        /// <summary>
        /// Conversation Started property.
        /// </summary>
        public bool Started
        {
            get { return _started; }
        }

        /// <summary>
        /// Method to start the conversation with MDL.
        /// </summary>
        /// <param name="sessionID">MDL SessionID to establish the conversation with</param>
        /// <param name="timeout">Timeout in milliseconds</param>
        public void Start(int sessionID, int timeout)
        {
            // Error if disposed.
            if (_disposed)
                throw new ObjectDisposedException(this.GetType().FullName);

            // Errors are cleared even when already started, so a repeated Start still resets the
            // error state.
            MCad.CadClearErrors();
            // Only start if not already started.
            if (!_started)
            {
                // Start and check for acknowledgement or timeout error.
                Conv.Ret ret = (Conv.Ret)MCad.CadConvStartEx(sessionID, Conv.Ref.RefCount, timeout);
                // Only Fail and Timeout count as failure, with Fail reporting code 222 and Timeout
                // code 223. _started is set only when no exception is thrown, so a failed start
                // leaves the object able to retry.
                if (ret == Conv.Ret.Fail || ret == Conv.Ret.Timeout)
                    Cad.ApiErrorException("Conversation.Start", ret == Conv.Ret.Fail ? IsiMessage.IDS_ISI_CADLINK_CONVSTARTFAIL : IsiMessage.IDS_ISI_CADLINK_CONVSTARTTIMEOUT);
                _started = true;
            }
        }

        /// <summary>
        /// Method to start the conversation with MDL.
        /// </summary>
        public void Start()
        {
            // The defaults are any session and a 5000 ms, or 5 second, timeout.
            Start(AnySession, 5000);
        }

        /// <summary>
        /// Method to stop the conversation with MDL.
        /// </summary>
        public void Stop()
        {
            // Only stop if started.
            if (_started)
                MCad.CadConvStop();
            // The flag is reset even when the conversation was never started, so repeated Stop
            // calls do nothing further.
            _started = false;
        }

        /// <summary>
        /// Conversation destructor.
        /// </summary>
        ~Conversation()
        {
            // The finalizer stops a conversation that was never disposed; it runs on the finalizer
            // thread.
            Stop();
        }

        /// <summary>
        /// Method to dispose of this object.
        /// </summary>
        public void Dispose()
        {
            // Repeated Dispose calls do nothing after the first one.
            if (!_disposed)
            {
                Stop();
                _disposed = true;
                // After an explicit stop the finalizer is skipped, so Stop is not run again from
                // the finalizer thread.
                GC.SuppressFinalize(this);
            }
        }
    }
}
