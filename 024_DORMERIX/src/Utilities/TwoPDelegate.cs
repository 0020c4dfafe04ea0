/*
 * Base for form-bound two-argument callbacks: DelegateFunc runs the subclass's Myaction on the
 * form's UI thread, using a blocking Invoke when called from another thread.
 */
using GPI.Utilities;
using System;
using System.Windows.Forms;

namespace DORMERIX.Utilities
{
    public abstract class TwoPDelegate<T, C,D> where T : Form
    {
        protected T Frm;
        public abstract Action<C,D> Myaction { get; }
        public TwoPDelegate(T parent)
        {
            this.Frm = parent;
        }
        public void DelegateFunc(C obj,D obj2)
        {
            if (Frm.InvokeRequired)
            {
                Frm.Invoke(Myaction, obj,obj2);
            }
            else
            {
                Myaction(obj,obj2);
            }
        }
    }
}
