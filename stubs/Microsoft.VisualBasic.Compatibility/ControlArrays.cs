// A small replacement of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility, not on
// this machine): the control arrays the designer files create. Only the members they call.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>
    /// A VB6 control array: controls registered under a Short index with SetIndex, read back with
    /// the default property Item (so LabelInfo(0) and LabelInfo.Item(0) both work).
    /// </summary>
    public abstract class ControlArray<T> : Component, ISupportInitialize where T : Control
    {
        private readonly Dictionary<short, T> _controls = new Dictionary<short, T>();

        protected ControlArray(IContainer container)
        {
            if (container != null) container.Add(this);
        }

        /// <summary>The control registered under index; throws if there is none.</summary>
        public T this[short index]
        {
            get
            {
                T control;
                if (!_controls.TryGetValue(index, out control))
                    throw new ArgumentOutOfRangeException("index", index, "No control has this index.");
                return control;
            }
        }

        /// <summary>Registers control under index, replacing any control held there before.</summary>
        public void SetIndex(T control, short index)
        {
            if (control == null) throw new ArgumentNullException("control");
            foreach (KeyValuePair<short, T> pair in _controls)
            {
                if (pair.Value == control && pair.Key != index)
                {
                    _controls.Remove(pair.Key);
                    break;
                }
            }
            _controls[index] = control;
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class LabelArray : ControlArray<Label>
    {
        public LabelArray(IContainer container) : base(container) { }
    }

    public class CheckBoxArray : ControlArray<CheckBox>
    {
        public CheckBoxArray(IContainer container) : base(container) { }
    }
}
