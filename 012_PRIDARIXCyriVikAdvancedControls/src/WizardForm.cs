/*
 * Hosts an ordered list of WizardControl pages in a content panel and steps through them with the
 * Next, Back and Cancel buttons. On load it grows the minimum window size to fit the largest page
 * minimum plus the space around the content panel, then starts at index -1 and advances to the
 * first page. Moving forward asks the current page to unload, then loads following pages until one
 * does not ask to be skipped. When no page follows, it sets DialogResult OK. Pages share data
 * through SharedObject and report changes through StatusChanged, and cancelling or closing goes
 * through EnsureCancel, which asks the current page.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using PRIDARIX.CyriVik.Localisation.Properties;

namespace PRIDARIX.CyriVik.AdvancedControls
{
    /// <summary>
    /// Passed to SkipStep so a page can choose to be skipped in one direction only.
    /// </summary>
    public enum MoveDirection { Forward, Back };

    public class WizardForm : Form
    {
        private readonly List<WizardControl> _controlsCollection = new List<WizardControl>();
        /// <summary>
        /// Set once the wizard finishes or a cancel is accepted, so FormClosing no longer asks for
        /// confirmation.
        /// </summary>
        private bool _isCanceling;
        /// <summary>
        /// -1 means no page shown yet; ActualControl returns null for it.
        /// </summary>
        private int _actualStep = -1;
        /// <summary>
        /// Gap in pixels around the page inside the content panel, also added to the minimum window
        /// size; ShowControl subtracts 40, twice this value.
        /// </summary>
        private const int MyPadding = 20;
        private readonly Hashtable _sharedObject = new Hashtable();
        /// <summary>
        /// Wenn dieser Wert auf true gesetzt wird, wird das beim Schliessen des Fensters
        /// auftretende "Bist du dir sicher, dass du das wizard abbrechen willt?" übergangen.
        /// </summary>
        public bool QuietShutdown;

        public WizardForm()
        {
            InitializeComponent();
            QuietShutdown = false;
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);

            lblTop.Padding = new Padding(MyPadding, 0, 0, 0);

            var size = MinimumSize.IsEmpty ? Size.Empty : MinimumSize;

            // Example: a form 558 high with a 377-high content panel gives 558 - 377 + 20 = 201,
            // so a page with minimum height 300 needs a window at least 501 high.
            var heihtPadding = Height - pnContent.Height + MyPadding;
            var widthPadding = Width - pnContent.Width + MyPadding;

            // Den Startwert des MinimumWindow-Size setzen
            foreach (var control in ControlsCollection)
            {
                // Die abfragen auf IsEmpty prüfen, ob das WizardControl eine Mindestgrösse bestimmt hat
                if (!control.MinimumSize.IsEmpty && control.MinimumSize.Height + heihtPadding > size.Height)
                    size.Height = control.MinimumSize.Height + heihtPadding;

                if (!control.MinimumSize.IsEmpty && control.MinimumSize.Width + widthPadding > size.Width)
                    size.Width = control.MinimumSize.Width + widthPadding;
            }
            // Starts from the existing minimum, so it can only grow.
            MinimumSize = size;

            // Wizard starten
            _actualStep = -1;
            ShowNextControl();
            Activate();
        }

        internal void StatusChanged(object sender, EventArgs e)
        {
            var source = sender as WizardControl;
            // Only changes from the page on screen refresh the buttons and header.
            if (source != null && (source == _controlsCollection[_actualStep]))
                RepaintControls();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            EnsureCancel();
        }

        private void frm_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (_isCanceling || QuietShutdown)
                return;
            // Mono closes a modal form inside the DialogResult setter (.NET only after the click,
            // when ShowNextControl has marked the end): a result the last page sets as it is left
            // (the import wizards' finish pages) ends the wizard, it is no cancel.
            if (NextControl == null && DialogResult != DialogResult.None && DialogResult != DialogResult.Cancel)
                return;

            // Keeps the form open when the page refuses to cancel.
            e.Cancel = !EnsureCancel();
        }

        private void btnBack_Click(object sender, EventArgs e)
        {
            ShowPreviousControl();
        }

        private void btnNext_Click(object sender, EventArgs e)
        {
            ShowNextControl();
        }

        /// <summary>
        /// Ein gemeinsames Objekt für alle WizardControls verwalten
        /// </summary>
        public Hashtable SharedObject
        {
            get { return _sharedObject; }
        }

        public List<WizardControl> ControlsCollection
        {
            get { return _controlsCollection; }
        }

        public WizardControl PreviusControl
        {
            get
            {
                if (_actualStep < 1)
                    return null;

                return _controlsCollection[_actualStep - 1];
            }
        }

        public WizardControl NextControl
        {
            get
            {
                // Example: with 3 pages and step 2, 2 > 1, so there is no next page.
                if (_actualStep > _controlsCollection.Count - 2)
                    return null;

                return _controlsCollection[_actualStep + 1];
            }
        }

        public int CurrentIndex
        {
            get { return _actualStep; }
        }

        public bool IsCanceling
        {
            get { return _isCanceling; }
        }

        public void ShowNextControl()
        {
            var wc = ActualControl;
            // The current page can refuse to be left by returning false from UnloadControl.
            if (wc != null && (!wc.UnloadControl()))
                return;

            // Example: with 3 pages and step 2, 4 > 3, so the wizard ends. A DialogResult that a
            // page has already set is kept.
            if ((_actualStep + 2) > _controlsCollection.Count)
            {
                _isCanceling = true;
                if (DialogResult == DialogResult.None)
                    DialogResult = DialogResult.OK;

                return;
            }

            // So lange wiederholen, bis SkipStep nicht mehr true returnd!
            do
            {
                // Every skipped page still gets LoadControl. The loop stops at the last page even
                // if it asks to be skipped.
                _actualStep++;
                wc = ActualControl;
                wc.LoadControl(this);
            } while (wc.SkipStep(MoveDirection.Forward) && (_actualStep < _controlsCollection.Count - 1));

            ShowControl();
            // Runs only after the page is in the panel and the buttons are updated.
            wc.DoWork();
        }

        public void ShowPreviousControl()
        {
            if (_actualStep < 1)
                return;

            // So lange wiederholen, bis SkipStep nicht mehr true returnd!
            do
            {
                // Going back calls neither UnloadControl nor LoadControl, and it stops at index 0
                // whatever SkipStep returns.
                _actualStep--;
            } while (ActualControl.SkipStep(MoveDirection.Back) && (_actualStep > 0));

            ShowControl();
        }

        private void ShowControl()
        {
            var wc = ActualControl;
            wc.Location = new Point(MyPadding, MyPadding);
            // With all four anchors set, the 20-pixel margins stay when the window is resized.
            wc.Size = pnContent.Size - new Size(40, 40);
            wc.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;

            RepaintControls();

            // Only one page is ever in the panel, so the previous page is removed first.
            pnContent.Controls.Clear();
            pnContent.Controls.Add(wc);

            // Handles queued window messages, such as painting the new page, before
            // ShowNextControl goes on to DoWork.
            Application.DoEvents();
        }

        private WizardControl ActualControl
        {
            get
            {
                if ((_actualStep < 0) || (_actualStep > _controlsCollection.Count - 1))
                    return null;

                return _controlsCollection[_actualStep];
            }
        }

        private void RepaintControls()
        {
            var wc = ActualControl;
            if (wc == null)
                return;

            btnNext.Text = wc.ButtonNextCaption;
            btnNext.Enabled = wc.ButtonNextEnabled;
            btnBack.Text = wc.ButtonBackCaption;
            btnBack.Enabled = wc.ButtonBackEnabled;
            btnCancel.Text = wc.ButtonCancelCaption;
            btnCancel.Enabled = wc.ButtonCancelEnabled;

            lblTop.Text = wc.StepDescription;
        }

        private bool EnsureCancel()
        {
            // Returns true only when the page allows cancelling and its CancelWork succeeds. A
            // refusal shows a message.
            if (!_controlsCollection[_actualStep].CanCancel)
            {
                MessageBox.Show(Resources.Wizard_CannotCancel);
                return false;
            }

            if (_controlsCollection[_actualStep].CancelWork())
            {
                _isCanceling = true;
                // Setting _isCanceling before DialogResult matters: on a modal form the result
                // closes it, and the flag stops FormClosing from asking again.
                DialogResult = DialogResult.Cancel;
                return true;
            }

            return false;
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Erforderliche Designervariable.
        /// </summary>
        private IContainer components;

        private StatusStrip statusBar;
        private Panel pnBottom;
        private GroupBox grLine;
        private Button btnNext;
        private Button btnCancel;
        private Button btnBack;
        private ColorLabel lblTop;
        private Panel pnContent;

        /// <summary>
        /// Die verwendeten Ressourcen bereinigen.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Releases the designer component container along with the form.
            if (disposing && (components != null))
                components.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>
        /// Erforderliche Methode für die Designerunterstützung.
        /// Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
        /// </summary>
        private void InitializeComponent()
        {
            statusBar = new StatusStrip();
            pnBottom = new Panel();
            btnCancel = new Button();
            btnBack = new Button();
            btnNext = new Button();
            grLine = new GroupBox();
            pnContent = new Panel();
            lblTop = new ColorLabel();
            pnBottom.SuspendLayout();
            SuspendLayout();

            // 
            // statusBar
            // 
            statusBar.Location = new Point(0, 497);
            statusBar.Name = "statusBar";
            statusBar.Size = new Size(636, 22);
            statusBar.TabIndex = 0;
            statusBar.Text = "statusStrip1";

            // 
            // pnBottom
            // 
            pnBottom.Controls.Add(btnCancel);
            pnBottom.Controls.Add(btnBack);
            pnBottom.Controls.Add(btnNext);
            pnBottom.Controls.Add(grLine);
            pnBottom.Dock = DockStyle.Bottom;
            pnBottom.Location = new Point(0, 445);
            pnBottom.Name = "pnBottom";
            pnBottom.Size = new Size(636, 52);
            pnBottom.TabIndex = 2;

            // 
            // btnCancel
            // 
            btnCancel.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Right)));
            btnCancel.Location = new Point(328, 19);
            btnCancel.Name = "btnCancel";
            btnCancel.Size = new Size(75, 23);
            btnCancel.TabIndex = 3;
            btnCancel.Text = "&Abbrechen";
            btnCancel.UseVisualStyleBackColor = true;
            btnCancel.Click += btnCancel_Click;

            // 
            // btnBack
            // 
            btnBack.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Right)));
            btnBack.Location = new Point(457, 19);
            btnBack.Name = "btnBack";
            btnBack.Size = new Size(75, 23);
            btnBack.TabIndex = 2;
            btnBack.Text = "&Zurück";
            btnBack.UseVisualStyleBackColor = true;
            btnBack.Click += btnBack_Click;

            // 
            // btnNext
            // 
            btnNext.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Right)));
            btnNext.Location = new Point(538, 19);
            btnNext.Name = "btnNext";
            btnNext.Size = new Size(75, 23);
            btnNext.TabIndex = 1;
            btnNext.Text = "&Weiter";
            btnNext.UseVisualStyleBackColor = true;
            btnNext.Click += btnNext_Click;

            // 
            // grLine
            // 
            grLine.Anchor = ((AnchorStyles)((AnchorStyles.Left | AnchorStyles.Right)));
            grLine.FlatStyle = FlatStyle.Flat;
            grLine.Location = new Point(13, 3);
            grLine.Name = "grLine";
            grLine.Padding = new Padding(0);
            grLine.Size = new Size(610, 2);
            grLine.TabIndex = 0;
            grLine.TabStop = false;

            // 
            // pnContent
            // 
            pnContent.Dock = DockStyle.Fill;
            pnContent.Location = new Point(0, 68);
            pnContent.Name = "pnContent";
            pnContent.Size = new Size(636, 377);
            pnContent.TabIndex = 5;

            // 
            // lblTop
            // 
            lblTop.BackColor = Color.AliceBlue;
            lblTop.BackColor2 = Color.LightSteelBlue;
            lblTop.Dock = DockStyle.Top;
            lblTop.Font = new Font("Microsoft Sans Serif", 16.0F);
            lblTop.ForeColor = SystemColors.ControlText;
            lblTop.Location = new Point(0, 0);
            lblTop.Name = "lblTop";
            lblTop.Padding = new Padding(10);
            lblTop.Size = new Size(636, 68);
            lblTop.TabIndex = 4;
            lblTop.TabStop = false;
            lblTop.Text = "Beschreibung";

            // 
            // WizardForm
            // 
            AcceptButton = btnNext;
            AutoScaleDimensions = new SizeF(6.0F, 13.0F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(636, 519);
            Controls.Add(pnContent);
            Controls.Add(lblTop);
            Controls.Add(pnBottom);
            Controls.Add(statusBar);
            MaximizeBox = false;
            MinimizeBox = false;
            MinimumSize = new Size(450, 400);
            Name = "WizardForm";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Assistent";
            FormClosing += frm_FormClosing;
            pnBottom.ResumeLayout(false);
            ResumeLayout(false);
            PerformLayout();
        }
        #endregion
    }
}
