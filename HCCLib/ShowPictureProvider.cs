/*
 * Gives text boxes, radio buttons, check boxes, picture boxes and combo boxes an extra string
 * property, a picture number that is kept for each control in a hash table. Setting the number
 * also hooks the control: a picture box on click and any other control on entering it. Either hook
 * raises the ShowPicture event with the control as sender. Handlers can then read that control's
 * number back through GetShowPictureNumber.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace HCCLib {
    [ProvideProperty("ShowPictureNumber", typeof(IComponent))]
    [ToolboxBitmap(typeof(ShowPictureProvider))]
    public class ShowPictureProvider : Component, IExtenderProvider {
        
        private IContainer components;
        
        /// <summary>
        /// Maps each extended control to its picture number string, and entries are only added by
        /// SetShowPictureNumber.
        /// </summary>
        private Hashtable pictureNumbers;
        
        public ShowPictureProvider(IContainer Container) : 
                this() {
            Container.Add(this);
        }
        
        public ShowPictureProvider() {
            pictureNumbers = new Hashtable();
            InitializeComponent();
        }
        
        protected override void Dispose(bool disposing) {
            if (disposing) {
                if ((components != null)) {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }
        
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
        }
        
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private ShowPictureEventHandler ShowPictureEvent;
        
        public event ShowPictureEventHandler ShowPicture {
            add {
                this.ShowPictureEvent = (ShowPictureEventHandler)Delegate.Combine(this.ShowPictureEvent, value);
            }
            remove {
                this.ShowPictureEvent = (ShowPictureEventHandler)Delegate.Remove(this.ShowPictureEvent, value);
            }
        }
        
        public delegate void ShowPictureEventHandler(object sender, EventArgs e);
        
        public bool CanExtend(object extendee) {
            // The type tests are joined with a non-short-circuit OR, and only these five control
            // types get the property.
            return ((((extendee is TextBox) 
                        | (extendee is RadioButton)) 
                        | (extendee is CheckBox)) 
                        | (extendee is PictureBox)) 
                        | (extendee is ComboBox);
        }
        
        [DefaultValue("")]
        public string GetShowPictureNumber(object target) {
            // A control with no entry looks up null, which comes back as an empty string.
            string ret = Convert.ToString(this.pictureNumbers[target]);
            if ((ret == null)) {
                ret = string.Empty;
            }
            return ret;
        }
        
        [ExtenderProvidedProperty()]
        public void SetShowPictureNumber(object target, string value) {
            if ((value == null)) {
                value = string.Empty;
            }
            // Null and empty input are both stored as "0", so a control whose number was set never
            // reads back as empty.
            if ((value.Length == 0)) {
                value = "0";
            }
            this.pictureNumbers[target] = value;
            // Picture boxes are hooked on Click and all others on Enter, and the cast to Control
            // holds for every type that CanExtend accepts.
            if ((target is PictureBox)) {
                ((PictureBox)(target)).Click += new EventHandler(this.OnPictureBoxClick);
            }
            else {
                ((Control)(target)).Enter += new EventHandler(this.OnControlEnter);
            }
        }
        
        private void OnControlEnter(object sender, EventArgs e) {
            // Copying the delegate to a local lets the null check and the call use the same value.
            ShowPictureEventHandler ev = this.ShowPictureEvent;
            if ((ev != null)) {
                ev(sender, e);
            }
        }
        
        private void OnPictureBoxClick(object sender, EventArgs e) {
            ((Control)(sender)).Focus();
            ShowPictureEventHandler ev = this.ShowPictureEvent;
            if ((ev != null)) {
                ev(sender, e);
            }
        }
    }
}
