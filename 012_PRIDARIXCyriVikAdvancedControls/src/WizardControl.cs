using System;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;
using PRIDARIX.CyriVik.Localisation.Properties;

namespace PRIDARIX.CyriVik.AdvancedControls
{
    /// <summary>
    /// One page of a <see cref="WizardForm"/>. The form shows its pages one at a time and asks the
    /// shown page for the button captions and states, the step description, and whether it may be
    /// left, skipped or cancelled.
    /// </summary>
    public class WizardControl : UserControl
    {
        private WizardForm _containerForm;

        /// <summary>
        /// Raised by a page when its buttons or description must be read again.
        /// </summary>
        public event EventHandler StatusChanged;

        /// <summary>
        /// The wizard that loaded this page; null until the page is first loaded.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public WizardForm ContainerForm
        {
            get { return _containerForm; }
        }

        /// <summary>
        /// The object all pages of the wizard share; null until the page is first loaded.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Hashtable Context
        {
            get { return _containerForm == null ? null : _containerForm.SharedObject; }
        }

        [Browsable(false)]
        public virtual string StepDescription
        {
            get { return string.Empty; }
        }

        /// <summary>
        /// "Finish" on the last page, else "Next".
        /// </summary>
        [Browsable(false)]
        public virtual string ButtonNextCaption
        {
            get
            {
                if (_containerForm != null && _containerForm.NextControl == null)
                    return Resources.Buttons_Finish;
                return Resources.Buttons_Next;
            }
        }

        [Browsable(false)]
        public virtual bool ButtonNextEnabled
        {
            get { return true; }
        }

        [Browsable(false)]
        public virtual string ButtonBackCaption
        {
            get { return "&Back"; }
        }

        /// <summary>
        /// Enabled when a page stands before this one.
        /// </summary>
        [Browsable(false)]
        public virtual bool ButtonBackEnabled
        {
            get { return _containerForm != null && _containerForm.PreviusControl != null; }
        }

        [Browsable(false)]
        public virtual string ButtonCancelCaption
        {
            get { return Resources.Buttons_Cancel; }
        }

        [Browsable(false)]
        public virtual bool ButtonCancelEnabled
        {
            get { return true; }
        }

        /// <summary>
        /// False makes the wizard refuse a cancel while this page is shown.
        /// </summary>
        [Browsable(false)]
        public virtual bool CanCancel
        {
            get { return true; }
        }

        /// <summary>
        /// Called each time the wizard moves forward onto this page, before it is shown.
        /// </summary>
        public virtual void LoadControl(WizardForm parentForm)
        {
            _containerForm = parentForm;
            StatusChanged -= parentForm.StatusChanged;
            StatusChanged += parentForm.StatusChanged;
        }

        /// <summary>
        /// Called before the wizard moves forward from this page; false keeps the page.
        /// </summary>
        public virtual bool UnloadControl()
        {
            return true;
        }

        /// <summary>
        /// True lets the wizard pass over this page in the given direction.
        /// </summary>
        public virtual bool SkipStep(MoveDirection direction)
        {
            return false;
        }

        /// <summary>
        /// Called after the page is shown when moving forward.
        /// </summary>
        public virtual void DoWork()
        {
        }

        /// <summary>
        /// Called when the user cancels the wizard on this page; false keeps the wizard open.
        /// </summary>
        public virtual bool CancelWork()
        {
            return true;
        }

        protected virtual void OnStatusChanged(EventArgs e)
        {
            var handler = StatusChanged;
            if (handler != null)
                handler(this, e);
        }
    }
}
