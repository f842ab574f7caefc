using System.Threading;

namespace welsarel.common.worker
{
    /// <summary>
    /// Runs onProcess on a background thread; _isRunning is true from start until stop is called
    /// or onProcess returns.
    /// </summary>
    public abstract class BaseWorker
    {
        protected volatile bool _isRunning = false;

        public void start(object param)
        {
            _isRunning = true;
            Thread thread = new Thread(() =>
            {
                try
                {
                    onProcess(param);
                }
                finally
                {
                    _isRunning = false;
                }
            });
            thread.IsBackground = true;
            thread.Start();
        }

        public virtual void stop()
        {
            _isRunning = false;
        }

        public abstract void onProcess(object param);
    }
}
