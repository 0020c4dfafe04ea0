/*
 * Runs an IActionRunner's Myaction with one argument. When the runner is a Form, the call is moved
 * onto that form's UI thread and first gated by AllowAction.
 */
using GPI.Utilities;
using System;
using System.Windows.Forms;
using System.Xml.Serialization;

namespace DORMERIX.Utilities
{
    public class Actionsider
    {
        protected IActionRunner _ifrm;
        public Actionsider(IActionRunner frm)
        {
            _ifrm = frm;
        }
        /// <summary>
        /// Null when the runner is not a Form.
        /// </summary>
        public Form Frm
        {
            get{
                if (_ifrm is Form)
                {
                    return _ifrm as Form;
                }
                return null;
            }
        }
        /// <summary>
        /// For a Form runner, the action runs only if AllowAction is true, and through a blocking
        /// Invoke when called off the UI thread. Non-Form runners run the action directly with no
        /// AllowAction check.
        /// </summary>
        public void ActionSub(object obj)
        {
            if (_ifrm is Form)
            {
                if (_ifrm.AllowAction)
                {
                    Form frm = _ifrm as Form;
                    if (frm.InvokeRequired)
                    {
                        frm.Invoke(_ifrm.Myaction, obj);
                    }
                    else
                    {
                        _ifrm.Myaction(obj);
                    }
                }
            }
            else
            {
                _ifrm.Myaction(obj);
            }
        }
    }
}
