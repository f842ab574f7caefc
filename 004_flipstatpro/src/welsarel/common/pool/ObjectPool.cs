/*
 * Borrowers share a stack of free objects under a lock, and _created limits how many exist in
 * total. Waiting borrowers sleep on the stack's monitor until a release or a failed create wakes
 * them.
 */
using System.Collections.Generic;
using System.Threading;

namespace welsarel.common.pool
{
    public interface IObjectFactory<T>
    {
        T create();
    }

    /// <summary>
    /// Hands out at most size objects, made by the factory on demand; borrow waits while all are
    /// out, and release returns one.
    /// </summary>
    public class ObjectPool<T>
    {
        private IObjectFactory<T> _factory;
        private int _size;
        private int _created = 0;
        private Stack<T> _free = new Stack<T>();

        public ObjectPool(IObjectFactory<T> factory, int size)
        {
            _factory = factory;
            _size = size;
        }

        public T borrow()
        {
            lock (_free)
            {
                // The loop checks again after each wake-up, because another borrower may have
                // taken the object first.
                while (_free.Count == 0 && _created >= _size)
                    Monitor.Wait(_free);
                if (_free.Count > 0)
                    return _free.Pop();
                // The slot is reserved inside the lock, but create runs outside it, so a slow
                // create does not hold up releases or other borrowers.
                ++_created;
            }
            try
            {
                return _factory.create();
            }
            catch
            {
                lock (_free)
                {
                    // A failed create gives back its slot and wakes one waiter, which may then try
                    // to create an object itself.
                    --_created;
                    Monitor.Pulse(_free);
                }
                throw;
            }
        }

        public void release(T obj)
        {
            lock (_free)
            {
                _free.Push(obj);
                Monitor.Pulse(_free);
            }
        }
    }
}
